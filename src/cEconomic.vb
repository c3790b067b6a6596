''' <summary>
''' Runs one time step of the economic model. fNew takes the shared grid, interaction matrix and
''' parameter objects and sizes the result arrays. fCalculateVars builds a new cFleet per fleet from
''' the stock results and the previous step's fleets. fCalculateRecreationVars builds activity and
''' then producer cRecreation objects from the previous step's ones. Per-cell values are spread
''' evenly over the grid cells whose regime has a non-zero interaction value for the fleet, using
''' the lookup built by fInterFleet.
''' </summary>
Public Class cEconomic
   
    Private moFleets As cFleet()
    ''' <summary>
    ''' Activities occupy indexes 0 to mnActivities-1; producers follow from mnActivities on.
    ''' </summary>
    Private moRecreations As cRecreation()
    Private mnFleets As Integer
    Private mnTime As Integer
    Private moInterMatrix As cInterMatrix
    Private moMPAGrid As cMPAGrid
    Private moEcoParameters As cEcoParameters
    Private moRecreParameters As cRecreParameters
    Private moGeneralParameters As cGeneralParameters
    Private mnActivities As Integer
    Private mnProducers As Integer
    Private mX As Double

    ''' <summary>
    ''' Array sizes come from the parameter collections' counts, so those collections must be loaded
    ''' before this call. With 3 activities and 2 producers, moRecreations gets indexes 0 to 4.
    ''' </summary>
    Friend Sub fNew(ByVal nTime As Integer, ByRef oInterMatrix As cInterMatrix, ByRef oMPAGrid As cMPAGrid, ByRef oEcoParameters As cEcoParameters, ByRef oRecreParameters As cRecreParameters, ByRef oGeneralParameters As cGeneralParameters)
        mnTime = nTime
        moInterMatrix = oInterMatrix
        moMPAGrid = oMPAGrid
        moEcoParameters = oEcoParameters
        moRecreParameters = oRecreParameters
        moGeneralParameters = oGeneralParameters
        mnFleets = moEcoParameters.fIdFleet.Count
        mnActivities = moRecreParameters.fIdActivity.Count
        mnProducers = moRecreParameters.fIdProducer.Count
        ReDim moFleets(mnFleets - 1)
        ReDim moRecreations(mnActivities + mnProducers - 1)

    End Sub

    ''' <summary>
    ''' oStockFleet is indexed (stock, fleet), and oBeforeFleets must hold an entry for each fleet
    ''' index.
    ''' </summary>
    Friend Sub fCalculateVars(ByRef oStockFleet(,) As cStock_Fleet, ByRef oBeforeFleets() As cFleet)
        Dim oFleet As cFleet
        Dim oInterFleet As Collection
        Dim colP As Collection
        Dim sIdFleet As String
        Dim nFleet As Integer
        Dim nstock As Integer

        For nFleet = 0 To mnFleets - 1
            oFleet = New cFleet
            ' Fleet ids are fetched by their 1-based position text, so fleet 0 uses key "1".
            sIdFleet = moEcoParameters.fIdFleet.Item(CStr(nFleet + 1))
            'Build Collection with regimenValues of Stock
            colP = New Collection
            ' Collects fY1 of each stock that has a result for this fleet, in stock order and
            ' without keys. Empty (stock, fleet) slots are skipped.
            For nstock = 0 To oStockFleet.GetUpperBound(0)
                If IsNothing(oStockFleet(nstock, nFleet)) Then Continue For
                colP.Add(oStockFleet(nstock, nFleet).fY1, )
            Next
            oInterFleet = New Collection
            ' Maps each regime number, as text, to this fleet's interaction value, so a grid
            ' cell's regime can be looked up directly.
            fInterFleet(sIdFleet, oInterFleet)
            'Added to check 3-may-08 - add oBeforeFleets(nfleet).fE as new parameter of fNew
            oFleet.fNew(moMPAGrid, sIdFleet, oInterFleet, oBeforeFleets(nFleet).fE)

            Dim valueMPA As Integer 'Obtention of the number of valid cells in MPA

            Dim counterRow As Integer
            Dim counterCol As Integer
            Dim counterValid As Integer

            counterValid = 0
            ' Counts the cells where the fleet may act, meaning cells whose regime has a non-zero
            ' interaction value. The totals below are divided by this count.
            For counterRow = 0 To moMPAGrid.fnRow - 1
                For counterCol = 0 To moMPAGrid.fnCol - 1
                    valueMPA = moMPAGrid.fMPAValues(counterRow, counterCol)
                    If oInterFleet.Item(CStr(valueMPA)) = 0 Then Continue For
                    counterValid = counterValid + 1
                Next
            Next


            Dim dCatch2(moMPAGrid.fnRow - 1, moMPAGrid.fnCol - 1) As Double
            Dim actualCatch2 As Double

            ' Spreads the fleet's total catch evenly over the valid cells. A total of 50 over 10
            ' valid cells gives 5 per valid cell and 0 elsewhere, so the grid sums back to 50.
            actualCatch2 = moEcoParameters.fCatch2.Item(sIdFleet) / counterValid
            For counterRow = 0 To moMPAGrid.fnRow - 1
                For counterCol = 0 To moMPAGrid.fnCol - 1
                    valueMPA = moMPAGrid.fMPAValues(counterRow, counterCol)
                    If oInterFleet.Item(CStr(valueMPA)) = 0 Then
                        dCatch2(counterRow, counterCol) = 0
                    Else
                        dCatch2(counterRow, counterCol) = actualCatch2
                    End If
                Next
            Next

            ' fCalculateY reads fY2, so fCalculateY2 must run first. Later steps likewise read
            ' properties set by earlier calls, so the order of these calls matters.
            oFleet.fCalculateY2(moEcoParameters.fPrice2.Item(sIdFleet), dCatch2)
            oFleet.fCalculateY(colP, oFleet.fY2)
            colP = Nothing

            oFleet.fCalculateCo1(oFleet.fY, CDbl(moEcoParameters.fComTax.Item(sIdFleet)))
            ' Uses the previous step's effort. fc2 must already be assigned on the parameters,
            ' since their fNew does not fill it.
            oFleet.fCalculateCo2(oBeforeFleets(nFleet).fE, CDbl(moEcoParameters.fc2.Item(sIdFleet)))
            oFleet.fCalculateCo3(oFleet.fY, oFleet.fCo1, oFleet.fCo2, CDbl(moEcoParameters.fPart.Item(sIdFleet)))
            oFleet.fCo4 = CDbl(moEcoParameters.fCompCosts.Item(sIdFleet))
            oFleet.fCo5 = CDbl(moEcoParameters.fMaintCosts.Item(sIdFleet))
            oFleet.fCalculateCo6(moGeneralParameters.fOppC, CDbl(moEcoParameters.fK.Item(sIdFleet)))

            'Calculation of the Co_i values for each cell
            Dim dCo3(moMPAGrid.fnRow - 1, moMPAGrid.fnCol - 1) As Double
            Dim dCo4(moMPAGrid.fnRow - 1, moMPAGrid.fnCol - 1) As Double
            Dim dCo5(moMPAGrid.fnRow - 1, moMPAGrid.fnCol - 1) As Double
            Dim dCo6(moMPAGrid.fnRow - 1, moMPAGrid.fnCol - 1) As Double

            Dim Co3 As Double
            Dim Co4 As Double
            Dim Co5 As Double
            Dim Co6 As Double


            ' Same even split as the catch: totals are divided by the valid cell count and placed
            ' only in valid cells. Co1 and Co2 are passed on unsplit.
            Co3 = oFleet.fCo3 / counterValid
            Co4 = oFleet.fCo4 / counterValid
            Co5 = oFleet.fCo5 / counterValid
            Co6 = oFleet.fCo6 / counterValid


            For counterRow = 0 To moMPAGrid.fnRow - 1
                For counterCol = 0 To moMPAGrid.fnCol - 1
                    valueMPA = moMPAGrid.fMPAValues(counterRow, counterCol)
                    If oInterFleet.Item(CStr(valueMPA)) = 0 Then
                        dCo3(counterRow, counterCol) = 0
                        dCo4(counterRow, counterCol) = 0
                        dCo5(counterRow, counterCol) = 0
                        dCo6(counterRow, counterCol) = 0
                    Else
                        dCo3(counterRow, counterCol) = Co3
                        dCo4(counterRow, counterCol) = Co4
                        dCo5(counterRow, counterCol) = Co5
                        dCo6(counterRow, counterCol) = Co6
                    End If
                Next
            Next

            oFleet.fCalculateCo(oFleet.fCo1, oFleet.fCo2, dCo3, dCo4, dCo5, dCo6)
            oFleet.fCalculatePro(oFleet.fY, oFleet.fCo)
            oFleet.fCalculateProf(oFleet.fPro)
            oFleet.fCalculateProfDisc(oFleet.fProf, moGeneralParameters.fDisc, mnTime)


            ' The new effort depends on this step's profit values and on the previous step's
            ' effort passed through fAddE.
            oFleet.fCalculateE(oFleet.fPro, moEcoParameters.fTradition, oFleet.fProf, oFleet.fAddE(oBeforeFleets(nFleet).fE))

            oInterFleet = Nothing
            ' The array keeps a reference to this instance; the local variable is then closed and
            ' cleared before the next fleet.
            moFleets(nFleet) = oFleet
            oFleet.fClose()
            oFleet = Nothing
        Next

    End Sub

    Friend Sub fCalculateX(ByVal beforeX As Double)
        mX = beforeX
    End Sub

    ''' <summary>
    ''' Activities must be processed before producers, because each producer reads the current
    ''' step's activity entries from moRecreations.
    ''' </summary>
    Friend Sub fCalculateRecreationVars(ByRef oBeforeRecreations() As cRecreation, ByVal oBeforeX As Double)
        Dim oRecreation As cRecreation
        Dim n1 As Integer
        Dim num As Double
        Dim counterActivity As Integer
        Dim counterProducer As Integer
        Dim sIdActivity As String
        Dim sIdProducer As String

        n1 = 0

        For counterActivity = 0 To mnActivities - 1
            sIdActivity = moRecreParameters.fIdActivity.Item(CStr(counterActivity + 1))
            oRecreation = New cRecreation
            ' fIdActivity is read both by position text and by the id itself, so the collection
            ' must also hold each id as a key.
            oRecreation.fNew(0, moRecreParameters.fIdActivity.Item(sIdActivity))
            ' Each activity takes its prior values from the previous step's object at the same
            ' index.
            oRecreation.fCalculater_t(moRecreParameters.fr_t0.Item(sIdActivity), oBeforeRecreations(counterActivity).fy_t)
            oRecreation.fCalculate_py_t(oBeforeRecreations(counterActivity).f_py_t)
            oRecreation.fCalcultey_t(oRecreation.fr_t, oRecreation.f_py_t, oBeforeX, CDbl(moRecreParameters.fbetaConsumer.Item(sIdActivity)), CDbl(moRecreParameters.fgammaConsumer.Item(sIdActivity)), CDbl(moRecreParameters.fUserMaxNumber.Item(sIdActivity)))
            ' n1 runs on across both loops, so producers land after the last activity.
            moRecreations(n1) = oRecreation
            n1 = n1 + 1
        Next


        'Economic Vars for Recreation Producers
        For counterProducer = 0 To mnProducers - 1
            sIdProducer = moRecreParameters.fIdProducer(CStr(counterProducer + 1))
            oRecreation = New cRecreation
            oRecreation.fNew(1, moRecreParameters.fIdProducer.Item(sIdProducer))

            num = 0
            For counterActivity = 0 To mnActivities - 1
                ' Interaction keys have the form activityId-producerId; only pairs with value 1
                ' contribute.
                If moRecreParameters.fInterRecreation.Item(moRecreParameters.fIdActivity.Item(CStr(counterActivity + 1)) & "-" & sIdProducer) = 1 Then
                    oRecreation.fCalculateY1_t(moRecreations(counterActivity).f_py_t, _
                                               moRecreations(counterActivity).fy_t)
                    ' fY1_t is recomputed for each linked activity and summed here, so a producer
                    ' linked to two activities gets the sum of both results.
                    num = num + oRecreation.fY1_t
                End If
            Next


            ' The producer's cost terms below build on f_Y_t, so they must follow this call.
            oRecreation.fCalculateY_t(num, CDbl(moRecreParameters.fRevSecondActivities.Item(sIdProducer)))
            oRecreation.fCalculateCo1_t(CDbl(moRecreParameters.fc1rProducer.Item(sIdProducer)), oRecreation.f_Y_t)
            oRecreation.fCalculateCo2_t(CDbl(moRecreParameters.fc2rProducer.Item(sIdProducer)), CDbl(moRecreParameters.fNODProducer.Item(sIdProducer)))
            oRecreation.fCo4_t = CDbl(moRecreParameters.fc4rProducer.Item(sIdProducer))
            oRecreation.fCo5_t = CDbl(moRecreParameters.fc5rProducer.Item(sIdProducer))
            oRecreation.fCalculateCo6_t(moGeneralParameters.fOppC, CDbl(moRecreParameters.fRecCapital.Item(sIdProducer)))
            oRecreation.fCalculateCo_t(oRecreation.fCo1_t, oRecreation.fCo2_t, oRecreation.fCo4_t, oRecreation.fCo5_t, oRecreation.fCo6_t)
            oRecreation.fCalcultePy_t(oRecreation.f_Y_t, oRecreation.fCo_t)


            moRecreations(n1) = oRecreation
            n1 = n1 + 1
        Next

    End Sub

    Friend ReadOnly Property fnTime() As Integer
        Get
            Return mnTime
        End Get
    End Property


    Friend ReadOnly Property fX() As Double
        Get
            Return mX
        End Get
    End Property


    Friend Property fFleets() As cFleet()
        Get
            Return moFleets
        End Get
        Set(ByVal Value As cFleet())
            moFleets = Value
        End Set
    End Property


    Friend Property fRecreations() As cRecreation()
        Get
            Return moRecreations
        End Get
        Set(ByVal Value As cRecreation())
            moRecreations = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaces each fleet's fE in the passed array with the redistributed effort. Because the loop
    ''' sits inside the Try, an exception for one fleet shows a message and skips all later fleets.
    ''' </summary>
    Friend Sub fCalculateSpatialEffort(ByVal redistributionType As Integer, ByRef oFleets() As cFleet)
        Dim oInterFleet As Collection
        Dim sIdFleet As String
        Dim nFleet As Integer
        Try

            For nFleet = 0 To mnFleets - 1
                sIdFleet = moEcoParameters.fIdFleet.Item(CStr(nFleet + 1))
                oInterFleet = New Collection
                fInterFleet(sIdFleet, oInterFleet)
                oFleets(nFleet).fE = oFleets(nFleet).fRedistributeEffort(redistributionType, moEcoParameters.fTradition, oFleets(nFleet).fE, moMPAGrid.fMPAValues, oInterFleet)
                oInterFleet = Nothing
            Next

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Error in cEconomic.fCalculateSpatialEffort", "BEAMPA")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the caller's collection, which must start empty because Collection.Add raises on a
    ''' duplicate key.
    ''' </summary>
    Private Sub fInterFleet(ByVal idFleet As String, ByRef colInterFleet As Collection)
        Dim nRegime As Integer
        Dim oRegimenValues As regimeValues

        Try

            'Dim enumerator depends of the number of regimes
            For Each nRegime In System.Enum.GetValues(oRegimenValues.GetType) 'potential problems if oRegimenValues in the future is modify
                colInterFleet.Add(moInterMatrix.fcolValuesInter.Item(nRegime.ToString & "-" & idFleet), nRegime.ToString, , )
            Next
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Error in cEconomic.fInterFleet", "BEAMPA")
        End Try
    End Sub

    ''' <summary>
    ''' Releases only the shared parameter references; moFleets and moRecreations stay available
    ''' through fFleets and fRecreations.
    ''' </summary>
    Friend Sub fClose()
        moInterMatrix = Nothing
        moMPAGrid = Nothing
        moEcoParameters = Nothing
        moRecreParameters = Nothing
        moGeneralParameters = Nothing
    End Sub

End Class
