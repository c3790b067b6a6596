Imports System.Windows.Forms

''' <summary>
''' The jobs of the main window, run through its own handlers as a user runs them, under Xvfb.
''' </summary>
Public Class FormTests
    Implements IDisposable

    Private ReadOnly mForm As frmBEAMPA = OpenMainForm()

    Public Sub Dispose() Implements IDisposable.Dispose
        mForm.Dispose()
    End Sub

    ''' <summary>File > Open with the given file, answering the dialogs with OK.</summary>
    Private Function OpenFile(ByVal file As String) As List(Of String)
        mForm.opfLoadInput.FileName = file
        Return Answering(DialogResult.OK, Sub() mForm.OpenToolStripMenuItem.PerformClick())
    End Function

    <Fact>
    Public Sub WindowStartsWithItsListsAndTheSeriesDialog()
        Assert.Equal("Ready", mForm.stlInformation.Text)
        Assert.True(mForm.grpGeneral.Visible)
        Assert.Equal({"REGIME", "HABITAT", "DEPTH"}, mForm.cmbTypeMPA.Items.Cast(Of Data.DataRowView).Select(Function(r) CStr(r("text"))))
        Assert.Equal("REGIME", mForm.cmbTypeMPA.Text)
        Assert.Equal(4, mForm.cmbTypeValuesMPA.Items.Count)
        Assert.Equal("BIOLOGICAL", mForm.cmbTypeOfData.Text)
        Assert.Equal("FLEETS", mForm.cmbColumnType.Text)
        Assert.NotNull(GetMember(mForm, "mfrmSeries"))
        Assert.False(mForm.SimulationToolStripButton.Enabled)

        ' Each button shows its own panel, and only that one.
        Dim panels As GroupBox() = {mForm.grpGeneral, mForm.grpMPA, mForm.grpBioPar, mForm.grpEcoPar, mForm.grpEffortGrid, _
                                    mForm.grpInterMatrix, mForm.grpBioEcoPar, mForm.grpRecreation, mForm.grpTable, mForm.grpChart}
        Dim buttons As Button() = {mForm.btnGeneral, mForm.btnMPAGrid, mForm.btnBioPar, mForm.btnEcoPar, mForm.btnEffortGrid, _
                                   mForm.btnInterMatrix, mForm.btnBioEcoPar, mForm.btnRecreaEcoPar, mForm.btnTable, mForm.btnChart}
        For i As Integer = 0 To buttons.Length - 1
            mForm.grpInputPar.Visible = i < 8 : mForm.grpOutputPar.Visible = i >= 8
            buttons(i).Enabled = True
            buttons(i).PerformClick()
            For j As Integer = 0 To panels.Length - 1
                Assert.Equal(i = j, panels(j).Visible)
            Next
        Next
    End Sub

    <Fact>
    Public Sub OpeningAFileFillsEveryPanel()
        Assert.Empty(OpenFile(DataFile("small-model.txt")))
        Assert.Equal("3", mForm.txtRowDim.Text)
        Assert.Equal("1,5", mForm.txtAreaSize.Text)
        Assert.Equal("5", mForm.txtHorizon.Text)
        Assert.Equal(1, mForm.dgvValuesMPA.Rows(1).Cells(1).Value)
        Assert.Equal("Mullet", mForm.dgvValuesBio.Rows(1).Cells(0).Value)
        Assert.Equal("Hake B (t)", mForm.cmbIniConditionsBio.Text)
        Assert.Equal(120.0, mForm.dgvIniConditionsBio.Rows(0).Cells(2).Value)
        Assert.Equal("Trawlers", mForm.cmbIniEffort.Text)
        Assert.Equal(30.0, mForm.dgvEffortGrid.Rows(2).Cells(2).Value)
        Assert.Equal(8.0, mForm.dgvEcoMatrix.Rows(0).Cells(1).Value)
        Assert.Equal("Artisanal", mForm.dgvInterStockFleet.Columns(1).HeaderText)
        Assert.True(mForm.dgvInterStockFleet.Columns(1).Width > 20)
        Assert.Equal("Dive centre", mForm.dgvProducersRecr.Rows(0).Cells(0).Value)
        Assert.True(mForm.SimulationToolStripButton.Enabled)
        Assert.True(mForm.btnBioPar.Enabled)

        Dim empty As String = IO.Path.GetTempFileName()
        Assert.Equal({"Empty file."}, OpenFile(empty))
    End Sub

End Class
