' Holds one fleet's per-cell grid matrices for catch value, costs and profit, plus scalar cost and
' profit totals. fNew must run first: it fixes the grid size, shares the caller's current-effort
' matrix and stores the interaction factors keyed by MPA type. The per-cell methods write only
' where current effort is nonzero, and each scales its result by the factor for that cell's MPA
' type. The scalar methods reduce matrices to totals through modMatrixMath.fAddMatrix. Results are
' read back through the properties, which return the internal arrays themselves rather than
' copies.
Option Strict Off
Option Explicit On

Public Class cFleet

    ''' <summary>
    ''' Supplies the grid size and, for each cell, the MPA type value that is used as the key into
    ''' mColInterFleet.
    ''' </summary>
    Private moMPAGrid As cMPAGrid
    ''' <summary>
    ''' Holds a reference to the caller's array, not a copy. A zero cell forces zero into every
    ''' per-cell result.
    ''' </summary>
    Private mCurrentE(,) As Double 'Current fleet effort matrix
    Private moE(,) As Double 'Fleet effort matrix 
    Private moY(,) As Double 'Y matrix resulting from the module BEMM
    Private mY2(,) As Double
    Private mCo1(,) As Double 'Costs matrix Co1 for fleet
    Private mCo2(,) As Double 'Costs matrix Co2 for fleet
    Private mCo(,) As Double 'Costs matrix Co for fleet
    Private mCo3 As Double 'Scalar cost Co3 for fleet
    Private mCo4 As Double 'Scalar cost Co4 for fleet
    Private mCo5 As Double 'Scalar cost Co5 for fleet
    Private mCo6 As Double 'Scalar cost Co6 for fleet
    Private mPro(,) As Double 'Profit matrix for fleet
    Private mProf As Double 'Total Profit for fleet
    Private mProfDisc As Double
    Private midFleet As String 'Identifier
    ''' <summary>
    ''' Copied from the grid in fNew. Every matrix here is indexed 0 to mnRow - 1 by 0 to mnCol - 1.
    ''' </summary>
    Private mnRow As Integer
    Private mnCol As Integer

    ''' <summary>
    ''' Keyed by the MPA type value converted to a string. A lookup for a type with no entry raises
    ''' an error.
    ''' </summary>
    Private mColInterFleet As Collection 'Collection of interactions of fleets with each MPA type

    ''' <summary>
    ''' Must be called before any calculation. It sizes every owned matrix to the grid and keeps
    ''' references to the grid, the current-effort array and the interaction collection.
    ''' </summary>
    Friend Sub fNew(ByRef oMPAGrid As cMPAGrid, ByVal idFleet As String, ByRef colInterFleet As Collection, ByRef currentE(,) As Double)

        moMPAGrid = oMPAGrid
        mCurrentE = currentE
        midFleet = idFleet
        mnRow = oMPAGrid.fnRow
        mnCol = oMPAGrid.fnCol

        ReDim moE(mnRow - 1, mnCol - 1)
        ReDim moY(mnRow - 1, mnCol - 1)
        ReDim mY2(mnRow - 1, mnCol - 1)
        ReDim mCo1(mnRow - 1, mnCol - 1)
        ReDim mCo2(mnRow - 1, mnCol - 1)
        ReDim mCo(mnRow - 1, mnCol - 1)
        ReDim mPro(mnRow - 1, mnCol - 1)

        mColInterFleet = colInterFleet

    End Sub

    ''' <summary>
    ''' Sums every stock matrix cell by cell, adds Y2 and scales by the cell's MPA factor. Example:
    ''' stocks 3 and 5, Y2 of 2 and factor 0.5 give (3 + 5 + 2) * 0.5 = 5. With an empty collection
    ''' the sum stays zero, so the result is Y2 times the factor.
    ''' </summary>
    Friend Sub fCalculateY(ByRef colStocksOfFleet As Collection, ByRef Y2(,) As Double)

        Dim itemM As Integer
        Dim indexM As Integer
        Dim indexN As Integer
        Dim mpaIndex As Integer 'Index of MPAType

        'moY({FLEET}//{STOCK},//n,m,T)=
        'Sum(moY({STOCK}//{STOCK},//n,m,T))
        'mColInterFleet.Item({m}//{MPA})*colStockOfFleet({someStock}//{STOCK})
        'for every n, m, T

        Dim ResultY(mnRow - 1, mnCol - 1) As Double
        'Sum of the matrices of each Stock of colStocksOfFleet collection
        For itemM = 1 To colStocksOfFleet.Count
            For indexM = 0 To mnRow - 1
                For indexN = 0 To mnCol - 1
                    ' Each item is indexed as a 2-D array through late binding, which Option
                    ' Strict Off allows. An item smaller than the grid raises an index error.
                    ResultY(indexM, indexN) = ResultY(indexM, indexN) + colStocksOfFleet.Item(itemM)(indexM, indexN)
                Next indexN
            Next indexM
        Next itemM
        'ResultY(innerM, innerN) is a matrix like an stock (same number of rows and columns)

        For indexM = 0 To mnRow - 1 'Rows, E-W
            For indexN = 0 To mnCol - 1 'Columns, N-S
                ' Cells without current effort are set to zero and skip the factor lookup, so
                ' their MPA type needs no entry in the collection.
                If mCurrentE(indexM, indexN) = 0 Then
                    moY(indexM, indexN) = 0
                Else
                    mpaIndex = moMPAGrid.fMPAValues(indexM, indexN)
                    moY(indexM, indexN) = (ResultY(indexM, indexN) + Y2(indexM, indexN)) * mColInterFleet.Item(CStr(mpaIndex))
                End If
            Next indexN
        Next indexM
        'moY(,) : Fleet matrix at time T
    End Sub
    ''' <summary>
    ''' Uses the same gating and scaling as fCalculateY, applied to price times Catch2. Example:
    ''' price 2, catch 3 and factor 0.5 give 3.
    ''' </summary>
    Friend Sub fCalculateY2(ByRef price As Double, ByRef Catch2(,) As Double)
        'Obtain the Y matrix from redistribution recreational module results (Catch 2)
        'mY2({FLEET}//{PRODUCER} ,n,m,T) =
        'mPMatrix({PRODUCER}//{FLEET},T) * mCatch2(T)({PRODUCER}//n,m) * mColInterFleet({FLEET}//{MPA})

        Dim indexM As Integer
        Dim indexN As Integer
        Dim index As Integer

        For indexM = 0 To mnRow - 1 'Rows, E-W
            For indexN = 0 To mnCol - 1 'Columns, N-S
                If mCurrentE(indexM, indexN) = 0 Then
                    mY2(indexM, indexN) = 0
                Else
                    index = moMPAGrid.fMPAValues(indexM, indexN)
                    mY2(indexM, indexN) = (price * Catch2(indexM, indexN)) * mColInterFleet.Item(CStr(index))
                End If
            Next indexN
        Next indexM
        'mY2(,) : Fleet matrix at time T
    End Sub
    'Inherited Effort matrix
    Friend Sub fCalculateE(ByRef Pro(,) As Double, ByVal omega As Double, ByVal Prof As Double, ByVal EbyFleet As Double)

        Dim indexM As Integer
        Dim indexN As Integer
        Dim newE(,) As Double
        ReDim newE(mnRow - 1, mnCol - 1)
        ' When Prof is zero, moE becomes the same array as mCurrentE, so writing into the array
        ' returned by fE also changes the effort that gates every calculation. Otherwise a new
        ' array is filled with the same values.
        If Prof = 0 Then
            newE = mCurrentE
        Else
            For indexM = 0 To mnRow - 1 'Rows, E-W
                For indexN = 0 To mnCol - 1 'Columns, N-S
                    If mCurrentE(indexM, indexN) = 0 Then
                        newE(indexM, indexN) = 0
                    Else
                        newE(indexM, indexN) = mCurrentE(indexM, indexN)
                    End If
                Next indexN
            Next indexM
        End If
        ' moE is replaced rather than written into, so an array obtained earlier from fE keeps its
        ' old values.
        moE = newE

    End Sub

    ''' <summary>
    ''' Example: c1 0.2, Y 50 and factor 1 give 10 in an active cell.
    ''' </summary>
    Friend Sub fCalculateCo1(ByRef Y(,) As Double, ByVal c1 As Double)

        Dim indexM As Integer
        Dim indexN As Integer
        Dim index As Integer
        'mCo1(T)( {FLEET}//{STOCK} ,n,m) =
        'mPMatrix({STOCK}//{FLEET},T) * c1*[moY(T)( {FLEET}//{STOCK} ,n,m)]* mColInterFleet({STOCK}//{MPA})

        For indexM = 0 To mnRow - 1 'Rows, E-W
            For indexN = 0 To mnCol - 1 'Columns, N-S
                If mCurrentE(indexM, indexN) = 0 Then
                    mCo1(indexM, indexN) = 0
                Else
                    index = moMPAGrid.fMPAValues(indexM, indexN)
                    mCo1(indexM, indexN) = (c1 * Y(indexM, indexN)) * mColInterFleet.Item(CStr(index))
                End If
            Next indexN
        Next indexM
        'Fleet matrix Co1{FLEET}(n,m,T)
    End Sub

    ''' <summary>
    ''' Example: c2 0.5, effort 8 and factor 0.5 give 2 in an active cell.
    ''' </summary>
    Friend Sub fCalculateCo2(ByRef E(,) As Double, ByVal c2 As Double)
        'mCo2(T)( {FLEET}//{STOCK} ,n,m) =
        'mPMatrix({STOCK}//{FLEET},T) * c2*[E(T)( {FLEET}//{STOCK} ,n,m)]* mColInterFleet({STOCK}//{MPA})

        Dim indexM As Integer
        Dim indexN As Integer
        Dim index As Integer

        For indexM = 0 To mnRow - 1 'Rows, E-W
            For indexN = 0 To mnCol - 1 'Columns, N-S
                If mCurrentE(indexM, indexN) = 0 Then
                    mCo2(indexM, indexN) = 0
                Else
                    index = moMPAGrid.fMPAValues(indexM, indexN)
                    mCo2(indexM, indexN) = (c2 * E(indexM, indexN)) * mColInterFleet.Item(CStr(index))
                End If
            Next indexN
        Next indexM
        'Fleet matrix Co2{FLEET}(n,m,T)
    End Sub

    ''' <summary>
    ''' The totals are not gated or scaled, so every cell of the input matrices counts. Example:
    ''' totals 100, 30 and 20 with c3 0.1 give 5.
    ''' </summary>
    Friend Sub fCalculateCo3(ByRef Y(,) As Double, ByRef Co1(,) As Double, ByRef Co2(,) As Double, ByVal c3 As Double)
        'mCo3(T)({FLEET} //{STOCK}) =
        'PMatrix({STOCK}//{FLEET},T)*c3*[SumatoryOfY({FLEET}//{STOCK})-SumatoryOfCo1({FLEET}//{STOCK})-
        'SumatoryOfCo2({FLEET}//{STOCK})]
        Dim iAddY As Double
        Dim iAddCo1 As Double
        Dim iAddCo2 As Double

        iAddY = modMatrixMath.fAddMatrix(Y)
        iAddCo1 = modMatrixMath.fAddMatrix(Co1)
        iAddCo2 = modMatrixMath.fAddMatrix(Co2)

        mCo3 = c3 * (iAddY - iAddCo1 - iAddCo2)

    End Sub

    Friend Sub fCalculateCo6(ByVal c6 As Double, ByVal K As Double)
        'Supose price = 1
        'Co6 = c6*K
        mCo6 = c6 * K
    End Sub

    ''' <summary>
    ''' The six inputs are added before the factor is applied, so scalar costs must be passed in as
    ''' grid-sized matrices. Example: 1 + 2 + 0 + 0 + 0 + 1 with factor 0.5 gives 2.
    ''' </summary>
    Friend Sub fCalculateCo(ByRef Co1(,) As Double, ByRef Co2(,) As Double, ByRef Co3(,) As Double, ByRef Co4(,) As Double, ByRef Co5(,) As Double, ByRef Co6(,) As Double)

        'mCo(T)({FLEET}//{STOCK},n,m) = mPMatrix({STOCK}//{FLEET},T) * (Co1+Co2+Co3+Co4+Co5+Co6)*mColInterFleet({STOCK}//{MPA})

        Dim indexM As Integer
        Dim indexN As Integer
        Dim index As Integer

        For indexM = 0 To mnRow - 1 'Rows, E-W
            For indexN = 0 To mnCol - 1 'Columns, N-S
                If mCurrentE(indexM, indexN) = 0 Then
                    mCo(indexM, indexN) = 0
                Else
                    index = moMPAGrid.fMPAValues(indexM, indexN)
                    mCo(indexM, indexN) = (Co1(indexM, indexN) + Co2(indexM, indexN) + Co3(indexM, indexN) + Co4(indexM, indexN) + Co5(indexM, indexN) + Co6(indexM, indexN)) * mColInterFleet.Item(CStr(index))
                End If
            Next indexN
        Next indexM

    End Sub

    ''' <summary>
    ''' The result is negative where cost exceeds value. Example: Y 10, Co 4 and factor 0.5 give 3.
    ''' </summary>
    Friend Sub fCalculatePro(ByRef Y(,) As Double, ByRef Co(,) As Double)

        Dim indexM As Integer
        Dim indexN As Integer
        Dim index As Integer

        For indexM = 0 To mnRow - 1 'Rows, E-W
            For indexN = 0 To mnCol - 1 'Columns, N-S
                If mCurrentE(indexM, indexN) = 0 Then
                    mPro(indexM, indexN) = 0
                Else
                    index = moMPAGrid.fMPAValues(indexM, indexN)
                    mPro(indexM, indexN) = (Y(indexM, indexN) - Co(indexM, indexN)) * mColInterFleet.Item(CStr(index))
                End If
            Next indexN
        Next indexM
    End Sub

    ''' <summary>
    ''' Totals whatever matrix is passed in, which need not be mPro.
    ''' </summary>
    Friend Sub fCalculateProf(ByRef Pro(,) As Double)

        mProf = modMatrixMath.fAddMatrix(Pro)

    End Sub

    ''' <summary>
    ''' Example: prof 110, disc 0.1 and nTime 1 give 100. An nTime of 0 leaves prof unchanged.
    ''' </summary>
    Friend Sub fCalculateProfDisc(ByVal prof As Double, ByVal disc As Double, ByVal nTime As Integer)
        'Facil: Prof * 1/(1+disc)^nTime
        mProfDisc = prof * (1 / ((1 + disc) ^ nTime))
    End Sub

    ''' <summary>
    ''' Returns the total of E and changes no state on the fleet.
    ''' </summary>
    Friend Function fAddE(ByRef E(,) As Double) As Double

        fAddE = modMatrixMath.fAddMatrix(E)

    End Function

#Region "Declaration of public properties"

    Friend ReadOnly Property fIdFleet() As String
        Get
            fIdFleet = midFleet
        End Get
    End Property

    ''' <summary>
    ''' The setter replaces the stored reference, which lets a caller install a redistributed effort
    ''' matrix.
    ''' </summary>
    Friend Property fE() As Double(,)
        Get
            fE = moE
        End Get
        Set(ByVal value(,) As Double)
            moE = value
        End Set
    End Property

    Friend ReadOnly Property fY() As Double(,)
        Get
            fY = moY
        End Get
    End Property
    Friend ReadOnly Property fY2() As Double(,)
        Get
            fY2 = mY2
        End Get
    End Property
    Friend ReadOnly Property fCo() As Double(,)
        Get
            fCo = mCo
        End Get
    End Property

    Friend ReadOnly Property fCo1() As Double(,)
        Get
            fCo1 = mCo1
        End Get
    End Property
    Friend ReadOnly Property fCo2() As Double(,)
        Get
            fCo2 = mCo2
        End Get
    End Property
    Friend ReadOnly Property fCo3() As Double
        Get
            fCo3 = mCo3
        End Get
    End Property
    ''' <summary>
    ''' No method here computes Co4 or Co5. They hold only what callers set.
    ''' </summary>
    Friend Property fCo4() As Double
        Get
            fCo4 = mCo4
        End Get
        Set(ByVal value As Double)
            mCo4 = value
        End Set
    End Property
    Friend Property fCo5() As Double
        Get
            fCo5 = mCo5
        End Get
        Set(ByVal value As Double)
            mCo5 = value
        End Set
    End Property
    Friend ReadOnly Property fCo6() As Double
        Get
            fCo6 = mCo6
        End Get
    End Property
    Friend ReadOnly Property fPro() As Double(,)
        Get
            fPro = mPro
        End Get
    End Property
    Friend ReadOnly Property fProf() As Double
        Get
            fProf = mProf
        End Get
    End Property
    Friend ReadOnly Property fProfDisc() As Double
        Get
            fProfDisc = mProfDisc
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Passes omega as ours and 1 - omega as theirs to one of two routines chosen by
    ''' redistributionType. An omega of exactly 1 returns E itself, not a copy. The result is only
    ''' returned and is never stored on the fleet.
    ''' </summary>
    Friend Function fRedistributeEffort(ByVal redistributionType As Integer, ByVal omega As Double, ByRef E(,) As Double, ByRef mpaValues(,) As Integer, ByRef colInterFleet As Collection) As Double(,)

        If omega = 1 Then
            fRedistributeEffort = E
        Else
            Dim indexN As Integer, indexM As Integer
            Dim theirs As Double, ours As Double
            Dim sizeI As Integer, sizeJ As Integer
            sizeI = mnRow - 1
            sizeJ = mnCol - 1

            ' Sizes come from mnRow and mnCol, so E and mpaValues must cover the grid. Each
            ' interaction value is converted to Integer, so a fractional value is rounded.
            Dim convertMPATypestoIntegers(sizeI, sizeJ) As Integer
            For indexM = 0 To sizeI 'Rows, E-W
                For indexN = 0 To sizeJ 'Columns, N-S
                    convertMPATypestoIntegers(indexM, indexN) = colInterFleet(CStr(mpaValues(indexM, indexN)))
                Next indexN
            Next indexM

            ' Any other type value falls to the Else branch, not only the nine-type one.
            If redistributionType = ALG_FIVE_TYPE_CELLS Then

                ' Example: omega 0.7 gives ours 0.7 and theirs 0.3.
                theirs = 1 - omega
                ours = omega
                ' A new zeroed buffer that the routine fills in place; it is then returned.
                Dim redistribEffort(sizeI, sizeJ) As Double
                fRedistribution(ours, theirs, E, convertMPATypestoIntegers, redistribEffort)

                fRedistributeEffort = redistribEffort

            Else
                theirs = 1 - omega
                ours = omega

                Dim redistribEffort(sizeI, sizeJ) As Double
                fRedistributionNineTypeCells(ours, theirs, E, convertMPATypestoIntegers, redistribEffort)

                fRedistributeEffort = redistribEffort

            End If
        End If
    End Function

    ''' <summary>
    ''' After this call, any calculation on a cell with current effort fails, because the grid and
    ''' the factors are Nothing.
    ''' </summary>
    Friend Sub fClose()
        moMPAGrid = Nothing
        mColInterFleet = Nothing
    End Sub

End Class
