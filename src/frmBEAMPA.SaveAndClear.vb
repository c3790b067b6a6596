' Handles the form's copy, resize, about/help, chart, clear and save-input actions, and turns the
' input grids into data for saving. Saving starts in fSaveInput, which picks one of two routes. If
' all seven mNew* flags are True, the mo* parameter objects go straight to
' cDataHandle.fSaveInputData. Otherwise fSavePartialInput reads the current controls through the
' fCtrl2Col* helpers into keyed Collections and passes them, along with form-level fields (mmat*,
' mcol*), to fSavePartialInputData. Clearing runs fCleanInputData before fCleanOutputData and then
' disables the run controls, which only fActivateRunSimulation turns back on.
Option Strict Off
Option Explicit On

Partial Public Class frmBEAMPA
    Inherits System.Windows.Forms.Form
#Region "Copy Option"
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        ' The test counts selected cells, not filled ones, so a table that holds data but has
        ' nothing selected also shows the message.
        If (dgvTable.GetCellCount(DataGridViewElementStates.Selected) > 0) Then
            ' GetClipboardContent packs only the selected cells, so what the user selected decides
            ' what is copied.
            Clipboard.SetDataObject(dgvTable.GetClipboardContent)
        Else
            MsgBox("No data in table", MsgBoxStyle.OkOnly, "BEAMPA")
        End If
    End Sub
#End Region
#Region "Common in all tabs"
    'Resize grids cols and rows width according with tab control width
    Private Sub frmBEAMPA_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Dim i As Integer
        Dim j As Integer

        ' Every loop here runs from 0 to mnRow - 1 or mnCol - 1, not to the grid's own count, so
        ' each grid must hold at least mnRow rows and mnCol columns once it is non-empty. The
        ' quotient is a Double, and with Option Strict Off it is rounded to Integer: a height of
        ' 305 over 10 rows gives 30.5, which rounds to 30.
        If dgvValuesMPA.Rows.Count <> 0 Then
            For i = 0 To mnRow - 1
                dgvValuesMPA.Rows(i).Height = dgvValuesMPA.Height / mnRow
            Next
        End If

        If dgvValuesMPA.ColumnCount <> 0 Then
            For j = 0 To mnCol - 1
                ' A width of 251 over 5 columns gives 50.2, so each column gets 50 and the last
                ' pixel is left over.
                dgvValuesMPA.Columns(j).Width = dgvValuesMPA.Width / mnCol
            Next
        End If

        ' The initial conditions grid is sized with the same mnRow and mnCol as the MPA grid, so
        ' it shares the MPA grid's dimensions.
        If dgvIniConditionsBio.Rows.Count <> 0 Then
            For i = 0 To mnRow - 1
                dgvIniConditionsBio.Rows(i).Height = dgvIniConditionsBio.Height / mnRow
            Next
        End If

        If dgvIniConditionsBio.ColumnCount <> 0 Then
            For j = 0 To mnCol - 1
                dgvIniConditionsBio.Columns(j).Width = dgvIniConditionsBio.Width / mnCol
            Next
        End If

        ' The effort grid follows the same mnRow by mnCol layout as the other two grids.
        If dgvEffortGrid.Rows.Count <> 0 Then
            For i = 0 To mnRow - 1
                dgvEffortGrid.Rows(i).Height = dgvEffortGrid.Height / mnRow
            Next
        End If

        If dgvEffortGrid.ColumnCount <> 0 Then
            For j = 0 To mnCol - 1
                dgvEffortGrid.Columns(j).Width = dgvEffortGrid.Width / mnCol
            Next
        End If
    End Sub
#End Region
#Region "Menu about & help"
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub
    Private Sub BEAMPAHelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BEAMPAHelpToolStripMenuItem.Click
        ' The path is wrapped in literal quote marks so that a folder name with spaces reaches the
        ' reader as one argument. The PDF is looked up next to the executable, in
        ' My.Application.Info.DirectoryPath.
        Process.Start("AcroRd32.exe", """" & My.Application.Info.DirectoryPath & "\" & PDF_FILE & """")
    End Sub
#End Region
#Region "ShowchartOption"
    Private Sub btnShowChart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowChart.Click
        fFillChart()

    End Sub
#End Region
#Region "Clean option"
    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        Dim msg As MsgBoxResult

        ' Only OK goes on to the clearing; Cancel, or closing the box, leaves every control
        ' untouched.
        msg = MsgBox("This action clean input and output data.", MsgBoxStyle.OkCancel, "BEAMPA")
        If msg = MsgBoxResult.Cancel Then Exit Sub

        'Clean Grids
        fCleanData()

    End Sub
    ''' <summary>
    ''' The model objects (mo*) and the mNew* flags are not reset here, only controls and the mmat*
    ''' arrays.
    ''' </summary>
    Private Sub fCleanData()

        fCleanInputData()
        fCleanOutputData()
        ' The run button and menu item are disabled after clearing; fActivateRunSimulation enables
        ' them again once all seven parameter objects exist.
        fEnabledInputButtons(False)
        grpGeneral.Visible = True
        SimulationToolStripButton.Enabled = False
        RunToolStripMenuItem.Enabled = False
        stlInformation.Text = "Ready"

        fDisabledApplyButtons()
    End Sub
    Private Sub fCleanInputData()


        'Delete MPA description
        txtAreaSize.Text = ""
        txtRowDim.Text = ""
        txtColDim.Text = ""

        'Delete MPA data
        dgvValuesMPA.RowCount = 0
        dgvValuesMPA.ColumnCount = 0

        'Delete Interaction Matrix
        dgvInterMatrix.ColumnCount = 0

        'Delete Stock-Fleet Matrix
        dgvInterStockFleet.ColumnCount = 0

        'Delete Recreational Matrix
        dgvInterRecreation.ColumnCount = 0

        'Delete Biological Parameters description
        dgvValuesBio.Rows.Clear()

        'Delete initial contions
        dgvIniConditionsBio.ColumnCount = 0
        ' Setting DataSource to Nothing detaches the bound list, so the combo box shows no items
        ' until it is bound again.
        cmbIniConditionsBio.DataSource = Nothing

        'Delete Economic Parameters
        dgvValuesEco.Rows.Clear()
        txtOmega.Text = ""

        'Delete Economic grid
        dgvEcoMatrix.ColumnCount = 0

        'Delete Effort Grid and Matrix
        dgvEffortGrid.ColumnCount = 0
        cmbIniEffort.DataSource = Nothing

        'Delete Link Parameters
        dgvBioEcoPar.ColumnCount = 0

        'Delete Recreational Parametes
        dgvConsumersRecr.Rows.Clear()
        dgvProducersRecr.Rows.Clear()

        'Delete General parameters
        txtStockNumber.Text = ""
        txtFleetNumber.Text = ""
        txtActivityNumber.Text = ""
        txtProdNumber.Text = ""
        txtHorizon.Text = ""
        txtStocasticity.Text = ""
        txtOppC.Text = ""
        txtDisc.Text = ""
        txtEffortUnit.Text = ""


        ' Once these arrays are Nothing, a partial save made right after clearing passes Nothing
        ' for the MPA matrices.
        mmatMPAValues = Nothing
        mmatMPAQuality = Nothing
        mmatMPADepth = Nothing

    End Sub
    Private Sub fCleanOutputData()

        'Delete time list
        cmbTime.Items.Clear()

        'Delete results table
        dgvTable.ColumnCount = 0
        txtPi.Text = ""
        txtIniHorizon.Text = ""
        txtFiHorizon.Text = ""

        'Delete chart results
        dgvChart.ColumnCount = 0
        chrtSeries.RowCount = 0

    End Sub
#End Region
#Region "Save input data"
    Private Sub InputToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InputToolStripMenuItem1.Click
        fSaveInput()
    End Sub
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        fSaveInput()
    End Sub
    Private Sub fSaveInput()
        Dim fileInput As String

        ' Both a cancelled dialog and an empty file name end the save without creating a
        ' cDataHandle.
        If svfSaveInput.ShowDialog() <> DialogResult.OK Then Exit Sub
        fileInput = svfSaveInput.FileName

        If fileInput = "" Then Exit Sub

        Dim oDataHandle As New cDataHandle

        ' The full save needs every one of the seven mNew* flags to be True; if even one is False,
        ' the save falls back to reading the controls.
        If mNewMPAGrid = False Or mNewBioPar = False Or mNewEcoPar = False Or mNewBioEcoPar = False _
            Or mNewInterMatrix = False Or mNewRecrePar = False Or mNewGenPar = False Then
            fSavePartialInput(fileInput, oDataHandle)
        Else
            oDataHandle.fSaveInputData(fileInput, moMPAGrid, moBioParameters, moEcoParameters, _
                        moInterMatrix, moRecreParameters, moBioEcoParameters, moGeneralParameters)
        End If

        oDataHandle = Nothing

    End Sub
    ''' <summary>
    ''' Each Collection is created here and filled by one fCtrl2Col* helper, which receives it
    ''' ByRef. Within each helper, entries are keyed by the 1-based row index as a string, so the
    ''' same key in different collections refers to the same stock, fleet or activity.
    ''' </summary>
    Private Sub fSavePartialInput(ByVal fileInput As String, ByRef oDataHandle As cDataHandle)


        Dim mpaType As Short

        'MPA Grid
        fCtrl2ColMPA(mpaType)

        'Biological Paramters
        Dim colIdStock As New Collection
        Dim colNameStock As New Collection
        Dim colvBWinf As New Collection
        Dim colvBk As New Collection
        Dim colRec As New Collection
        Dim colwR As New Collection
        Dim colM As New Collection
        Dim colMob As New Collection
        Dim colDispersion As New Collection
        fCtrl2ColBio(colIdStock, colNameStock, colvBWinf, colvBk, colRec, colwR, colM, colMob, colDispersion)

        'Economic Parameters
        Dim colIdFleet As New Collection
        Dim colNameFleet As New Collection
        Dim colComTax As New Collection
        Dim colFuel As New Collection
        Dim colIce As New Collection
        Dim colOtherDC As New Collection
        Dim colPart As New Collection
        Dim colNHDMax As New Collection
        Dim colNFDMax As New Collection
        Dim colCompCosts As New Collection
        Dim colMaintCosts As New Collection
        Dim colVarEff As New Collection
        Dim colCrewSize As New Collection
        Dim colK As New Collection
        Dim colCatch2 As New Collection
        Dim colPrice2 As New Collection
        Dim colPrice As New Collection
        fCtrl2ColEco(colIdFleet, colNameFleet, colComTax, colFuel, colIce, colOtherDC, colPart, colNHDMax, colNFDMax, colCompCosts, _
            colMaintCosts, colVarEff, colCrewSize, colK, colCatch2, colPrice2, colIdStock, colPrice)

        'Recreational Parameters
        Dim colIdActivity As New Collection
        Dim colNameActivity As New Collection
        Dim colbetaConsumer As New Collection
        Dim colgammaConsumer As New Collection
        Dim collambdaConsumer As New Collection
        Dim colUserMaxNumber As New Collection
        Dim coly_t0 As New Collection
        Dim colr_t0 As New Collection
        Dim colpy_t0 As New Collection
        Dim colIdProducer As New Collection
        Dim colNameProducer As New Collection
        Dim colc1rProducer As New Collection
        Dim colc21rProducer As New Collection
        Dim colc22rProducer As New Collection
        Dim colc23rProducer As New Collection
        Dim colNODProducer As New Collection
        Dim colc4rProducer As New Collection
        Dim colc5rProducer As New Collection
        Dim colRecCapital As New Collection
        Dim colMainActivity As New Collection
        Dim colRevSecondActivities As New Collection

        fCtrl2ColRecreational(colIdActivity, colNameActivity, colbetaConsumer, colgammaConsumer, collambdaConsumer, colUserMaxNumber, coly_t0, colr_t0, _
               colpy_t0, colIdProducer, colNameProducer, colc1rProducer, colc21rProducer, colc22rProducer, colc23rProducer, colNODProducer, _
               colc4rProducer, colc5rProducer, colRecCapital, colMainActivity, colRevSecondActivities)

        'Interaction matrix
        Dim colValuesInter As New Collection
        Dim colInterStockFleet As New Collection
        Dim colInterRecreation As New Collection
        ' colIdFleet is passed through fCtrl2ColEco before it reaches fCtrl2ColInteraction and
        ' fCtrl2ColBioEco, so keep this order.
        fCtrl2ColInteraction(colIdFleet, colValuesInter, colInterStockFleet, colInterRecreation)

        'Bio - Eco parameters
        Dim colF0 As New Collection
        fCtrl2ColBioEco(colIdStock, colIdFleet, colF0)

        fCtrl2ColGeneral()

        ' mcolB0, mcolR0, mcolW0, mcolEffort and the mcolColor* collections are form-level fields
        ' not filled by this method, so they are saved exactly as they stand at this moment.
        oDataHandle.fSavePartialInputData(fileInput, mpaType, txtAreaSize.Text, txtRowDim.Text, txtColDim.Text, _
                                    mmatMPAValues, mmatMPAQuality, mmatMPADepth, mcolColorRegimeValues, mcolColorHabitatValues, _
                                    mcolColorDepthValues, colIdStock, colNameStock, colvBWinf, colvBk, colRec, colwR, _
                                    colM, colMob, colDispersion, mcolB0, mcolR0, mcolW0, colIdFleet, colNameFleet, colComTax, colFuel, colIce, _
                                    colOtherDC, colPart, colNHDMax, colNFDMax, colCompCosts, colMaintCosts, colVarEff, colCrewSize, colK, colCatch2, colPrice2, _
                                    txtOmega.Text, colPrice, mcolEffort, colIdActivity, colNameActivity, colbetaConsumer, colgammaConsumer, collambdaConsumer, _
                                    colUserMaxNumber, coly_t0, colr_t0, colpy_t0, colIdProducer, colNameProducer, colc1rProducer, colc21rProducer, colc22rProducer, _
                                    colc23rProducer, colNODProducer, colc4rProducer, colc5rProducer, colRecCapital, colMainActivity, colRevSecondActivities, _
                                    cmbRowType.SelectedValue, cmbColumnType.SelectedValue, colValuesInter, colInterStockFleet, colInterRecreation, colF0, _
                                    txtHorizon.Text, txtStocasticity.Text, txtOppC.Text, txtDisc.Text, txtEffortUnit.Text)

        'Release memory
        'Biological parameters collections
        colIdStock = Nothing
        colNameStock = Nothing
        colvBWinf = Nothing
        colvBk = Nothing
        colRec = Nothing
        colwR = Nothing
        colM = Nothing
        colMob = Nothing
        colDispersion = Nothing

        'Economic parameters collections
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
        colPrice = Nothing

        'Recreational parameters collections
        colIdActivity = Nothing
        colNameActivity = Nothing
        colbetaConsumer = Nothing
        colgammaConsumer = Nothing
        collambdaConsumer = Nothing
        colUserMaxNumber = Nothing
        coly_t0 = Nothing
        colr_t0 = Nothing
        colpy_t0 = Nothing
        colIdProducer = Nothing
        colNameProducer = Nothing
        colc1rProducer = Nothing
        colc21rProducer = Nothing
        colc22rProducer = Nothing
        colc23rProducer = Nothing
        colNODProducer = Nothing
        colc4rProducer = Nothing
        colc5rProducer = Nothing
        colRecCapital = Nothing
        colMainActivity = Nothing
        colRevSecondActivities = Nothing

        'Interaction matrix
        colValuesInter = Nothing
        colInterStockFleet = Nothing
        colInterRecreation = Nothing

        'Bio - Eco parameters
        colF0 = Nothing

    End Sub
#End Region
#Region "Activate Simulation Button"
    Private Sub fActivateRunSimulation()
        'If there are not empty objects, the run buttons appear active 
        If IsNothing(moMPAGrid) Or IsNothing(moBioParameters) Or IsNothing(moEcoParameters) _
            Or IsNothing(moInterMatrix) Or IsNothing(moRecreParameters) Or IsNothing(moBioEcoParameters) Or IsNothing(moGeneralParameters) Then
        Else
            SimulationToolStripButton.Enabled = True
            RunToolStripMenuItem.Enabled = True
        End If

    End Sub
#End Region
#Region "Control to collection MPA grid"
    Private Sub fCtrl2ColMPA(ByRef mpaType As Short)

        ' The combo box text is compared with each enum member's name. Text that matches none of
        ' them, including empty text, gives 9999.
        Select Case cmbTypeMPA.Text
            Case typeMPA.REGIME.ToString
                mpaType = typeMPA.REGIME
            Case typeMPA.HABITAT.ToString
                mpaType = typeMPA.HABITAT
            Case typeMPA.DEPTH.ToString
                mpaType = typeMPA.DEPTH
            Case Else
                mpaType = 9999
        End Select

        If Not IsNumeric(txtRowDim.Text) Then
            ' The integer 0 becomes the text "0" through the implicit conversion allowed by Option
            ' Strict Off. A value such as "ten" is therefore overwritten on screen with "0".
            txtRowDim.Text = 0
        End If

        If Not IsNumeric(txtColDim.Text) Then
            txtColDim.Text = 0
        End If

        If Not IsNumeric(txtAreaSize.Text) Then
            txtAreaSize.Text = 0
        End If
    End Sub
#End Region
#Region "Control to collection biological parameters"
    ''' <summary>
    ''' One entry per grid row is added to each collection, keyed by i.ToString. Collection.Add
    ''' throws on a repeated key, so the collections must arrive empty. For example, a row 3 with an
    ''' empty name and "abc" in column 1 gives colNameStock("3") = "Stock3" and colvBWinf("3") = 0.
    ''' </summary>
    Private Sub fCtrl2ColBio(ByRef colIdStock As Collection, ByRef colNameStock As Collection, ByRef colvBWinf As Collection, _
                             ByRef colvBk As Collection, ByRef colRec As Collection, ByRef colwR As Collection, _
                             ByRef colM As Collection, ByRef colMob As Collection, ByRef colDispersion As Collection)



        Dim i As Integer

        ' The loop counter is 1-based to match the collection keys, while the rows are read with i
        ' - 1 because DataGridView rows start at 0.
        For i = 1 To dgvValuesBio.RowCount
            colIdStock.Add(i.ToString, i.ToString)

            ' The Nothing check must come first, because calling Equals on a cell value of Nothing
            ' would throw.
            If IsNothing(dgvValuesBio.Rows(i - 1).Cells(0).Value) Then
                colNameStock.Add("Stock" & i.ToString, i.ToString)
            Else
                ' Equals("") is only True for an empty string value, so a non-string value that is
                ' not Nothing is kept as the name.
                If dgvValuesBio.Rows(i - 1).Cells(0).Value.Equals("") Then
                    colNameStock.Add("Stock" & i.ToString, i.ToString)
                Else
                    ' The cell value is stored as the object it is, without conversion to String.
                    colNameStock.Add(dgvValuesBio.Rows(i - 1).Cells(0).Value, i.ToString)
                End If
            End If

            ' IsNumeric returns False for Nothing and for non-numeric text, and both fall back to
            ' 0. Only values that pass the test reach CDbl, so that conversion cannot fail on text
            ' here.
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



    End Sub
#End Region
End Class
