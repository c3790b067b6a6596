Option Strict Off
Option Explicit On
Imports MSDATASRC
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBEAMPA
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These controls are declared WithEvents, so event handlers can attach to them with Handles
    ''' clauses. Friend access lets other code in the same assembly reach them directly.
    ''' </summary>
    Friend WithEvents lblMPAGen As System.Windows.Forms.Label
    Friend WithEvents lblSimulationGen As System.Windows.Forms.Label
    Friend WithEvents lblEcoGen As System.Windows.Forms.Label
    Friend WithEvents lblEntities As System.Windows.Forms.Label
    Friend WithEvents lblUnitGen As System.Windows.Forms.Label
    Friend WithEvents lblEffort As System.Windows.Forms.Label
    Friend WithEvents txtEffortUnit As System.Windows.Forms.TextBox
    Friend WithEvents lblRow As System.Windows.Forms.Label
    Friend WithEvents lblCol As System.Windows.Forms.Label
    Friend WithEvents lblSummarize As System.Windows.Forms.Label
    Friend WithEvents txtSummarize As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Grid columns are declared as fields as well as living in the grid's column collection. Code
    ''' can therefore refer to a column by name instead of by index, and reordering the columns does
    ''' not change which column each field refers to.
    ''' </summary>
    Friend WithEvents columnNameFleet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnCommTax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnFuel As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnIce As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnOtherDC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnPart As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnNHDmax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnNFDmax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnCompCosts As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnMaintCosts As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnVarEff As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnCrewSize As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnCapital As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnC2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnP2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblMean As System.Windows.Forms.Label
    Friend WithEvents txtMean As System.Windows.Forms.TextBox
    Friend WithEvents columnActivityName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnBeta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnGamma As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnLambda As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnUserMaxNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columny_t0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnr_t0 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents columnpy_t0 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' These menu items are WithEvents for the same reason as the controls above: each Click
    ''' handler binds through a Handles clause on its field.
    ''' </summary>
    Friend WithEvents AlgNineTypeCellsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlgFiveTypeCellsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtPi As System.Windows.Forms.TextBox
    Friend WithEvents lblPi As System.Windows.Forms.Label

    Private mControlPanelDecSep As String

    ''' <summary>
    ''' These use the Visual Basic Collection type. Its indexing starts at 1, not 0, and it can hold
    ''' items under string keys. A duplicate key raises an error instead of replacing the existing
    ''' item.
    ''' </summary>
    Private mcolColorRegimeValues As Collection
    Private mcolColorHabitatValues As Collection
    Private mcolColorDepthValues As Collection
    ''' <summary>
    ''' These object references start as Nothing. Any member access before an instance is assigned
    ''' throws a NullReferenceException.
    ''' </summary>
    Private moMPAGrid As cMPAGrid
    Private moBioParameters As cBioParameters
    Private moEcoParameters As cEcoParameters
    Private moInterMatrix As cInterMatrix
    Private moRecreParameters As cRecreParameters
    Private moBioEcoParameters As cBioEcoParameters
    Private moGeneralParameters As cGeneralParameters

    ''' <summary>
    ''' These arrays are declared without bounds, so they stay Nothing until a ReDim or an
    ''' assignment sizes them. Reading their Length or an element before then fails.
    ''' </summary>
    Private moBiologics() As cBiologic
    Private moBioEcos() As cBioEco
    Private moEconomics() As cEconomic

    ' Field variables
    Private mBeforeCellValue As String
    ''' <summary>
    ''' The captured cell texts are kept as String, so the earlier text of a cell is held exactly as
    ''' the grid showed it.
    ''' </summary>
    Private mBeforeCellInter As String
    Private mBeforeCellInterSF As String
    Private mBeforeCellInterRec As String
    Private mcolColors As Collection

    ''' <summary>
    ''' These two-dimensional arrays are unsized until a ReDim. Visual Basic bounds are inclusive
    ''' upper bounds, so ReDim m(3, 4) gives 4 rows by 5 columns, which is 20 elements.
    ''' </summary>
    Private mmatMPAValues(,) As Integer
    Private mmatMPAQuality(,) As Double
    Private mmatMPADepth(,) As Double
    Private mcolB0 As Collection
    Private mcolW0 As Collection
    Private mcolR0 As Collection
    Private mcolInterStockFleet As Collection
    Private mcolInterRecreation As Collection
    Private mcolPrice As Collection
    Private mcolEffort As Collection
    Private mnRow As Integer
    Private mnCol As Integer
    ''' <summary>
    ''' These Boolean fields start as False. None of them is True until code sets it.
    ''' </summary>
    Private mNewMPAGrid As Boolean
    Private mNewBioPar As Boolean
    Private mNewEcoPar As Boolean
    Private mNewBioEcoPar As Boolean
    Private mNewInterMatrix As Boolean
    Private mNewRecrePar As Boolean
    Private mNewGenPar As Boolean
    ' Array of biological series collections for an specified horizon
    Private mvecBioSeries() As Collection
    ' Array of economic series collections for an specified horizon
    Private mvecEcoSeries() As Collection
    'Array of biological - economic integration series
    Private mvecBioEcoSeries() As Collection

    ''' <summary>
    ''' This Double starts at 0.0 until it is assigned.
    ''' </summary>
    Private mPi As Double

    ' Named like their enumerations, so that Me.typeMPA.GetType and the like give the enum type.
    Private typeMPA As typeMPA
    ''' <summary>
    ''' Each enum-typed field starts at the underlying value 0, whether or not its enumeration names
    ''' that value.
    ''' </summary>
    Private entities As entities
    Private outputData As outputData
    Private regimeValues As regimeValues
    Private habitatValues As habitatValues
    Private depthValues As depthValues

End Class
