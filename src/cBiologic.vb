''' <summary>
''' Advances the stocks by one time step. fNew stores the time, the biological parameters and the
''' MPA grid, and sizes the stock array from the number of stock ids. fCalculateVars builds each new
''' stock from the stock at the same index in the previous step. fCalculateEcoDependentVars then
''' sets each stock's S from its B and its catch, and fCalculateSpatialBio replaces S with a
''' redistributed version. The last two work on the array passed to them, not on the stored one.
''' </summary>
Public Class cBiologic
  '==============================================================================================
  '=cBiologic: 
  '==============================================================================================
  Private mnTime As Integer                 'time
  ''' <summary>
  ''' Index i holds the stock whose id is stored under key CStr(i + 1) in fIdStock.
  ''' </summary>
  Private moStocks() As cStock              'stocks classes collection
  Private moBioParameters As cBioParameters 'biologic parameters
  Private moMPAGrid As cMPAGrid             'MPA's grid
  Private mnStocks As Integer               'number of stocks

  '----------------------------------------------------------------------------------------------
  '- Instantiate and returns an cStock class
  '----------------------------------------------------------------------------------------------
  Friend Sub fNew(ByVal nTime As Integer, ByRef oBioParameters As cBioParameters, ByRef oMPAGrid As cMPAGrid)
    mnTime = nTime
    moBioParameters = oBioParameters
    moMPAGrid = oMPAGrid
    mnStocks = moBioParameters.fIdStock.Count
    ReDim moStocks(mnStocks - 1)
  End Sub

  '----------------------------------------------------------------------------------------------
  '- calculates the stock variables
  '----------------------------------------------------------------------------------------------        
  Friend Sub fCalculateVars(ByRef oBeforeStocks() As cStock)
    Dim nStock As Integer, sStock As String, oStock As cStock
    'for every stock...
    For nStock = 0 To mnStocks - 1
      sStock = moBioParameters.fIdStock(CStr(nStock + 1))
      ' The calls must keep this order: R comes from the previous R; B uses that new R together
      ' with the previous W and S; W then uses the new B and R with the previous S and W.
      oStock = New cStock
      'create a stock object
      Call oStock.fNew(sStock, moMPAGrid.fnRow, moMPAGrid.fnCol)
      'calculate R
      Call oStock.fCalculateR(oBeforeStocks(nStock).fR)
      'calculate numbers per cell
      Call oStock.fCalculateB(moBioParameters.flambda(sStock), moBioParameters.fkappa(sStock), _
                              moBioParameters.fdelta(sStock), moBioParameters.fwR(sStock), _
                              oStock.fR, _
                              oBeforeStocks(nStock).fW, oBeforeStocks(nStock).fS)
      'calculate W - mortality
      Call oStock.fCalculateW(oStock.fB, oStock.fR, oBeforeStocks(nStock).fS, _
                              oBeforeStocks(nStock).fW, _
                              moBioParameters.fwR(sStock), moBioParameters.fdelta(sStock))
      'assign to variable
      moStocks(nStock) = oStock
      'clone
      Call oStock.fClose() : oStock = Nothing
    Next nStock
  End Sub

  '----------------------------------------------------------------------------------------------
  '- calculates the variables that depend on the catches
  '----------------------------------------------------------------------------------------------        
  Friend Sub fCalculateEcoDependentVars(ByRef oStocks() As cStock, ByRef colC As Collection)
    ' Catches are looked up by the stock's own id, not by its position, so colC needs one entry
    ' for each stock id.
    Dim nStock As Integer
    'for every stock...
    For nStock = 0 To mnStocks - 1
      'calculate numbers per cell
      oStocks(nStock).fCalculateS(oStocks(nStock).fB, colC(oStocks(nStock).fIdStock))
    Next nStock
  End Sub

  '----------------------------------------------------------------------------------------------
  '- redistribute biomass
  '----------------------------------------------------------------------------------------------        
  Friend Sub fCalculateSpatialBio(ByVal redistributionType As Integer, ByRef oStocks() As cStock)
    ' Each stock's S is replaced by the result of redistributing it, using the stock's mobility
    ' and the grid's MPA values; redistributionType is passed through unchanged.
    Dim nStock As Integer, sStock As String
    'for every stock...
    For nStock = 0 To mnStocks - 1
      ' Here the id comes from the stock's position, not from the stock object, so oStocks must
      ' follow the order of fIdStock or the wrong mobility is applied.
      sStock = moBioParameters.fIdStock(CStr(nStock + 1))
      oStocks(nStock).fS = oStocks(nStock).fRedistributeBiomass(redistributionType, moBioParameters.fMob(sStock), _
                                                               oStocks(nStock).fS, moMPAGrid.fMPAValues)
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
  '- gets or set the cStock classes
  '----------------------------------------------------------------------------------------------
  Friend Property foStocks() As cStock()
    Get
      foStocks = moStocks
    End Get
    Set(ByVal Value As cStock())
      moStocks = Value
    End Set
  End Property

  '----------------------------------------
  '-- close object
  '----------------------------------------
  Friend Sub fClose()
    ' Only the parameter and grid references are released; moStocks stays readable through
    ' foStocks.
    moBioParameters = Nothing
    moMPAGrid = Nothing
  End Sub

End Class
