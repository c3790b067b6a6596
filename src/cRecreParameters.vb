' Bundles the recreation inputs as separate collections: per-activity parameters and starting
' values, per-producer cost and capital values, and the interaction collection. fNew stores each
' collection by reference. The properties return those same collections, and fClose drops every
' reference. Nothing is computed, validated or matched between collections here.
Option Strict Off
Option Explicit On
Public Class cRecreParameters

    Private mcolIdActivity As Collection 'List of identifiers for the activities
    Private mcolNameActivity As Collection 'List of names for the activities
    Private mcolBetaConsumer As Collection 'List of values for the parameter Beta
    Private mcolGammaConsumer As Collection 'List of values for the parameter Gamma
    Private mcolLambdaConsumer As Collection 'List of values for the parameter Lambda => user max number of individuals
    Private mcolUserMaxNumber As Collection 'List of values for the max number of individuals involved in the activity as consumers
    ''' <summary>
    ''' These are starting values. cRecreation.fCalculater_t multiplies r(0) by the previous y to
    ''' get r(T).
    ''' </summary>
    Private mcoly_t0 As Collection ' list of y(0) for each recreational activitie
    Private mcolr_t0 As Collection 'list of r(0) for each recreational activitie
    Private mcolpy_t0 As Collection 'list of py(0) for each recreational activities
    ''' <summary>
    ''' The producer collections are stored as received. Nothing here ties their entries to the
    ''' activity collections.
    ''' </summary>
    Private mcolNameProducer As Collection
    Private mcolIdProducer As Collection
    Private mcolc1rProducer As Collection
    Private mcolc2rProducer As Collection
    Private mcolc21rProducer As Collection
    Private mcolc22rProducer As Collection
    Private mcolc23rProducer As Collection
    ''' <summary>
    ''' Exposed through fNODProducer.
    ''' </summary>
    Private mcolNOD As Collection
    Private mcolc4rProducer As Collection
    Private mcolc5rProducer As Collection
    Private mcolRecCapital As Collection
    Private mcolMainActivity As Collection
    Private mcolRevSecondActivities As Collection
    Private mcolInterRecreation As Collection 'Collection of interactions of activities with each stock of fishes

    ''' <summary>
    ''' Argument order differs from field order: colIdProducer comes before colNameProducer.
    ''' References are kept, not copies, so later changes the caller makes to any collection show
    ''' through the properties. A Nothing argument is stored without complaint.
    ''' </summary>
    Friend Sub fNew(ByRef colIdActivity As Collection, ByRef colNameActivity As Collection, ByRef colBeta As Collection, ByRef colGamma As Collection, ByRef colLambda As Collection, ByRef colUserMaxNumber As Collection, ByRef coly_t0 As Collection, ByRef colr_t0 As Collection, ByRef colpy_t0 As Collection, ByRef colIdProducer As Collection, ByRef colNameProducer As Collection, ByRef colc1r As Collection, ByRef colc2r As Collection, ByRef colc21r As Collection, ByRef colc22r As Collection, ByRef colc23r As Collection, ByRef colNOD As Collection, ByRef colc4r As Collection, ByRef colc5r As Collection, ByRef colRecCapital As Collection, ByRef colMainActivity As Collection, ByRef colRevSecondActivities As Collection, ByRef colInterRecreation As Collection)

        mcolIdActivity = colIdActivity
        mcolNameActivity = colNameActivity
        mcolBetaConsumer = colBeta
        mcolGammaConsumer = colGamma
        mcolLambdaConsumer = colLambda
        mcolUserMaxNumber = colUserMaxNumber
        mcoly_t0 = coly_t0
        mcolr_t0 = colr_t0
        mcolpy_t0 = colpy_t0
        mcolIdProducer = colIdProducer
        mcolNameProducer = colNameProducer
        mcolc1rProducer = colc1r
        mcolc2rProducer = colc2r
        mcolc21rProducer = colc21r
        mcolc22rProducer = colc22r
        mcolc23rProducer = colc23r
        mcolNOD = colNOD
        mcolc4rProducer = colc4r
        mcolc5rProducer = colc5r
        mcolRecCapital = colRecCapital
        mcolMainActivity = colMainActivity
        mcolRevSecondActivities = colRevSecondActivities
        mcolInterRecreation = colInterRecreation

    End Sub

#Region "Declaration of public properties"

    ''' <summary>
    ''' Each property returns the stored collection itself, so items added or removed through it
    ''' change this object's data.
    ''' </summary>
    Friend ReadOnly Property fIdActivity() As Collection
        Get
            fIdActivity = mcolIdActivity
        End Get
    End Property

    Friend ReadOnly Property fNameActivity() As Collection
        Get
            fNameActivity = mcolNameActivity
        End Get
    End Property

    Friend ReadOnly Property fbetaConsumer() As Collection
        Get
            fbetaConsumer = mcolBetaConsumer
        End Get
    End Property

    Friend ReadOnly Property fgammaConsumer() As Collection
        Get
            fgammaConsumer = mcolGammaConsumer
        End Get
    End Property

    Friend ReadOnly Property flambdaConsumer() As Collection
        Get
            flambdaConsumer = mcolLambdaConsumer
        End Get
    End Property

    Friend ReadOnly Property fUserMaxNumber() As Collection
        Get
            fUserMaxNumber = mcolUserMaxNumber
        End Get
    End Property

    Friend ReadOnly Property fy_t0() As Collection
        Get
            fy_t0 = mcoly_t0
        End Get
    End Property

    Friend ReadOnly Property fr_t0() As Collection
        Get
            fr_t0 = mcolr_t0
        End Get
    End Property

    Friend ReadOnly Property fpy_t0() As Collection
        Get
            fpy_t0 = mcolpy_t0
        End Get
    End Property

    Friend ReadOnly Property fIdProducer() As Collection
        Get
            fIdProducer = mcolIdProducer
        End Get
    End Property

    Friend ReadOnly Property fNameProducer() As Collection
        Get
            fNameProducer = mcolNameProducer
        End Get
    End Property

    Friend ReadOnly Property fc1rProducer() As Collection
        Get
            fc1rProducer = mcolc1rProducer
        End Get
    End Property

    Friend ReadOnly Property fc2rProducer() As Collection
        Get
            fc2rProducer = mcolc2rProducer
        End Get
    End Property

    Friend ReadOnly Property fc21rProducer() As Collection
        Get
            fc21rProducer = mcolc21rProducer
        End Get
    End Property

    Friend ReadOnly Property fc22rProducer() As Collection
        Get
            fc22rProducer = mcolc22rProducer
        End Get
    End Property

    Friend ReadOnly Property fc23rProducer() As Collection
        Get
            fc23rProducer = mcolc23rProducer
        End Get
    End Property

    ''' <summary>
    ''' Exposes mcolNOD under a producer-style name.
    ''' </summary>
    Friend ReadOnly Property fNODProducer() As Collection
        Get
            fNODProducer = mcolNOD
        End Get
    End Property

    Friend ReadOnly Property fc4rProducer() As Collection
        Get
            fc4rProducer = mcolc4rProducer
        End Get
    End Property

    Friend ReadOnly Property fc5rProducer() As Collection
        Get
            fc5rProducer = mcolc5rProducer
        End Get
    End Property

    Friend ReadOnly Property fRecCapital() As Collection
        Get
            fRecCapital = mcolRecCapital
        End Get
    End Property

    Friend ReadOnly Property fMainActivity() As Collection
        Get
            fMainActivity = mcolMainActivity
        End Get
    End Property

    Friend ReadOnly Property fRevSecondActivities() As Collection
        Get
            fRevSecondActivities = mcolRevSecondActivities
        End Get
    End Property

    ''' <summary>
    ''' Returns the collection of activity-stock interactions exactly as passed to fNew.
    ''' </summary>
    Friend ReadOnly Property fInterRecreation() As Collection
        Get
            fInterRecreation = mcolInterRecreation
        End Get
    End Property

#End Region

    ''' <summary>
    ''' After this call every property returns Nothing. The collections themselves are not cleared,
    ''' so other holders keep their contents.
    ''' </summary>
    Friend Sub fClose()

        mcolIdActivity = Nothing
        mcolNameActivity = Nothing
        mcolBetaConsumer = Nothing
        mcolGammaConsumer = Nothing
        mcolLambdaConsumer = Nothing
        mcolUserMaxNumber = Nothing
        mcoly_t0 = Nothing
        mcolr_t0 = Nothing
        mcolpy_t0 = Nothing
        mcolIdProducer = Nothing
        mcolNameProducer = Nothing
        mcolc1rProducer = Nothing
        mcolc2rProducer = Nothing
        mcolc21rProducer = Nothing
        mcolc22rProducer = Nothing
        mcolc23rProducer = Nothing
        mcolNOD = Nothing
        mcolc4rProducer = Nothing
        mcolc5rProducer = Nothing
        mcolRecCapital = Nothing
        mcolMainActivity = Nothing
        mcolRevSecondActivities = Nothing
        mcolInterRecreation = Nothing

    End Sub

End Class
