''' <summary>
''' Sums and means over grid matrices, and the two schemes that spread a grid's values over the
''' neighbouring cells.
''' </summary>
Public Module modMatrixMath

    ''' <summary>Sum of all cells.</summary>
    Public Function fAddMatrix(ByVal matrix(,) As Double) As Double
        Dim dSum As Double = 0
        For Each dValue As Double In matrix
            dSum += dValue
        Next
        Return dSum
    End Function

    ''' <summary>Sum of the cells whose value is not excludedValue.</summary>
    Public Function fAddMatrixForCalculableValues(ByVal matrix(,) As Double, ByVal excludedValue As Double) As Double
        Dim dSum As Double = 0
        For Each dValue As Double In matrix
            If dValue <> excludedValue Then dSum += dValue
        Next
        Return dSum
    End Function

    ''' <summary>Mean of the cells whose value is not excludedValue; NaN when no cell counts.</summary>
    Public Function fMeanMatrixForCalculableValues(ByVal matrix(,) As Double, ByVal excludedValue As Double) As Double
        Dim dSum As Double = 0
        Dim nCells As Integer = 0
        For Each dValue As Double In matrix
            If dValue <> excludedValue Then
                dSum += dValue
                nCells += 1
            End If
        Next
        Return dSum / nCells
    End Function

    ''' <summary>Sum of the cells whose MPA value is area.</summary>
    Public Function fAddMatrixForCalculableValue(ByVal matrix(,) As Double, ByVal mpaValues(,) As Integer, ByVal area As Integer) As Double
        Dim dSum As Double = 0
        For row As Integer = 0 To matrix.GetUpperBound(0)
            For col As Integer = 0 To matrix.GetUpperBound(1)
                If mpaValues(row, col) = area Then dSum += matrix(row, col)
            Next
        Next
        Return dSum
    End Function

    ''' <summary>Mean of the cells whose MPA value is area; NaN when there is none.</summary>
    Public Function fMeanMatrixForCalculableValue(ByVal matrix(,) As Double, ByVal mpaValues(,) As Integer, ByVal area As Integer) As Double
        Dim nCells As Integer = 0
        For Each iValue As Integer In mpaValues
            If iValue = area Then nCells += 1
        Next
        Return fAddMatrixForCalculableValue(matrix, mpaValues, area) / nCells
    End Function

    ''' <summary>
    ''' Five-type cells: each cell whose mask is above 0 keeps (1 - share) of its value and sends
    ''' share of it, in equal parts, to those of its 4 side neighbours whose mask is above 0.
    ''' </summary>
    Public Sub fRedistribution(ByVal stay As Double, ByVal share As Double, ByVal values(,) As Double, _
                               ByVal mask(,) As Integer, ByRef result(,) As Double)
        result = fSpread(share, values, mask, False)
    End Sub

    ''' <summary>Nine-type cells: the same rule over the 8 neighbours of each cell.</summary>
    Public Sub fRedistributionNineTypeCells(ByVal stay As Double, ByVal share As Double, ByVal values(,) As Double, _
                                            ByVal mask(,) As Integer, ByRef result(,) As Double)
        result = fSpread(share, values, mask, True)
    End Sub

    ''' <summary>
    ''' Cells with mask 0 neither send nor receive; a cell with no open neighbour keeps its value.
    ''' The result is a new array, so values may be the caller's result array.
    ''' </summary>
    Private Function fSpread(ByVal share As Double, ByVal values(,) As Double, ByVal mask(,) As Integer, ByVal diagonals As Boolean) As Double(,)
        Dim maxRow As Integer = values.GetUpperBound(0)
        Dim maxCol As Integer = values.GetUpperBound(1)
        Dim spread(maxRow, maxCol) As Double
        Dim neighbours As New List(Of Point)

        For row As Integer = 0 To maxRow
            For col As Integer = 0 To maxCol
                If mask(row, col) <= 0 Then
                    spread(row, col) += values(row, col)
                    Continue For
                End If
                neighbours.Clear()
                For dRow As Integer = -1 To 1
                    For dCol As Integer = -1 To 1
                        If (dRow = 0 And dCol = 0) OrElse (Not diagonals And dRow <> 0 And dCol <> 0) Then Continue For
                        Dim nRow As Integer = row + dRow
                        Dim nCol As Integer = col + dCol
                        If nRow >= 0 And nRow <= maxRow And nCol >= 0 And nCol <= maxCol AndAlso mask(nRow, nCol) > 0 Then
                            neighbours.Add(New Point(nCol, nRow))
                        End If
                    Next
                Next
                If neighbours.Count = 0 Then
                    spread(row, col) += values(row, col)
                Else
                    spread(row, col) += (1 - share) * values(row, col)
                    For Each oCell As Point In neighbours
                        spread(oCell.Y, oCell.X) += share * values(row, col) / neighbours.Count
                    Next
                End If
            Next
        Next
        Return spread
    End Function

End Module
