' Fills this form's interaction grids and output table from the model objects the form holds, and
' checks edits to the 0/1 interaction cells. fFillInteractionMatrix and fFillBioEcoParameters both
' put stocks in rows and fleets in columns, in the same position order. That shared layout lets
' the stock-fleet edit handler copy a cell into dgvBioEcoPar at the same row and column index.
' Each CellBeginEdit handler saves the cell's old value in a form field, and its CellValueChanged
' handler puts that value back when the new entry is neither 0 nor 1. Changing the year or
' data-type combo enables Show, which calls fFillTable to rebuild dgvTable for the chosen year.
Partial Public Class frmBEAMPA
    Inherits System.Windows.Forms.Form

#Region "AUXILIAR SUBs"

    ''' <summary>
    ''' Rebuilds three grids: the regime-by-column matrix for moInterMatrix, the stock-by-fleet grid
    ''' and the activity-by-producer grid. Stock, fleet, activity and producer ids are read by their
    ''' 1-based position as a string key ("1", "2", ...). The grid index is that position minus one.
    ''' </summary>
    Private Sub fFillInteractionMatrix()
        'row
        Dim lTypeMPA As typeMPA
        'columns
        Dim lEntity As entities
        ' lTypeMPA, lEntity and lRegime are never assigned here; they only supply their enum types
        ' to the [Enum] calls below.
        Dim lRegime As regimeValues

        Dim lIdfleet As String
        Dim lIdStock As String
        Dim lIDarea As Int16
        Dim lIdActivity As String
        Dim lIdProducer As String
        Dim ln As Int32
        Dim lm As Int32
        Dim lnStocks As Int32
        Dim lnFleets As Int32
        Dim lnActivity As Int32
        Dim lnProducer As Int32


        ' These counts size the stock and fleet grids below; when either is zero, the loops over
        ' it do not run.
        lnStocks = moBioParameters.fIdStock.Count
        lnFleets = moEcoParameters.fIdFleet.Count

        ' Shows the stored row and column types as enum names, so the combos match the matrix
        ' being displayed.
        Me.cmbRowType.Text = [Enum].GetName(lTypeMPA.GetType, moInterMatrix.frowType)
        Me.cmbColumnType.Text = [Enum].GetName(lEntity.GetType, moInterMatrix.fcolumnType)

        Select Case moInterMatrix.fcolumnType
            'Inside fleet
            Case entities.FLEETS
                Me.dgvInterMatrix.ColumnCount = lnFleets 'Como son conjuntos exogénos se utiliza el número que aparece en la parametrización
                For ln = 1 To lnFleets
                    ' Fleet header names are looked up with the position string, while the value
                    ' lookups below use the fleet id returned by fIdFleet.
                    Me.dgvInterMatrix.Columns(ln - 1).HeaderText = CStr(moEcoParameters.fNameFleet(ln.ToString))
                Next ln
                ' One row per regimeValues member: GetUpperBound(0) is the last index of the
                ' values array, so adding 1 gives the member count, e.g. 4 for a four-member enum.
                Me.dgvInterMatrix.RowCount = [Enum].GetValues(lRegime.GetType).GetUpperBound(0) + 1

                lIDarea = 0
                ' ln takes each enum value, which need not equal the row index, so lIDarea counts
                ' rows separately from 0.
                For Each ln In [Enum].GetValues(lRegime.GetType)
                    Me.dgvInterMatrix.Rows(lIDarea).HeaderCell.Value = [Enum].GetName(lRegime.GetType, ln)

                    If moInterMatrix.fcolValuesInter.Count <> 0 Then 'En caso de que hubiese un tipo de matriz de interacción creada por el usuario y luego se cambie se evita el error de búsqueda en el diccionario

                        For lm = 0 To lnFleets - 1
                            ' LAND and NO_TAKE_ZONE rows are fixed at 0, grayed and read-only;
                            ' every other regime row is editable and filled from fcolValuesInter.
                            If ln = regimeValues.LAND Or ln = regimeValues.NO_TAKE_ZONE Then
                                Me.dgvInterMatrix.Rows(lIDarea).Cells(lm).Value = 0
                                Me.dgvInterMatrix.Rows(lIDarea).Cells(lm).Style.BackColor = Color.LightGray
                                Me.dgvInterMatrix.Rows(lIDarea).Cells(lm).ReadOnly = True
                            Else
                                lIdfleet = moEcoParameters.fIdFleet((lm + 1).ToString)
                                ' The key is the regime's numeric value, a hyphen and the fleet
                                ' id, e.g. "2-7" for regime value 2 and fleet id "7". It is read
                                ' directly, so every such key is expected to be present once the
                                ' collection is non-empty.
                                Me.dgvInterMatrix.Rows(lIDarea).Cells(lm).Value = moInterMatrix.fcolValuesInter(ln.ToString & "-" & lIdfleet)
                                Me.dgvInterMatrix.Rows(lIDarea).Cells(lm).Style.BackColor = Color.White
                                Me.dgvInterMatrix.Rows(lIDarea).Cells(lm).ReadOnly = False
                            End If
                        Next lm
                    End If

                    lIDarea = lIDarea + 1
                Next ln

                'Stock
            Case entities.STOCK
                ' For STOCK only column headers are set; no rows or values are filled for this
                ' column type.
                Me.dgvInterMatrix.ColumnCount = lnStocks
                For ln = 1 To lnStocks
                    Me.dgvInterMatrix.Columns(ln - 1).HeaderText = CStr(moBioParameters.fNameStock(ln.ToString))
                Next ln
                'Others
            Case Else
                ' The grid has no columns for column types other than fleet and stock.
                Me.dgvInterMatrix.ColumnCount = 0

        End Select

        ' Sorting is turned off so the row order stays the regime order the values were written
        ' in.
        For ln = 0 To Me.dgvInterMatrix.ColumnCount - 1
            dgvInterMatrix.Columns(ln).SortMode = DataGridViewColumnSortMode.NotSortable
        Next ln

        ' Rows are stocks and columns are fleets, both in position order, matching dgvBioEcoPar so
        ' that the same indexes name the same stock-fleet pair in both grids.
        Me.dgvInterStockFleet.RowCount = lnStocks
        Me.dgvInterStockFleet.ColumnCount = lnFleets
        ' Sorting would reorder rows and break the index match with dgvBioEcoPar that the edit
        ' handler relies on.
        For ln = 0 To Me.dgvInterStockFleet.ColumnCount - 1
            Me.dgvInterStockFleet.Columns(ln).SortMode = DataGridViewColumnSortMode.NotSortable
        Next ln

        For ln = 1 To lnStocks
            lIdStock = moBioParameters.fIdStock(ln.ToString)
            If Me.dgvInterStockFleet.RowCount = 0 Then Me.dgvInterStockFleet.RowCount = lnStocks
            Me.dgvInterStockFleet.Rows(ln - 1).HeaderCell.Value = moBioParameters.fNameStock(lIdStock)

            For lm = 1 To lnFleets
                lIdfleet = moEcoParameters.fIdFleet(lm.ToString)
                Me.dgvInterStockFleet.Columns(lm - 1).HeaderText = CStr(moEcoParameters.fNameFleet(lIdfleet))
                ' Only pairs found under the key "stockId-fleetId" get a value; other cells keep
                ' whatever they already held.
                If moBioEcoParameters.fInterStockFleet.Contains(lIdStock & "-" & lIdfleet) Then
                    Me.dgvInterStockFleet.Rows(ln - 1).Cells(lm - 1).Value = moBioEcoParameters.fInterStockFleet(lIdStock & "-" & lIdfleet)

                End If
            Next lm
        Next ln
        ' Sizes the columns to the fleet names set above.
        Me.dgvInterStockFleet.AutoResizeColumns()

        lnActivity = moRecreParameters.fIdActivity.Count
        ' Rows are set only when the grid has none, so an existing row count is kept between
        ' calls; columns are always reset to the producer count.
        If Me.dgvInterRecreation.RowCount = 0 Then Me.dgvInterRecreation.RowCount = lnActivity
        lnProducer = moRecreParameters.fIdProducer.Count
        Me.dgvInterRecreation.ColumnCount = lnProducer
        For ln = 1 To lnActivity
            lIdActivity = moRecreParameters.fIdActivity(ln.ToString)
            Me.dgvInterRecreation.Rows(ln - 1).HeaderCell.Value = moRecreParameters.fNameActivity(lIdActivity)

            For lm = 1 To lnProducer
                lIdProducer = moRecreParameters.fIdProducer(lm.ToString)
                Me.dgvInterRecreation.Columns(lm - 1).HeaderText = CStr(moRecreParameters.fNameProducer(lIdProducer))
                ' Same keyed fill as the stock-fleet grid, with "activityId-producerId" keys;
                ' pairs that are absent are left untouched.
                If moRecreParameters.fInterRecreation.Contains(lIdActivity & "-" & lIdProducer) Then
                    Me.dgvInterRecreation.Rows(ln - 1).Cells(lm - 1).Value = moRecreParameters.fInterRecreation(lIdActivity & "-" & lIdProducer)
                End If
            Next lm
        Next ln
        Me.dgvInterRecreation.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Fills dgvBioEcoPar with fF0 values, one row per stock and one column per fleet in position
    ''' order, so its indexes line up with dgvInterStockFleet. Each cell reads fF0 under
    ''' "stockId-fleetId" directly, so every stock-fleet pair is expected to have an entry. Colors
    ''' and read-only flags are not set here; the stock-fleet CellValueChanged handler sets them
    ''' when a 0 or 1 is written to the matching cell.
    ''' </summary>
    Private Sub fFillBioEcoParameters()
        'Ponemos el número de columnas
        Me.dgvBioEcoPar.ColumnCount = moEcoParameters.fIdFleet.Count
        Me.dgvBioEcoPar.RowCount = moBioParameters.fIdStock.Count


        For ln As Int32 = 0 To Me.dgvBioEcoPar.ColumnCount - 1
            dgvBioEcoPar.Columns(ln).SortMode = DataGridViewColumnSortMode.NotSortable
        Next ln

        'En las filas ponemos las especies
        For ln As Int32 = 0 To moBioParameters.fIdStock.Count - 1
            Me.dgvBioEcoPar.Rows(ln).HeaderCell.Value = moBioParameters.fNameStock((ln + 1).ToString)

            'Completamos cada fila para cada especie con sus respectivas actividades y flotas, los pesos de las presiones dependientes de la flota
            For lR As Int32 = 0 To moEcoParameters.fIdFleet.Count - 1
                Me.dgvBioEcoPar.Columns(lR).HeaderText = moEcoParameters.fNameFleet((lR + 1).ToString)
                Me.dgvBioEcoPar.Rows(ln).Cells(lR).Value = moBioEcoParameters.fF0(moBioParameters.fIdStock((ln + 1).ToString) & "-" & moEcoParameters.fIdFleet((lR + 1).ToString))
            Next lR
        Next ln
    End Sub
#End Region

#Region "CONTROL SUBs"

    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closes the form first, then calls fClose.
        Close()
        Call fClose()
    End Sub

    Private Sub dgvInterStockFleet_CellBeginEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvInterStockFleet.CellBeginEdit
        ' Saves the pre-edit value so CellValueChanged can restore it on invalid input. Starting
        ' any edit also enables Apply, even if the value ends up unchanged.
        mBeforeCellInterSF = Me.dgvInterStockFleet.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        Me.btnApplyInterMatrix.Enabled = True
    End Sub

    Private Sub dgvInterStockFleet_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInterStockFleet.CellValueChanged
        ' Header cells report index -1 and have no value to check.
        If e.ColumnIndex = -1 Or e.RowIndex = -1 Then Exit Sub
        If IsNothing(Me.dgvInterStockFleet.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then Exit Sub
        ' 0 means no interaction: the matching dgvBioEcoPar cell is forced to 0, grayed and
        ' locked. 1 unlocks it and keeps its current value.
        If Me.dgvInterStockFleet.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = CStr(0) Then
            Me.dgvBioEcoPar.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0
            Me.dgvBioEcoPar.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.LightGray
            Me.dgvBioEcoPar.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = True
        ElseIf Me.dgvInterStockFleet.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = CStr(1) Then
            Me.dgvBioEcoPar.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = Color.White
            Me.dgvBioEcoPar.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = False
        Else
            ' Any other entry is reverted to the saved value. That write raises this event again,
            ' which then exits on Nothing or applies the 0/1 rule to the restored value.
            Me.dgvInterStockFleet.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = mBeforeCellInterSF
            MsgBox("Enter 1 or 0 to indicate interaction or no interaction", MsgBoxStyle.OkOnly, "BEAMPA")
        End If
    End Sub

    Private Sub dgvInterRecreation_CellBeginEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvInterRecreation.CellBeginEdit
        mBeforeCellInterRec = Me.dgvInterRecreation.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        Me.btnApplyInterMatrix.Enabled = True
    End Sub

    Private Sub dgvInterRecreation_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvInterRecreation.CellValueChanged
        If e.ColumnIndex = -1 Or e.RowIndex = -1 Then Exit Sub
        If IsNothing(Me.dgvInterRecreation.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then Exit Sub
        ' The recreation grid has no linked grid, so 0 or 1 needs no further action; anything else
        ' is reverted as in the stock-fleet handler.
        If Me.dgvInterRecreation.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = CStr(0) Or Me.dgvInterRecreation.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = CStr(1) Then Exit Sub
        Me.dgvInterRecreation.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = mBeforeCellInterRec
        MsgBox("Enter 1 or 0 to indicate interaction or no interaction", MsgBoxStyle.OkOnly, "BEAMPA")
    End Sub

    Private Sub btnShow_Click(sender As System.Object, e As System.EventArgs) Handles btnShow.Click
        Call fFillTable()
    End Sub

    Private Sub cmbTime_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTime.SelectedIndexChanged
        ' Enabled on any change of selection; fFillTable disables it again after each fill.
        Me.btnShow.Enabled = True
    End Sub

    Private Sub cmbTypeOfData_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbTypeOfData.SelectedIndexChanged
        Me.btnShow.Enabled = True
    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds dgvTable for the year in cmbTime and the output type in cmbTypeOfData. For the
    ''' map-based types, each entity gets a block of four maps, each lnRows rows by lnCols columns.
    ''' The entity and quantity are named in the first row header of each map. Recreation instead
    ''' uses a fixed three-column summary. Formats "#0.####" and "#0.##" keep at least one integer
    ''' digit and round to at most four or two decimals, e.g. 0.56789 becomes "0.5679" or "0.57".
    ''' </summary>
    Private Sub fFillTable()
        Dim lIdfleet As String
        Dim lIdStock As String
        Dim lStock As Int32
        Dim lFleet As Int32
        Dim lA As Int32
        Dim lR As Int32

        Dim lnrowFirst As Int32
        Dim lnrowSecond As Int32
        Dim lnrowThird As Int32
        Dim lnrowFourth As Int32

        Dim lnRows As Int32
        Dim lnCols As Int32
        Dim lYear As Int32
        Dim row As Int32
        Dim col As Int32

        Dim lInStockFleet As Int32

        Dim lnStocks As Int32
        Dim lnFleets As Int32
        Dim lnActivities As Int32
        Dim lnProducers As Int32


        ' CInt throws on a non-numeric year text; the year then indexes moBiologics, moBioEcos and
        ' moEconomics.
        lYear = CInt(Me.cmbTime.Text)
        lnRows = moMPAGrid.fnRow
        lnCols = moMPAGrid.fnCol

        ' This catches a map with no rows or no columns.
        If lnRows = 0 Or lnCols = 0 Then
            MsgBox("There isn't output data", MsgBoxStyle.OkOnly, "BEAMPA") 'No debería de poder llamarse a esta sub porque el botón se activa desde el CmbTime que está vacio
            Exit Sub
        End If

        ' Removing all columns discards the previous table's cells before the grid is resized for
        ' the new data type.
        Me.dgvTable.ColumnCount = 0
        Me.dgvTable.RowCount = 1
        'Combo columns
        Me.dgvTable.ColumnCount = lnCols

        lnStocks = moBioParameters.fIdStock.Count
        lnFleets = moEcoParameters.fIdFleet.Count

        ' Each case sets its own RowCount; the column count set above applies to every case except
        ' RECREATION.
        Select Case cmbTypeOfData.SelectedValue
            Case outputData.BIOLOGICAL
                dgvTable.RowCount = 4 * lnRows * lnStocks

                For lStock = 0 To lnStocks - 1
                    ' Each stock takes a block of 4 * lnRows rows: B, then R, then S, then W,
                    ' each lnRows rows tall. With lnRows = 5, the second stock (lStock = 1)
                    ' starts B at row 20, R at 25, S at 30 and W at 35.
                    lnrowFirst = lStock * lnRows * 4
                    lnrowSecond = lnRows + lStock * lnRows * 4
                    lnrowThird = 2 * lnRows + lStock * lnRows * 4
                    lnrowFourth = 3 * lnRows + lStock * lnRows * 4

                    ' The row label is the stock's name, reached through the id of the year's
                    ' stock at this position rather than through fIdStock.
                    lIdStock = CStr(moBioParameters.fNameStock(moBiologics(lYear).foStocks(lStock).fIdStock))

                    Me.dgvTable.Rows(lnrowFirst).HeaderCell.Value = lIdStock & " " & modDeclare.STOCK_B0
                    Me.dgvTable.Rows(lnrowSecond).HeaderCell.Value = lIdStock & " " & modDeclare.STOCK_R0
                    Me.dgvTable.Rows(lnrowThird).HeaderCell.Value = lIdStock & " " & modDeclare.STOCK_S
                    Me.dgvTable.Rows(lnrowFourth).HeaderCell.Value = lIdStock & " " & modDeclare.STOCK_W0
                    For row = 0 To lnRows - 1
                        For col = 0 To lnCols - 1
                            Me.dgvTable.Rows(row + lnrowFirst).Cells(col).Value = Format(moBiologics(lYear).foStocks(lStock).fB(row, col), "#0.####")
                            Me.dgvTable.Rows(row + lnrowSecond).Cells(col).Value = Format(moBiologics(lYear).foStocks(lStock).fR(row, col), "#0.####")
                            Me.dgvTable.Rows(row + lnrowThird).Cells(col).Value = Format(moBiologics(lYear).foStocks(lStock).fS(row, col), "#0.####")
                            Me.dgvTable.Rows(row + lnrowFourth).Cells(col).Value = Format(moBiologics(lYear).foStocks(lStock).fW(row, col), "#0.####")
                        Next col
                    Next row
                Next lStock

            Case outputData.BIOECONOMIC
                ' The first pass only counts the stock-fleet pairs that exist for this year, to
                ' size the table. The counter is then reset and used as the block index, so absent
                ' pairs leave no gap. E.g. 4 present pairs with lnRows = 5 give 80 rows, and the
                ' third present pair starts at row 40.
                lInStockFleet = 0
                For lStock = 0 To lnStocks - 1
                    For lFleet = 0 To lnFleets - 1
                        If Not IsNothing(moBioEcos(lYear).fStockFleets(lStock, lFleet)) Then
                            lInStockFleet = lInStockFleet + 1
                        End If
                    Next lFleet
                Next lStock

                dgvTable.RowCount = 4 * lnRows * lInStockFleet
                lInStockFleet = 0

                For lStock = 0 To lnStocks - 1
                    For lFleet = 0 To lnFleets - 1
                        If Not IsNothing(moBioEcos(lYear).fStockFleets(lStock, lFleet)) Then
                            lIdStock = moBioParameters.fNameStock(moBioEcos(lYear).fStockFleets(lStock, lFleet).fIdStock)
                            lIdfleet = moEcoParameters.fNameFleet(moBioEcos(lYear).fStockFleets(lStock, lFleet).fIdFleet)

                            lnrowFirst = lInStockFleet * lnRows * 4
                            lnrowSecond = lnRows + lInStockFleet * lnRows * 4
                            lnrowThird = 2 * lnRows + lInStockFleet * lnRows * 4
                            lnrowFourth = 3 * lnRows + lInStockFleet * lnRows * 4

                            Me.dgvTable.Rows(lnrowFirst).HeaderCell.Value = lIdStock & "-" & lIdfleet & " " & modDeclare.F
                            Me.dgvTable.Rows(lnrowSecond).HeaderCell.Value = lIdStock & "-" & lIdfleet & " " & modDeclare.H
                            Me.dgvTable.Rows(lnrowThird).HeaderCell.Value = lIdStock & "-" & lIdfleet & " " & modDeclare.C
                            Me.dgvTable.Rows(lnrowFourth).HeaderCell.Value = lIdStock & "-" & lIdfleet & " " & modDeclare.Y1

                            For row = 0 To lnRows - 1
                                For col = 0 To lnCols - 1
                                    Me.dgvTable.Rows(row + lnrowFirst).Cells(col).Value = Format(moBioEcos(lYear).fStockFleets(lStock, lFleet).fF(row, col), "#0.####")
                                    Me.dgvTable.Rows(row + lnrowSecond).Cells(col).Value = Format(moBioEcos(lYear).fStockFleets(lStock, lFleet).fH(row, col), "#0.####")
                                    Me.dgvTable.Rows(row + lnrowThird).Cells(col).Value = Format(moBioEcos(lYear).fStockFleets(lStock, lFleet).fC(row, col), "#0.####")
                                    ' Y1 is shown with two decimals, unlike the other three maps
                                    ' of the pair.
                                    Me.dgvTable.Rows(row + lnrowFourth).Cells(col).Value = Format(moBioEcos(lYear).fStockFleets(lStock, lFleet).fY1(row, col), "#0.##")
                                Next col
                            Next row
                            lInStockFleet = lInStockFleet + 1
                        End If
                    Next lFleet
                Next lStock

            Case outputData.COMMERCIAL_FISHING
                ' Same four-block layout as BIOLOGICAL, with one block per position in the year's
                ' fFleets.
                Me.dgvTable.RowCount = 4 * lnRows * lnFleets

                For lFleet = 0 To lnFleets - 1
                    lnrowFirst = lFleet * lnRows * 4
                    lnrowSecond = lnRows + lFleet * lnRows * 4
                    lnrowThird = 2 * lnRows + lFleet * lnRows * 4
                    lnrowFourth = 3 * lnRows + lFleet * lnRows * 4

                    lIdfleet = CStr(moEcoParameters.fNameFleet(moEconomics(lYear).fFleets(lFleet).fIdFleet))
                    Me.dgvTable.Rows(lnrowFirst).HeaderCell.Value = lIdfleet & " " & modDeclare.EFFORT
                    Me.dgvTable.Rows(lnrowSecond).HeaderCell.Value = lIdfleet & " " & modDeclare.Co
                    Me.dgvTable.Rows(lnrowThird).HeaderCell.Value = lIdfleet & " " & modDeclare.Y
                    Me.dgvTable.Rows(lnrowFourth).HeaderCell.Value = lIdfleet & " " & modDeclare.Pro

                    For row = 0 To lnRows - 1
                        For col = 0 To lnCols - 1
                            Me.dgvTable.Rows(row + lnrowFirst).Cells(col).Value = Format(moEconomics(lYear).fFleets(lFleet).fE(row, col), "#0.####")
                            ' Effort keeps four decimals; Co, Y and Pro are rounded to two.
                            Me.dgvTable.Rows(row + lnrowSecond).Cells(col).Value = Format(moEconomics(lYear).fFleets(lFleet).fCo(row, col), "#0.##")
                            Me.dgvTable.Rows(row + lnrowThird).Cells(col).Value = Format(moEconomics(lYear).fFleets(lFleet).fY(row, col), "#0.##")
                            Me.dgvTable.Rows(row + lnrowFourth).Cells(col).Value = Format(moEconomics(lYear).fFleets(lFleet).fPro(row, col), "#0.##")
                        Next col
                    Next row
                Next lFleet

            Case outputData.RECREATION
                lnActivities = moRecreParameters.fIdActivity.Count
                lnProducers = moRecreParameters.fIdProducer.Count

                'Table limits
                Me.dgvTable.ColumnCount = 3
                ' Three value columns replace the map columns. The rows are one label row for
                ' activities, the activity rows, one label row for producers, then the producer
                ' rows. E.g. 2 activities and 3 producers give 7 rows: labels at 0, activities at
                ' 1-2, labels at 3, producers at 4-6.
                Me.dgvTable.RowCount = lnActivities + lnProducers + 2

                Me.dgvTable.Rows(0).Cells(0).Value = "Number of users"
                Me.dgvTable.Rows(0).Cells(1).Value = "Aggregated budget"
                Me.dgvTable.Rows(0).Cells(2).Value = "Average unit price"

                'Recreational activities
                lA = 1
                ' fRecreations is scanned over activities + producers entries. Type 0 entries fill
                ' the activity rows in scan order, and lA tracks the next free row. The layout
                ' fits exactly when there are lnActivities type 0 entries and lnProducers type 1
                ' entries.
                For lR = 0 To lnActivities + lnProducers - 1
                    If moEconomics(lYear).fRecreations(lR).fRecreationType = 0 Then
                        Me.dgvTable.Rows(lA).HeaderCell.Value = moRecreParameters.fNameActivity(moEconomics(lYear).fRecreations(lR).fIdActivity)
                        Me.dgvTable.Rows(lA).Cells(0).Value = Format(moEconomics(lYear).fRecreations(lR).fy_t, "#0.##")
                        Me.dgvTable.Rows(lA).Cells(1).Value = Format(moEconomics(lYear).fRecreations(lR).fr_t, "#0.##")
                        Me.dgvTable.Rows(lA).Cells(2).Value = Format(moEconomics(lYear).fRecreations(lR).f_py_t, "#0.##")
                        lA = lA + 1
                    End If
                Next lR

                'Commercial organizations
                Me.dgvTable.Rows(lA).Cells(0).Value = "Total revenues"
                Me.dgvTable.Rows(lA).Cells(1).Value = "Profits"
                Me.dgvTable.Rows(lA).Cells(2).Value = "Total costs"
                ' Producer rows start on the row after this label row.
                lA = lA + 1

                For lR = 0 To lnActivities + lnProducers - 1
                    ' Type 1 entries fill the producer rows under the labels just written, again
                    ' in scan order.
                    If moEconomics(lYear).fRecreations(lR).fRecreationType = 1 Then
                        Me.dgvTable.Rows(lA).HeaderCell.Value = moRecreParameters.fNameProducer(moEconomics(lYear).fRecreations(lR).fIdProducer)
                        Me.dgvTable.Rows(lA).Cells(0).Value = Format(moEconomics(lYear).fRecreations(lR).f_Y_t, "#0.##")
                        Me.dgvTable.Rows(lA).Cells(1).Value = Format(moEconomics(lYear).fRecreations(lR).fPy_t, "#0.##")
                        Me.dgvTable.Rows(lA).Cells(2).Value = Format(moEconomics(lYear).fRecreations(lR).fCo_t, "#0.##")
                        lA = lA + 1
                    End If
                Next lR
            Case Else
                ' Any other selection leaves the table cleared, with one row of lnCols empty
                ' columns.
                MsgBox("Please, choose another data", MsgBoxStyle.OkOnly, "BEAMPA")
        End Select

        ' Also reached after the Case Else message; only the early exit for an empty map skips
        ' this and leaves Show enabled.
        Me.btnShow.Enabled = False

    End Sub

End Class
