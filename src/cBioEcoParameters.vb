''' <summary>
''' Holds the inputs that belong to a stock and fleet pair, with every collection keyed
''' "stock-fleet". fNew keeps the F0 and interaction collections it is given and creates an empty q0
''' collection. fCalculateq0 fills that collection, so it has to run after fNew, and only once,
''' because adding an existing key raises an error. fClose drops the F0 and interaction references
''' but keeps q0.
''' </summary>
Public Class cBioEcoParameters
  '==============================================================================================
  '=cBioEcoParameters
  '==============================================================================================
  Private mcolF0 As Collection
  Private mcolInterStockFleet As Collection
  Private mcolq0 As Collection

  '----------------------------------------------------------------------------------------------
  '-store F0 and Interfleets values collections
  '----------------------------------------------------------------------------------------------
  Friend Sub fNew(ByRef colF0 As Collection, ByRef colInterStockFleet As Collection)
    mcolF0 = colF0
    mcolInterStockFleet = colInterStockFleet
    ' Each call to fNew starts a new empty q0 collection, discarding any q0 values already
    ' calculated.
    mcolq0 = New Collection
  End Sub

  '----------------------------------------------------------------------------------------------
  '- gets F0 collection
  '----------------------------------------------------------------------------------------------
  Friend ReadOnly Property fF0() As Collection
    Get
      fF0 = mcolF0
    End Get
  End Property

  '----------------------------------------------------------------------------------------------
  '- gets Interfleets collection
  '----------------------------------------------------------------------------------------------
  Friend ReadOnly Property fInterStockFleet() As Collection
    Get
      fInterStockFleet = mcolInterStockFleet
    End Get
  End Property

  '----------------------------------------------------------------------------------------------
  '- calculates q0. q0 = F0/sum(efforts)
  '----------------------------------------------------------------------------------------------
  Friend Sub fCalculateq0(ByRef colF0 As Collection, ByRef colE0 As Collection, _
                          ByRef colIdStock As Collection, ByRef colIdFleet As Collection, _
                          ByVal nRow As Integer, ByVal nCol As Integer)
    Dim nStock As Integer, nFleet As Integer, r As Integer, c As Integer, dSums As Double
    For nStock = 1 To colIdStock.Count
      For nFleet = 1 To colIdFleet.Count
        ' The denominator is the fleet's effort summed over every nRow by nCol cell. For example,
        ' effort 2 in each cell of a 3 by 4 grid gives 24, and F0 = 0.6 then gives q0 = 0.025. The
        ' sum does not depend on the stock, so it is recomputed for each stock.
        dSums = 0
        'calculate the denominator
        For r = 0 To nRow - 1
          For c = 0 To nCol - 1
            ' colE0 is keyed by fleet id, and each entry is indexed (row, col) through late
            ' binding, so it must hold at least nRow by nCol values.
            dSums = dSums + colE0(colIdFleet(nFleet.ToString))(r, c)
          Next c
        Next r
        'identify denominator
        If dSums = 0 Then
          mcolq0.Add(0, colIdStock(nStock.ToString) & "-" & colIdFleet(nFleet.ToString))
        Else
          mcolq0.Add(colF0(colIdStock(nStock.ToString) & "-" & colIdFleet(nFleet.ToString)) / dSums, _
                     colIdStock(nStock.ToString) & "-" & colIdFleet(nFleet.ToString))
        End If
      Next nFleet
    Next nStock
  End Sub

  '----------------------------------------------------------------------------------------------
  '- gets q0
  '----------------------------------------------------------------------------------------------
  Friend ReadOnly Property fq0() As Collection
    Get
      fq0 = mcolq0
    End Get
  End Property

  '----------------------------------------
  '-- close object
  '----------------------------------------
  Friend Sub fClose()
    mcolF0 = Nothing
    mcolInterStockFleet = Nothing
  End Sub
End Class
