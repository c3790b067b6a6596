' These are the form's apply handlers. Each one reads the user's grid or stock input, turns it
' into numbers, and builds a model object: the MPA grid, the biological parameters or the
' interaction matrix. It then sets a "new" flag, enables the next step's buttons, disables its own
' button and calls fActivateRunSimulation. Order matters. btnApplyStock_Click resets mcolB0,
' mcolR0 and mcolW0 to one Nothing slot per stock. btnApplyBioPar_Click refuses to run until every
' one of those slots has been filled. The row count of dgvValuesBio sets the stock count used
' throughout.
Option Explicit On

Partial Public Class frmBEAMPA
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------
    ' Purpose:   Convert text boxes into numeric
    '-------------------------------------------------------------------
    Private Sub fCtrl2ColGeneral()
        ' Any non-numeric text, including an empty box, is replaced by "0", so later numeric
        ' conversions of these boxes get a valid number.
        If Not IsNumeric(txtHorizon.Text) Then txtHorizon.Text = CStr(0)
        If Not IsNumeric(txtStocasticity.Text) Then txtStocasticity.Text = CStr(0)
        If Not IsNumeric(txtOppC.Text) Then txtOppC.Text = CStr(0)
        If Not IsNumeric(txtDisc.Text) Then txtDisc.Text = CStr(0)
    End Sub

    '-------------------------------------------------------------------
    ' Purpose  :   Instantiate { MPA object }
    '-------------------------------------------------------------------
    Private Sub btnApplyMPA_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles btnApplyMPA.Click
        ' The three MPA matrices must already be loaded, and the dimension and area boxes must not
        ' be blank. Non-blank but non-numeric text gets past this check and is turned into 0
        ' further down.
        If IsNothing(mmatMPAValues) Or IsNothing(mmatMPAQuality) Or IsNothing(mmatMPADepth) Or txtRowDim.Text.Equals("") Or txtColDim.Text.Equals("") Or txtAreaSize.Text.Equals("") Then
            MessageBox.Show("There isn't all input data for MPA.", "BEAMPA")
            Exit Sub
        End If
        ' rMPA and hMPA are never assigned, so objEnum only carries the default value of the
        ' chosen enum type to fNew. REGIME passes a regimeValues value, while both HABITAT and
        ' DEPTH pass a defaultEnum value.
        Dim objEnum As System.Enum
        Dim rMPA As regimeValues
        Dim hMPA As defaultEnum
        Dim nTypeMPA As Int16
        ' The combo text is compared with the enum member names, so it must exactly match the name
        ' of REGIME, HABITAT or DEPTH.
        Select Case cmbTypeMPA.Text
            Case System.Enum.GetName(GetType(typeMPA), typeMPA.REGIME)
                objEnum = rMPA
                nTypeMPA = typeMPA.REGIME
            Case System.Enum.GetName(GetType(typeMPA), typeMPA.HABITAT)
                objEnum = hMPA
                nTypeMPA = typeMPA.HABITAT
            Case System.Enum.GetName(GetType(typeMPA), typeMPA.DEPTH)
                objEnum = hMPA
                nTypeMPA = typeMPA.DEPTH
            Case Else
                MessageBox.Show("Not valid MPA type.", "BEAMPA")
                Exit Sub
        End Select

        moMPAGrid = Nothing                       ' First cancel all reference to the mcolMPA collection; then set type MPA object to nothing.
        moMPAGrid = New cBioEconomicModel.cMPAGrid ' Create the new object
        ' Non-numeric dimension or area text becomes "0" before the Short and Double conversions
        ' in the fNew call.
        If Not IsNumeric(txtRowDim.Text) Then txtRowDim.Text = CStr(0)
        If Not IsNumeric(txtColDim.Text) Then txtColDim.Text = CStr(0)
        If Not IsNumeric(txtAreaSize.Text) Then txtAreaSize.Text = CStr(0)
        With moMPAGrid
            .fNew(nTypeMPA, objEnum, mcolColorRegimeValues, mcolColorHabitatValues, mcolColorDepthValues, CType(txtRowDim.Text, Short), CType(txtColDim.Text, Short), _
                  CType(txtAreaSize.Text, Double), mmatMPAValues, mmatMPAQuality, mmatMPADepth)
        End With
        ' Marks that a fresh grid object now exists.
        mNewMPAGrid = True
        btnBioPar.Enabled = True
        fActivateRunSimulation()
        stlInformation.Text = "The apply action for MPA parameters is successfully."
        ' Both the grid apply button and the MPA apply button are disabled, so the grid is not
        ' rebuilt until something else enables them again.
        btnApplyGrid.Enabled = False
        btnApplyMPA.Enabled = False
    End Sub

    '-------------------------------------------------------------------
    ' Purpose  :   Apply the stock list and reset initial conditions
    '-------------------------------------------------------------------
    Private Sub btnApplyStock_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles btnApplyStock.Click
        ' At least one stock row is required.
        If dgvValuesBio.RowCount < 1 Then
            MessageBox.Show("There isn't input data for stocks.", "BEAMPA")
            Exit Sub
        End If
        Dim colStockName As New Collection
        For i As Int32 = 1 To dgvValuesBio.RowCount
            ' Keys are 1-based row indexes as strings, which fLoadListStockAndStateVar uses for
            ' lookup. A stock's name cell may still be Nothing.
            colStockName.Add(dgvValuesBio.Rows(i - 1).Cells(0).Value, i.ToString)
        Next
        ' The combo holds three entries per stock (B0, R0 and W0). Only the count is compared
        ' here. With 2 stocks the combo has 6 items; adding a third row gives 6 ≠ 9, so all
        ' initial conditions are reset, while renaming a stock keeps them.
        If cmbIniConditionsBio.Items.Count = 3 * colStockName.Count Then
        Else
            ' Selecting everything and then clearing the selection leaves the initial-conditions
            ' grid with no cell selected.
            dgvIniConditionsBio.SelectAll()
            dgvIniConditionsBio.ClearSelection()
            ' clear initial conditions for all stock
            mcolB0.Clear()
            mcolR0.Clear()
            mcolW0.Clear()
            For i As Int32 = 1 To dgvValuesBio.RowCount
                ' Each stock gets a Nothing placeholder under its index key. btnApplyBioPar_Click
                ' checks these placeholders to detect initial conditions that were never entered.
                mcolB0.Add(Nothing, i.ToString)
                mcolR0.Add(Nothing, i.ToString)
                mcolW0.Add(Nothing, i.ToString)
            Next
        End If
        fLoadListStockAndStateVar(colStockName)
        btnApplyStock.Enabled = False
    End Sub

    '-------------------------------------------------------------------
    ' Purpose  :   Load initial condibions from list
    '-------------------------------------------------------------------
    Private Sub fLoadListStockAndStateVar(ByRef colStockName As Collection)
        ' The DataSource is unbound first, because WinForms does not allow Items to be modified
        ' while a data source is bound.
        cmbIniConditionsBio.DataSource = Nothing
        cmbIniConditionsBio.Items.Clear()
        Dim drRows As DataRow, pdtTable As New DataTable
        pdtTable.Columns.Add("text", Type.GetType("System.String"))
        ' value holds the 1-based stock index. All three rows of one stock share the same value,
        ' so only the row's text or position tells B0, R0 and W0 apart.
        pdtTable.Columns.Add("value", Type.GetType("System.Int16"))
        cmbIniConditionsBio.DisplayMember = "text"
        cmbIniConditionsBio.ValueMember = "value"
        Dim sName As String
        For i As Int32 = 1 To colStockName.Count
            ' A Nothing name converts to Nothing and concatenates as an empty string, so the entry
            ' text then starts with a space.
            sName = CType(colStockName.Item(i.ToString), String)
            ' For example, stock 1 named "Cod" produces three rows with value 1, labelled with the
            ' B0, R0 and W0 names and their units.
            drRows = pdtTable.NewRow : drRows("text") = sName & " " & STOCK_B0 & " " & B_UNITS : drRows("value") = i : pdtTable.Rows.Add(drRows)
            drRows = pdtTable.NewRow : drRows("text") = sName & " " & STOCK_R0 & " " & R_UNITS : drRows("value") = i : pdtTable.Rows.Add(drRows)
            drRows = pdtTable.NewRow : drRows("text") = sName & " " & STOCK_W0 & " " & W_UNITS : drRows("value") = i : pdtTable.Rows.Add(drRows)
        Next
        ' Bound once filled, so that the first row is selected.
        cmbIniConditionsBio.DataSource = pdtTable
    End Sub

    '-------------------------------------------------------------------
    ' Purpose  :   Instantiate Bio-Eco parameters type object
    '-------------------------------------------------------------------
    Private Sub btnApplyBioPar_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles btnApplyBioPar.Click
        For i As Int32 = 1 To dgvValuesBio.RowCount
            ' Every stock must have all three initial conditions set. Each Item call looks up the
            ' string key of the row index.
            If IsNothing(mcolB0.Item(i.ToString)) Or _
                IsNothing(mcolR0.Item(i.ToString)) Or _
                    IsNothing(mcolW0.Item(i.ToString)) Then
                MessageBox.Show("There isn't all biological input data.", "BEAMPA")
                Exit Sub
            End If
        Next
        Dim colIdStock As New Collection
        Dim colNameStock As New Collection
        Dim colvBWinf As New Collection, colvBk As New Collection
        Dim colRec As New Collection, colwR As New Collection, colM As New Collection
        Dim colMob As New Collection, colDispersion As New Collection
        For i As Int32 = 1 To dgvValuesBio.RowCount
            colIdStock.Add(i.ToString, i.ToString)
            ' A missing or empty name falls back to "Stock" plus the row index, for example
            ' "Stock3" for the third row.
            If IsNothing(dgvValuesBio.Rows(i - 1).Cells(0).Value) Then
                colNameStock.Add("Stock" & i.ToString, i.ToString)
            ElseIf dgvValuesBio.Rows(i - 1).Cells(0).Value.Equals("") Then
                colNameStock.Add("Stock" & i.ToString, i.ToString)
            Else
                colNameStock.Add(dgvValuesBio.Rows(i - 1).Cells(0).Value, i.ToString)
            End If
            ' Cells 1 to 7 hold Winf, k, Rec, wR, M, mobility and dispersion. Non-numeric input
            ' becomes a boxed Integer 0, while valid input is stored as Double.
            If Not IsNumeric(dgvValuesBio.Rows(i - 1).Cells(1).Value) Then
                colvBWinf.Add(0, i.ToString)
            Else
                colvBWinf.Add(CDbl(dgvValuesBio.Rows(i - 1).Cells(1).Value), i.ToString)
            End If
            If Not IsNumeric(dgvValuesBio.Rows(i - 1).Cells(2).Value) Then
                colvBk.Add(0, i.ToString)
            Else
                colvBk.Add(CDbl(dgvValuesBio.Rows(i - 1).Cells(2).Value), i.ToString)
            End If
            If Not IsNumeric(dgvValuesBio.Rows(i - 1).Cells(3).Value) Then
                colRec.Add(0, i.ToString)
            Else
                colRec.Add(CDbl(dgvValuesBio.Rows(i - 1).Cells(3).Value), i.ToString)
            End If
            If Not IsNumeric(dgvValuesBio.Rows(i - 1).Cells(4).Value) Then
                colwR.Add(0, i.ToString)
            Else
                colwR.Add(CDbl(dgvValuesBio.Rows(i - 1).Cells(4).Value), i.ToString)
            End If
            If Not IsNumeric(dgvValuesBio.Rows(i - 1).Cells(5).Value) Then
                colM.Add(0, i.ToString)
            Else
                colM.Add(CDbl(dgvValuesBio.Rows(i - 1).Cells(5).Value), i.ToString)
            End If
            If Not IsNumeric(dgvValuesBio.Rows(i - 1).Cells(6).Value) Then
                colMob.Add(0, i.ToString)
            Else
                colMob.Add(CDbl(dgvValuesBio.Rows(i - 1).Cells(6).Value), i.ToString)
            End If
            If Not IsNumeric(dgvValuesBio.Rows(i - 1).Cells(7).Value) Then
                colDispersion.Add(0, i.ToString)
            Else
                colDispersion.Add(CDbl(dgvValuesBio.Rows(i - 1).Cells(7).Value), i.ToString)
            End If
        Next
        moBioParameters = Nothing
        ' The previous parameters object is replaced wholesale. The shared mcolB0, mcolR0 and
        ' mcolW0 collections are passed straight to fNew.
        moBioParameters = New cBioEconomicModel.cBioParameters
        With moBioParameters
            .fNew(colIdStock, colNameStock, colvBWinf, colvBk, colRec, colwR, colM, _
                  colMob, colDispersion, mcolB0, mcolR0, mcolW0)
        End With
        ' Marks that fresh biological parameters now exist.
        mNewBioPar = True
        For i As Int32 = 1 To moBioParameters.fIdStock.Count
            ' Labels the stock rows of two grids and the stock columns of the price matrix with
            ' the stock names. Those grids must already have at least one row or column per stock.
            ' fIdStock maps index i to the key used in fNameStock.
            dgvBioEcoPar.Rows(i - 1).HeaderCell.Value = moBioParameters.fNameStock.Item(moBioParameters.fIdStock(i.ToString))
            dgvInterStockFleet.Rows(i - 1).HeaderCell.Value = moBioParameters.fNameStock.Item(moBioParameters.fIdStock(i.ToString))
            ' Price matrix between fleets and stocks
            dgvEcoMatrix.Columns(i - 1).HeaderText = moBioParameters.fNameStock.Item(moBioParameters.fIdStock(i.ToString))
        Next
        ' Only the local references are dropped here. The collections themselves were handed to
        ' fNew.
        colNameStock = Nothing : colvBWinf = Nothing : colvBk = Nothing
        colMob = Nothing : colDispersion = Nothing
        colRec = Nothing : colwR = Nothing : colM = Nothing
        btnEcoPar.Enabled = True
        fActivateRunSimulation()
        stlInformation.Text = "The apply action for biological parameters is successfully."
        ' The initial-conditions apply button is also disabled, along with the parameter apply
        ' button.
        btnApplyIniBio.Enabled = False
        btnApplyBioPar.Enabled = False
    End Sub

    '-------------------------------------------------------------------
    ' Purpose  :   Instantiate mcolInterStockFleet  and mcolInterRecreation
    '-------------------------------------------------------------------
    Private Sub btnApplyInterMatrix_Click(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles btnApplyInterMatrix.Click
        moInterMatrix = Nothing : moInterMatrix = New cBioEconomicModel.cInterMatrix
        Dim colInterMatrix As New Collection, nc As Int32 = 0
        ' dgvInterMatrix has one row per regimeValues member, in the order the enum values are
        ' returned, and nc tracks that row. Its columns follow the row count of dgvValuesEco. Keys
        ' are "regime-column"; for example, regime value 2 and column 3 give "2-3".
        For Each regime As regimeValues In [Enum].GetValues(GetType(regimeValues))
            For j As Int32 = 1 To dgvValuesEco.RowCount
                ' Only cells equal to "0" or "1" are kept, stored as Byte. Empty or other entries
                ' are stored as 0.
                If dgvInterMatrix.Rows(nc).Cells(j - 1).Value = CStr(0) Or _
                    dgvInterMatrix.Rows(nc).Cells(j - 1).Value = CStr(1) Then
                    colInterMatrix.Add(CByte(dgvInterMatrix.Rows(nc).Cells(j - 1).Value), CInt(regime).ToString & "-" & j.ToString)
                Else : colInterMatrix.Add(0, CInt(regime).ToString & "-" & j.ToString)
                End If
            Next
            nc = nc + 1
        Next
        With moInterMatrix
            ' The selected values of the column-type and row-type combos are passed as integers
            ' alongside the 0/1 matrix.
            .fNew(CInt(cmbColumnType.SelectedValue), CInt(cmbRowType.SelectedValue), colInterMatrix)
        End With
        ' Marks that a fresh interaction matrix now exists.
        mNewInterMatrix = True

        ' Clear all the collections that contain the interaction matrixes
        mcolInterStockFleet.Clear()
        ' Entries are keyed "row-column" from 1, for example "2-1" for the second row and first
        ' column. A valid cell stores its own value, while anything else stores an Integer 0.
        For i As Int32 = 1 To dgvInterStockFleet.RowCount
            For j As Int32 = 1 To dgvInterStockFleet.ColumnCount
                If dgvInterStockFleet.Rows(i - 1).Cells(j - 1).Value = CStr(0) Or _
                    dgvInterStockFleet.Rows(i - 1).Cells(j - 1).Value = CStr(1) Then
                    mcolInterStockFleet.Add(dgvInterStockFleet.Rows(i - 1).Cells(j - 1).Value, i.ToString & "-" & j.ToString)
                Else : mcolInterStockFleet.Add(0, i.ToString & "-" & j.ToString)
                End If
            Next
        Next

        ' Fill in the collections that store the interaction matrix
        mcolInterRecreation.Clear()
        ' The same 0/1 filtering and "row-column" keys as the stock-fleet matrix, applied to the
        ' recreation grid.
        For i As Int32 = 1 To dgvInterRecreation.RowCount
            For j As Int32 = 1 To dgvInterRecreation.ColumnCount
                If dgvInterRecreation.Rows(i - 1).Cells(j - 1).Value = CStr(0) Or _
                    dgvInterRecreation.Rows(i - 1).Cells(j - 1).Value = CStr(1) Then
                    mcolInterRecreation.Add(dgvInterRecreation.Rows(i - 1).Cells(j - 1).Value, i.ToString & "-" & j.ToString)
                Else : mcolInterRecreation.Add(0, i.ToString & "-" & j.ToString)
                End If
            Next
        Next
        fActivateRunSimulation()

        ' The effort grid and bio-economic parameter steps become available only after the
        ' interaction matrices exist.
        btnEffortGrid.Enabled = True
        btnBioEcoPar.Enabled = True
        btnApplyInterMatrix.Enabled = False
        stlInformation.Text = "The apply action for interaction matrix parameters is successfully."
        colInterMatrix = Nothing
    End Sub

End Class
