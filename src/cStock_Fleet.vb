''' <summary>
''' Holds the per-cell fishing results of one stock fished by one fleet on a grid: fishing mortality
''' F, harvest fraction H, catch C and revenue Y1. fNew sizes the four grids and keeps the fleet's
''' effort grid; the Calculate methods are then called in the order F, H, C, Y1, each taking the
''' previous grid through its property. Any cell with zero effort is set to zero in every grid,
''' whatever the other inputs.
''' </summary>
Public Class cStock_Fleet

    Private mF(,) As Double
    Private mH(,) As Double
    Private mC(,) As Double
    Private mY1(,) As Double

    ''' <summary>
    ''' Arrays are references, so this is the caller's effort grid and later changes to it show
    ''' here; it decides which cells are computed.
    ''' </summary>
    Private mCurrentE(,) As Double

    Private mIdStock As String
    Private mIdFleet As String

    Private mnRow, mnCol As Integer

    Friend Sub fNew(ByVal idStock As String, _
                    ByVal idFleet As String, _
                    ByVal nRow As Integer, ByVal nCol As Integer, _
                    ByRef currentE(,) As Double)

        mIdStock = idStock
        mIdFleet = idFleet

        mnRow = nRow
        mnCol = nCol

        mCurrentE = currentE

        ' Grids are sized from the counts given; every loop below assumes currentE has at least
        ' these bounds.
        ReDim mF(0 To mnRow - 1, 0 To mnCol - 1)
        ReDim mH(0 To mnRow - 1, 0 To mnCol - 1)
        ReDim mC(0 To mnRow - 1, 0 To mnCol - 1)
        ReDim mY1(0 To mnRow - 1, 0 To mnCol - 1)

    End Sub

    Friend ReadOnly Property fIdStock() As String
        Get
            fIdStock = mIdStock
        End Get
    End Property

    Friend ReadOnly Property fIdFleet() As String
        Get
            fIdFleet = mIdFleet
        End Get
    End Property

    Friend Sub fCalculateF(ByVal q As Double, _
                           ByRef oMPAGrid As cMPAGrid, _
                           ByRef colInterFleet As Collection)

        Dim i As Integer, j As Integer
        Dim k As Integer

        For i = 0 To Me.mnRow - 1
            For j = 0 To Me.mnCol - 1
                ' Zero effort gives zero F; otherwise F = q × effort × the cell's regime value,
                ' e.g. q 0.1, effort 2 and value 1 give 0.2.
                If Me.mCurrentE(i, j) = 0 Then
                    Me.mF(i, j) = 0
                Else
                    k = oMPAGrid.fMPAValues(i, j)
                    Me.mF(i, j) = q * Me.mCurrentE(i, j) * _
                                  colInterFleet(k.ToString())
                End If
            Next
        Next

    End Sub

    Friend Sub fCalculateH(ByRef F(,) As Double)

        Dim i As Integer, j As Integer

        For i = 0 To Me.mnRow - 1
            For j = 0 To Me.mnCol - 1
                If Me.mCurrentE(i, j) = 0 Then
                    Me.mH(i, j) = 0
                Else
                    ' Turns F into a fraction caught, e.g. F 0.2 gives about 0.181.
                    Me.mH(i, j) = 1 - Math.Exp(-F(i, j))
                End If
            Next
        Next

    End Sub

    Friend Sub fCalculateC(ByRef H(,) As Double, _
                           ByRef B(,) As Double)

        Dim i As Integer, j As Integer

        For i = 0 To Me.mnRow - 1
            For j = 0 To Me.mnCol - 1
                If Me.mCurrentE(i, j) = 0 Then
                    Me.mC(i, j) = 0
                Else
                    ' Catch is that fraction of the cell's biomass, e.g. 0.181 of 100 gives 18.1.
                    Me.mC(i, j) = H(i, j) * B(i, j)
                End If
            Next
        Next

    End Sub

    Friend Sub fCalculateY1(ByRef price As Double, _
                            ByRef C(,) As Double)

        Dim i As Integer, j As Integer

        For i = 0 To Me.mnRow - 1
            For j = 0 To Me.mnCol - 1
                If Me.mCurrentE(i, j) = 0 Then
                    Me.mY1(i, j) = 0
                Else
                    ' Revenue is price times catch, e.g. 5 × 18.1 gives 90.5.
                    Me.mY1(i, j) = price * C(i, j)
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Returns the internal array, so a caller writing into it changes this object's state.
    ''' </summary>
    Friend ReadOnly Property fF() As Double(,)

        Get
            fF = Me.mF
        End Get

    End Property

    Friend ReadOnly Property fH() As Double(,)

        Get
            fH = Me.mH
        End Get

    End Property

    Friend ReadOnly Property fC() As Double(,)

        Get
            fC = Me.mC
        End Get

    End Property

    Friend ReadOnly Property fY1() As Double(,)

        Get
            fY1 = Me.mY1
        End Get

    End Property

    Friend Sub fClose()

    End Sub

End Class
