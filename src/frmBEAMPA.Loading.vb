' Prepares the main form when it loads and releases its state when done. The Load handler shows
' only the MPA and input-parameter panels, records the user's decimal separator, then rebuilds the
' thread cultures so numbers use a comma decimal and a dot group separator. It ends by calling
' fNew, which resets everything for a new session: it creates the working collections, configures
' controls, fills the eight-entry colour table, disables input, apply and simulation actions, and
' clears the change flags. fClose drops those references, and fNew is the only code here that
' creates the collections and the series form again.
Partial Public Class frmBEAMPA
    Inherits System.Windows.Forms.Form

#Region "variables"

    ''' <summary>
    ''' Declared WithEvents, so any Handles clauses on this field follow whichever frmSeries
    ''' instance is currently assigned, and stop when it is set to Nothing.
    ''' </summary>
    Private WithEvents mfrmSeries As frmSeries

#End Region

#Region "methods"

#Region "Loading"
    Private Sub frmBEAMPA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only the MPA and input-parameter panels start visible; every output, chart and parameter
        ' panel stays hidden until later steps show it.
        Me.grpMPA.Visible = True
        Me.grpInputPar.Visible = True
        Me.grpOutputPar.Visible = False
        Me.grpChart.Visible = False
        Me.grpEcoPar.Visible = False
        Me.grpBioPar.Visible = False
        Me.grpEffortGrid.Visible = False
        Me.grpInterMatrix.Visible = False
        Me.grpRecreation.Visible = False
        Me.grpBioEcoPar.Visible = False

        'keep the control panel decimal separator
        mControlPanelDecSep = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator

        'we don't want a specific thread culture
        System.Threading.Thread.CurrentThread.CurrentCulture = _
        New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentCulture.ToString, False)
        'change default separators
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator = ","
        ' The decimal separator is read before the culture is replaced; read afterwards it would
        ' always be ",". Passing False to CultureInfo ignores the user's Control Panel overrides,
        ' so the forced separators here apply to every machine.
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberGroupSeparator = "."
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyDecimalSeparator = ","
        System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.CurrencyGroupSeparator = "."

        ' Set the thread UI culture
        System.Threading.Thread.CurrentThread.CurrentUICulture = _
        New System.Globalization.CultureInfo(System.Globalization.CultureInfo.CurrentUICulture.ToString, False)
        'change default UICulture separators
        System.Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat.NumberDecimalSeparator = ","
        ' The UI culture gets the same separators, so formatting through either culture gives
        ' output such as 1.234,5.
        System.Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat.NumberGroupSeparator = "."
        System.Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat.CurrencyDecimalSeparator = ","
        System.Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat.CurrencyGroupSeparator = "."

        'begin app
        fNew()


    End Sub

    Private Sub fNew()
        ' These collections must exist before fGenerateColors and anything else that fills them,
        ' because fClose leaves them as Nothing.
        mcolColorRegimeValues = New Collection
        mcolColorHabitatValues = New Collection
        mcolColorDepthValues = New Collection
        mcolColors = New Collection
        mcolB0 = New Collection
        mcolW0 = New Collection
        mcolR0 = New Collection
        mcolInterStockFleet = New Collection
        mcolInterRecreation = New Collection
        mcolPrice = New Collection
        mcolEffort = New Collection

        ' add filters 
        opfLoadInput.Filter = FILE_TYPES
        ' Both dialogs share FILE_TYPES, so files can be opened in the same formats they are saved
        ' in.
        svfSaveInput.Filter = FILE_TYPES

        fUnable()

        ' Set after fUnable so that, whatever that call leaves, the input and general panels end
        ' up visible.
        Me.grpInputPar.Visible = True
        Me.grpGeneral.Visible = True

        fConfigControls()
        fSetColorValues()

        fLoadList()

        fConfigResize()
        fConfigFonts()

        'generates colors
        fGenerateColors()

        'configurations
        btnChangeColor.Visible = False

        'disable actions that must wait for apply
        fEnabledInputButtons(False)

        ' disable simulation
        Me.SimulationToolStripButton.Enabled = False
        ' Both the toolbar button and the menu item are disabled, so neither can start a run from
        ' the fresh state.
        Me.RunToolStripMenuItem.Enabled = False

        Me.stlInformation.Text = "Ready" ' Now we can run a new simulation.

        'initialise variables data grid was changed
        mNewMPAGrid = False
        ' Clearing every change flag means no grid or parameter set counts as edited at the start
        ' of a session.
        mNewBioPar = False
        mNewEcoPar = False
        mNewBioEcoPar = False
        mNewInterMatrix = False
        mNewRecrePar = False
        mNewGenPar = False

        ' Disable apply buttons
        fDisabledApplyButtons()

        ' create a new form
        Me.mfrmSeries = New frmSeries

    End Sub

    'view
    Private Sub fEnabledInputButtons(ByVal trueOrFalse As Boolean)

        ' Called with False from fNew so the seven input editors stay locked until the parameters
        ' are applied.
        btnMPAGrid.Enabled = trueOrFalse
        btnBioPar.Enabled = trueOrFalse
        btnEcoPar.Enabled = trueOrFalse
        btnInterMatrix.Enabled = trueOrFalse
        btnBioEcoPar.Enabled = trueOrFalse
        btnEffortGrid.Enabled = trueOrFalse
        btnRecreaEcoPar.Enabled = trueOrFalse

    End Sub

    'view
    Private Sub fDisabledApplyButtons()

        btnApplyGrid.Enabled = False
        btnApplyMPA.Enabled = False
        btnApplyStock.Enabled = False
        btnApplyIniBio.Enabled = False
        btnApplyBioPar.Enabled = False
        btnApplyFleets.Enabled = False
        btnApplyEcoPar.Enabled = False
        btnApplyInterMatrix.Enabled = False
        btnApplyFleetEffort.Enabled = False
        btnApplyIniEffort.Enabled = False
        btnApplyBioEcoPar.Enabled = False
        btnApplyRecrPar.Enabled = False
        btnApplyGenPar.Enabled = False

        ' btnShow is switched off together with the apply buttons, so no result can be shown again
        ' before new input is applied.
        btnShow.Enabled = False ' execute again

    End Sub

    ''' <summary>
    ''' Fills mcolColors with eight named entries, each a Collection keyed "R", "G" and "B" holding
    ''' 0 to 255 components; for example mcolColors("ORANGE")("G") returns 128. Keys must be unique,
    ''' and a Collection rejects a duplicate key with an error, so this relies on fNew creating a
    ''' fresh mcolColors before each call.
    ''' </summary>
    Private Sub fGenerateColors()

        Dim colColor As Collection

        colColor = New Collection
        colColor.Add(255, "R")
        colColor.Add(0, "G")
        colColor.Add(0, "B")
        mcolColors.Add(colColor, "RED")
        ' Setting the local to Nothing only drops this variable; the entry just added stays in
        ' mcolColors, and the next colour gets a new Collection.
        colColor = Nothing

        colColor = New Collection
        colColor.Add(0, "R")
        colColor.Add(0, "G")
        colColor.Add(255, "B")
        mcolColors.Add(colColor, "BLUE")
        colColor = Nothing

        colColor = New Collection
        colColor.Add(0, "R")
        colColor.Add(255, "G")
        colColor.Add(0, "B")
        mcolColors.Add(colColor, "GREEN")
        colColor = Nothing

        colColor = New Collection
        colColor.Add(255, "R")
        colColor.Add(128, "G")
        colColor.Add(0, "B")
        mcolColors.Add(colColor, "ORANGE")
        colColor = Nothing

        colColor = New Collection
        colColor.Add(255, "R")
        colColor.Add(0, "G")
        colColor.Add(255, "B")
        mcolColors.Add(colColor, "MAGENTA")
        colColor = Nothing

        colColor = New Collection
        colColor.Add(0, "R")
        colColor.Add(255, "G")
        colColor.Add(255, "B")
        mcolColors.Add(colColor, "CYAN")
        colColor = Nothing

        colColor = New Collection
        colColor.Add(0, "R")
        colColor.Add(128, "G")
        colColor.Add(0, "B")
        mcolColors.Add(colColor, "DARKGREEN")
        colColor = Nothing

        colColor = New Collection
        colColor.Add(0, "R")
        colColor.Add(0, "G")
        colColor.Add(128, "B")
        mcolColors.Add(colColor, "DARKBLUE")
        colColor = Nothing

    End Sub

    Private Sub fClose()

        ' After this, the collections and mfrmSeries stay Nothing until fNew runs again, so any
        ' code that uses them in between gets Nothing.
        moMPAGrid = Nothing
        moBioParameters = Nothing
        moEcoParameters = Nothing
        moInterMatrix = Nothing
        moRecreParameters = Nothing
        moBioEcoParameters = Nothing
        moGeneralParameters = Nothing

        'release local variables
        mcolColorRegimeValues = Nothing
        mcolColorHabitatValues = Nothing
        mcolColorDepthValues = Nothing
        mcolColors = Nothing
        mcolB0 = Nothing
        mcolW0 = Nothing
        mcolR0 = Nothing
        mcolInterStockFleet = Nothing
        mcolInterRecreation = Nothing
        mcolPrice = Nothing
        mcolEffort = Nothing

        moBiologics = Nothing
        moBioEcos = Nothing
        moEconomics = Nothing

        mfrmSeries = Nothing

    End Sub


#End Region


#End Region

End Class
