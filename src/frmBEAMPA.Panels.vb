' Drives the panels of the BEAMPA form: toolbar, menu and side buttons show one group box at a
' time, and the setup routines size the data grids from the counts typed into text boxes. The MPA
' grid is filled from one of three matrices (regime, habitat or depth), chosen in cmbTypeMPA, and
' its cells are coloured at paint time from three Collections of colour names keyed by value text.
' The colour Collections are shared by CellFormatting, the colour button and the value combo, so a
' colour changed with btnChangeColor shows on the next repaint. The grid dimensions must be in
' txtRowDim and txtColDim before a map type is chosen, and fActivateGrids must have sized
' dgvValuesMPA to at least that many rows and columns.
Partial Public Class frmBEAMPA
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs for each cell as it is painted, so its colour always follows the current map type in
    ''' cmbTypeMPA and the current contents of the colour Collections. Any error, such as a key
    ''' missing from a Collection, is caught and shown as a message box, and that cell keeps its
    ''' default style.
    ''' </summary>
    Private Sub dgvValuesMPA_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgvValuesMPA.CellFormatting
        Try

            If IsNothing(e.Value) Then Exit Sub

            ' Non-numeric text is left uncoloured; the guard lets the comparisons below treat
            ' e.Value as a number through late binding.
            If Not IsNumeric(e.Value) Then Exit Sub

            Select Case cmbTypeMPA.SelectedValue

                Case typeMPA.REGIME

                    ' The colour is looked up by the cell value's text. A value with no key keeps
                    ' the cell's colour until CellValueChanged puts the old value back.
                    If mcolColorRegimeValues.Contains(e.Value.ToString) Then e.CellStyle.BackColor = Color.FromName(mcolColorRegimeValues.Item(e.Value.ToString))

                Case typeMPA.HABITAT

                    ' LAND is tested first, so a land cell takes the "-1" colour even if its value
                    ' would fall in one of the habitat bands below. Values below LOW share that
                    ' key; [LOW, AVERAGE) uses "0", [AVERAGE, HIGH) uses "1" and HIGH or more uses
                    ' "2".
                    If e.Value = regimeValues.LAND Then

                        e.CellStyle.BackColor = Color.FromName(mcolColorHabitatValues.Item(CStr(-1)))

                    ElseIf e.Value < habitatValues.LOW Then

                        e.CellStyle.BackColor = Color.FromName(mcolColorHabitatValues.Item(CStr(-1)))

                    ElseIf (e.Value >= habitatValues.LOW And e.Value < habitatValues.AVERAGE) Then

                        e.CellStyle.BackColor = Color.FromName(mcolColorHabitatValues.Item(CStr(0)))

                    ElseIf (e.Value >= habitatValues.AVERAGE And e.Value < habitatValues.HIGH) Then

                        e.CellStyle.BackColor = Color.FromName(mcolColorHabitatValues.Item(CStr(1)))

                    ElseIf e.Value >= habitatValues.HIGH Then

                        e.CellStyle.BackColor = Color.FromName(mcolColorHabitatValues.Item(CStr(2)))

                    End If

                Case typeMPA.DEPTH

                    ' Select Case takes the first case that matches, so LAND is caught before the
                    ' range cases. Each band reads the colour stored under its own key, the band
                    ' ending at 19 using "10" and the band ending at 89 using "80". A value that
                    ' matches no case keeps the colour it already has.
                    Select Case e.Value

                        Case regimeValues.LAND

                            e.CellStyle.BackColor = Color.FromName(mcolColorDepthValues.Item(CStr(-1)))

                        Case Is < depthValues.LEVEL_1

                            e.CellStyle.BackColor = Color.FromName(mcolColorDepthValues.Item(CStr(-1)))

                        Case depthValues.LEVEL_1 To 9

                            e.CellStyle.BackColor = Color.FromName(mcolColorDepthValues.Item(CStr(0)))

                        Case depthValues.LEVEL_2 To 19

                            e.CellStyle.BackColor = Color.FromName(mcolColorDepthValues.Item(CStr(10)))

                        Case depthValues.LEVEL_3 To 29

                            e.CellStyle.BackColor = Color.FromName(mcolColorDepthValues.Item(CStr(20)))

                        Case depthValues.LEVEL_4 To 39

                            e.CellStyle.BackColor = Color.FromName(mcolColorDepthValues.Item(CStr(30)))

                        Case depthValues.LEVEL_5 To 49

                            e.CellStyle.BackColor = Color.FromName(mcolColorDepthValues.Item(CStr(40)))

                        Case depthValues.LEVEL_6 To 59

                            e.CellStyle.BackColor = Color.FromName(mcolColorDepthValues.Item(CStr(50)))

                        Case depthValues.LEVEL_7 To 69

                            e.CellStyle.BackColor = Color.FromName(mcolColorDepthValues.Item(CStr(60)))

                        Case depthValues.LEVEL_8 To 79

                            e.CellStyle.BackColor = Color.FromName(mcolColorDepthValues.Item(CStr(70)))

                        Case depthValues.LEVEL_9 To 89

                            e.CellStyle.BackColor = Color.FromName(mcolColorDepthValues.Item(CStr(80)))

                        Case Is >= depthValues.LEVEL_10

                            e.CellStyle.BackColor = Color.FromName(mcolColorDepthValues.Item(CStr(90)))

                    End Select

                Case Else

                    ' Reached when no map type matches, so the grid is painted plain white.
                    e.CellStyle.BackColor = Color.White

            End Select

        Catch ex As Exception

            MessageBox.Show("Error in frmBEAMPA.dgvValuesMPA_CellFormatting", "BEAMPA")

        End Try
    End Sub

    ''' <summary>
    ''' The toolbar button and the menu item do the same thing: clear every sub-panel, then show the
    ''' input group with the MPA grid as its first page.
    ''' </summary>
    Private Sub InputToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputToolStripButton.Click

        Call fUnable()
        grpOutputPar.Visible = False
        grpInputPar.Visible = True
        grpMPA.Visible = True

    End Sub

    Private Sub InputToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputToolStripMenuItem.Click

        Call fUnable()
        grpOutputPar.Visible = False
        grpInputPar.Visible = True
        grpMPA.Visible = True


    End Sub

    ''' <summary>
    ''' The toolbar button opens the output view on the chart; the Output menu item below opens it
    ''' on the table.
    ''' </summary>
    Private Sub OutputToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutputToolStripButton.Click

        Call fUnable()
        grpInputPar.Visible = False
        grpOutputPar.Visible = True
        grpChart.Visible = True

    End Sub

    Private Sub OutputToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutputToolStripMenuItem.Click

        Call fUnable()
        grpInputPar.Visible = False
        grpOutputPar.Visible = True
        grpTable.Visible = True

    End Sub

    ''' <summary>
    ''' Checking the box clears and disables the horizon field. Unchecking it puts back the default
    ''' "15" rather than any value typed before.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            txtFiHorizon.Text = ""
            txtFiHorizon.Enabled = False
            Label7.Enabled = False
        Else
            txtFiHorizon.Text = "15"
            txtFiHorizon.Enabled = True
            Label7.Enabled = True
        End If
    End Sub

    ' mostrar e ocultar grpos
    Private Sub fUnable()
        ' Hides every sub-panel but leaves grpInputPar and grpOutputPar alone; each caller calls
        ' this first and then makes its one panel visible.
        grpMPA.Visible = False
        grpEcoPar.Visible = False
        grpBioPar.Visible = False
        grpEffortGrid.Visible = False
        grpInterMatrix.Visible = False
        grpRecreation.Visible = False
        grpBioEcoPar.Visible = False
        grpChart.Visible = False
        grpTable.Visible = False
        grpGeneral.Visible = False
    End Sub
    ''' <summary>
    ''' Each side button below follows the same pattern: hide all sub-panels, then show only its
    ''' own.
    ''' </summary>
    Private Sub btnMPAGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMPAGrid.Click
        Call fUnable()
        grpMPA.Visible = True
    End Sub

    Private Sub btnEcoPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEcoPar.Click
        Call fUnable()
        grpEcoPar.Visible = True

    End Sub

    Private Sub btnBioPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBioPar.Click
        Call fUnable()
        grpBioPar.Visible = True
    End Sub

    Private Sub btnBioEcoPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBioEcoPar.Click
        Call fUnable()
        grpBioEcoPar.Visible = True
    End Sub

    Private Sub btnEffortGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEffortGrid.Click
        Call fUnable()
        grpEffortGrid.Visible = True
    End Sub

    Private Sub btnInterMatrix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInterMatrix.Click
        Call fUnable()
        grpInterMatrix.Visible = True
    End Sub

    Private Sub btnRecreaEcoPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecreaEcoPar.Click
        Call fUnable()
        grpRecreation.Visible = True
    End Sub

    Private Sub btnGeneral_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGeneral.Click
        Call fUnable()
        grpGeneral.Visible = True
    End Sub

    Private Sub btnTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTable.Click
        Call fUnable()
        grpTable.Visible = True
    End Sub

    Private Sub btnChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChart.Click
        Call fUnable()
        grpChart.Visible = True
    End Sub

    Private Sub btnChangeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeColor.Click

        Dim nPosition As Integer
        Dim sTypeValue As String

        clrTypeValuesMPA.ShowDialog()

        ' The check runs on the colour's name because the Collections store names that
        ' CellFormatting turns back with Color.FromName. A custom colour has no known name, so
        ' only named colours are kept.
        If Color.FromName(clrTypeValuesMPA.Color.Name).IsKnownColor = False Then
            MsgBox("Please, choose another color", , "BEAMPA")

        Else
            btnChangeColor.BackColor = clrTypeValuesMPA.Color

            ' The combo text is expected as "<value> <description>". InStr is 1-based, so
            ' nPosition - 1 is the length of the first word. Text with no space gives 0 here, and
            ' Substring(0, -1) throws.
            nPosition = InStr(cmbTypeValuesMPA.Text, " ")
            sTypeValue = cmbTypeValuesMPA.Text.Substring(0, nPosition - 1)

            ' A Collection item cannot be replaced in place, so the old entry is removed and the
            ' new name is added under the same key, in the colours of the map type shown.
            Dim colColor As Collection = mcolColorRegimeValues
            ' Regime colours are the default when the map type is neither habitat nor depth.
            If cmbTypeMPA.SelectedValue = typeMPA.HABITAT Then colColor = mcolColorHabitatValues
            If cmbTypeMPA.SelectedValue = typeMPA.DEPTH Then colColor = mcolColorDepthValues
            ' Remove raises an error if sTypeValue is not already a key, and this handler has no
            ' Try. The grid is not refreshed here, so cells take the new colour on their next
            ' repaint.
            colColor.Remove(sTypeValue)
            colColor.Add(clrTypeValuesMPA.Color.Name, sTypeValue)

        End If

    End Sub

    ''' <summary>
    ''' Reloads the value list first, before the dimension check, so the list follows the type even
    ''' when the grid cannot be filled. CInt on non-numeric dimension text raises an error, as there
    ''' is no Try here.
    ''' </summary>
    Private Sub cmbTypeMPA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeMPA.SelectedIndexChanged
        Dim inI As Short
        Dim inJ As Short

        Call fLoadListTypeValues()

        If txtRowDim.Text = "" Or txtColDim.Text = "" Then
            MessageBox.Show("It's necessary write the grid dimension.", "BEAMPA")
            Exit Sub

        End If

        txtMean.Text = ""

        ' mnRow and mnCol are form fields, so the sizes last read here stay available to other
        ' members.
        mnCol = CInt(txtColDim.Text)
        mnRow = CInt(txtRowDim.Text)

        ' The matrix is chosen by comparing the combo text with the enum names, whereas
        ' CellFormatting uses SelectedValue; both must name the same type for data and colours to
        ' agree.
        Select Case cmbTypeMPA.Text

            Case System.Enum.GetName(GetType(typeMPA), typeMPA.REGIME)
                If IsNothing(mmatMPAValues) Then

                    For inI = 0 To mnRow - 1
                        For inJ = 0 To mnCol - 1
                            dgvValuesMPA.Rows(inI).Cells(inJ).Value = Nothing
                        Next inJ
                    Next inI
                    ' Leaving here skips the Length test, which would fail on a matrix that is
                    ' Nothing.
                    Exit Select
                End If


                If mmatMPAValues.Length = 0 Then

                    For inI = 0 To mnRow - 1
                        For inJ = 0 To mnCol - 1
                            dgvValuesMPA.Rows(inI).Cells(inJ).Value = Nothing
                        Next inJ
                    Next inI
                Else

                    For inI = 0 To mnRow - 1
                        For inJ = 0 To mnCol - 1
                            ' Assumes the matrix holds at least mnRow by mnCol values; a smaller
                            ' matrix raises an index error.
                            dgvValuesMPA.Rows(inI).Cells(inJ).Value = mmatMPAValues(inI, inJ)
                        Next inJ
                    Next inI
                End If

            Case System.Enum.GetName(GetType(typeMPA), typeMPA.HABITAT)
                If IsNothing(mmatMPAQuality) Then

                    For inI = 0 To mnRow - 1
                        For inJ = 0 To mnCol - 1
                            dgvValuesMPA.Rows(inI).Cells(inJ).Value = Nothing
                        Next inJ
                    Next inI
                    Exit Select
                End If


                If mmatMPAQuality.Length = 0 Then

                    For inI = 0 To mnRow - 1
                        For inJ = 0 To mnCol - 1
                            dgvValuesMPA.Rows(inI).Cells(inJ).Value = Nothing
                        Next inJ
                    Next inI
                Else

                    For inI = 0 To mnRow - 1
                        For inJ = 0 To mnCol - 1
                            dgvValuesMPA.Rows(inI).Cells(inJ).Value = mmatMPAQuality(inI, inJ)
                        Next inJ
                    Next inI

                    ' Only the habitat type fills txtMean; the other types leave it blank from the
                    ' reset above. The mean gets regimeValues.LAND as its second argument, and
                    ' "#0.####" shows at most four decimals, e.g. 0.123456 as "0.1235" and 0.5 as
                    ' "0.5".
                    txtMean.Text = Format(fMeanMatrixForCalculableValues(mmatMPAQuality, regimeValues.LAND), "#0.####")
                End If

            Case System.Enum.GetName(GetType(typeMPA), typeMPA.DEPTH)
                If IsNothing(mmatMPADepth) Then

                    For inI = 0 To mnRow - 1
                        For inJ = 0 To mnCol - 1
                            dgvValuesMPA.Rows(inI).Cells(inJ).Value = Nothing
                        Next inJ
                    Next inI
                    Exit Select
                End If


                If mmatMPADepth.Length = 0 Then

                    For inI = 0 To mnRow - 1
                        For inJ = 0 To mnCol - 1
                            dgvValuesMPA.Rows(inI).Cells(inJ).Value = Nothing
                        Next inJ
                    Next inI
                Else

                    For inI = 0 To mnRow - 1
                        For inJ = 0 To mnCol - 1
                            dgvValuesMPA.Rows(inI).Cells(inJ).Value = mmatMPADepth(inI, inJ)
                        Next inJ
                    Next inI
                End If

            Case Else
                For inI = 0 To mnRow - 1
                    For inJ = 0 To mnCol - 1
                        dgvValuesMPA.Rows(inI).Cells(inJ).Value = Nothing
                    Next inJ
                Next inI

        End Select

        ' Repainting fires CellFormatting for every cell, so the colours switch to the newly
        ' chosen type.
        dgvValuesMPA.Refresh()

    End Sub

    ''' <summary>
    ''' Shows on btnChangeColor the colour stored for the value picked in cmbTypeValuesMPA. The key
    ''' is taken from the text in the same way as in btnChangeColor_Click, so both read and write
    ''' the same entry.
    ''' </summary>
    Private Sub cmbTypeValuesMPA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTypeValuesMPA.SelectedIndexChanged
        Dim colColorValues As New Collection
        Dim nPosition As Integer
        Dim sTypeValue As String

        ' If no type matches, colColorValues stays a new empty Collection and the lookup below is
        ' skipped.
        Select Case cmbTypeMPA.SelectedValue
            Case typeMPA.REGIME
                colColorValues = mcolColorRegimeValues
            Case typeMPA.HABITAT
                colColorValues = mcolColorHabitatValues
            Case typeMPA.DEPTH
                colColorValues = mcolColorDepthValues


        End Select

        If colColorValues.Count = 0 Then
        Else
            nPosition = InStr(cmbTypeValuesMPA.Text, " ")
            sTypeValue = cmbTypeValuesMPA.Text.Substring(0, nPosition - 1)

            ' Indexing the Collection by key uses its default Item property; a key with no entry
            ' raises an error, which is not caught here.
            btnChangeColor.BackColor = Color.FromName(colColorValues(sTypeValue))

        End If
        ' Only the local reference is dropped; the shared colour Collections it pointed to are
        ' kept.
        colColorValues = Nothing

    End Sub

    ''' <summary>
    ''' Any edit enables the Apply button, even one that is rejected below. Setting Text inside this
    ''' handler raises TextChanged again, and that pass takes the blank branch and stops.
    ''' </summary>
    Private Sub txtOmega_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOmega.TextChanged
        btnApplyEcoPar.Enabled = True

        If Trim(txtOmega.Text).Equals("") Then
            txtOmega.Text = ""
            Exit Sub
        End If

        If IsNumeric(txtOmega.Text) Then

            ' Both ends are allowed: "0" and "1" pass, while "1.5" or "-0.2" show the message and
            ' are cleared. CDbl reads the text in the current culture.
            If CDbl(txtOmega.Text) < 0 Or CDbl(txtOmega.Text) > 1 Then
                MessageBox.Show("The parameter must be a value between 0 and 1.", "BEAMPA")
                txtOmega.Text = ""
            End If
        Else
            MessageBox.Show("The parameter must be a number.", "BEAMPA")
            txtOmega.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The MPA, initial-biomass and effort grids share one rows by columns size, and cells are
    ''' spread evenly over each grid's height and width. With a height of 300 and 7 rows, 300 / 7 =
    ''' 42.857 and CInt rounds it to 43. Empty text or a count over 32767 makes Convert.ToInt16
    ''' fail; the error is caught and the later grids are left unsized.
    ''' </summary>
    Private Sub fActivateGrids()
        Dim inC As Short
        Dim inR As Short
        Dim inColNum As Short
        Dim inRowNum As Short
        Dim inAct As Short
        Dim inProd As Short

        Try
            inColNum = Convert.ToInt16(txtColDim.Text)
            inRowNum = Convert.ToInt16(txtRowDim.Text)
            dgvValuesMPA.ColumnCount = inColNum
            dgvValuesMPA.RowCount = inRowNum


            dgvIniConditionsBio.ColumnCount = inColNum
            dgvIniConditionsBio.RowCount = inRowNum

            dgvEffortGrid.ColumnCount = inColNum
            dgvEffortGrid.RowCount = inRowNum


            For inR = 0 To inRowNum - 1
                dgvValuesMPA.Rows(inR).Height = CInt(dgvValuesMPA.Height / inRowNum)
                dgvIniConditionsBio.Rows(inR).Height = CInt(dgvIniConditionsBio.Height / inRowNum)
                dgvEffortGrid.Rows(inR).Height = CInt(dgvEffortGrid.Height / inRowNum)
            Next

            For inC = 0 To inColNum - 1
                dgvValuesMPA.Columns(inC).Width = CInt(dgvValuesMPA.Width / inColNum)
                dgvIniConditionsBio.Columns(inC).Width = CInt(dgvIniConditionsBio.Width / inColNum)
                dgvEffortGrid.Columns(inC).Width = CInt(dgvEffortGrid.Width / inColNum)
            Next

            'InterMatrix Grid
            inAct = Convert.ToInt16(txtActivityNumber.Text)
            inProd = Convert.ToInt16(txtProdNumber.Text)

            dgvInterRecreation.RowCount = inAct
            dgvInterRecreation.ColumnCount = inProd

            If inAct > 0 Then

                For inR = 0 To inAct - 1
                    dgvInterRecreation.Rows(inR).Height = CInt(dgvInterRecreation.Height / inAct)
                Next
            End If

            If inProd > 0 Then

                For inC = 0 To inProd - 1
                    dgvInterRecreation.Columns(inC).Width = CInt(dgvInterRecreation.Width / inProd)
                Next
            End If


        Catch ex As Exception
            MessageBox.Show("Error in frmBEAMPA.fActivateGrids", "BEAMPA")

        End Try

    End Sub

    ''' <summary>
    ''' The stock count gives the rows of three grids and the columns of dgvEcoMatrix.
    ''' fActivateFleets gives the other side, so dgvInterStockFleet and dgvBioEcoPar end up stocks
    ''' by fleets, and dgvEcoMatrix fleets by stocks.
    ''' </summary>
    Private Sub fActivateStocks()
        Dim inStocks As Integer

        Try
            inStocks = CInt(txtStockNumber.Text)

            dgvValuesBio.RowCount = inStocks
            dgvEcoMatrix.ColumnCount = inStocks
            dgvInterStockFleet.RowCount = inStocks
            dgvBioEcoPar.RowCount = inStocks

        Catch ex As Exception
            MessageBox.Show("Error in frmBEAMPA.fActivateStocks", "BEAMPA")

        End Try
    End Sub

    Private Sub fActivateFleets()
        Dim inFleets As Integer
        Dim regimen As regimeValues

        Try
            inFleets = CInt(txtFleetNumber.Text)

            dgvValuesEco.RowCount = inFleets
            dgvEcoMatrix.RowCount = inFleets

            dgvInterMatrix.ColumnCount = inFleets

            ' One row per regimeValues member: GetUpperBound(0) + 1 is the enum's member count, so
            ' an enum of 3 members gives upper bound 2 and 3 rows. The local regimen is used only
            ' for its type.
            dgvInterMatrix.RowCount = System.Enum.GetValues(regimen.GetType).GetUpperBound(0) + 1

            dgvInterStockFleet.ColumnCount = inFleets
            dgvBioEcoPar.ColumnCount = inFleets
        Catch ex As Exception
            MessageBox.Show("Error in frmBEAMPA.fActivateFleets", "BEAMPA")

        End Try
    End Sub

    ''' <summary>
    ''' Each consumer row starts with "1" in its fourth column, so dgvConsumersRecr needs at least
    ''' four columns. An error there is caught before the producer count is read, so
    ''' dgvProducersRecr is then left at its old size.
    ''' </summary>
    Private Sub fActivateRecreation()
        Dim inProd As Integer
        Dim inCons As Integer
        Dim inI As Integer

        Try
            inCons = CInt(txtActivityNumber.Text)
            dgvConsumersRecr.RowCount = inCons

            For inI = 0 To dgvConsumersRecr.RowCount - 1
                dgvConsumersRecr.Rows(inI).Cells(3).Value = "1"

            Next

            inProd = CInt(txtProdNumber.Text)
            dgvProducersRecr.RowCount = inProd


        Catch ex As Exception
            MessageBox.Show("Error in frmBEAMPA.fActivateRecreation", "BEAMPA")

        End Try

    End Sub

    ''' <summary>
    ''' Opening a file is handed to fLoadInputDataFromFile.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Call fLoadInputDataFromFile()
    End Sub

End Class
