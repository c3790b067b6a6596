''' <summary>
''' Holds one stock's four grids (R, B, S, W), each mnRow by mnCol, and recomputes them cell by cell
''' from the previous step's values. fNew must run first, since every loop and local array takes its
''' size from it. Each fCalculate method stores its result in the matching field, which the
''' properties expose. fRedistributeBiomass passes an S grid and a land mask to one of two
''' redistribution routines.
''' </summary>
Public Class cStock

    Dim mIdStock As String
    Dim mnRow As Integer
    Dim mnCol As Integer
    Dim mR(,) As Double
    Dim mB(,) As Double
    Dim mS(,) As Double
    Dim mW(,) As Double


#Region " Methods "

    Friend Sub fNew(ByVal idStock As String, ByVal nRow As Integer, ByVal nCol As Integer)

        mIdStock = idStock
        mnRow = nRow
        mnCol = nCol
        ReDim mR(mnRow - 1, mnCol - 1)
        ReDim mB(mnRow - 1, mnCol - 1)
        ReDim mS(mnRow - 1, mnCol - 1)
        ReDim mW(mnRow - 1, mnCol - 1)

    End Sub

    ''' <summary>
    ''' Each cell is R times wR plus the surviving share (1 - delta) of the previous S, scaled by
    ''' (lambda + kappa*W)/W. Example: R=2, wR=0.5, lambda=1, kappa=0.2, W=2, delta=0.1, S=10 gives
    ''' 1 + 0.7*0.9*10 = 7.3.
    ''' </summary>
    Friend Sub fCalculateB(ByVal lambda As Double, ByVal kappa As Double, ByVal delta As Double, _
                            ByVal wR As Double, ByRef R(,) As Double, ByRef beforeW(,) As Double, _
                            ByRef beforeS(,) As Double)

        Dim B(mnRow - 1, mnCol - 1) As Double

        Dim i As Integer
        Dim j As Integer

        For i = 0 To mnRow - 1
            For j = 0 To mnCol - 1
                ' A zero previous W would divide by zero, so that cell drops the lambda and kappa
                ' factor.
                If beforeW(i, j) = 0 Then
                    B(i, j) = R(i, j) * wR + ((1 - delta) * beforeS(i, j))
                Else
                    B(i, j) = R(i, j) * wR + (lambda + kappa * beforeW(i, j)) / beforeW(i, j) * (1 - delta) * beforeS(i, j)
                End If
            Next
        Next

        mB = B

    End Sub

    ''' <summary>
    ''' Keeps the caller's array itself, not a copy, so later changes through either reference show
    ''' in both.
    ''' </summary>
    Friend Sub fCalculateR(ByRef beforeR(,) As Double)

        mR = beforeR

    End Sub

    ''' <summary>
    ''' Each cell is B divided by R plus (1 - delta) times the previous S per unit of previous W.
    ''' Continuing the B example: second = 0.9*10/2 = 4.5, so W = 7.3/6.5, about 1.12.
    ''' </summary>
    Friend Sub fCalculateW(ByRef B(,) As Double, ByRef R(,) As Double, ByRef beforeS(,) As Double, _
                            ByRef beforeW(,) As Double, ByVal wR As Double, ByVal delta As Double)

        Dim W(mnRow - 1, mnCol - 1) As Double

        Dim i As Integer
        Dim j As Integer
        Dim first As Double
        Dim second As Double
        first = 0
        second = 0

        'comprovació numèrica de la impossibilitat de dividir per zero
        For i = 0 To mnRow - 1
            For j = 0 To mnCol - 1
                first = R(i, j)
                If beforeW(i, j) = 0 Then
                    second = 0
                Else
                    second = (1 - delta) * (beforeS(i, j) / beforeW(i, j))
                End If

                ' With both terms zero there is nothing to divide by, so the cell is 0. When only
                ' one term is zero, the division uses the other term alone.
                If first = 0 And second = 0 Then
                    W(i, j) = 0
                Else
                    If first = 0 Then
                        W(i, j) = B(i, j) / second
                    Else
                        If second = 0 Then
                            W(i, j) = B(i, j) / first
                        Else
                            W(i, j) = B(i, j) / (first + second)
                        End If
                    End If
                End If

            Next
        Next

        mW = W

    End Sub

    ''' <summary>
    ''' S is what remains of B after C is taken out, cell by cell.
    ''' </summary>
    Friend Sub fCalculateS(ByRef B(,) As Double, ByRef C(,) As Double)

        Dim i As Integer
        Dim j As Integer
        Dim S(mnRow - 1, mnCol - 1) As Double

        For i = 0 To mnRow - 1
            For j = 0 To mnCol - 1
                S(i, j) = B(i, j) - C(i, j)
            Next
        Next

        mS = S

    End Sub

    Friend ReadOnly Property fIdStock() As String
        Get
            Return mIdStock
        End Get
    End Property

    Friend Property fR() As Double(,)
        Get
            Return mR
        End Get
        Set(ByVal value As Double(,))
            mR = value
        End Set
    End Property

    Friend Property fB() As Double(,)
        Get
            Return mB
        End Get
        Set(ByVal value As Double(,))
            mB = value
        End Set
    End Property

    Friend Property fS() As Double(,)
        Get
            Return mS
        End Get
        Set(ByVal value As Double(,))
            mS = value
        End Set
    End Property

    Friend Property fW() As Double(,)
        Get
            Return mW
        End Get
        Set(ByVal value As Double(,))
            mW = value
        End Set
    End Property

    ''' <summary>
    ''' Exponents are plus and minus mob. The five-cell routine runs only when redistributionType
    ''' equals ALG_FIVE_TYPE_CELLS. Any other value selects the nine-cell routine.
    ''' </summary>
    Friend Function fRedistributeBiomass(ByVal redistributionType As Integer, ByVal mob As Double, ByRef S(,) As Double, ByRef mpaValues(,) As Integer) As Double(,)

        Dim maxCol As Integer
        Dim maxRow As Integer
        maxRow = mnRow - 1
        maxCol = mnCol - 1

        Dim row As Integer
        Dim col As Integer
        Dim probabilityMask(,) As Integer
        ReDim probabilityMask(maxRow, maxCol)
        For row = 0 To maxRow
            For col = 0 To maxCol
                ' Land cells get probability 0; every other value counts as 1.
                If mpaValues(row, col) = regimeValues.LAND Then
                    probabilityMask(row, col) = 0
                Else
                    probabilityMask(row, col) = 1
                End If
            Next
        Next
        Dim powerR As Double
        Dim powerL As Double

        If redistributionType = ALG_FIVE_TYPE_CELLS Then

            powerR = mob
            powerL = -1 * mob

            Dim distributedS(,) As Double
            ' Array assignment shares S rather than copying it, so the routine gets the same array
            ' as both source and result.
            distributedS = S

            Call fRedistribution(powerL, powerR, S, probabilityMask, distributedS)
            Return distributedS
        Else
            powerR = mob
            powerL = -1 * mob

            Dim distributedS(,) As Double
            distributedS = S

            Call fRedistributionNineTypeCells(powerL, powerR, S, probabilityMask, distributedS)
            Return distributedS
        End If
    End Function

#End Region


    Friend Sub fClose()
        'Definició de la destrucció de l'objecte

    End Sub


End Class
