Option Strict Off
Option Explicit On
''' <summary>
''' Grid layout plus per-cell MPA, quality and depth matrices. Arrays and collections are kept by
''' reference, not copied.
''' </summary>
Public Class cMPAGrid

    Private mMPAType As Short
    Private mvaluesMPA As System.Enum
    Private mcolColor As Collection 'Set of colors to be printed in the grid
    Private mcolColorHabitat As Collection
    Private mcolColorDepth As Collection
    ''' <summary>
    ''' Stored as Short, so row and column counts above 32767 cannot be held.
    ''' </summary>
    Private mnRow As Short 'number of rows of the grid (size 2D)
    Private mnCol As Short 'number of columns of the grid
    Private mAreaSize As Double
    ''' <summary>
    ''' cFleet uses each value as a string key into its interaction collection, so every value here
    ''' needs a matching key.
    ''' </summary>
    Private mmatMPAValues(,) As Integer 'Matrix with the values to be assigem to each cell as convening with this type of MPA
    Private mmatMPAQuality(,) As Double 'Matrix with the values to be assigem to each cell as convening with this type ...
    Private mmatMPADepth(,) As Double 'Matrix with the values to be assigem to each cell as convening with this type ...
    Private mX As Double 'Average value of Quality Matrix which includes every value EXCEPT current MPA from this type

    Friend Sub fNew(ByVal mpaType As Short, ByVal valuesMPA As System.Enum, ByRef colColor As Collection, ByRef colColorHabitat As Collection, ByRef colColorDepth As Collection, ByVal nRow As Short, ByVal nCol As Short, ByVal areaSize As Double, ByRef matMPAValues(,) As Integer, ByRef matMPAQuality(,) As Double, ByRef matMPADepth(,) As Double)

        mMPAType = mpaType
        mvaluesMPA = valuesMPA
        mcolColor = colColor
        mcolColorHabitat = colColorHabitat
        mcolColorDepth = colColorDepth
        mnRow = nRow
        mnCol = nCol
        mAreaSize = areaSize
        mmatMPAValues = matMPAValues
        mmatMPAQuality = matMPAQuality
        mmatMPADepth = matMPADepth

        'obtain the average of quality MPA matrix for every value except -1
        mX = modMatrixMath.fMeanMatrixForCalculableValues(matMPAQuality, regimeValues.LAND)

    End Sub

#Region "Declaration of public properties"

    Friend ReadOnly Property fMPAType() As Short
        Get
            fMPAType = mMPAType
        End Get
    End Property

    Friend ReadOnly Property fValuesMPA() As System.Enum
        Get
            fValuesMPA = mvaluesMPA
        End Get
    End Property

    Friend ReadOnly Property fColor() As Collection
        Get
            fColor = mcolColor
        End Get
    End Property
    Friend ReadOnly Property fColorHabitat() As Collection
        Get
            fColorHabitat = mcolColorHabitat
        End Get
    End Property
    Friend ReadOnly Property fColorDepth() As Collection
        Get
            fColorDepth = mcolColorDepth
        End Get
    End Property

    Friend ReadOnly Property fnRow() As Short
        Get
            fnRow = mnRow
        End Get
    End Property

    Friend ReadOnly Property fnCol() As Short
        Get
            fnCol = mnCol
        End Get
    End Property

    Friend ReadOnly Property fAreaSize() As Double
        Get
            fAreaSize = mAreaSize
        End Get
    End Property

    Friend ReadOnly Property fMPAValues() As Integer(,)
        Get
            fMPAValues = mmatMPAValues
        End Get
    End Property

    Friend ReadOnly Property fMPAQuality() As Double(,)
        Get
            fMPAQuality = mmatMPAQuality
        End Get
    End Property

    Friend ReadOnly Property fMPADepth() As Double(,)
        Get
            fMPADepth = mmatMPADepth
        End Get
    End Property

    Friend ReadOnly Property fX() As Double
        Get
            fX = mX
        End Get
    End Property

#End Region

    Friend Sub fClose()
        ' Only the colour collection is released. The other references stay set.
        mcolColor = Nothing

    End Sub

End Class
