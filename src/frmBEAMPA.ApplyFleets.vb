' Handles the fleet and economic input steps of the form. Fleet names typed in the first column of
' dgvValuesEco become headers on the other grids and entries in the initial-effort combo. Each
' fleet's effort grid is stored in mcolEffort, keyed by that combo's value. fCreateEcoParameters
' then gathers the economic grid, the price matrix in mcolPrice, omega and the efforts into a new
' cEcoParameters. The order of steps matters: fleets are applied first so the combo is filled,
' btnApplyEcoPar fills mcolPrice, and effort must be stored for every fleet before
' fCreateEcoParameters passes its checks. Cell and text-box handlers keep inputs numeric, and the
' series dialog and menu items lead on to charting and simulation runs.
Partial Public Class frmBEAMPA
    Inherits System.Windows.Forms.Form

#Region " Form Events "
    ''' <summary>
    ''' Gets standard values for the selected regulation method
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnApplyEcoPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyEcoPar.Click

        ' mcolPrice is rebuilt from scratch on each click, so its "stock-fleet" keys can be added
        ' again without colliding with a previous run.
        mcolPrice.Clear()

        ' Rows of dgvEcoMatrix are fleets and columns are stocks, and the key is "stock-fleet";
        ' for example, stock 2 of fleet 3 reads row 2, cell 1 and is keyed "2-3". A blank or
        ' non-numeric cell is stored as 0. dgvEcoMatrix needs at least as many rows as there are
        ' fleets and as many columns as there are stocks.
        For c As Integer = 1 To dgvValuesEco.RowCount
            For i As Integer = 1 To moBioParameters.fIdStock.Count
                If Not (IsNumeric(dgvEcoMatrix.Rows(c - 1).Cells(i - 1).Value)) Then
                    mcolPrice.Add(0, CStr(i) & "-" & CStr(c))
                Else
                    mcolPrice.Add(CDbl(dgvEcoMatrix.Rows(c - 1).Cells(i - 1).Value), CStr(i) & "-" & CStr(c))
                End If
            Next
        Next

        ' Checked after the fill: mcolPrice is empty only when there are no fleets or no stocks.
        If dgvValuesEco.RowCount < 1 Or txtOmega.Text.Equals("") Or mcolPrice.Count = 0 Then
            MessageBox.Show("There isn't all economic input data.", "BEAMPA")
            Exit Sub
        End If

        ' The button is disabled only once the input passes, so the user can retry after the
        ' message.
        btnApplyEcoPar.Enabled = False

        ' The interaction matrix takes its headers from the fleet names, so it is built before
        ' btnInterMatrix is enabled.
        fIniInteractionMatrix()

        'Enabling button to set interaction matrix
        btnInterMatrix.Enabled = True

        ' fCreateEcoParameters uses the mcolPrice just built. It shows its own message and returns
        ' early if effort is missing for any fleet.
        fCreateEcoParameters()
        fActivateRunSimulation()

        stlInformation.Text = "The apply action for economic parameters is successfully."

    End Sub

    ''' <summary>
    ''' Accept the fleets definitions
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnApplyFleets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyFleets.Click
        ' change fleets names in other datagridviews
        For c As Integer = 1 To dgvValuesEco.RowCount
            ' Column c-1 of dgvBioEcoPar and dgvInterStockFleet, and row c-1 of dgvEcoMatrix, take
            ' the name of fleet c. These grids must already have at least one column or row per
            ' fleet.
            dgvBioEcoPar.Columns(c - 1).HeaderText = CStr(dgvValuesEco.Rows(c - 1).Cells(0).Value)
            dgvInterStockFleet.Columns(c - 1).HeaderText = CStr(dgvValuesEco.Rows(c - 1).Cells(0).Value)
            dgvEcoMatrix.Rows(c - 1).HeaderCell.Value = dgvValuesEco.Rows(c - 1).Cells(0).Value
        Next
        dgvInterStockFleet.AutoResizeColumns()

        'Defining the data source for the combo of effort
        Dim dtDatos As System.Data.DataTable
        Dim nwrFila As System.Data.DataRow
        Dim nCont As Integer

        ' The combo's table pairs each fleet name with its 1-based row number. That number, as
        ' text, is the key btnApplyFleetEffort uses in mcolEffort; for example, the third fleet is
        ' stored under "3".
        dtDatos = New System.Data.DataTable
        dtDatos.Columns.Add("text", Type.GetType("System.String"))
        dtDatos.Columns.Add("value", Type.GetType("System.Int16"))

        ' The display and value columns are named before DataSource is set, so the binding uses
        ' them from the start.
        cmbIniEffort.DisplayMember = "text"
        cmbIniEffort.ValueMember = "value"

        For nCont = 1 To dgvValuesEco.RowCount
            nwrFila = dtDatos.NewRow
            nwrFila.Item("text") = dgvValuesEco.Rows(nCont - 1).Cells(0).Value
            nwrFila.Item("value") = nCont
            dtDatos.Rows.Add(nwrFila)
        Next
        ' Bound once filled, so that the first fleet is selected.
        cmbIniEffort.DataSource = dtDatos

        'Disabling the button
        btnApplyFleets.Enabled = False
    End Sub

    ''' <summary>
    ''' Once selected the initial effort to effort grid assign the values 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnApplyIniEffort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyIniEffort.Click
        ''Default simulation parameter definition
        fCreateEcoParameters()
    End Sub

    ''' <summary>
    ''' Create object Economic Parameters
    ''' </summary>
    Private Sub fCreateEcoParameters()

        ' Builds one Collection per economic column, each keyed by the 1-based fleet number as
        ' text. It then passes them to cEcoParameters.fNew together with mcolPrice, omega and
        ' mcolEffort.
        Dim nCont As Integer
        Dim colIdFleet As Collection
        Dim colNameFleet As Collection
        Dim colComTax As Collection
        Dim colFuel As Collection
        Dim colIce As Collection
        Dim colOtherDC As Collection
        Dim colPart As Collection
        Dim colNHDMax As Collection
        Dim colNFDMax As Collection
        Dim colCompCosts As Collection
        Dim colMaintCosts As Collection
        Dim colVarEff As Collection
        Dim colCrewSize As Collection
        Dim colK As Collection
        Dim colCatch2 As Collection
        Dim colPrice2 As Collection

        ' The combo holds one item per applied fleet, and mcolEffort holds one entry per fleet
        ' whose grid was stored. For example, with 3 fleets and effort stored only for fleets 1
        ' and 3, the count is 3 against 2, so the method stops here.
        If Not cmbIniEffort.Items.Count = mcolEffort.Count Then
            MessageBox.Show("There isn't effort data for all fleets.", "BEAMPA")
            Exit Sub
        End If

        ' The same check as btnApplyEcoPar, needed because btnApplyIniEffort reaches this method
        ' directly, possibly before any prices exist.
        If dgvValuesEco.RowCount < 1 Or txtOmega.Text.Equals("") Or mcolPrice.Count = 0 Then
            MessageBox.Show("There isn't all economic input data.", "BEAMPA")
            Exit Sub
        End If

        ' New collections on every call keep the keys "1".."n" from clashing with a previous call.
        colIdFleet = New Collection
        colNameFleet = New Collection
        colComTax = New Collection
        colFuel = New Collection
        colIce = New Collection
        colOtherDC = New Collection
        colPart = New Collection
        colNHDMax = New Collection
        colNFDMax = New Collection
        colCompCosts = New Collection
        colMaintCosts = New Collection
        colVarEff = New Collection
        colCrewSize = New Collection
        colK = New Collection
        colCatch2 = New Collection
        colPrice2 = New Collection

        ' Column 0 of dgvValuesEco is the name, and columns 1 to 14 feed the collections in the
        ' order declared above. Every blank or non-numeric parameter becomes 0, so an incomplete
        ' row never stops the build.
        For nCont = 1 To dgvValuesEco.RowCount
            colIdFleet.Add(nCont.ToString, nCont.ToString)

            ' A missing or empty name falls back to "Fleet" plus the row number; for example, row
            ' 2 becomes "Fleet2". Equals("") is true only for a String value that is empty.
            If IsNothing(dgvValuesEco.Rows(nCont - 1).Cells(0).Value) Then
                colNameFleet.Add("Fleet" & nCont.ToString, nCont.ToString)
            ElseIf dgvValuesEco.Rows(nCont - 1).Cells(0).Value.Equals("") Then
                colNameFleet.Add("Fleet" & nCont.ToString, nCont.ToString)
            Else
                ' Otherwise the cell's value object is stored as it is, not converted to text.
                colNameFleet.Add(dgvValuesEco.Rows(nCont - 1).Cells(0).Value, nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(1).Value) Then
                colComTax.Add(0, nCont.ToString)
            Else
                colComTax.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(1).Value), nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(2).Value) Then
                colFuel.Add(0, nCont.ToString)
            Else
                colFuel.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(2).Value), nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(3).Value) Then
                colIce.Add(0, nCont.ToString)
            Else
                colIce.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(3).Value), nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(4).Value) Then
                colOtherDC.Add(0, nCont.ToString)
            Else
                colOtherDC.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(4).Value), nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(5).Value) Then
                colPart.Add(0, nCont.ToString)
            Else
                colPart.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(5).Value), nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(6).Value) Then
                colNHDMax.Add(0, nCont.ToString)
            Else
                colNHDMax.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(6).Value), nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(7).Value) Then
                colNFDMax.Add(0, nCont.ToString)
            Else
                colNFDMax.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(7).Value), nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(8).Value) Then
                colCompCosts.Add(0, nCont.ToString)
            Else
                colCompCosts.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(8).Value), nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(9).Value) Then
                colMaintCosts.Add(0, nCont.ToString)
            Else
                colMaintCosts.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(9).Value), nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(10).Value) Then
                colVarEff.Add(0, nCont.ToString)
            Else
                colVarEff.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(10).Value), nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(11).Value) Then
                colCrewSize.Add(0, nCont.ToString)
            Else
                colCrewSize.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(11).Value), nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(12).Value) Then
                colK.Add(0, nCont.ToString)
            Else
                colK.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(12).Value), nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(13).Value) Then
                colCatch2.Add(0, nCont.ToString)
            Else
                colCatch2.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(13).Value), nCont.ToString)
            End If

            If Not IsNumeric(dgvValuesEco.Rows(nCont - 1).Cells(14).Value) Then
                colPrice2.Add(0, nCont.ToString)
            Else
                colPrice2.Add(CDbl(dgvValuesEco.Rows(nCont - 1).Cells(14).Value), nCont.ToString)
            End If
        Next

        ' Non-numeric omega text is replaced by "0" in the box itself, so the CDbl below cannot
        ' fail. The check above has already ruled out an empty box.
        If Not IsNumeric(txtOmega.Text) Then txtOmega.Text = 0

        ' Any earlier parameter object is replaced; mNewEcoPar marks that a fresh one exists.
        moEcoParameters = Nothing
        moEcoParameters = New cEcoParameters

        ' mcolPrice and mcolEffort are the form's own collections, passed as they are rather than
        ' rebuilt here.
        moEcoParameters.fNew(colIdFleet, colNameFleet, colComTax, colFuel, _
                             colIce, colOtherDC, colPart, colNHDMax, colNFDMax, colCompCosts, _
                             colMaintCosts, colVarEff, colCrewSize, mcolPrice, CDbl(txtOmega.Text), _
                             colK, colCatch2, colPrice2, mcolEffort)

        mNewEcoPar = True

        ' dgvBioEcoPar gets one column per fleet, matching the fleet count just stored.
        dgvBioEcoPar.ColumnCount = moEcoParameters.fIdFleet.Count

        colIdFleet = Nothing
        colNameFleet = Nothing
        colComTax = Nothing
        colFuel = Nothing
        colIce = Nothing
        colOtherDC = Nothing
        colPart = Nothing
        colNHDMax = Nothing
        colNFDMax = Nothing
        colCompCosts = Nothing
        colMaintCosts = Nothing
        colVarEff = Nothing
        colCrewSize = Nothing
        colK = Nothing
        colCatch2 = Nothing
        colPrice2 = Nothing

        'Modifing Run Simulation Button
        fActivateRunSimulation()

        ' Both effort buttons stay disabled until the effort grid is edited again, which
        ' re-enables them in dgvEffortGrid_CellBeginEdit.
        btnApplyFleetEffort.Enabled = False
        btnApplyIniEffort.Enabled = False

        stlInformation.Text = "The apply action for effort parameters is successfully."

    End Sub

    ''' <summary>
    ''' Gets the selected effort into effortgrid
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnApplyFleetEffort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyFleetEffort.Click

        ' The array is sized from mnRow and mnCol, so dgvEffortGrid must have at least that many
        ' rows and columns. A new array is made on each click, so entries already stored are not
        ' overwritten.
        Dim dblEffort(mnRow - 1, mnCol - 1) As Double
        Dim idRow As Integer
        Dim idCol As Integer

        ' Removing the selected fleet's old entry lets Add below succeed, so applying again
        ' replaces that fleet's effort instead of raising a duplicate-key error.
        If mcolEffort.Count > 0 And mcolEffort.Contains(cmbIniEffort.SelectedValue.ToString) Then
            mcolEffort.Remove(cmbIniEffort.SelectedValue.ToString)
        End If

        For idRow = 0 To mnRow - 1
            For idCol = 0 To mnCol - 1
                ' An untouched or cleared cell (Nothing) gives 0.
                dblEffort(idRow, idCol) = CDbl(dgvEffortGrid.Rows(idRow).Cells(idCol).Value)
            Next
        Next

        ' The key is the selected fleet's 1-based number as text, the same key that
        ' fCreateEcoParameters counts against the combo.
        mcolEffort.Add(dblEffort, cmbIniEffort.SelectedValue.ToString)
    End Sub

    ''' <summary>
    ''' Initializes interactionMatrix
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub fIniInteractionMatrix()

        ' Lays out dgvInterMatrix with fleets as columns and regimes as rows, locking the regimes
        ' that cannot interact.
        Dim nFleet As Integer
        Dim nRow As Integer
        Dim nRegime As Integer
        Dim regime As regimeValues

        ' Only the FLEETS column type fills the matrix. Any other choice leaves the grid with no
        ' columns.
        Select Case cmbColumnType.SelectedValue
            Case entities.FLEETS
                'It fills column header with fleet names
                For nFleet = 0 To dgvValuesEco.RowCount - 1
                    ' dgvInterMatrix must already have at least one column per fleet.
                    dgvInterMatrix.Columns(nFleet).HeaderText = CStr(dgvValuesEco.Rows(nFleet).Cells(0).Value)
                Next
                dgvInterMatrix.AutoResizeColumns()

                ' There is one row per regimeValues member; for example, four members give an
                ' upper bound of 3, so 4 rows.
                dgvInterMatrix.RowCount = System.Enum.GetValues(regime.GetType).GetUpperBound(0) + 1

                nRow = 0
                ' Members come in enum value order, and nRow counts rows in step with them.
                For Each nRegime In System.Enum.GetValues(regime.GetType)
                    ' Each row header shows the regime member's name.
                    dgvInterMatrix.Rows(nRow).HeaderCell.Value = System.Enum.GetName(regime.GetType, nRegime)
                    ' The LAND and NO_TAKE_ZONE rows are fixed at 0, greyed and read-only, so no
                    ' fleet can be marked as interacting there. Setting these values also raises
                    ' CellValueChanged, which accepts 0.
                    If nRegime = regimeValues.LAND Or nRegime = regimeValues.NO_TAKE_ZONE Then
                        ' al principio o al final es igual a cero
                        For nFleet = 0 To dgvInterMatrix.ColumnCount - 1
                            dgvInterMatrix.Rows(nRow).Cells(nFleet).Value = 0
                            dgvInterMatrix.Rows(nRow).Cells(nFleet).Style.BackColor = Color.LightGray
                            dgvInterMatrix.Rows(nRow).Cells(nFleet).ReadOnly = True
                        Next
                    End If
                    nRow = nRow + 1
                Next
            Case Else
                ' Clearing the columns empties the grid.
                dgvInterMatrix.ColumnCount = 0
        End Select
    End Sub

    ''' <summary>
    ''' It verifies the value of cell
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgvInterMatrix_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvInterMatrix.CellValueChanged
        ' Header cells report index -1 and are ignored.
        If e.ColumnIndex = -1 Or e.RowIndex = -1 Then Exit Sub
        If IsNothing(dgvInterMatrix.Item(e.ColumnIndex, e.RowIndex).Value) Then Exit Sub
        ' Only 0 or 1 is accepted; any other value is reset to the one saved in CellBeginEdit.
        ' That reset raises this event again, and it stops at the checks above when the saved
        ' value was Nothing, 0 or 1.
        If ((dgvInterMatrix.Item(e.ColumnIndex, e.RowIndex).Value = CStr(0)) Or (dgvInterMatrix.Item(e.ColumnIndex, e.RowIndex).Value = CStr(1))) Then Exit Sub
        MsgBox("Enter 1 or 0 to indicate interaction or no interaction", MsgBoxStyle.OkOnly, "BEAMPA")
        dgvInterMatrix.Item(e.ColumnIndex, e.RowIndex).Value = mBeforeCellInter

    End Sub

    ''' <summary>
    ''' It takes the previous value of cell
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgvInterMatrix_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles dgvInterMatrix.CellBeginEdit
        ' Saves the value from before the edit so CellValueChanged can restore it. Any edit also
        ' makes the matrix pending for apply.
        mBeforeCellInter = dgvInterMatrix.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        btnApplyInterMatrix.Enabled = True
    End Sub

    ''' <summary>
    ''' Enabling button apply fleet effort
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgvEffortGrid_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles dgvEffortGrid.CellBeginEdit
        ' Any new edit of the effort grid lets the user store or apply effort again.
        btnApplyFleetEffort.Enabled = True
        btnApplyIniEffort.Enabled = True
    End Sub
    ''' <summary>
    ''' It verifies the value of cell
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgvEffortGrid_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvEffortGrid.CellValueChanged
        ' Header cells report index -1 and are ignored; a cell set to Nothing ends the chain of
        ' re-raised events.
        If e.ColumnIndex = -1 Or e.RowIndex = -1 Then Exit Sub
        If IsNothing(dgvEffortGrid.Item(e.ColumnIndex, e.RowIndex).Value) Then Exit Sub
        ' Whitespace-only entries are cleared.
        If Trim(dgvEffortGrid.Item(e.ColumnIndex, e.RowIndex).Value).Equals("") Then
            ' Setting the value raises this event again, which then exits at the Nothing check.
            dgvEffortGrid.Item(e.ColumnIndex, e.RowIndex).Value = Nothing
            Exit Sub
        Else
            If Not IsNumeric(dgvEffortGrid.Item(e.ColumnIndex, e.RowIndex).Value) Then
                MessageBox.Show("The cell value must be a number.", "BEAMPA")
                ' Writing "" re-raises the event, and the empty-text branch then turns it into
                ' Nothing. For example, "abc" shows the message, then becomes "", then Nothing,
                ' which btnApplyFleetEffort reads as 0.
                dgvEffortGrid.Item(e.ColumnIndex, e.RowIndex).Value = ""
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' It verifies the value of cell
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgvBioEcoPar_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvBioEcoPar.CellValueChanged
        ' The apply button is enabled on any change, including the resets this handler makes
        ' itself.
        If e.ColumnIndex = -1 Or e.RowIndex = -1 Then Exit Sub
        btnApplyBioEcoPar.Enabled = True
        If IsNothing(dgvBioEcoPar.Item(e.ColumnIndex, e.RowIndex).Value) Then Exit Sub
        ' Whitespace-only text is cleared to Nothing, and the event raised again exits at the
        ' Nothing check.
        If Trim(dgvBioEcoPar.Item(e.ColumnIndex, e.RowIndex).Value).Equals("") Then
            dgvBioEcoPar.Item(e.ColumnIndex, e.RowIndex).Value = Nothing
            Exit Sub
        Else
            If Not IsNumeric(dgvBioEcoPar.Item(e.ColumnIndex, e.RowIndex).Value) Then
                MessageBox.Show("The cell value must be a number.", "BEAMPA")
                ' As in the effort grid, "" re-enters this handler and ends as Nothing.
                dgvBioEcoPar.Item(e.ColumnIndex, e.RowIndex).Value = ""
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every general-parameter box routes through fCheckNumeric, which also marks the general
    ''' parameters as changed.
    ''' </summary>
    Private Sub txtHorizon_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHorizon.TextChanged
        fCheckNumeric(txtHorizon.Text)
    End Sub

    ''' <summary>
    ''' Checks if value is numeric
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtStocasticity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStocasticity.TextChanged
        fCheckNumeric(txtStocasticity.Text)
    End Sub

    ''' <summary>
    ''' Checks if value is numeric
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtOppC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOppC.TextChanged
        fCheckNumeric(txtOppC.Text)
    End Sub

    ''' <summary>
    ''' Checks if value is numeric
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtDisc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisc.TextChanged
        fCheckNumeric(txtDisc.Text)
    End Sub

    ''' <summary>
    ''' It verifies that is a number
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtStockNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStockNumber.TextChanged
        fCheckNumeric(txtStockNumber.Text)
    End Sub

    ''' <summary>
    ''' It verifies that is a number
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtFleetNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFleetNumber.TextChanged
        fCheckNumeric(txtFleetNumber.Text)
    End Sub

    ''' <summary>
    ''' It verifies that is a number
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtActivityNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtActivityNumber.TextChanged
        fCheckNumeric(txtActivityNumber.Text)
    End Sub

    ''' <summary>
    ''' It verifies that is a number
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtProdNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProdNumber.TextChanged
        fCheckNumeric(txtProdNumber.Text)
    End Sub

    ''' <summary>
    ''' It verifies that is a number
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtRowDim_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRowDim.TextChanged
        fCheckNumeric(txtRowDim.Text)
    End Sub

    ''' <summary>
    ''' It verifies that is a number
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtColDim_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtColDim.TextChanged
        fCheckNumeric(txtColDim.Text)
    End Sub

    ''' <summary>
    ''' It verifies that is a number
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtAreaSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAreaSize.TextChanged
        fCheckNumeric(txtAreaSize.Text)
    End Sub

    ''' <summary>
    ''' Signals param change
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtEffortUnit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEffortUnit.TextChanged
        btnApplyGenPar.Enabled = True
    End Sub

    ''' <summary>
    ''' Callers pass a TextBox's Text property ByRef, and Visual Basic writes the parameter back to
    ''' that property on return, so clearing text here clears the box. Whitespace-only input is
    ''' reduced to "", and non-numeric input is cleared after the message.
    ''' </summary>
    Private Sub fCheckNumeric(ByRef text As String)
        ' Any change, valid or not, makes the general parameters pending for apply.
        btnApplyGenPar.Enabled = True
        If Trim(text).Equals("") Then
            text = ""
        Else
            If Not IsNumeric(text) Then
                MessageBox.Show("The parameter must be a number.", "BEAMPA")
                text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Activate the form Bio-Ecologist Series
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnSeries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeries.Click

        Try
            ' Both stocks and fleets must exist, because their ids and names are handed to the
            ' series form.
            If IsNothing(moBioParameters) Or IsNothing(moEcoParameters) Then
                MessageBox.Show("There isn't stocks or fleets to graphic.", "BEAMPA")
                Exit Sub
            End If
            ' ShowDialog blocks until the series form closes. Meanwhile its fGetSeries event
            ' stores the series through mfrmSeries_fGetSeries, so fFillChart runs after that with
            ' the series the user chose.
            mfrmSeries.fNew(moBioParameters.fIdStock, moBioParameters.fNameStock, _
                             moEcoParameters.fIdFleet, moEcoParameters.fNameFleet)

            mfrmSeries.ShowDialog()

            fFillChart()


        Catch ex As Exception
            ' Any exception from these steps, including from fFillChart, ends in this one generic
            ' message.
            MessageBox.Show("Error in frmBEAMPA.btnSeries_Click", "BEAMPA")
        End Try

    End Sub

    ''' <summary>
    ''' Get bio-ecologic series
    ''' </summary>
    ''' <param name="vecBioSeries"></param>
    ''' <param name="vecEcoSeries"></param>
    ''' <param name="vecBioEcoSeries"></param>
    Private Sub mfrmSeries_fGetSeries(ByRef vecBioSeries() As Collection, _
                                      ByRef vecEcoSeries() As Collection, _
                                      ByRef vecBioEcoSeries() As Collection) _
                                      Handles mfrmSeries.fGetSeries
        Try
            ' The three arrays are kept as given, for fFillChart to chart after the dialog closes.
            mvecBioSeries = vecBioSeries
            mvecEcoSeries = vecEcoSeries
            mvecBioEcoSeries = vecBioEcoSeries
        Catch ex As Exception
            MessageBox.Show("Error in frmBEAMPA.mfrmSeries_fGetSeries", "BEAMPA")
        End Try
    End Sub


#End Region  ' Form Events

    Private Sub AlgNineTypeCellsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlgNineTypeCellsToolStripMenuItem.Click
        ' Each menu item runs the simulation with its own algorithm constant.
        fCallRunSimulation(ALG_NINE_TYPE_CELLS)
    End Sub

    Private Sub AlgFiveTypeCellsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlgFiveTypeCellsToolStripMenuItem.Click
        fCallRunSimulation(ALG_FIVE_TYPE_CELLS)
    End Sub
End Class
