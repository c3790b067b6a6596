''' <summary>Reading and writing the key=value input file (cDataHandle).</summary>
Public Class DataHandleTests

    Public Sub New()
        UseDecimalComma()
    End Sub

    ''' <summary>
    ''' The seven objects go to fCreateDataObjects and fSaveInputData in this same order, and the
    ''' test reads them back by index: 0 the grid, 1 the biological and 2 the economic parameters.
    ''' </summary>
    Private Shared Function LoadModel(ByVal file As String) As Object()
        Dim oDataHandle As New cDataHandle
        Dim model() As Object = {New cMPAGrid, New cBioParameters, New cEcoParameters, New cInterMatrix, _
                                 New cRecreParameters, New cBioEcoParameters, New cGeneralParameters}
        oDataHandle.fCreateDataObjects(oDataHandle.fLoadInputData(file), model(0), model(1), model(2), model(3), model(4), model(5), model(6))
        Return model
    End Function

    <Fact>
    Public Sub SavedModelReadsBackToTheSameKeysAndValues()
        Dim model() As Object = LoadModel(DataFile("small-model.txt"))
        Dim saved As String = IO.Path.GetTempFileName()
        Dim oDataHandle As New cDataHandle
        oDataHandle.fSaveInputData(saved, model(0), model(1), model(2), model(3), model(4), model(5), model(6))

        Dim expected As Dictionary(Of String, String) = ReadKeys(DataFile("small-model.txt"))
        Dim actual As Dictionary(Of String, String) = ReadKeys(saved)
        ' Both sides are sorted by key, so the written line order may differ, but every key must
        ' be present with the same value text.
        Assert.Equal(expected.OrderBy(Function(p) p.Key), actual.OrderBy(Function(p) p.Key))

        ' Loading the saved file again shows that the values reach the objects, not just the text.
        Dim reloaded() As Object = LoadModel(saved)
        Assert.Equal(CType(model(0), cMPAGrid).fMPAValues, CType(reloaded(0), cMPAGrid).fMPAValues)
        Assert.Equal(2.5, CType(reloaded(1), cBioParameters).fvBWinf("1"))
        Assert.Equal(0.6, CType(reloaded(2), cEcoParameters).fTradition)
    End Sub

End Class
