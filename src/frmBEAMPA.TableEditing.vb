' Validates and normalizes edits made in the form's grids, and fills two map grids from stored
' per-stock and per-fleet matrices. Each CellValueChanged handler stores a whitespace-only entry
' as Nothing. It rejects non-numeric text with a message and writes "", which raises the event
' again; that second pass stores the cell as Nothing. Most handlers also enable the matching Apply
' buttons. Edits to the MPA map are passed on to the initial-biomass and effort grids, where land
' and no-take cells are zeroed and locked, and to the quality and depth matrices. The fill methods
' look up the combo's selected key, copy that matrix into the grid with land cells (and no-take
' cells for effort) forced to 0, then resize rows and columns to fill the control.
Partial Public Class frmBEAMPA
    Inherits System.Windows.Forms.Form

#Region "Tabs Color"
    Private Sub dgvValuesMPA_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvValuesMPA.CellValueChanged
        ' Writing Nothing to the cell further down raises this event again, and this check ends
        ' that second pass.
        If IsNothing(dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value) Then Exit Sub

        If Trim(dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value).Equals("") Then
            dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value = Nothing
        Else
            If Not IsNumeric(dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value) Then
                MessageBox.Show("The cell value must be a number.", "BEAMPA")
                ' Writing "" raises the event again, and the blank branch above then turns the
                ' cell into Nothing.
                dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value = ""
            Else
                ' Codes are range-checked and passed on to the other grids only while the type
                ' combo shows the REGIME name; any other layer goes to the land-preserving branch
                ' at the end.
                If cmbTypeMPA.Text = [Enum].GetName(GetType(typeMPA), typeMPA.REGIME) Then
                    Select Case dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value
                        ' The range test relies on LAND and OPEN_ACCESS being the lowest and
                        ' highest regimeValues codes; any number outside them goes to Case Else.
                        Case regimeValues.LAND To regimeValues.OPEN_ACCESS

                            If dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value = regimeValues.LAND Then
                                dgvIniConditionsBio(e.ColumnIndex, e.RowIndex).Value = 0
                                dgvIniConditionsBio(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.LightGray
                                dgvIniConditionsBio(e.ColumnIndex, e.RowIndex).ReadOnly = True
                            Else
                                ' The biomass cell is unlocked only when the map cell moves off
                                ' LAND, so a change between two sea regimes leaves its colour and
                                ' ReadOnly state as they were.
                                If CDbl(mBeforeCellValue) = regimeValues.LAND Then
                                    dgvIniConditionsBio(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.White
                                    dgvIniConditionsBio(e.ColumnIndex, e.RowIndex).ReadOnly = False
                                End If
                            End If

                            ' NO_TAKE_ZONE and LAND both zero and lock the effort cell, but with
                            ' different colours (coral versus gray), so the colour shows which
                            ' rule locked it.
                            If dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value = regimeValues.NO_TAKE_ZONE Then
                                dgvEffortGrid(e.ColumnIndex, e.RowIndex).Value = 0
                                dgvEffortGrid(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.LightCoral
                                dgvEffortGrid(e.ColumnIndex, e.RowIndex).ReadOnly = True
                            Else
                                If dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value = regimeValues.LAND Then
                                    dgvEffortGrid(e.ColumnIndex, e.RowIndex).Value = 0
                                    dgvEffortGrid(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.LightGray
                                    dgvEffortGrid(e.ColumnIndex, e.RowIndex).ReadOnly = True
                                Else
                                    ' The effort cell is unlocked only when the previous code was
                                    ' one of the two locking codes; for example, PARTIAL_TAKE_ZONE
                                    ' to OPEN_ACCESS changes nothing here.
                                    If CDbl(mBeforeCellValue) = regimeValues.LAND Or CDbl(mBeforeCellValue) = regimeValues.NO_TAKE_ZONE Then
                                        dgvEffortGrid(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.White
                                        dgvEffortGrid(e.ColumnIndex, e.RowIndex).ReadOnly = False
                                    End If
                                End If
                            End If

                            ' The quality matrix may not exist yet; when it does, a land cell
                            ' stores the LAND code itself. The matrix is indexed (row, column),
                            ' while the grid indexer takes (column, row).
                            If Not IsNothing(mmatMPAQuality) Then
                                If dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value = regimeValues.LAND Then
                                    mmatMPAQuality(e.RowIndex, e.ColumnIndex) = regimeValues.LAND
                                Else
                                    ' mmatMPAValues is not written by this handler, so it still
                                    ' holds the stored regime. A cell moving off land has its
                                    ' quality reset to 0 only when that stored map says LAND.
                                    If mmatMPAValues(e.RowIndex, e.ColumnIndex) = regimeValues.LAND Then
                                        mmatMPAQuality(e.RowIndex, e.ColumnIndex) = 0
                                    End If
                                End If
                            End If

                            ' The depth matrix follows the same rule as the quality matrix: LAND
                            ' on land, and 0 when a stored land cell becomes sea.
                            If Not IsNothing(mmatMPADepth) Then
                                If dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value = regimeValues.LAND Then
                                    mmatMPADepth(e.RowIndex, e.ColumnIndex) = regimeValues.LAND
                                Else
                                    If mmatMPAValues(e.RowIndex, e.ColumnIndex) = regimeValues.LAND Then
                                        mmatMPADepth(e.RowIndex, e.ColumnIndex) = 0
                                    End If
                                End If
                            End If

                        Case Else
                            ' The message lists the four accepted codes as integers, in the order
                            ' LAND, NO_TAKE_ZONE, PARTIAL_TAKE_ZONE, OPEN_ACCESS.
                            MsgBox("The correct cell values are: " & CInt(regimeValues.LAND) & ", " & CInt(regimeValues.NO_TAKE_ZONE) & ", " & CInt(regimeValues.PARTIAL_TAKE_ZONE) & ", " & CInt(regimeValues.OPEN_ACCESS), MsgBoxStyle.OkOnly, "BEAMPA")
                            ' Writing back mBeforeCellValue raises the event again, and that pass
                            ' validates the restored value. Exit Sub stops this pass from doing
                            ' anything after the restore.
                            dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value = mBeforeCellValue
                            Exit Sub
                    End Select
                Else
                    'qtype
                    If Not IsNothing(mmatMPAValues) AndAlso mmatMPAValues(e.RowIndex, e.ColumnIndex) = regimeValues.LAND _
                        AndAlso dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value <> regimeValues.LAND Then
                        ' For layers other than the regime, a cell that the stored map marks as
                        ' LAND is forced back to LAND, so land cannot be changed from another
                        ' layer. This write raises the event again; that pass finds LAND and makes
                        ' no change.
                        dgvValuesMPA(e.ColumnIndex, e.RowIndex).Value = CInt(regimeValues.LAND)
                    End If
                End If
            End If
        End If
    End Sub
#End Region

#Region "Bio-parameters Table Editing"
    ''' <summary>
    ''' Header-row events (RowIndex -1) are ignored. Any other change enables both Apply buttons,
    ''' even when the new value is rejected further down.
    ''' </summary>
    Private Sub dgvValuesBio_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvValuesBio.CellValueChanged
        If e.RowIndex < 0 Then Exit Sub

        btnApplyStock.Enabled = True
        btnApplyBioPar.Enabled = True

        If IsNothing(dgvValuesBio(e.ColumnIndex, e.RowIndex).Value) Then Exit Sub

        If Trim(dgvValuesBio(e.ColumnIndex, e.RowIndex).Value).Equals("") Then
            dgvValuesBio(e.ColumnIndex, e.RowIndex).Value = Nothing

        Else
            ' Column 0 accepts any text; every other column must be numeric.
            Select Case e.ColumnIndex
                Case 0
                    Exit Sub
                Case Else
                    If Not IsNumeric(dgvValuesBio(e.ColumnIndex, e.RowIndex).Value) Then
                        MessageBox.Show("The cell value must be a number.", "BEAMPA")
                        dgvValuesBio(e.ColumnIndex, e.RowIndex).Value = ""
                        Exit Sub
                    End If
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Follows the same rules as the bio-parameter grid, but only the recruitment Apply button is
    ''' enabled.
    ''' </summary>
    Private Sub dgvConsumersRecr_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvConsumersRecr.CellValueChanged
        If e.RowIndex < 0 Then Exit Sub

        btnApplyRecrPar.Enabled = True

        If IsNothing(dgvConsumersRecr(e.ColumnIndex, e.RowIndex).Value) Then Exit Sub

        If Trim(dgvConsumersRecr(e.ColumnIndex, e.RowIndex).Value).Equals("") Then
            dgvConsumersRecr(e.ColumnIndex, e.RowIndex).Value = Nothing

        Else
            Select Case e.ColumnIndex
                Case 0
                    Exit Sub
                Case Else
                    If Not IsNumeric(dgvConsumersRecr(e.ColumnIndex, e.RowIndex).Value) Then
                        MessageBox.Show("The cell value must be a number.", "BEAMPA")
                        dgvConsumersRecr(e.ColumnIndex, e.RowIndex).Value = ""
                        Exit Sub
                    End If
            End Select
        End If

    End Sub

    Private Sub dgvProducersRecr_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvProducersRecr.CellValueChanged
        If e.RowIndex < 0 Then Exit Sub

        btnApplyRecrPar.Enabled = True

        If IsNothing(dgvProducersRecr(e.ColumnIndex, e.RowIndex).Value) Then Exit Sub

        If Trim(dgvProducersRecr(e.ColumnIndex, e.RowIndex).Value).Equals("") Then
            dgvProducersRecr(e.ColumnIndex, e.RowIndex).Value = Nothing

        Else
            Select Case e.ColumnIndex
                ' Columns 0 and 9 accept any text; the other columns must be numeric.
                Case 0, 9
                    Exit Sub

                Case Else
                    If Not IsNumeric(dgvProducersRecr(e.ColumnIndex, e.RowIndex).Value) Then
                        MessageBox.Show("The cell value must be a number.", "BEAMPA")
                        dgvProducersRecr(e.ColumnIndex, e.RowIndex).Value = ""
                        Exit Sub
                    End If
            End Select
        End If

    End Sub

#End Region

#Region "Initial Biomass Table Editing"
    ''' <summary>
    ''' Both Apply buttons are enabled as soon as an edit starts, before any value is committed.
    ''' </summary>
    Private Sub dgvIniConditionsBio_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvIniConditionsBio.CellBeginEdit
        If Not btnApplyIniBio.Enabled Then btnApplyIniBio.Enabled = True
        If Not btnApplyBioPar.Enabled Then
            btnApplyBioPar.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' This handler does the same blank and numeric normalization, but has no header-row check and
    ''' leaves the buttons to CellBeginEdit.
    ''' </summary>
    Private Sub dgvIniConditionsBio_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvIniConditionsBio.CellValueChanged
        If IsNothing(dgvIniConditionsBio(e.ColumnIndex, e.RowIndex).Value) Then Exit Sub

        If Trim(dgvIniConditionsBio(e.ColumnIndex, e.RowIndex).Value).Equals("") Then
            dgvIniConditionsBio(e.ColumnIndex, e.RowIndex).Value = Nothing
            Exit Sub
        Else
            If Not IsNumeric(dgvIniConditionsBio(e.ColumnIndex, e.RowIndex).Value) Then
                MessageBox.Show("The cell value must be a number.", "BEAMPA")
                dgvIniConditionsBio(e.ColumnIndex, e.RowIndex).Value = ""
                Exit Sub
            End If
        End If
    End Sub

    Private Sub cmbIniConditionsBio_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIniConditionsBio.SelectedIndexChanged
        ' Selection events raised while the combo has no DataSource are ignored.
        If IsNothing(cmbIniConditionsBio.DataSource) Then Exit Sub
        fFillIniConditionsBio()
    End Sub

    ''' <summary>
    ''' Shows one stock's initial matrix, selected by the combo, in dgvIniConditionsBio, with land
    ''' cells (read from dgvValuesMPA) set to 0. It also writes a one-number summary of that matrix
    ''' to txtSummarize.
    ''' </summary>
    Private Sub fFillIniConditionsBio()

        If cmbIniConditionsBio.Items.Count < 1 Then Exit Sub

        ' The selected value is the key looked up in mcolB0, mcolR0 or mcolW0; which collection is
        ' used depends on the word parsed from the display text below.
        Dim sValue As String = cmbIniConditionsBio.SelectedValue.ToString
        Dim szAuxText As String

        Dim nIniIndex As Integer
        Dim nFinIndex As Integer
        Dim nRow As Integer
        Dim nCol As Integer

        ' The word between the first two spaces of the display text picks the collection, so the
        ' text must contain at least two spaces. InStr is 1-based and Substring is 0-based: for
        ' "ab cd ef", the spaces are found at 3 and 6, and Substring(3, 6-3-1) gives "cd".
        nIniIndex = InStr(cmbIniConditionsBio.Text, " ")
        nFinIndex = InStr((nIniIndex + 1), cmbIniConditionsBio.Text, " ")
        szAuxText = cmbIniConditionsBio.Text.Substring((nIniIndex), (nFinIndex - nIniIndex - 1))

        Select Case szAuxText
            Case STOCK_B0
                ' A missing key and a key holding Nothing are handled alike: land cells get 0 and
                ' every other cell is left empty. This branch loops over mnRow by mnCol, while the
                ' filled branch uses moMPAGrid.fnRow by fnCol.
                If Not mcolB0.Contains(sValue) OrElse (mcolB0.Contains(sValue) AndAlso IsNothing(mcolB0.Item(sValue))) Then
                    For nRow = 0 To (mnRow - 1)
                        For nCol = 0 To (mnCol - 1)
                            ' Land is tested against the values now shown in dgvValuesMPA, not
                            ' against the stored mmatMPAValues.
                            If dgvValuesMPA.Rows(nRow).Cells(nCol).Value = regimeValues.LAND Then
                                dgvIniConditionsBio.Rows(nRow).Cells(nCol).Value = 0
                            Else
                                dgvIniConditionsBio.Rows(nRow).Cells(nCol).Value = Nothing
                            End If
                        Next
                    Next
                Else
                    For nRow = 0 To (moMPAGrid.fnRow - 1)
                        For nCol = 0 To (moMPAGrid.fnCol - 1)
                            If dgvValuesMPA.Rows(nRow).Cells(nCol).Value = regimeValues.LAND Then
                                dgvIniConditionsBio.Rows(nRow).Cells(nCol).Value = 0
                            Else
                                dgvIniConditionsBio.Rows(nRow).Cells(nCol).Value = mcolB0.Item(sValue)(nRow, nCol)
                            End If
                        Next
                    Next
                    ' "#0.####" keeps at least one integer digit and rounds to at most four
                    ' decimals; for example, 12.345678 is shown as 12.3457 and 0.5 as 0.5.
                    txtSummarize.Text = Format(fAddMatrixForCalculableValues(mcolB0.Item(sValue), 0), "#0.####")
                End If

            Case STOCK_R0
                If Not mcolR0.Contains(sValue) OrElse (mcolR0.Contains(sValue) AndAlso IsNothing(mcolR0.Item(sValue))) Then
                    For nRow = 0 To (mnRow - 1)
                        For nCol = 0 To (mnCol - 1)
                            If dgvValuesMPA.Rows(nRow).Cells(nCol).Value = regimeValues.LAND Then
                                dgvIniConditionsBio.Rows(nRow).Cells(nCol).Value = 0
                            Else
                                dgvIniConditionsBio.Rows(nRow).Cells(nCol).Value = Nothing
                            End If
                        Next
                    Next
                Else
                    For nRow = 0 To (moMPAGrid.fnRow - 1)
                        For nCol = 0 To (moMPAGrid.fnCol - 1)
                            If dgvValuesMPA.Rows(nRow).Cells(nCol).Value = regimeValues.LAND Then
                                dgvIniConditionsBio.Rows(nRow).Cells(nCol).Value = 0
                            Else
                                dgvIniConditionsBio.Rows(nRow).Cells(nCol).Value = mcolR0.Item(sValue)(nRow, nCol)
                            End If
                        Next
                    Next
                    txtSummarize.Text = Format(fAddMatrixForCalculableValues(mcolR0.Item(sValue), 0), "#0.####")
                End If

            Case STOCK_W0
                If Not mcolW0.Contains(sValue) OrElse (mcolW0.Contains(sValue) AndAlso IsNothing(mcolW0.Item(sValue))) Then
                    For nRow = 0 To (mnRow - 1)
                        For nCol = 0 To (mnCol - 1)
                            If dgvValuesMPA.Rows(nRow).Cells(nCol).Value = regimeValues.LAND Then
                                dgvIniConditionsBio.Rows(nRow).Cells(nCol).Value = 0
                            Else
                                dgvIniConditionsBio.Rows(nRow).Cells(nCol).Value = Nothing
                            End If
                        Next
                    Next
                Else
                    For nRow = 0 To (moMPAGrid.fnRow - 1)
                        For nCol = 0 To (moMPAGrid.fnCol - 1)
                            If dgvValuesMPA.Rows(nRow).Cells(nCol).Value = regimeValues.LAND Then
                                dgvIniConditionsBio.Rows(nRow).Cells(nCol).Value = 0
                            Else
                                dgvIniConditionsBio.Rows(nRow).Cells(nCol).Value = mcolW0.Item(sValue)(nRow, nCol)
                            End If
                        Next
                    Next
                    ' For W0 the summary comes from the helper named for a mean, while B0 and R0
                    ' use the one named for a sum.
                    txtSummarize.Text = Format(fMeanMatrixForCalculableValues(mcolW0.Item(sValue), 0), "#0.####")
                End If
        End Select
        ' Each row is given an equal share of the control height. The Double quotient is rounded
        ' when assigned to Height; for example, 300 / 7 = 42.857 gives 43.
        For nRow = 0 To moMPAGrid.fnRow - 1
            dgvIniConditionsBio.Rows(nRow).Height = dgvIniConditionsBio.Height / moMPAGrid.fnRow
        Next
        For nCol = 0 To moMPAGrid.fnCol - 1
            dgvIniConditionsBio.Columns(nCol).Width = dgvIniConditionsBio.Width / moMPAGrid.fnCol

        Next

    End Sub
#End Region

#Region "Fleet Distribution Table Editing"
    Private Sub cmbIniEffort_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbIniEffort.SelectedIndexChanged
        If IsNothing(cmbIniEffort.DataSource) Then Exit Sub

        fFillIniEffort()
    End Sub

    ''' <summary>
    ''' Shows the effort matrix for the selected key in dgvEffortGrid. Land and no-take cells are
    ''' always 0, matching the cells dgvValuesMPA_CellValueChanged locks in this grid.
    ''' </summary>
    Private Sub fFillIniEffort()
        If cmbIniEffort.Items.Count < 1 Then Exit Sub

        Dim sValue As String = cmbIniEffort.SelectedValue.ToString

        ' Unlike the biomass fill, a key that is present but holds Nothing is not checked for
        ' here.
        If Not mcolEffort.Contains(sValue) Then
            For nRow = 0 To (moMPAGrid.fnRow - 1)
                For nCol = 0 To (moMPAGrid.fnCol - 1)
                    ' Land and no-take status is read from the stored mmatMPAValues, not from the
                    ' grid on screen.
                    If mmatMPAValues(nRow, nCol) = regimeValues.LAND Or mmatMPAValues(nRow, nCol) = regimeValues.NO_TAKE_ZONE Then
                        dgvEffortGrid.Rows(nRow).Cells(nCol).Value = 0
                    Else
                        dgvEffortGrid.Rows(nRow).Cells(nCol).Value = Nothing
                    End If
                Next
            Next
        Else
            For nRow = 0 To (moMPAGrid.fnRow - 1)
                For nCol = 0 To (moMPAGrid.fnCol - 1)
                    If mmatMPAValues(nRow, nCol) = regimeValues.LAND Or mmatMPAValues(nRow, nCol) = regimeValues.NO_TAKE_ZONE Then
                        dgvEffortGrid.Rows(nRow).Cells(nCol).Value = 0
                    Else
                        dgvEffortGrid.Rows(nRow).Cells(nCol).Value = mcolEffort.Item(sValue)(nRow, nCol)
                    End If
                Next
            Next
        End If
        ' The rows and columns are sized the same way as in fFillIniConditionsBio, so the map
        ' fills the control.
        For nRow = 0 To moMPAGrid.fnRow - 1
            dgvEffortGrid.Rows(nRow).Height = dgvEffortGrid.Height / moMPAGrid.fnRow
        Next
        For nCol = 0 To moMPAGrid.fnCol - 1
            dgvEffortGrid.Columns(nCol).Width = dgvEffortGrid.Width / moMPAGrid.fnCol
        Next
    End Sub
#End Region

#Region "Economic Parameters Table Editing"
    ''' <summary>
    ''' Column 0 accepts any text. A change in any data row enables both the fleet and the
    ''' economic-parameter Apply buttons.
    ''' </summary>
    Private Sub dgvValuesEco_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvValuesEco.CellValueChanged
        If e.RowIndex < 0 Then Exit Sub

        btnApplyFleets.Enabled = True
        btnApplyEcoPar.Enabled = True

        If IsNothing(dgvValuesEco(e.ColumnIndex, e.RowIndex).Value) Then Exit Sub

        If Trim(dgvValuesEco(e.ColumnIndex, e.RowIndex).Value).Equals("") Then
            dgvValuesEco(e.ColumnIndex, e.RowIndex).Value = Nothing
        Else
            Select Case e.ColumnIndex
                Case 0
                    Exit Sub
                Case Else
                    If Not IsNumeric(dgvValuesEco(e.ColumnIndex, e.RowIndex).Value) Then
                        MessageBox.Show("The cell value must be a number.", "BEAMPA")
                        dgvValuesEco(e.ColumnIndex, e.RowIndex).Value = ""
                        Exit Sub
                    End If
            End Select
        End If

    End Sub

    Private Sub dgvEcoMatrix_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvEcoMatrix.CellValueChanged
        ' Both header cases are ignored here: the column-header row (RowIndex -1) and the
        ' row-header column (ColumnIndex -1).
        If e.RowIndex < 0 Or e.ColumnIndex < 0 Then Exit Sub

        If IsNothing(dgvEcoMatrix(e.ColumnIndex, e.RowIndex).Value) Then Exit Sub

        ' Unlike the other handlers, the Apply button is enabled only when the new value is not
        ' Nothing, and the grid has no column that accepts free text.
        btnApplyEcoPar.Enabled = True

        If Trim(dgvEcoMatrix(e.ColumnIndex, e.RowIndex).Value).Equals("") Then
            dgvEcoMatrix(e.ColumnIndex, e.RowIndex).Value = Nothing
        Else
            If Not IsNumeric(dgvEcoMatrix(e.ColumnIndex, e.RowIndex).Value) Then
                MessageBox.Show("The cell value must be a number.", "BEAMPA")
                dgvEcoMatrix(e.ColumnIndex, e.RowIndex).Value = ""
                Exit Sub
            End If
        End If
    End Sub
#End Region

End Class
