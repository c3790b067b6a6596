''' <summary>
''' Runs a spatial bioeconomic simulation over a grid of cells for a set of stocks and fleets,
''' keeping each period's results in three caller-supplied arrays of biologic, bio-economic and
''' economic objects. fNew must be called first to hold the grid and parameter objects.
''' fInitializeSimulation then fills slot 0 of each array, and fCalculateSimulation builds each
''' later period t from period t - 1 up to the horizon. Within a period, biology feeds the
''' stock-fleet catches, the catches feed fleet economics, and the summed catches flow back into
''' biology as dependent variables. fPi totals discounted fleet profit over all periods, and fClose
''' drops the held references.
''' </summary>
Public Class cSimulation

    ''' <summary>
    ''' Grid whose fnRow and fnCol size every per-cell matrix built here, and whose fMPAValues give
    ''' each cell's regime number.
    ''' </summary>
    Private moMPAGrid As cMPAGrid
    ''' <summary>
    ''' Holds interaction values per regime and fleet, read with keys made of a regime number, a
    ''' hyphen and a fleet id.
    ''' </summary>
    Private moInterMatrix As cInterMatrix
    Private moBioParameters As cBioParameters
    Private moEcoParameters As cEcoParameters
    Private moBioEcoParameters As cBioEcoParameters
    Private moRecreParameters As cRecreParameters
    Private moGeneralParameters As cGeneralParameters

    '---------------------------------------------------
    ' Sub Name: fNew
    ' Purpose: New
    '---------------------------------------------------

    Friend Sub fNew(ByRef oMPAGrid As cMPAGrid, _
                    ByRef oInterMatrix As cInterMatrix, _
                    ByRef oBioParameters As cBioParameters, _
                    ByRef oEcoParameters As cEcoParameters, _
                    ByRef oBioEcoParameters As cBioEcoParameters, _
                    ByRef oRecreParameters As cRecreParameters, _
                    ByRef oGeneralParameters As cGeneralParameters)

        ' Must run before any other method, since each of them reads these fields.
        Me.moMPAGrid = oMPAGrid
        Me.moInterMatrix = oInterMatrix
        Me.moBioParameters = oBioParameters
        Me.moEcoParameters = oEcoParameters
        Me.moBioEcoParameters = oBioEcoParameters
        Me.moRecreParameters = oRecreParameters
        Me.moGeneralParameters = oGeneralParameters

    End Sub

    '---------------------------------------------------
    ' Sub Name: fInitializeSimulation
    ' Purpose: initialize simulation
    '---------------------------------------------------

    Friend Sub fInitializeSimulation(ByRef oBiologics() As cBiologic, _
                                     ByRef oBioEcos() As cBioEco, _
                                     ByRef oEconomics() As cEconomic)

        Dim oStock As cStock
        Dim oStock_Fleet As cStock_Fleet

        Dim oFleet As cFleet
        Dim vAux As Collection
        Dim colInterFleet As Collection

        Dim i As Integer, j As Integer
        Dim regime As modDeclare.regimeValues

        ' Stock and fleet counts bound the stock-by-fleet loops; ids are read at j + 1 and i + 1
        ' because a Visual Basic Collection is indexed from 1.
        Dim iStock As Integer = Me.moBioParameters.fIdStock.Count
        Dim iFleet As Integer = Me.moEcoParameters.fIdFleet.Count

        Dim idStock As String
        Dim idFleet As String

        Dim actualCatch2 As Double

        Dim r As Integer, k As Integer
        Dim idProducer As String
        Dim m As Integer, n As Integer

        '------------------------------------------------------------------------------
        ' fill biologic object (initial condition)
        '------------------------------------------------------------------------------

        oBiologics(0) = New cBiologic
        ' Period 0 biology is built first because the stock-fleet catches below read each stock's
        ' initial biomass from oBiologics(0).
        oBiologics(0).fNew(0, Me.moBioParameters, Me.moMPAGrid)

        '------------------------------------------------------------------------------
        ' fill stock (biologic object) (initial condition)
        '------------------------------------------------------------------------------

        For j = 0 To iStock - 1

            '---------------------------------------------------------------------------
            ' stock object
            oStock = New cStock
            '---------------------------------------------------------------------------

            oStock.fNew(Me.moBioParameters.fIdStock(j + 1).ToString, Me.moMPAGrid.fnRow, _
                                                                     Me.moMPAGrid.fnCol)
            ' Initial B, R and W for the stock are looked up by its id text in the bio parameters.
            oStock.fB = Me.moBioParameters.fB0(Me.moBioParameters.fIdStock(j + 1).ToString)
            oStock.fR = Me.moBioParameters.fR0(Me.moBioParameters.fIdStock(j + 1).ToString)
            oStock.fW = Me.moBioParameters.fW0(Me.moBioParameters.fIdStock(j + 1).ToString)

            '---------------------------------------------------------------------------
            ' stock object in biologic object
            oBiologics(0).foStocks(j) = oStock
            '---------------------------------------------------------------------------

            '---------------------------------------------------------------------------
            ' release stock objects
            oStock = Nothing
            '---------------------------------------------------------------------------

        Next

        '------------------------------------------------------------------------------
        ' fill bioeco object (initial condition)
        '------------------------------------------------------------------------------

        oBioEcos(0) = New cBioEco
        ' Period 0 bio-economics holds one stock-fleet object per stock and fleet pair, stored at
        ' fStockFleets(j, i).
        oBioEcos(0).fNew(0, Me.moBioParameters, Me.moEcoParameters, Me.moBioEcoParameters)

        '------------------------------------------------------------------------------
        ' fill StockFleet (bioeco object) (initial condition)
        '------------------------------------------------------------------------------

        For j = 0 To iStock - 1
            For i = 0 To iFleet - 1

                '-----------------------------------------------------------------------
                ' acumulador inter-matrix (colValuesInter + idFleet)
                vAux = New Collection
                '-----------------------------------------------------------------------

                '-----------------------------------------------------------------------
                ' stockfleet object
                oStock_Fleet = New cStock_Fleet
                ' The same ids are used both as collection keys and, joined with a hyphen, as keys
                ' for pair values such as q0 and price.
                idStock = Me.moBioParameters.fIdStock(j + 1).ToString()
                idFleet = Me.moEcoParameters.fIdFleet(i + 1).ToString()
                '-----------------------------------------------------------------------

                '-----------------------------------------------------------------------
                ' inicializa el stock_fleet
                oStock_Fleet.fNew(idStock, idFleet,
                                  Me.moMPAGrid.fnRow, Me.moMPAGrid.fnCol, _
                                  Me.moEcoParameters.fEffort(idFleet))
                '-----------------------------------------------------------------------

                '-----------------------------------------------------------------------
                ' intermatrix values
                For Each k In System.Enum.GetValues(regime.GetType)
                    ' k walks the numeric values of the regime enumeration, so its text is a
                    ' number such as "2"; this builds a per-fleet map from regime number to
                    ' interaction value, keyed the way cell MPA values are looked up in
                    ' fCalculateF.
                    vAux.Add(Me.moInterMatrix.fcolValuesInter(k.ToString + "-" + idFleet), _
                             k.ToString)
                Next
                '-----------------------------------------------------------------------

                '-----------------------------------------------------------------------
                ' calcula F
                oStock_Fleet.fCalculateF(Me.moBioEcoParameters.fq0(idStock + "-" + idFleet), _
                                         Me.moMPAGrid, vAux)

                '-----------------------------------------------------------------------
                ' calcula H
                oStock_Fleet.fCalculateH(oStock_Fleet.fF)

                '-----------------------------------------------------------------------
                ' calcula C
                oStock_Fleet.fCalculateC(oStock_Fleet.fH, oBiologics(0).foStocks(j).fB)

                '-----------------------------------------------------------------------
                ' calcula y1 
                oStock_Fleet.fCalculateY1(Me.moEcoParameters.fPrice(idStock + "-" + idFleet), _
                                          oStock_Fleet.fC)

                '-----------------------------------------------------------------------
                ' pasa el value de stock_fleet object a bioeco object
                oBioEcos(0).fStockFleets(j, i) = oStock_Fleet
                '-----------------------------------------------------------------------

                '-----------------------------------------------------------------------
                ' release del stockfleet
                oStock_Fleet = Nothing
                vAux = Nothing
                '-----------------------------------------------------------------------
            Next


        Next

        '------------------------------------------------------------------------------
        ' fill bioparameters (initial condition)
        '------------------------------------------------------------------------------

        ' coleccion para almacenar los dependientes biológicos
        vAux = New Collection

        ' suma las dependientes 
        For j = 0 To Me.moBioParameters.fIdStock.Count - 1

            ' Declared inside the loop so each stock gets a new zeroed array; the collection keeps
            ' the array itself, so reusing one array would make every entry hold the last stock's
            ' sums.
            Dim matAuxDependent(0 To Me.moMPAGrid.fnRow - 1, 0 To Me.moMPAGrid.fnCol - 1) As Double
            idStock = ""

            For i = 0 To Me.moEcoParameters.fIdFleet.Count - 1

                ' Missing pairs are skipped; idStock is taken from any present pair so the summed
                ' grid can be keyed by stock id.
                If IsNothing(oBioEcos(0).fStockFleets(j, i)) Then Continue For

                ' para saber que especie deje fuera
                idStock = oBioEcos(0).fStockFleets(j, i).fIdStock

                For n = 0 To Me.moMPAGrid.fnRow - 1
                    For m = 0 To Me.moMPAGrid.fnCol - 1
                        ' Sums catch C cell by cell over all fleets for this stock, e.g. catches
                        ' of 3 and 5 in one cell from two fleets give 8.
                        matAuxDependent(n, m) = matAuxDependent(n, m) + _
                                                oBioEcos(0).fStockFleets(j, i).fC(n, m)
                    Next
                Next

            Next

            ' A stock with no stock-fleet pair keeps an empty idStock and is left out, so
            ' fCalculateEcoDependentVars gets keys only for stocks with at least one pair.
            If idStock = "" Then Continue For

            ' agrega a la collection
            vAux.Add(matAuxDependent, idStock)

        Next

        ' calcula dependientes para biologic
        oBiologics(0).fCalculateEcoDependentVars(oBiologics(0).foStocks, vAux)

        ' desactiva vAux 
        vAux = Nothing


        '------------------------------------------------------------------------------
        ' fill economic object (initial condition)
        '------------------------------------------------------------------------------

        Me.moEcoParameters.fc2 = New Collection

        ' crea el objeto
        oEconomics(0) = New cEconomic
        ' Period 0 economics receives its fleets and recreation slots below, filled by index.
        oEconomics(0).fNew(0, Me.moInterMatrix, Me.moMPAGrid, Me.moEcoParameters, _
                        Me.moRecreParameters, Me.moGeneralParameters)

        '------------------------------------------------------------------------------
        ' fill fleet object in economic (initial condition)
        '------------------------------------------------------------------------------

        For i = 0 To iFleet - 1

            ' calcula FE
            idFleet = Me.moEcoParameters.fIdFleet(i + 1).ToString()
            ' A fleet's c2 is the sum of its fuel, ice and other direct costs, stored under the
            ' fleet id and read back for co2.
            Me.moEcoParameters.fc2.Add(Me.moEcoParameters.fFuel(idFleet) + _
                                       Me.moEcoParameters.fIce(idFleet) + _
                                       Me.moEcoParameters.fOtherDC(idFleet), _
                                       idFleet)

            ' crea accumulador 
            colInterFleet = New Collection
            ' Same regime-to-interaction map as built for the stock-fleets; here it also decides
            ' which cells are open to the fleet.
            For Each k In System.Enum.GetValues(regime.GetType)
                colInterFleet.Add(Me.moInterMatrix.fcolValuesInter(k.ToString + "-" + idFleet), _
                                  k.ToString)
            Next

            '---------------------------------------------------------------------------
            ' cree el objeto fleet
            oFleet = New cFleet
            '---------------------------------------------------------------------------

            oFleet.fNew(Me.moMPAGrid, idFleet, colInterFleet, Me.moEcoParameters.fEffort(idFleet))

            '---------------------------------------------------------------------------
            ' calculates the number of cells for which e is equal to cero for a fleet
            m = 0
            ' m ends as the count of cells whose regime value for this fleet is non-zero; fleet
            ' totals below are spread evenly over those cells only.
            For j = 0 To Me.moMPAGrid.fnRow - 1
                For n = 0 To Me.moMPAGrid.fnCol - 1
                    r = Me.moMPAGrid.fMPAValues(j, n)
                    ' The cell's MPA value, as text, is the key into the regime map, so every grid
                    ' value has to be one of the regime numbers.
                    If colInterFleet(r.ToString()) = 0 Then Continue For
                    m = m + 1
                Next
            Next
            '---------------------------------------------------------------------------

            '---------------------------------------------------------------------------
            ' calcula y 
            vAux = New Collection
            ' Collects the Y1 revenue grid of each present stock-fleet for this fleet, to be
            ' combined with Y2 into the fleet's Y.
            For j = 0 To iStock - 1
                If IsNothing(oBioEcos(0).fStockFleets(j, i)) Then Continue For
                vAux.Add(oBioEcos(0).fStockFleets(j, i).fY1)
            Next
            Dim matAuxY2(0 To Me.moMPAGrid.fnRow - 1, 0 To Me.moMPAGrid.fnCol - 1) As Double
            ' Fleet catch2 is split equally over open cells, e.g. 120 over m = 4 open cells gives
            ' 30 in each open cell and 0 in closed ones.
            actualCatch2 = Me.moEcoParameters.fCatch2(idFleet) / m

            For j = 0 To Me.moMPAGrid.fnRow - 1
                For n = 0 To Me.moMPAGrid.fnCol - 1
                    r = Me.moMPAGrid.fMPAValues(j, n)
                    If colInterFleet(r.ToString()) = 0 Then
                        matAuxY2(j, n) = 0
                    Else
                        matAuxY2(j, n) = actualCatch2
                    End If
                Next
            Next

            ' Y2 has to exist before fCalculateY, which takes it as its second argument.
            oFleet.fCalculateY2(Me.moEcoParameters.fPrice2(idFleet), matAuxY2)
            oFleet.fCalculateY(vAux, oFleet.fY2)
            vAux = Nothing

            '---------------------------------------------------------------------------
            ' calcula co1
            oFleet.fCalculateCo1(oFleet.fY, Me.moEcoParameters.fComTax(idFleet))

            '---------------------------------------------------------------------------
            ' calcula co2
            oFleet.fCalculateCo2(Me.moEcoParameters.fEffort(idFleet), _
                                 Me.moEcoParameters.fc2(idFleet))

            '---------------------------------------------------------------------------
            ' calcula co3
            oFleet.fCalculateCo3(oFleet.fY, oFleet.fCo1, oFleet.fCo2, Me.moEcoParameters.fPart(idFleet))

            '---------------------------------------------------------------------------
            ' calcula co4 
            oFleet.fCo4 = Me.moEcoParameters.fCompCosts(idFleet)

            '---------------------------------------------------------------------------
            ' calcula co5 
            oFleet.fCo5 = Me.moEcoParameters.fMaintCosts(idFleet)

            '---------------------------------------------------------------------------
            ' calcula co6
            oFleet.fCalculateCo6(Me.moGeneralParameters.fOppC, Me.moEcoParameters.fK(idFleet))

            '---------------------------------------------------------------------------
            ' calcula co
            Dim matAuxCo3(0 To Me.moMPAGrid.fnRow - 1, 0 To Me.moMPAGrid.fnCol - 1) As Double
            Dim matAuxCo4(0 To Me.moMPAGrid.fnRow - 1, 0 To Me.moMPAGrid.fnCol - 1) As Double
            Dim matAuxCo5(0 To Me.moMPAGrid.fnRow - 1, 0 To Me.moMPAGrid.fnCol - 1) As Double
            Dim matAuxCo6(0 To Me.moMPAGrid.fnRow - 1, 0 To Me.moMPAGrid.fnCol - 1) As Double

            ' Co3 to Co6 are fleet totals spread like catch2: a Co4 of 400 over m = 4 open cells
            ' puts 100 in each open cell and 0 elsewhere; Co1 and Co2 are passed on as they are.
            Dim coAuxCo3 As Double = oFleet.fCo3 / m
            Dim coAuxCo4 As Double = oFleet.fCo4 / m
            Dim coAuxCo5 As Double = oFleet.fCo5 / m
            Dim coAuxCo6 As Double = oFleet.fCo6 / m

            For j = 0 To Me.moMPAGrid.fnRow - 1
                For n = 0 To Me.moMPAGrid.fnCol - 1
                    r = Me.moMPAGrid.fMPAValues(j, n)
                    If colInterFleet(r.ToString()) = 0 Then
                        matAuxCo3(j, n) = 0
                        matAuxCo4(j, n) = 0
                        matAuxCo5(j, n) = 0
                        matAuxCo6(j, n) = 0
                    Else
                        matAuxCo3(j, n) = coAuxCo3
                        matAuxCo4(j, n) = coAuxCo4
                        matAuxCo5(j, n) = coAuxCo5
                        matAuxCo6(j, n) = coAuxCo6
                    End If
                Next
            Next

            ' The steps after this depend on its result in order: Pro uses Y and Co, Prof uses
            ' Pro, ProfDisc discounts Prof as period 0, and E uses Pro, Prof and the added effort.
            oFleet.fCalculateCo(oFleet.fCo1, oFleet.fCo2, matAuxCo3, matAuxCo4, matAuxCo5, matAuxCo6)

            '---------------------------------------------------------------------------
            ' calcula pro
            oFleet.fCalculatePro(oFleet.fY, oFleet.fCo)

            '---------------------------------------------------------------------------
            ' calcula prof
            oFleet.fCalculateProf(oFleet.fPro)

            '---------------------------------------------------------------------------
            ' calcula prof discounted
            oFleet.fCalculateProfDisc(oFleet.fProf, Me.moGeneralParameters.fDisc, 0)

            '---------------------------------------------------------------------------
            ' calcula E
            oFleet.fCalculateE(oFleet.fPro, Me.moEcoParameters.fTradition, _
                               oFleet.fProf, oFleet.fAddE(Me.moEcoParameters.fEffort(idFleet)))

            '---------------------------------------------------------------------------
            ' pasa a economic
            oEconomics(0).fFleets(i) = oFleet
            ' The fleet is already stored in oEconomics(0), so clearing the locals only drops
            ' these names before the next fleet.
            colInterFleet = Nothing
            oFleet = Nothing

        Next

        '------------------------------------------------------------------------------
        ' fill recreations object in economic (initial condition)
        '------------------------------------------------------------------------------

        Dim nActivities As Integer, nProducers As Integer
        Dim oRecreation As cRecreation
        Dim aux As String

        ' Activities take fRecreations slots 0 to nActivities - 1 as type 0. The second loop fills
        ' slots nActivities to nActivities + nProducers - 1 as type 1.
        nActivities = Me.moRecreParameters.fIdActivity.Count
        nProducers = Me.moRecreParameters.fIdProducer.Count

        For j = 0 To nActivities - 1

            aux = Me.moRecreParameters.fIdActivity(j + 1).ToString

            oRecreation = New cRecreation
            oRecreation.fNew(0, aux)
            ' Activities start from their t0 values; r_t is r_t0 scaled by y_t0, e.g. 0.2 and 50
            ' give 10.
            oRecreation.fy_t = Me.moRecreParameters.fy_t0(aux)
            oRecreation.fr_t = Me.moRecreParameters.fr_t0(aux) * Me.moRecreParameters.fy_t0(aux)
            oRecreation.f_py_t = Me.moRecreParameters.fpy_t0(aux)

            oEconomics(0).fRecreations(j) = oRecreation
            ' X is recomputed from the grid after each activity is placed, so with no activities
            ' it is never computed for period 0.
            oEconomics(0).fCalculateX(Me.moMPAGrid.fX)
            oRecreation = Nothing

        Next

        '------------------------------------------------------------------------------
        ' fill recreations object in economic (initial condition)
        '------------------------------------------------------------------------------

        For j = nActivities To nActivities + nProducers - 1

            ' Producer ids are read from position 1 on, as fCalculateRecreationVars places them
            ' after the activities.
            idProducer = Me.moRecreParameters.fIdProducer(j - nActivities + 1).ToString
            oRecreation = New cRecreation
            ' Producers get only a type and id here; no t0 values are set for them.
            oRecreation.fNew(1, idProducer)

            oEconomics(0).fRecreations(j) = oRecreation
            oRecreation = Nothing

        Next

    End Sub

    '---------------------------------------------------
    ' Sub Name: fCalculateSimulation
    ' Purpose: calculate simulation
    '---------------------------------------------------

    Friend Sub fCalculateSimulation(ByRef oBiologics() As cBiologic, _
                                    ByRef oBioEcos() As cBioEco, _
                                    ByRef oEconomics() As cEconomic, _
                                    ByVal redistributionType As Integer)

        Dim vAux As Collection

        Dim t As Integer, i As Integer, j As Integer, n As Integer, m As Integer
        Dim idStock As String
        Dim matAuxDependent(,) As Double

        ' Each period reads only period t - 1, so slot 0 must already be filled by
        ' fInitializeSimulation and each array needs indices 0 to fHorizon.
        For t = 1 To Me.moGeneralParameters.fHorizon

            ' New objects each period, since each one is stored in its array slot at the end of
            ' the pass.
            Dim obiologic As New cBiologic
            Dim obioeco As New cBioEco
            Dim oeconomic As New cEconomic

            ' crea biologic object
            obiologic.fNew(t, Me.moBioParameters, Me.moMPAGrid)
            ' Stocks for t are derived from the stocks of t - 1, including the previous period's
            ' spatial redistribution.
            obiologic.fCalculateVars(oBiologics(t - 1).foStocks)

            ' crea bioeconomic object
            obioeco.fNew(t, Me.moBioParameters, Me.moEcoParameters, Me.moBioEcoParameters)

            ' calcula stockfleet objects
            obioeco.fCalculateVars(Me.moMPAGrid, Me.moInterMatrix, obiologic.foStocks, _
                                   oEconomics(t - 1).fFleets)

            ' crea economic object
            oeconomic.fNew(t, Me.moInterMatrix, Me.moMPAGrid, Me.moEcoParameters, _
                            Me.moRecreParameters, Me.moGeneralParameters)

            ' Economics for t use this period's stock-fleets and the previous fleets, so
            ' bio-economics has to be computed first.
            oeconomic.fCalculateVars(obioeco.fStockFleets, oEconomics(t - 1).fFleets)

            ' agrega dependientes 
            vAux = New Collection

            For j = 0 To Me.moBioParameters.fIdStock.Count - 1

                ' ReDim gives a new zeroed array for each stock; the collection keeps each array,
                ' so reusing one would overwrite earlier stocks' sums.
                ReDim matAuxDependent(0 To Me.moMPAGrid.fnRow - 1, 0 To Me.moMPAGrid.fnCol - 1)
                idStock = ""

                For i = 0 To Me.moEcoParameters.fIdFleet.Count - 1

                    If IsNothing(obioeco.fStockFleets(j, i)) Then Continue For

                    ' para saber que especie deje fuera
                    idStock = obioeco.fStockFleets(j, i).fIdStock

                    For n = 0 To Me.moMPAGrid.fnRow - 1
                        For m = 0 To Me.moMPAGrid.fnCol - 1
                            matAuxDependent(n, m) = matAuxDependent(n, m) + _
                                                    obioeco.fStockFleets(j, i).fC(n, m)
                        Next
                    Next

                Next

                ' A stock with no stock-fleet in this period adds nothing to the collection.
                If idStock = "" Then Continue For

                ' agrega a la collection
                vAux.Add(matAuxDependent, idStock)

            Next

            ' calcula dependientes para biologic
            obiologic.fCalculateEcoDependentVars(obiologic.foStocks, vAux)

            ' desactiva vAux 
            vAux = Nothing

            ' calculates recretion's variables
            oeconomic.fCalculateRecreationVars(oEconomics(t - 1).fRecreations, oEconomics(t - 1).fX)

            ' calculates final recreation value
            oeconomic.fCalculateX(oEconomics(t - 1).fX)

            '------------------------------------------------------------
            ' realiza el spatial 
            If t < Me.moGeneralParameters.fHorizon Then
                ' Skipped in the last period since no later period reads it; it runs after all
                ' period t values, so it shapes only period t + 1.
                obiologic.fCalculateSpatialBio(redistributionType, obiologic.foStocks)
                oeconomic.fCalculateSpatialEffort(redistributionType, oeconomic.fFleets)
            End If

            '------------------------------------------------------------
            ' pasa los objeto a bioeconomic y economic
            oBiologics(t) = obiologic
            oBioEcos(t) = obioeco
            oEconomics(t) = oeconomic

            ' desactiva objeto
            obiologic = Nothing
            obioeco = Nothing
            oeconomic = Nothing

        Next

    End Sub

    '---------------------------------------------------
    ' Function Name: fFleetPi
    ' Purpose: calculates profits discounted for a fleet
    '---------------------------------------------------

    Private Function fFleetPi(ByVal idFleet As Integer, _
                              ByRef oEconomics() As cEconomic) As Double

        ' Number of periods in the array; every slot is read, so each must already hold a filled
        ' cEconomic.
        Dim hAux As Integer = oEconomics.GetLength(0)
        Dim j As Integer
        Dim pi As Double = 0

        For j = 0 To hAux - 1
            ' idFleet is the fleet's position in fFleets, not its id text; its discounted profit
            ' is summed over every period.
            pi = pi + oEconomics(j).fFleets(idFleet).fProfDisc
        Next

        fFleetPi = pi

    End Function

    '---------------------------------------------------
    ' Function Name: fPi
    ' Purpose: calculates profit discounted
    '---------------------------------------------------

    Friend Function fPi(ByRef oEconomics() As cEconomic) As Double

        Dim i As Integer
        Dim pi As Double = 0

        ' The fleet count comes from period 0; this totals each fleet's discounted profit over
        ' every period, e.g. 2 fleets over 3 periods add 6 values.
        For i = 0 To oEconomics(0).fFleets.GetLength(0) - 1
            pi = pi + fFleetPi(i, oEconomics)
        Next

        fPi = pi

    End Function

    '---------------------------------------------------
    ' Sub Name: fClose
    ' Purpose: close
    '---------------------------------------------------

    Friend Sub fClose()

        ' After this, every other method would read Nothing until fNew is called again.
        Me.moMPAGrid = Nothing
        Me.moInterMatrix = Nothing
        Me.moBioParameters = Nothing
        Me.moEcoParameters = Nothing
        Me.moBioEcoParameters = Nothing
        Me.moRecreParameters = Nothing
        Me.moGeneralParameters = Nothing

    End Sub


End Class
