''' <summary>Grid sums and means, and the two redistribution schemes (modMatrixMath).</summary>
Public Class MatrixMathTests

    Private Shared ReadOnly Grid(,) As Double = {{-1, 2, 4}, {0, 6, -1}}
    Private Shared ReadOnly Areas(,) As Integer = {{-1, 0, 2}, {0, 2, 1}}

    <Fact>
    Public Sub SumsAndMeansLeaveOutTheGivenCells()
        Assert.Equal(10.0, fAddMatrix(Grid))
        Assert.Equal(12.0, fAddMatrixForCalculableValues(Grid, -1))
        Assert.Equal(3.0, fMeanMatrixForCalculableValues(Grid, -1))
        Assert.Equal(2.0, fMeanMatrixForCalculableValues(Grid, 0))
        Assert.True(Double.IsNaN(fMeanMatrixForCalculableValues(New Double(,) {{-1, -1}}, -1)))
        ' By MPA area: area 2 holds the cells 4 and 6, area 0 the cells 2 and 0.
        Assert.Equal(10.0, fAddMatrixForCalculableValue(Grid, Areas, 2))
        Assert.Equal(5.0, fMeanMatrixForCalculableValue(Grid, Areas, 2))
        Assert.Equal(1.0, fMeanMatrixForCalculableValue(Grid, Areas, 0))
        Assert.True(Double.IsNaN(fMeanMatrixForCalculableValue(Grid, Areas, 3)))
    End Sub

    Private Shared ReadOnly Centre(,) As Double = {{0, 0, 0}, {0, 80, 0}, {0, 0, 0}}
    ' The cell to the right of the centre is closed: it neither gives nor receives.
    Private Shared ReadOnly Mask(,) As Integer = {{1, 1, 1}, {1, 1, 0}, {1, 1, 1}}

    <Fact>
    Public Sub FiveTypeCellsShareWithTheOpenSideNeighbours()
        Dim result(,) As Double = Nothing
        fRedistribution(-0.5, 0.5, Centre, Mask, result)
        ' Half of 80 stays; the other half goes in equal parts to the 3 open side neighbours.
        Assert.Equal(New Double(,) {{0, 40 / 3, 0}, {40 / 3, 40, 0}, {0, 40 / 3, 0}}, result)

        Dim closed(,) As Double = {{0, 0, 0}, {0, 0, 30}, {0, 0, 0}}
        fRedistribution(-0.5, 0.5, closed, Mask, result)
        Assert.Equal(closed, result)
    End Sub

    <Fact>
    Public Sub NineTypeCellsShareWithTheOpenNeighboursAround()
        Dim values(,) As Double = {{9, 0, 0}, {0, 70, 0}, {0, 0, 0}}
        Dim result(,) As Double = Nothing
        fRedistributionNineTypeCells(-0.5, 0.5, values, Mask, result)
        ' The centre sends 35 to its 7 open neighbours (5 each); the corner sends 4,5 to its 3.
        Assert.Equal(New Double(,) {{4.5 + 5, 5 + 1.5, 5}, {5 + 1.5, 35 + 1.5, 0}, {5, 5, 5}}, result)
        Assert.Equal(fAddMatrix(values), fAddMatrix(result), 9)

        ' No mobility: nothing moves, and the source may be the result array too.
        Dim same(,) As Double = CType(values.Clone(), Double(,))
        fRedistributionNineTypeCells(0, 0, same, Mask, same)
        Assert.Equal(values, same)
    End Sub

End Class
