''' <summary>
''' Builds, for one time step, an array of stock-fleet objects holding fishing mortality and the
''' catch and yield derived from it, for each stock and fleet pair that interacts. fNew stores the
''' time and the three parameter sets and sizes the array from the stock and fleet id counts.
''' fCalculateVars then fills the array from the grid, the interaction matrix, the current stocks' B
''' and the previous step's fleet effort. Pairs whose interaction value is zero are skipped, so
''' their cells stay Nothing and readers of fStockFleets must allow for empty cells.
''' </summary>
Public Class cBioEco
  '==============================================================================================
  '=cBioEco: 
  '==============================================================================================
  Private mnTime As Integer                 'time
  ''' <summary>
  ''' Indexed (stock, fleet) from zero, so cell (i, j) belongs to the ids stored under keys CStr(i +
  ''' 1) and CStr(j + 1) in the id collections.
  ''' </summary>
  Private moStockFleets(,) As cStock_Fleet  'stock - fleets classes collection
  Private moBioparameters As cBioParameters 'biologic parameters
  Private moEcoparameters As cEcoParameters 'economic parameters
  Private moBioEcoParameters As cBioEcoParameters 'bio economic parameters
  Private mnStocks As Integer               'number of stocks
  Private mnFleets As Integer               'number of fleets

  '----------------------------------------------------------------------------------------------
  '- Instantiate and returns a stock - fleet (jacobian biomatrix and yield matrix)
  '----------------------------------------------------------------------------------------------
  Friend Sub fNew(ByVal nTime As Integer, ByRef oBioParameters As cBioParameters, _
                  ByRef oEcoParameters As cEcoParameters, ByRef oBioEcoParameters As cBioEcoParameters)
    mnTime = nTime
    moBioparameters = oBioParameters
    moEcoparameters = oEcoParameters
    moBioEcoParameters = oBioEcoParameters
    ' The id collections are keyed "1", "2", … as strings, so their counts set the loop bounds in
    ' fCalculateVars; a count of zero leaves those loops with nothing to do.
    mnStocks = moBioparameters.fIdStock.Count
    mnFleets = moEcoparameters.fIdFleet.Count
    ReDim moStockFleets(mnStocks - 1, mnFleets - 1)
  End Sub

  '----------------------------------------------------------------------------------------------
  '- gets vars
  '----------------------------------------------------------------------------------------------        
  Friend Sub fCalculateVars(ByRef oMPAGrid As cMPAGrid, ByRef oInterMatrix As cInterMatrix, _
                            ByRef oStocks() As cStock, ByRef oBeforeFleets() As cFleet)
    Dim oStockFleet As cStock_Fleet
    Dim oColQ As Collection
    Dim nStock As Integer, nFleet As Integer, sStock As String, sFleet As String, nInter As Integer
    Dim key As modDeclare.regimeValues

    'for every stock...
    For nStock = 0 To mnStocks - 1
      'for every fleet...
      For nFleet = 0 To mnFleets - 1
        'check the interaction
        sStock = moBioparameters.fIdStock(CStr(nStock + 1))
        sFleet = moEcoparameters.fIdFleet(CStr(nFleet + 1))
        ' Interaction values are keyed "stock-fleet", for example "S1-F2"; a zero jumps to
        ' NextFleet without creating an object, leaving that array cell Nothing.
        If moBioEcoParameters.fInterStockFleet(sStock & "-" & sFleet) = 0 Then
          GoTo NextFleet
        End If
        '.
        oStockFleet = New cStock_Fleet
        ' A fresh collection is made for each pair because Collection.Add raises an error on a key
        ' that is already present, and the same regime keys are added for every pair.
        oColQ = New Collection
        'create a stock-fleet object
        Call oStockFleet.fNew(sStock, sFleet, oMPAGrid.fnRow, oMPAGrid.fnCol, oBeforeFleets(nFleet).fE)
        ' nInter is an Integer, so each regime value is keyed by its number: for regime value 2
        ' and fleet "F1", the lookup key is "2-F1" and the entry is stored under "2". The steps
        ' after this loop run in sequence: F from the pair's q0, the grid and these values; H from
        ' F; C from H and the current stock's B; Y from the pair's price and C.
        For Each nInter In [Enum].GetValues(key.GetType)
          oColQ.Add(oInterMatrix.fcolValuesInter(nInter.ToString & "-" & sFleet), nInter.ToString)
        Next nInter
        'calculate F
        Call oStockFleet.fCalculateF(moBioEcoParameters.fq0(sStock & "-" & sFleet), oMPAGrid, oColQ)
        'calculate H: jacobian 
        Call oStockFleet.fCalculateH(oStockFleet.fF)
        'calculate C: interinson
        Call oStockFleet.fCalculateC(oStockFleet.fH, oStocks(nStock).fB)
        'calculate Y: yield
        Call oStockFleet.fCalculateY1(moEcoparameters.fPrice(sStock & "-" & sFleet), oStockFleet.fC)
        'assign to variable
        moStockFleets(nStock, nFleet) = oStockFleet
        'clone

        Call oStockFleet.fClose() : oStockFleet = Nothing
        oColQ = Nothing
NextFleet:
      Next nFleet
    Next nStock
  End Sub

  '----------------------------------------------------------------------------------------------
  '- get the time
  '----------------------------------------------------------------------------------------------        
  Friend ReadOnly Property fnTime() As Integer
    Get
      fnTime = mnTime
    End Get
  End Property

  '----------------------------------------------------------------------------------------------
  '- gets or set a cStock_Fleet class
  '----------------------------------------------------------------------------------------------
  Friend Property fStockFleets() As cStock_Fleet(,)
    Get
      fStockFleets = moStockFleets
    End Get
    Set(ByVal Value As cStock_Fleet(,))
      moStockFleets = Value
    End Set
  End Property

  '----------------------------------------
  '-- close object
  '----------------------------------------
  Friend Sub fClose()
    ' Only the parameter references are dropped; the stock-fleet array stays reachable through
    ' fStockFleets.
    moBioparameters = Nothing
    moEcoparameters = Nothing
    moBioEcoParameters = Nothing
  End Sub
End Class
