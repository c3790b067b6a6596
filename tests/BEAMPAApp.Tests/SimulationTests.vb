''' <summary>Runs of the whole model (cSimulation) as frmBEAMPA.fRunSimulation joins it.</summary>
Public Class SimulationTests

    Public Sub New()
        UseDecimalComma()
    End Sub

    Private Shared Function Run(ByVal redistributionType As Integer, ByRef oBiologics() As cBiologic, ByRef oBioEcos() As cBioEco) As cEconomic()
        Dim oDataHandle As New cDataHandle
        Dim oMPAGrid As New cMPAGrid, oBioParameters As New cBioParameters, oEcoParameters As New cEcoParameters
        Dim oInterMatrix As New cInterMatrix, oRecreParameters As New cRecreParameters
        Dim oBioEcoParameters As New cBioEcoParameters, oGeneralParameters As New cGeneralParameters
        oDataHandle.fCreateDataObjects(oDataHandle.fLoadInputData(DataFile("small-model.txt")), oMPAGrid, oBioParameters, oEcoParameters, _
                                       oInterMatrix, oRecreParameters, oBioEcoParameters, oGeneralParameters)
        Dim oEconomics() As cEconomic
        ReDim oBiologics(oGeneralParameters.fHorizon)
        ReDim oBioEcos(oGeneralParameters.fHorizon)
        ReDim oEconomics(oGeneralParameters.fHorizon)
        Dim oSimulation As New cSimulation
        oSimulation.fNew(oMPAGrid, oInterMatrix, oBioParameters, oEcoParameters, oBioEcoParameters, oRecreParameters, oGeneralParameters)
        oSimulation.fInitializeSimulation(oBiologics, oBioEcos, oEconomics)
        oSimulation.fCalculateSimulation(oBiologics, oBioEcos, oEconomics, redistributionType)
        Return oEconomics
    End Function

    <Fact>
    Public Sub EachSchemeRunsTheModelYearByYear()
        Dim oBiologics() As cBiologic = Nothing, oBioEcos() As cBioEco = Nothing
        Dim oNine() As cEconomic = Run(ALG_NINE_TYPE_CELLS, oBiologics, oBioEcos)
        Dim oNineBiologics() As cBiologic = oBiologics
        Dim oFive() As cEconomic = Run(ALG_FIVE_TYPE_CELLS, oBiologics, oBioEcos)

        ' Year 0 is the file's initial condition; the horizon of 5 gives years 0 to 5.
        Assert.Equal(6, oBiologics.Length)
        Assert.Equal(670.0, fAddMatrix(oBiologics(0).foStocks(0).fB))
        Assert.Equal(280.0, fAddMatrix(oBiologics(0).foStocks(1).fB))
        ' Year 0 holds the activity, then the producer.
        Assert.Equal("1", oNine(0).fRecreations(1).fIdProducer)
        ' S = B - C, where C sums the catches of the fleets: C = (1 - exp(-q E)) B, q = F0 / total E.
        Dim q As Double = 0.3 / 100
        Assert.Equal(120 * (1 - Math.Exp(-q * 10)), oBioEcos(0).fStockFleets(0, 0).fC(0, 2), 9)
        Assert.Equal(fAddMatrix(oBiologics(0).foStocks(0).fB) - fAddMatrix(oBioEcos(0).fStockFleets(0, 0).fC) - fAddMatrix(oBioEcos(0).fStockFleets(0, 1).fC), _
                     fAddMatrix(oBiologics(0).foStocks(0).fS), 9)
        For t As Integer = 0 To 5
            ' Land holds no biomass, and spreading the effort keeps each fleet's total.
            Assert.Equal(0.0, oBiologics(t).foStocks(0).fB(0, 0))
            Assert.Equal(100.0, fAddMatrix(oFive(t).fFleets(0).fE), 9)
            Assert.Equal(50.0, fAddMatrix(oNine(t).fFleets(1).fE), 9)
        Next
        ' The schemes first spread the stock and effort of year 1, so they part from year 2 on.
        Assert.Equal(fAddMatrix(oNineBiologics(1).foStocks(0).fB), fAddMatrix(oBiologics(1).foStocks(0).fB), 9)
        Assert.NotEqual(fAddMatrix(oNineBiologics(2).foStocks(0).fB), fAddMatrix(oBiologics(2).foStocks(0).fB))
        Assert.NotEqual(oNine(3).fFleets(0).fProf, oFive(3).fFleets(0).fProf)
    End Sub

End Class
