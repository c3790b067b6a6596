' Holds the run-wide settings: horizon, stochasticity, opportunity cost, discount rate and
' effort-units text. They are set once in fNew and are only read afterward.
Option Strict Off
Option Explicit On
Public Class cGeneralParameters

    Private mHorizon As Integer
    Private mStocasticity As Integer
    Private mOppC As Double
    Private mDisc As Double
    Private mEffortUnits As String

    ''' <summary>
    ''' This is the only place the values are set. Before it runs, each property returns its type's
    ''' default value.
    ''' </summary>
    Friend Sub fNew(ByVal horizon As Integer, ByVal stocasticity As Integer, ByVal oppC As Double, ByVal disc As Double, ByVal effortUnits As String)

        mHorizon = horizon
        mStocasticity = stocasticity
        mOppC = oppC
        mDisc = disc
        mEffortUnits = effortUnits

    End Sub

#Region "Declaration of public properties"

    Friend ReadOnly Property fHorizon() As Integer
        Get
            fHorizon = mHorizon
        End Get
    End Property
    Friend ReadOnly Property fStocasticity() As Integer
        Get
            fStocasticity = mStocasticity
        End Get
    End Property
    Friend ReadOnly Property fOppC() As Double
        Get
            fOppC = mOppC
        End Get
    End Property
    Friend ReadOnly Property fDisc() As Double
        Get
            fDisc = mDisc
        End Get
    End Property
    Friend ReadOnly Property fEffortUnits() As String
        Get
            fEffortUnits = mEffortUnits
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Holds no references that need releasing, so this does nothing.
    ''' </summary>
    Friend Sub fClose()
    End Sub

End Class
