Imports System.Windows.Forms

''' <summary>
''' The jobs of the main window, run through its own handlers as a user runs them, under Xvfb.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test and calls Dispose after it, so each
    ''' test gets its own window and sees no other test's model or panels.
    ''' </summary>
    Private ReadOnly mForm As frmBEAMPA = OpenMainForm()

    Public Sub Dispose() Implements IDisposable.Dispose
        mForm.Dispose()
    End Sub

    ''' <summary>File > Open with the given file, answering the dialogs with OK.</summary>
    Private Function OpenFile(ByVal file As String) As List(Of String)
        ' The name is set before the click, so the open dialog, answered OK, hands it to the form;
        ' it stays on the dialog afterwards, even through a cancelled Open.
        mForm.opfLoadInput.FileName = file
        Return Answering(DialogResult.OK, Sub() mForm.OpenToolStripMenuItem.PerformClick())
    End Function

    <Fact>
    Public Sub WindowStartsWithItsListsAndTheSeriesDialog()
        Assert.Equal("Ready", mForm.stlInformation.Text)
        Assert.True(mForm.grpGeneral.Visible)
        ' The list is bound to DataRowView items with a "text" column, and its order follows
        ' typeMPA: 0 REGIME, 1 HABITAT, 2 DEPTH.
        Assert.Equal({"REGIME", "HABITAT", "DEPTH"}, mForm.cmbTypeMPA.Items.Cast(Of Data.DataRowView).Select(Function(r) CStr(r("text"))))
        Assert.Equal("REGIME", mForm.cmbTypeMPA.Text)
        ' There are four entries, one for each regimeValues member from LAND to OPEN_ACCESS,
        ' because REGIME is the starting map type.
        Assert.Equal(4, mForm.cmbTypeValuesMPA.Items.Count)
        Assert.Equal("BIOLOGICAL", mForm.cmbTypeOfData.Text)
        Assert.Equal("FLEETS", mForm.cmbColumnType.Text)
        ' The interaction rows' type is a list of its own: picking it leaves the MPA map type alone.
        Assert.Empty(Answering(DialogResult.OK, Sub() mForm.cmbRowType.Text = "HABITAT"))
        Assert.Equal("REGIME", mForm.cmbTypeMPA.Text)
        Assert.NotNull(GetMember(mForm, "mfrmSeries"))
        Assert.False(mForm.SimulationToolStripButton.Enabled)

        ' Once a model is open, each button shows its own panel, and only that one.
        OpenFile(DataFile("small-model.txt"))
        ' Panels and buttons must stay in matching order, because the check below expects panel j
        ' to be visible exactly when j equals the clicked button's index i.
        Dim panels As GroupBox() = {mForm.grpGeneral, mForm.grpMPA, mForm.grpBioPar, mForm.grpEcoPar, mForm.grpEffortGrid, _
                                    mForm.grpInterMatrix, mForm.grpBioEcoPar, mForm.grpRecreation, mForm.grpTable, mForm.grpChart}
        Dim buttons As Button() = {mForm.btnGeneral, mForm.btnMPAGrid, mForm.btnBioPar, mForm.btnEcoPar, mForm.btnEffortGrid, _
                                   mForm.btnInterMatrix, mForm.btnBioEcoPar, mForm.btnRecreaEcoPar, mForm.btnTable, mForm.btnChart}
        For i As Integer = 0 To buttons.Length - 1
            ' The first 8 buttons sit in the input column and the last 2, table and chart, in the
            ' output column; the column's visibility is set first because a control reports
            ' Visible as False while a parent is hidden.
            mForm.grpInputPar.Visible = i < 8 : mForm.grpOutputPar.Visible = i >= 8
            buttons(i).PerformClick()
            For j As Integer = 0 To panels.Length - 1
                Assert.Equal(i = j, panels(j).Visible)
            Next
        Next
        ' Input and Output, on the toolbar and in the Parameters menu, switch the left column.
        mForm.InputToolStripButton.PerformClick()
        Assert.True(mForm.grpInputPar.Visible And mForm.grpMPA.Visible And Not mForm.grpOutputPar.Visible)
        ' Output from the toolbar lands on the chart panel, while Output from the menu below lands
        ' on the table panel.
        mForm.OutputToolStripButton.PerformClick()
        Assert.True(mForm.grpOutputPar.Visible And mForm.grpChart.Visible And Not mForm.grpInputPar.Visible)
        mForm.InputToolStripMenuItem.PerformClick()
        Assert.True(mForm.grpInputPar.Visible And mForm.grpMPA.Visible And Not mForm.grpChart.Visible)
        mForm.OutputToolStripMenuItem.PerformClick()
        Assert.True(mForm.grpOutputPar.Visible And mForm.grpTable.Visible And Not mForm.grpMPA.Visible)
    End Sub

    <Fact>
    Public Sub OpeningAFileFillsEveryPanel()
        Assert.Empty(OpenFile(DataFile("small-model.txt")))
        Assert.Equal("3", mForm.txtRowDim.Text)
        ' The text uses a decimal comma, as the values typed in BuildingAModelPanelByPanel do.
        Assert.Equal("1,5", mForm.txtAreaSize.Text)
        Assert.Equal("5", mForm.txtHorizon.Text)
        ' This is row 1, column 1 of the regime grid; the example's grid is -1 0 1 / 0 1 2 / 1 2
        ' 2, as typed in BuildingAModelPanelByPanel, so the cell holds PARTIAL_TAKE_ZONE, 1, as an
        ' Integer.
        Assert.Equal(1, mForm.dgvValuesMPA.Rows(1).Cells(1).Value)
        Assert.Equal("Mullet", mForm.dgvValuesBio.Rows(1).Cells(0).Value)
        Assert.Equal("Hake B (t)", mForm.cmbIniConditionsBio.Text)
        ' The first initial-conditions grid is Hake's biomass, whose row 0 was typed as an empty
        ' land cell followed by 100 and 120.
        Assert.Equal(120.0, mForm.dgvIniConditionsBio.Rows(0).Cells(2).Value)
        Assert.Equal("Trawlers", mForm.cmbIniEffort.Text)
        ' This is row 2, column 2 of the first fleet's effort grid, typed as 10 20 30 in the built
        ' model.
        Assert.Equal(30.0, mForm.dgvEffortGrid.Rows(2).Cells(2).Value)
        Assert.Equal(8.0, mForm.dgvEcoMatrix.Rows(0).Cells(1).Value)
        Assert.Equal("Artisanal", mForm.dgvInterStockFleet.Columns(1).HeaderText)
        ' The regime by fleet matrix: PARTIAL_TAKE_ZONE is open to Trawlers only.
        Assert.Equal("PARTIAL_TAKE_ZONE", mForm.dgvInterMatrix.Rows(1).HeaderCell.Value)
        ' Cells of this matrix hold Byte values, so 1 is compared as CByte; the row was typed as 1
        ' then 0, for Trawlers then Artisanal.
        Assert.Equal(CByte(1), mForm.dgvInterMatrix.Rows(1).Cells(0).Value)
        Assert.True(mForm.dgvInterStockFleet.Columns(1).Width > 20)
        Assert.Equal("Dive centre", mForm.dgvProducersRecr.Rows(0).Cells(0).Value)
        Assert.True(mForm.SimulationToolStripButton.Enabled)
        Assert.True(mForm.btnBioPar.Enabled)
        ' Open cancelled keeps what is on screen, though the dialog still names the last file.
        mForm.txtHorizon.Text = "7"
        Assert.Empty(Answering(DialogResult.Cancel, Sub() mForm.OpenToolStripMenuItem.PerformClick()))
        Assert.Equal("7", mForm.txtHorizon.Text)

        Dim empty As String = NewFile("empty.txt")
        IO.File.WriteAllText(empty, "")
        Assert.Equal({"Empty file."}, OpenFile(empty))
    End Sub

    ''' <summary>Opens the example and runs the simulation from the menu item or toolbar button.</summary>
    Private Function OpenAndRun(ByVal run As ToolStripItem) As List(Of String)
        OpenFile(DataFile("small-model.txt"))
        Return Answering(DialogResult.OK, Sub() run.PerformClick())
    End Function

    ''' <summary>
    ''' The year picks the per-year results and the stock picks the stock; fAddMatrix sums every
    ''' cell of the biomass grid, land included.
    ''' </summary>
    Private Function TotalBiomass(ByVal stock As Integer, ByVal year As Integer) As Double
        Return fAddMatrix(CType(GetMember(mForm, "moBiologics"), cBiologic())(year).foStocks(stock).fB)
    End Function

    <Fact>
    Public Sub RunningTheSimulationWithEachScheme()
        Assert.Equal({"The simulation has ended."}, OpenAndRun(mForm.SimulationToolStripButton))
        Assert.Equal("The simulation has ended.", mForm.stlInformation.Text)
        Assert.False(mForm.RunToolStripMenuItem.Enabled)
        ' This is the toolbar run's year-3 total for the first stock; the nine-type scheme gives
        ' it again below and the five-type scheme does not, so the toolbar runs the nine-type
        ' scheme.
        Dim nine As Double = TotalBiomass(0, 3)
        ' Year 0 is the initial grid: 100 + 120 + 80 + 100 + 90 + 60 + 70 + 50 = 670, the Hake
        ' values typed in BuildingAModelPanelByPanel.
        Assert.Equal(670.0, TotalBiomass(0, 0))

        Assert.Equal({"The simulation has ended."}, OpenAndRun(mForm.AlgFiveTypeCellsToolStripMenuItem))
        Assert.NotEqual(nine, TotalBiomass(0, 3))
        OpenAndRun(mForm.AlgNineTypeCellsToolStripMenuItem)
        ' Exact equality holds because the same scheme on the same input repeats the same
        ' arithmetic.
        Assert.Equal(nine, TotalBiomass(0, 3))
    End Sub

    <Fact>
    Public Sub TableShowsTheChosenDataAndYear()
        OpenAndRun(mForm.SimulationToolStripButton)
        Dim oEconomics() As cEconomic = CType(GetMember(mForm, "moEconomics"), cEconomic())
        mForm.OutputToolStripMenuItem.PerformClick()
        Assert.True(mForm.grpTable.Visible)
        ' The value is passed as CShort because SelectedValue matches by Equals, and a boxed
        ' Integer never equals a boxed Short.
        mForm.cmbTypeOfData.SelectedValue = CShort(outputData.COMMERCIAL_FISHING)
        ' Year 2 is chosen, so the expected values below come from oEconomics(2).
        mForm.cmbTime.Text = "2"
        mForm.btnShow.PerformClick()
        ' Four blocks of 3 rows a fleet: effort, cost, revenue, profit.
        Assert.Equal(24, mForm.dgvTable.RowCount)
        Assert.Equal("Trawlers Effort", mForm.dgvTable.Rows(0).HeaderCell.Value)
        ' Row 2 is grid row 2 of Trawlers' effort block and cell 1 is grid column 1; effort is
        ' formatted with up to four decimals.
        Assert.Equal(Format(oEconomics(2).fFleets(0).fE(2, 1), "#0.####"), mForm.dgvTable.Rows(2).Cells(1).Value)
        ' Blocks of 6 rows come by variable, with fleets inside a block: profit starts at row 18,
        ' Artisanal's part at 21 (12 + 9), and grid row 2 is row 23; profit keeps two decimals.
        Assert.Equal(Format(oEconomics(2).fFleets(1).fPro(2, 2), "#0.##"), mForm.dgvTable.Rows(12 + 9 + 2).Cells(2).Value)

        mForm.cmbTypeOfData.SelectedValue = CShort(outputData.RECREATION)
        mForm.btnShow.PerformClick()
        ' For recreation, the activity's name heads row 1 and the producer's name heads row 3.
        Assert.Equal("Diving", mForm.dgvTable.Rows(1).HeaderCell.Value)
        Assert.Equal("Dive centre", mForm.dgvTable.Rows(3).HeaderCell.Value)

        ' Copy takes the selected cells, and says so when none is selected.
        mForm.dgvTable.ClearSelection()
        Assert.Equal({"No data in table"}, Answering(DialogResult.OK, Sub() mForm.btnCopy.PerformClick()))
        mForm.dgvTable.Rows(3).Cells(0).Selected = True
        Assert.Empty(Answering(DialogResult.OK, Sub() mForm.btnCopy.PerformClick()))
        Assert.Contains(CStr(mForm.dgvTable.Rows(3).Cells(0).Value), Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub ChartDrawsTheChosenSeriesAsTheGridShowsThem()
        OpenAndRun(mForm.SimulationToolStripButton)
        mForm.OutputToolStripButton.PerformClick()
        ' After a run the chart holds the biomass of the first stock, as the grid does.
        Assert.Equal(1, mForm.chrtSeries.ColumnCount)
        Assert.Equal(6, mForm.chrtSeries.RowCount)
        ' Labels read the variable, "for", the entity, then the area in brackets.
        Assert.Equal("B for Hake (TOTAL)", mForm.dgvChart.Rows(0).HeaderCell.Value)

        ' Series... : a user picks three series in the dialog, each cell through the grid's own
        ' editing list, and clicks OK. The grid is painted after, as on screen.
        Dim pick = Sub(grid As DataGridView, items As String())
                       For column As Integer = 0 To items.Length - 1
                           ' Each pick goes in row 0 of the dialog grid, one column per part of
                           ' the series: the variable, then the stock or fleet or both, then the
                           ' area.
                           grid.CurrentCell = grid(column, 0)
                           grid.BeginEdit(True)
                           Dim list As ComboBox = CType(grid.EditingControl, ComboBox)
                           ' Cleared first: Mono's list opens on its first item, and a click on
                           ' that item still counts as a pick.
                           list.SelectedIndex = -1
                           list.SelectedIndex = list.FindStringExact(items(column))
                           ' EndEdit commits the pick into the cell, as a user leaving the cell
                           ' would.
                           grid.EndEdit()
                       Next
                       ' Refresh forces an immediate paint, so whatever the grid does when painted
                       ' has happened before OK is clicked.
                       grid.Refresh()
                   End Sub
        Dim choose = Sub(picks As Action(Of frmSeries))
                         ' PerformClick on the Series button does not return while the dialog is
                         ' open, so the picks run from this Timer, whose ticks come on the UI
                         ' thread through the dialog's message loop.
                         Using chooser As New Timer With {.Interval = 100}
                             AddHandler chooser.Tick, Sub()
                                                          Dim dialog As frmSeries = Application.OpenForms.OfType(Of frmSeries)().FirstOrDefault()
                                                          If dialog Is Nothing OrElse Not dialog.Visible Then Return
                                                          ' The timer is stopped before the picks, so a tick
                                                          ' during them cannot start a second round.
                                                          chooser.Stop()
                                                          picks(dialog)
                                                          ' OK closes the dialog and the click on btnSeries
                                                          ' then returns; Cancel is the answer for any message
                                                          ' box, and none may come up.
                                                          dialog.btnOK.PerformClick()
                                                      End Sub
                             chooser.Start()
                             Assert.Empty(Answering(DialogResult.Cancel, Sub() mForm.btnSeries.PerformClick()))
                         End Using
                     End Sub
        choose(Sub(dialog)
                   ' Bio series take the variable, stock and area; economic ones the variable,
                   ' fleet and area; bio-economic ones the variable, stock, fleet and area.
                   pick(dialog.dgvBioSeries, {modDeclare.STOCK_B0, "Mullet", AREA_TOTAL})
                   pick(dialog.dgvEcoSeries, {modDeclare.Pro, "Artisanal", "OPEN_ACCESS"})
                   pick(dialog.dgvBioEcoSeries, {modDeclare.F, "Mullet", "Trawlers", AREA_TOTAL})
               End Sub)

        Assert.Equal(3, mForm.chrtSeries.ColumnCount)
        Assert.Equal("B for Mullet (TOTAL)", mForm.dgvChart.Rows(0).HeaderCell.Value)
        Assert.Equal("Profit for Artisanal (OPEN_ACCESS)", mForm.dgvChart.Rows(1).HeaderCell.Value)
        ' A bio-economic label joins stock and fleet with "-", and the F label carries "(* 1000)"
        ' after the area.
        Assert.Equal("F for Mullet-Trawlers (TOTAL) (* 1000)", mForm.dgvChart.Rows(2).HeaderCell.Value)
        For column As Integer = 1 To 3
            mForm.chrtSeries.Column = column
            Assert.Equal(CStr(mForm.dgvChart.Rows(column - 1).HeaderCell.Value), mForm.chrtSeries.ColumnLabel)
            For year As Integer = 0 To 5
                mForm.chrtSeries.Row = year + 1
                ' The chart must hold each grid value rounded to a whole number as CInt rounds it,
                ' with halves going to even.
                Assert.Equal(CInt(CDbl(mForm.dgvChart.Rows(column - 1).Cells(year).Value)), mForm.chrtSeries.Data)
            Next
        Next
        ' The picked stock's own biomass, and the picked fleet's own profit in its open-access cells.
        Dim oEconomics() As cEconomic = CType(GetMember(mForm, "moEconomics"), cEconomic())
        Dim oMPAGrid As cMPAGrid = CType(GetMember(mForm, "moMPAGrid"), cMPAGrid)
        ' Cells are years counted from 0, so cell 2 is year 2; stock 1 is Mullet, and its biomass
        ' over the whole grid is the TOTAL area.
        Assert.Equal(Format(TotalBiomass(1, 2), "#0.####"), mForm.dgvChart.Rows(0).Cells(2).Value)
        ' This is the profit of fleet 1, Artisanal, in year 1, summed over the cells whose regime
        ' is OPEN_ACCESS (2).
        Assert.Equal(Format(fAddMatrixForCalculableValue(oEconomics(1).fFleets(1).fPro, oMPAGrid.fMPAValues, regimeValues.OPEN_ACCESS), "#0.####"), _
                     mForm.dgvChart.Rows(1).Cells(1).Value)

        ' Show chart draws the same series again.
        mForm.chrtSeries.RowCount = 0
        mForm.btnShowChart.PerformClick()
        Assert.Equal(6, mForm.chrtSeries.RowCount)

        ' Series... each time offers a new row to pick in, in the grids left alone before too.
        choose(Sub(dialog) pick(dialog.dgvEcoSeries, {modDeclare.EFFORT, "Artisanal", AREA_TOTAL}))
        choose(Sub(dialog) pick(dialog.dgvBioSeries, {modDeclare.STOCK_R0, "Mullet", AREA_TOTAL}))
        Assert.Equal("R for Mullet (TOTAL)", mForm.dgvChart.Rows(0).HeaderCell.Value)
    End Sub

    <Fact>
    Public Sub ClearAsksFirstAndExitCloses()
        OpenFile(DataFile("small-model.txt"))
        ' Clear asks first; answered Cancel, it leaves the model on screen and the run button
        ' enabled.
        Assert.Equal({"This action clean input and output data."}, Answering(DialogResult.Cancel, Sub() mForm.ClearToolStripMenuItem.PerformClick()))
        Assert.Equal("3", mForm.txtRowDim.Text)
        Assert.True(mForm.SimulationToolStripButton.Enabled)

        Answering(DialogResult.OK, Sub() mForm.ClearToolStripMenuItem.PerformClick())
        ' Answered OK, Clear empties the text boxes and grids and disables again the buttons that
        ' need a model.
        Assert.Equal("", mForm.txtRowDim.Text)
        Assert.Equal(0, mForm.dgvValuesMPA.RowCount)
        Assert.Equal(0, mForm.dgvValuesBio.RowCount)
        Assert.False(mForm.SimulationToolStripButton.Enabled)
        Assert.False(mForm.btnBioPar.Enabled)

        mForm.ExitToolStripMenuItem.PerformClick()
        Assert.True(mForm.IsDisposed)
    End Sub

    <Fact>
    Public Sub HelpStartsTheReaderWithTheShippedDocument()
        Dim folder As String = My.Application.Info.DirectoryPath
        ' Every PDF file begins with the header "%PDF-", so the help document shipped beside the
        ' program is a real PDF.
        Assert.Equal("%PDF-", IO.File.ReadAllText(IO.Path.Combine(folder, PDF_FILE)).Substring(0, 5))
        Dim stubs As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs"))
        ' The stubs folder goes first on PATH, so a program that the help item starts by name is
        ' found there before any installed one.
        Environment.SetEnvironmentVariable("PATH", stubs & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        ' No assert follows, so the test passes as long as the click raises no exception.
        mForm.BEAMPAHelpToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub SavingFromTheScreenWritesTheOpenedData()
        OpenFile(DataFile("small-model.txt"))
        Dim saved As String = NewFile("saved.txt")
        mForm.svfSaveInput.FileName = saved
        Assert.Empty(Answering(DialogResult.OK, Sub() mForm.SaveToolStripButton.PerformClick()))
        Dim expected As Dictionary(Of String, String) = ReadKeys(DataFile("small-model.txt"))
        Assert.Equal(expected.OrderBy(Function(p) p.Key), ReadKeys(saved).OrderBy(Function(p) p.Key))

        ' A model with fleets and no stocks: each fleet's price line is written empty.
        Dim noStocks As String = NewFile("no-stocks.txt")
        Dim stockKeys As String() = {ROW_STOCK, STOCK_B0, STOCK_R0, STOCK_W0, INTER_STOCK_FLEET, FISHING_MORTALITY}
        ' Each line that begins with a stock key and a digit, one numbered per stock such as
        ' STOCK1 or B2, is dropped, and N_STOCKS is set to 0; the keys enter the pattern as they
        ' stand.
        IO.File.WriteAllLines(noStocks, IO.File.ReadAllLines(DataFile("small-model.txt")) _
            .Where(Function(line) Not stockKeys.Any(Function(key) Text.RegularExpressions.Regex.IsMatch(line, "^" & key & "\d"))) _
            .Select(Function(line) If(line.StartsWith(N_STOCKS), N_STOCKS & "=0", line)))
        OpenFile(noStocks)
        mForm.svfSaveInput.FileName = NewFile("saved.txt")
        Assert.Empty(Answering(DialogResult.OK, Sub() mForm.SaveToolStripButton.PerformClick()))
        Dim savedKeys As Dictionary(Of String, String) = ReadKeys(mForm.svfSaveInput.FileName)
        Assert.Equal("0", savedKeys(N_STOCKS))
        ' The second fleet's STOCK_FLEET line is still written, but empty, as no stock is left.
        Assert.Equal("", savedKeys(STOCK_FLEET & "2"))
        Assert.Equal(expected(ROW_FLEET & "2"), savedKeys(ROW_FLEET & "2"))
    End Sub

    <Fact>
    Public Sub BuildingAModelPanelByPanel()
        ' TypeRows takes one string per grid row, starting at row 0, with Tab between cells; a
        ' leading Tab leaves the first cell as it was.
        Dim T As String = ControlChars.Tab
        Dim messages As New List(Of String)
        ' Every message from the apply buttons is gathered here, and the test checks at the end
        ' that none came up.
        Dim apply = Sub(button As Button) messages.AddRange(Answering(DialogResult.OK, Sub() button.PerformClick()))

        ' The general values come first; an empty one is refused.
        mForm.txtRowDim.Text = "3" : mForm.txtColDim.Text = "3" : mForm.txtAreaSize.Text = "1,5"
        mForm.txtStockNumber.Text = "2" : mForm.txtFleetNumber.Text = "2"
        mForm.txtActivityNumber.Text = "1" : mForm.txtProdNumber.Text = ""
        mForm.txtHorizon.Text = "5" : mForm.txtOppC.Text = "0,03" : mForm.txtDisc.Text = "0,05" : mForm.txtEffortUnit.Text = "days"
        Assert.Equal({"There isn't all general input data."}, Answering(DialogResult.OK, Sub() mForm.btnApplyGenPar.PerformClick()))
        mForm.txtProdNumber.Text = "1"
        ' A non-number typed into the horizon is refused at once and the box is emptied.
        Assert.Equal({"The parameter must be a number."}, Answering(DialogResult.OK, Sub() mForm.txtHorizon.Text = "five"))
        Assert.Equal("", mForm.txtHorizon.Text)
        mForm.txtHorizon.Text = "5"
        apply(mForm.btnApplyGenPar)

        mForm.btnMPAGrid.PerformClick()
        TypeRows(mForm.dgvValuesMPA, "-1" & T & "0" & T & "1", "0" & T & "1" & T & "2", "1" & T & "2" & T & "2")
        ' A regime out of range is refused and the cell gets its old value back.
        Assert.Equal({"The correct cell values are: -1, 0, 1, 2"}, Answering(DialogResult.OK, Sub() TypeRows(mForm.dgvValuesMPA, T & "5")))
        Assert.Equal("0", CStr(mForm.dgvValuesMPA(1, 0).Value))
        apply(mForm.btnApplyGrid)
        mForm.cmbTypeMPA.Text = "HABITAT"
        TypeRows(mForm.dgvValuesMPA, "-1" & T & "2" & T & "1", "2" & T & "1" & T & "0", "1" & T & "0" & T & "0")
        apply(mForm.btnApplyGrid)
        ' The mean leaves out the -1 land cell: (2 + 1 + 2 + 1 + 0 + 1 + 0 + 0) / 8 = 7/8 = 0,875.
        Assert.Equal("0,875", mForm.txtMean.Text)
        mForm.cmbTypeMPA.Text = "DEPTH"
        TypeRows(mForm.dgvValuesMPA, "-1" & T & "10" & T & "20", "10" & T & "20" & T & "30", "20" & T & "30" & T & "40")
        apply(mForm.btnApplyGrid)
        mForm.cmbTypeMPA.Text = "REGIME"
        apply(mForm.btnApplyMPA)

        mForm.btnBioPar.PerformClick()
        Assert.Equal({"The cell value must be a number."}, Answering(DialogResult.OK, Sub() TypeRows(mForm.dgvValuesBio, T & "big")))
        Assert.Null(mForm.dgvValuesBio(1, 0).Value)
        ' A stock row holds its name and seven numbers; Hake's first number, 2,5, is what
        ' DataHandleTests reads back as fvBWinf("1").
        TypeRows(mForm.dgvValuesBio, String.Join(T, "Hake", "2,5", "0,3", "1", "0,2", "0,2", "0,4", "0,1"), _
                                     String.Join(T, "Mullet", "0,8", "0,5", "1", "0,05", "0,4", "0,1", "0,1"))
        apply(mForm.btnApplyStock)
        Dim initial()() As String = {New String() {T & "100" & T & "120", "80" & T & "100" & T & "90", "60" & T & "70" & T & "50"}, _
                                     New String() {T & "20" & T & "20", "20" & T & "20" & T & "20", "20" & T & "20" & T & "20"}, _
                                     New String() {T & "1,5" & T & "1,5", "1,5" & T & "1,5" & T & "1,5", "1,5" & T & "1,5" & T & "1,5"}, _
                                     New String() {T & "40" & T & "30", "50" & T & "40" & T & "30", "20" & T & "30" & T & "40"}, _
                                     New String() {T & "100" & T & "100", "100" & T & "100" & T & "100", "100" & T & "100" & T & "100"}, _
                                     New String() {T & "0,3" & T & "0,3", "0,3" & T & "0,3" & T & "0,3", "0,3" & T & "0,3" & T & "0,3"}}
        For k As Integer = 0 To 5
            ' Entries 0 to 2 are Hake's three grids, entry 0 being "Hake B (t)", and entries 3 to
            ' 5 are Mullet's; each grid's first cell, the land cell, is left empty.
            mForm.cmbIniConditionsBio.SelectedIndex = k
            TypeRows(mForm.dgvIniConditionsBio, initial(k))
            apply(mForm.btnApplyIniBio)
            ' The last stock's values are still missing.
            If k = 2 Then Assert.Equal({"There isn't all biological input data."}, Answering(DialogResult.OK, Sub() mForm.btnApplyBioPar.PerformClick()))
        Next
        apply(mForm.btnApplyBioPar)

        mForm.btnEcoPar.PerformClick()
        TypeRows(mForm.dgvValuesEco, String.Join(T, "Trawlers", "0,05", "10", "2", "3", "0,4", "12", "200", "100", "50", "0", "4", "1000", "10", "2"), _
                                     String.Join(T, "Artisanal", "0,02", "4", "1", "1", "0,5", "8", "180", "20", "10", "0", "2", "200", "5", "3"))
        ' The 0,6 typed here is the value DataHandleTests reads back as fTradition.
        mForm.txtOmega.Text = "0,6"
        apply(mForm.btnApplyFleets)
        TypeRows(mForm.dgvEcoMatrix, "5" & T & "8", "6" & T & "9")
        ' The fleets have no effort yet: the economic values wait for it.
        Assert.Equal({"There isn't effort data for all fleets."}, Answering(DialogResult.OK, Sub() mForm.btnApplyEcoPar.PerformClick()))

        mForm.btnInterMatrix.PerformClick()
        ' Each fleet column is wide enough to show its name.
        Assert.True(mForm.dgvInterMatrix.Columns(1).Width > 20 And mForm.dgvInterStockFleet.Columns(1).Width > 20)
        ' Rows follow the regimes from NO_TAKE_ZONE: that row is left empty, PARTIAL_TAKE_ZONE is
        ' open to Trawlers only, and OPEN_ACCESS is open to both fleets.
        TypeRows(mForm.dgvInterMatrix, "", "1" & T & "0", "1" & T & "1")
        TypeRows(mForm.dgvInterStockFleet, "1" & T & "1", "1" & T & "0")
        TypeRows(mForm.dgvInterRecreation, "1")
        apply(mForm.btnApplyInterMatrix)

        mForm.btnEffortGrid.PerformClick()
        mForm.cmbIniEffort.SelectedIndex = 0
        ' Empty cells fall where the regime is -1 or 0, so effort is typed only on cells of regime
        ' 1 or 2.
        TypeRows(mForm.dgvEffortGrid, T & T & "10", T & "10" & T & "20", "10" & T & "20" & T & "30")
        apply(mForm.btnApplyFleetEffort)
        mForm.cmbIniEffort.SelectedIndex = 1
        ' Artisanal gets 0 on each PARTIAL_TAKE_ZONE cell, which the interaction matrix closes to
        ' it.
        TypeRows(mForm.dgvEffortGrid, T & T & "0", T & "0" & T & "15", "0" & T & "15" & T & "20")
        apply(mForm.btnApplyFleetEffort)
        apply(mForm.btnApplyIniEffort)

        mForm.btnBioEcoPar.PerformClick()
        TypeRows(mForm.dgvBioEcoPar, "0,3" & T & "0,1", "0,2")
        apply(mForm.btnApplyBioEcoPar)

        mForm.btnRecreaEcoPar.PerformClick()
        TypeRows(mForm.dgvConsumersRecr, String.Join(T, "Diving", "0,5", "0,2", "", "500", "100", "0,1", "30"))
        ' The producer row names the activity Diving, typed in the consumer grid above.
        TypeRows(mForm.dgvProducersRecr, String.Join(T, "Dive centre", "0,1", "2", "1", "1", "200", "500", "300", "5000", "Diving", "1000"))
        apply(mForm.btnApplyRecrPar)

        Assert.Empty(messages)
        Assert.True(mForm.SimulationToolStripButton.Enabled)
        ' Every part applied: the whole model is saved, as the example file holds it.
        Dim saved As String = NewFile("built.txt")
        mForm.svfSaveInput.FileName = saved
        Answering(DialogResult.OK, Sub() mForm.SaveToolStripButton.PerformClick())
        Dim expected As Dictionary(Of String, String) = ReadKeys(DataFile("small-model.txt"))
        ' The model built by hand saves to exactly the example file's keys and values.
        Assert.Equal(expected.OrderBy(Function(p) p.Key), ReadKeys(saved).OrderBy(Function(p) p.Key))
    End Sub

End Class
