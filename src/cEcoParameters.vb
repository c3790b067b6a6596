''' <summary>
''' Holds per-fleet economic inputs as Collections handed in once through fNew and read back through
''' matching read-only properties. It also holds one Double returned by fTradition and a collection
''' mc2 that only the fc2 property fills. cEconomic reads these collections with Item(fleetId), so
''' each must be keyed by fleet id. fIdFleet is read with the 1-based position text "1", "2", ... as
''' key, and its Count sets the fleet count. fClose drops the references so the collections can be
''' released.
''' </summary>
Public Class cEcoParameters
    Private mcolIdFleet As Collection
    Private mcolNameFleet As Collection
    Private mcolComTax As Collection
    Private mcolFuel As Collection
    Private mcolIce As Collection
    Private mcolOtherDC As Collection
    Private mcolPart As Collection
    Private mcolNHDMax As Collection
    Private mcolNFDMax As Collection
    Private mcolCompCosts As Collection
    Private mcolMaintCosts As Collection
    Private mcolVarEff As Collection
    Private mcolCrewSize As Collection
    ''' <summary>
    ''' Scalar shared by all fleets, returned by fTradition, unlike the per-fleet collections.
    ''' </summary>
    Private mOmega As Double
    Private mcolPrice As Collection
    Private mcolK As Collection
    Private mcolSecondSpecieCatch As Collection
    Private mcolSecondSpeciePrice As Collection
    Private mcolEffort As Collection
    ''' <summary>
    ''' Not set by fNew; stays Nothing until assigned through the fc2 setter.
    ''' </summary>
    Private mc2 As Collection

    ''' <summary>
    ''' Copies only references: each field points to the caller's Collection, so items the caller
    ''' later adds or removes are seen here. Parameter order differs from field order (price comes
    ''' before omega), so callers must follow the signature, not the field list.
    ''' </summary>
    Friend Sub fNew(ByRef colIdFleet As Collection, ByRef colNameFleet As Collection, ByRef colComTax As Collection, ByRef colFuel As Collection, ByRef colIce As Collection, ByRef colOtherDC As Collection, ByRef colPart As Collection, ByRef colNHDMax As Collection, ByRef colNFDMax As Collection, ByRef colCompCosts As Collection, ByRef colMaintCosts As Collection, ByRef colVarEff As Collection, ByRef colCrewSize As Collection, ByRef colPrice As Collection, ByVal omega As Double, ByRef colK As Collection, ByRef colSecondSpecieCatch As Collection, ByRef colSecondSpeciePrice As Collection, ByRef colEffort As Collection)
        mcolIdFleet = colIdFleet
        mcolNameFleet = colNameFleet
        mcolComTax = colComTax
        mcolFuel = colFuel
        mcolIce = colIce
        mcolOtherDC = colOtherDC
        mcolPart = colPart
        mcolNHDMax = colNHDMax
        mcolNFDMax = colNFDMax
        mcolCompCosts = colCompCosts
        mcolMaintCosts = colMaintCosts
        mcolVarEff = colVarEff
        mcolCrewSize = colCrewSize
        mcolPrice = colPrice
        mOmega = omega
        mcolK = colK
        mcolSecondSpecieCatch = colSecondSpecieCatch
        mcolSecondSpeciePrice = colSecondSpeciePrice
        mcolEffort = colEffort

    End Sub

    Friend ReadOnly Property fIdFleet() As Collection
        Get
            Return mcolIdFleet
        End Get
    End Property

    Friend ReadOnly Property fNameFleet() As Collection
        Get
            Return mcolNameFleet
        End Get
    End Property

    Friend ReadOnly Property fComTax() As Collection
        Get
            Return mcolComTax
        End Get
    End Property

    Friend ReadOnly Property fFuel() As Collection
        Get
            Return mcolFuel
        End Get
    End Property

    Friend ReadOnly Property fIce() As Collection
        Get
            Return mcolIce
        End Get
    End Property

    Friend ReadOnly Property fOtherDC() As Collection
        Get
            Return mcolOtherDC
        End Get
    End Property

    Friend ReadOnly Property fPart() As Collection
        Get
            Return mcolPart
        End Get
    End Property

    Friend ReadOnly Property fNHDMax() As Collection
        Get
            Return mcolNHDMax
        End Get
    End Property

    Friend ReadOnly Property fNFDMax() As Collection
        Get
            Return mcolNFDMax
        End Get
    End Property

    Friend ReadOnly Property fCompCosts() As Collection
        Get
            Return mcolCompCosts
        End Get
    End Property

    Friend ReadOnly Property fMaintCosts() As Collection
        Get
            Return mcolMaintCosts
        End Get
    End Property

    Friend ReadOnly Property fVarEff() As Collection
        Get
            Return mcolVarEff
        End Get
    End Property

    Friend ReadOnly Property fCrewSize() As Collection
        Get
            Return mcolCrewSize
        End Get
    End Property

    Friend ReadOnly Property fPrice() As Collection
        Get
            Return mcolPrice
        End Get
    End Property

    ''' <summary>
    ''' Exposes mOmega under a different name; cEconomic passes it to fCalculateE and
    ''' fRedistributeEffort.
    ''' </summary>
    Friend ReadOnly Property fTradition() As Double
        Get
            Return mOmega
        End Get
    End Property

    Friend ReadOnly Property fK() As Collection
        Get
            Return mcolK
        End Get
    End Property

    Friend ReadOnly Property fCatch2() As Collection
        Get
            Return mcolSecondSpecieCatch
        End Get
    End Property

    Friend ReadOnly Property fPrice2() As Collection
        Get
            Return mcolSecondSpeciePrice
        End Get
    End Property

    Friend ReadOnly Property fEffort() As Collection
        Get
            Return mcolEffort
        End Get
    End Property

    ''' <summary>
    ''' The only writable collection. cEconomic.fCalculateVars reads fc2.Item(fleetId) for every
    ''' fleet, so it must be assigned, keyed by fleet id, before that call.
    ''' </summary>
    Friend Property fc2() As Collection
        Get
            Return mc2
        End Get
        Set(ByVal Value As Collection)
            mc2 = Value
        End Set
    End Property


    ''' <summary>
    ''' Clears the collection references set by fNew. mc2 and mOmega are left as they are, so fc2
    ''' and fTradition still return their values after closing.
    ''' </summary>
    Friend Sub fClose()
        mcolIdFleet = Nothing
        mcolNameFleet = Nothing
        mcolComTax = Nothing
        mcolFuel = Nothing
        mcolIce = Nothing
        mcolOtherDC = Nothing
        mcolPart = Nothing
        mcolNHDMax = Nothing
        mcolNFDMax = Nothing
        mcolCompCosts = Nothing
        mcolMaintCosts = Nothing
        mcolVarEff = Nothing
        mcolCrewSize = Nothing
        mcolPrice = Nothing
        mcolK = Nothing
        mcolSecondSpecieCatch = Nothing
        mcolSecondSpeciePrice = Nothing
        mcolEffort = Nothing
    End Sub
End Class
