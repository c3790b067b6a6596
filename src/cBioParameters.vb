Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class cBioParameters

    'list of the id-s of the stocks
    Private mcolIdStock As VB.Collection

    'list of the names of the stocks
    Private mcolNameStock As VB.Collection

    'list of the biological parameters linf (asymptotic weigth)
    Private mcolvBWinf As VB.Collection

    'list of the biological parameters k
    Private mcolvBk As VB.Collection

    'list of the biological parameters Rec (first-year survival ratio)
    Private mcolRec As VB.Collection

    'list of the biological parameters wR (weight at recruitment)
    Private mcolwR As VB.Collection

    'list of the mortalities due to natural causes
    Private mcolM As VB.Collection

    'list of the weights of the fish at the left-hand mouth (tail of hte fish)
    Private mcolMob As VB.Collection

    'list of the factors for the spread of the population
    Private mcolDispersion As VB.Collection

    'list of the previous-year biomass
    Private mcolB0 As VB.Collection

    'list of the previous-year numbers in the population
    Private mcolR0 As VB.Collection

    'list of the previous-year mean weights in the population
    Private mcolW0 As VB.Collection

    'list of the kappa values
    Private mcolKappa As VB.Collection

    'list of the lambda values
    Private mcolLambda As VB.Collection

    'list of the delta values
    Private mcolDelta As VB.Collection

    ''' <summary>
    ''' Keeps references to the caller's collections rather than copies. All value collections are
    ''' looked up by the stock ids held in colIdStock.
    ''' </summary>
    Friend Sub fNew(ByRef colIdStock As VB.Collection, ByRef colNameStock As VB.Collection, ByRef colvBWinf As VB.Collection, ByRef colvBk As VB.Collection, ByRef colRec As VB.Collection, ByRef colwR As VB.Collection, ByRef colM As VB.Collection, ByRef colMob As VB.Collection, ByRef colDispersion As VB.Collection, ByRef colB0 As VB.Collection, ByRef colR0 As VB.Collection, ByRef colW0 As VB.Collection)

        mcolIdStock = colIdStock
        mcolNameStock = colNameStock
        mcolvBWinf = colvBWinf
        mcolvBk = colvBk
        mcolRec = colRec
        mcolwR = colwR
        mcolM = colM
        mcolMob = colMob
        mcolDispersion = colDispersion
        mcolB0 = colB0
        mcolR0 = colR0
        mcolW0 = colW0

        ' Must run after the fields are set, since the three calculations read them. Changing the
        ' inputs later does not update kappa, lambda or delta.
        fCalculateKappa()
        fCalculateLambda()
        fCalculateDelta()

    End Sub

    Friend ReadOnly Property fIdStock() As VB.Collection
        Get
            fIdStock = mcolIdStock
        End Get
    End Property

    Friend ReadOnly Property fNameStock() As VB.Collection
        Get
            fNameStock = mcolNameStock
        End Get
    End Property

    Friend ReadOnly Property fvBWinf() As VB.Collection
        Get
            fvBWinf = mcolvBWinf
        End Get
    End Property

    Friend ReadOnly Property fvBk() As VB.Collection
        Get
            fvBk = mcolvBk
        End Get
    End Property

    Friend ReadOnly Property fRec() As VB.Collection
        Get
            fRec = mcolRec
        End Get
    End Property

    Friend ReadOnly Property fwR() As VB.Collection
        Get
            fwR = mcolwR
        End Get
    End Property

    Friend ReadOnly Property fM() As VB.Collection
        Get
            fM = mcolM
        End Get
    End Property

    Friend ReadOnly Property fMob() As VB.Collection
        Get
            fMob = mcolMob
        End Get
    End Property

    Friend ReadOnly Property fDispersion() As VB.Collection
        Get
            fDispersion = mcolDispersion
        End Get
    End Property

    Friend ReadOnly Property fB0() As VB.Collection
        Get
            fB0 = mcolB0
        End Get
    End Property

    Friend ReadOnly Property fR0() As VB.Collection
        Get
            fR0 = mcolR0
        End Get
    End Property

    Friend ReadOnly Property fW0() As VB.Collection
        Get
            fW0 = mcolW0
        End Get
    End Property

    ' is called only in fNew, in order to
    ' generate the kappa-values

    'EXCEL: biol_app!C53
    '4.26 kappa system
    '=EXP(-[k])
    '-------------------------
    Private Sub fCalculateKappa()

        Dim oDKappa As Double 'kappa value for an object

        mcolKappa = New VB.Collection

        For lId As Integer = 1 To mcolIdStock.Count
            ' Uses the id as the lookup. A numeric id is read by Collection as a 1-based position,
            ' not a key. Example: k = 0.2 gives kappa = 0.8187.
            oDKappa = Math.Exp(-mcolvBk(mcolIdStock(lId)))
            ' Keyed by the id as a string. A duplicate id throws, and an empty id list leaves the
            ' collection empty.
            mcolKappa.Add(oDKappa, CStr(mcolIdStock(lId)), Nothing, Nothing)
        Next lId

    End Sub

    Friend ReadOnly Property fkappa() As VB.Collection
        Get
            fkappa = mcolKappa
        End Get
    End Property

    ' is called only in fNew, in order to
    ' generate the lambda-values

    'EXCEL: biol_app!H53
    '4.27 lambda system
    '=(1-EXP(-k))*Linf
    '-------------------------
    Private Sub fCalculateLambda()

        Dim oDLambda As Double 'lambda value for an object

        mcolLambda = New VB.Collection

        For lId As Integer = 1 To mcolIdStock.Count
            ' Equals Winf minus kappa times Winf. Example: k = 0.2 and Winf = 10 give lambda =
            ' 1.813.
            oDLambda = (1 - Math.Exp(-mcolvBk(mcolIdStock(lId)))) * mcolvBWinf(mcolIdStock(lId))
            mcolLambda.Add(oDLambda, CStr(mcolIdStock(lId)), Nothing, Nothing)
        Next lId

    End Sub

    Friend ReadOnly Property flambda() As VB.Collection
        Get
            flambda = mcolLambda
        End Get
    End Property

    ' is called only in fNew, in order to
    ' generate the delta-values

    'EXCEL: biol_app!I53
    '4.29 Delta system
    '=1-EXP(-M)
    '-------------------------
    Private Sub fCalculateDelta()

        Dim oDDelta As Double 'delta value for an object

        mcolDelta = New VB.Collection

        For lId As Integer = 1 To mcolIdStock.Count
            ' For M of zero or more the result lies in [0, 1). Example: M = 0.3 gives delta =
            ' 0.259.
            oDDelta = 1 - Math.Exp(-mcolM(mcolIdStock(lId)))
            mcolDelta.Add(oDDelta, CStr(mcolIdStock(lId)), Nothing, Nothing)
        Next lId

    End Sub

    Friend ReadOnly Property fdelta() As VB.Collection
        Get
            fdelta = mcolDelta
        End Get
    End Property

    ''' <summary>
    ''' Clears only the derived collections and leaves the inputs in place. After this, fkappa,
    ''' flambda and fdelta return Nothing.
    ''' </summary>
    Friend Sub fClose()

        mcolKappa = Nothing
        mcolLambda = Nothing
        mcolDelta = Nothing

    End Sub

End Class
