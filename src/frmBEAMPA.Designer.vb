Partial Class frmBEAMPA
    Inherits System.Windows.Forms.Form

    'NOTA: il design della procedura che segue è richiesto da Progettazione Windows Form
    'Può essere modificata tramite Progettazione Windows Form.  
    'Non modificarla utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBEAMPA))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grpMPA = New System.Windows.Forms.GroupBox()
        Me.txtMean = New System.Windows.Forms.TextBox()
        Me.lblMean = New System.Windows.Forms.Label()
        Me.btnApplyGrid = New System.Windows.Forms.Button()
        Me.btnChangeColor = New System.Windows.Forms.Button()
        Me.btnApplyMPA = New System.Windows.Forms.Button()
        Me.cmbTypeValuesMPA = New System.Windows.Forms.ComboBox()
        Me.lblTypeValues = New System.Windows.Forms.Label()
        Me.cmbTypeMPA = New System.Windows.Forms.ComboBox()
        Me.lblType = New System.Windows.Forms.Label()
        Me.dgvValuesMPA = New System.Windows.Forms.DataGridView()
        Me.clrTypeValuesMPA = New System.Windows.Forms.ColorDialog()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InputToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutputToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChartToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SimulationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlgNineTypeCellsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlgFiveTypeCellsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BEAMPAHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlbMain = New System.Windows.Forms.ToolStrip()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.InputToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OutputToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SimulationToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.grpInputPar = New System.Windows.Forms.GroupBox()
        Me.btnBioEcoPar = New System.Windows.Forms.Button()
        Me.btnRecreaEcoPar = New System.Windows.Forms.Button()
        Me.btnGeneral = New System.Windows.Forms.Button()
        Me.btnInterMatrix = New System.Windows.Forms.Button()
        Me.btnEffortGrid = New System.Windows.Forms.Button()
        Me.btnBioPar = New System.Windows.Forms.Button()
        Me.btnEcoPar = New System.Windows.Forms.Button()
        Me.btnMPAGrid = New System.Windows.Forms.Button()
        Me.grpOutputPar = New System.Windows.Forms.GroupBox()
        Me.btnChart = New System.Windows.Forms.Button()
        Me.btnTable = New System.Windows.Forms.Button()
        Me.grpChart = New System.Windows.Forms.GroupBox()
        Me.chkAddCells = New System.Windows.Forms.CheckBox()
        Me.dgvChart = New System.Windows.Forms.DataGridView()
        Me.btnShowChart = New System.Windows.Forms.Button()
        Me.btnSeries = New System.Windows.Forms.Button()
        Me.txtIniHorizon = New System.Windows.Forms.TextBox()
        Me.txtFiHorizon = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.chrtSeries = New AxMSChart20Lib.AxMSChart()
        Me.grpEcoPar = New System.Windows.Forms.GroupBox()
        Me.lblEcoMatrix = New System.Windows.Forms.Label()
        Me.btnApplyFleets = New System.Windows.Forms.Button()
        Me.txtOmega = New System.Windows.Forms.TextBox()
        Me.lblOmega = New System.Windows.Forms.Label()
        Me.btnApplyEcoPar = New System.Windows.Forms.Button()
        Me.dgvEcoMatrix = New System.Windows.Forms.DataGridView()
        Me.dgvValuesEco = New System.Windows.Forms.DataGridView()
        Me.columnNameFleet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnCommTax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnFuel = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnIce = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnOtherDC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnPart = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnNHDmax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnNFDmax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnCompCosts = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnMaintCosts = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnVarEff = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnCrewSize = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnCapital = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnC2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnP2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grpRecreation = New System.Windows.Forms.GroupBox()
        Me.btnApplyRecrPar = New System.Windows.Forms.Button()
        Me.lblProducersRecr = New System.Windows.Forms.Label()
        Me.lblConsumersRecr = New System.Windows.Forms.Label()
        Me.dgvProducersRecr = New System.Windows.Forms.DataGridView()
        Me.columnName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnc1r = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnc21r = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnc22r = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnc23r = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnNOD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnc4r = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnc5r = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnRecCapital = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnMainActivity = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnRevSecondActivities = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvConsumersRecr = New System.Windows.Forms.DataGridView()
        Me.columnActivityName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnBeta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnGamma = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnLambda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnUserMaxNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columny_t0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnr_t0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columnpy_t0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grpBioPar = New System.Windows.Forms.GroupBox()
        Me.txtSummarize = New System.Windows.Forms.TextBox()
        Me.lblSummarize = New System.Windows.Forms.Label()
        Me.btnApplyIniBio = New System.Windows.Forms.Button()
        Me.btnApplyStock = New System.Windows.Forms.Button()
        Me.cmbIniConditionsBio = New System.Windows.Forms.ComboBox()
        Me.btnApplyBioPar = New System.Windows.Forms.Button()
        Me.dgvIniConditionsBio = New System.Windows.Forms.DataGridView()
        Me.dgvValuesBio = New System.Windows.Forms.DataGridView()
        Me.columName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columvBWinf = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columvBk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columAgeRec = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columWR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colummob = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.columDispersion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.opfLoadInput = New System.Windows.Forms.OpenFileDialog()
        Me.grpEffortGrid = New System.Windows.Forms.GroupBox()
        Me.btnApplyFleetEffort = New System.Windows.Forms.Button()
        Me.cmbIniEffort = New System.Windows.Forms.ComboBox()
        Me.btnApplyIniEffort = New System.Windows.Forms.Button()
        Me.dgvEffortGrid = New System.Windows.Forms.DataGridView()
        Me.grpInterMatrix = New System.Windows.Forms.GroupBox()
        Me.lblInterFleet = New System.Windows.Forms.Label()
        Me.lblInterStock = New System.Windows.Forms.Label()
        Me.dgvInterStockFleet = New System.Windows.Forms.DataGridView()
        Me.lblProduct = New System.Windows.Forms.Label()
        Me.lblProducerName = New System.Windows.Forms.Label()
        Me.dgvInterRecreation = New System.Windows.Forms.DataGridView()
        Me.btnApplyInterMatrix = New System.Windows.Forms.Button()
        Me.dgvInterMatrix = New System.Windows.Forms.DataGridView()
        Me.cmbColumnType = New System.Windows.Forms.ComboBox()
        Me.cmbRowType = New System.Windows.Forms.ComboBox()
        Me.grpBioEcoPar = New System.Windows.Forms.GroupBox()
        Me.lblFleet = New System.Windows.Forms.Label()
        Me.lblStock = New System.Windows.Forms.Label()
        Me.lblParameter = New System.Windows.Forms.Label()
        Me.btnApplyBioEcoPar = New System.Windows.Forms.Button()
        Me.dgvBioEcoPar = New System.Windows.Forms.DataGridView()
        Me.grpTable = New System.Windows.Forms.GroupBox()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.cmbTime = New System.Windows.Forms.ComboBox()
        Me.cmbTypeOfData = New System.Windows.Forms.ComboBox()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.dgvTable = New System.Windows.Forms.DataGridView()
        Me.grpGeneral = New System.Windows.Forms.GroupBox()
        Me.lblRow = New System.Windows.Forms.Label()
        Me.lblCol = New System.Windows.Forms.Label()
        Me.txtEffortUnit = New System.Windows.Forms.TextBox()
        Me.lblEffort = New System.Windows.Forms.Label()
        Me.lblUnitGen = New System.Windows.Forms.Label()
        Me.lblSimulationGen = New System.Windows.Forms.Label()
        Me.lblEcoGen = New System.Windows.Forms.Label()
        Me.lblEntities = New System.Windows.Forms.Label()
        Me.lblMPAGen = New System.Windows.Forms.Label()
        Me.txtProdNumber = New System.Windows.Forms.TextBox()
        Me.txtActivityNumber = New System.Windows.Forms.TextBox()
        Me.lblProducerNumber = New System.Windows.Forms.Label()
        Me.lblActivityNumber = New System.Windows.Forms.Label()
        Me.txtFleetNumber = New System.Windows.Forms.TextBox()
        Me.txtStockNumber = New System.Windows.Forms.TextBox()
        Me.lblFleetNumber = New System.Windows.Forms.Label()
        Me.lblStockNumber = New System.Windows.Forms.Label()
        Me.txtAreaSize = New System.Windows.Forms.TextBox()
        Me.lblAreaSize = New System.Windows.Forms.Label()
        Me.txtColDim = New System.Windows.Forms.TextBox()
        Me.lblX = New System.Windows.Forms.Label()
        Me.txtRowDim = New System.Windows.Forms.TextBox()
        Me.lblGridDim = New System.Windows.Forms.Label()
        Me.btnApplyGenPar = New System.Windows.Forms.Button()
        Me.txtStocasticity = New System.Windows.Forms.TextBox()
        Me.lblStocasticity = New System.Windows.Forms.Label()
        Me.txtHorizon = New System.Windows.Forms.TextBox()
        Me.lblHorizon = New System.Windows.Forms.Label()
        Me.txtDisc = New System.Windows.Forms.TextBox()
        Me.txtOppC = New System.Windows.Forms.TextBox()
        Me.lblDisc = New System.Windows.Forms.Label()
        Me.lblOppC = New System.Windows.Forms.Label()
        Me.svfSaveInput = New System.Windows.Forms.SaveFileDialog()
        Me.sttInformation = New System.Windows.Forms.StatusStrip()
        Me.stlInformation = New System.Windows.Forms.ToolStripStatusLabel()
        Me.txtPi = New System.Windows.Forms.TextBox()
        Me.lblPi = New System.Windows.Forms.Label()
        Me.grpMPA.SuspendLayout()
        CType(Me.dgvValuesMPA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuMain.SuspendLayout()
        Me.tlbMain.SuspendLayout()
        Me.grpInputPar.SuspendLayout()
        Me.grpOutputPar.SuspendLayout()
        Me.grpChart.SuspendLayout()
        CType(Me.dgvChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chrtSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEcoPar.SuspendLayout()
        CType(Me.dgvEcoMatrix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvValuesEco, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRecreation.SuspendLayout()
        CType(Me.dgvProducersRecr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvConsumersRecr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBioPar.SuspendLayout()
        CType(Me.dgvIniConditionsBio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvValuesBio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEffortGrid.SuspendLayout()
        CType(Me.dgvEffortGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpInterMatrix.SuspendLayout()
        CType(Me.dgvInterStockFleet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvInterRecreation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvInterMatrix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBioEcoPar.SuspendLayout()
        CType(Me.dgvBioEcoPar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTable.SuspendLayout()
        CType(Me.dgvTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpGeneral.SuspendLayout()
        Me.sttInformation.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpMPA
        '
        Me.grpMPA.Controls.Add(Me.txtMean)
        Me.grpMPA.Controls.Add(Me.lblMean)
        Me.grpMPA.Controls.Add(Me.btnApplyGrid)
        Me.grpMPA.Controls.Add(Me.btnChangeColor)
        Me.grpMPA.Controls.Add(Me.btnApplyMPA)
        Me.grpMPA.Controls.Add(Me.cmbTypeValuesMPA)
        Me.grpMPA.Controls.Add(Me.lblTypeValues)
        Me.grpMPA.Controls.Add(Me.cmbTypeMPA)
        Me.grpMPA.Controls.Add(Me.lblType)
        Me.grpMPA.Controls.Add(Me.dgvValuesMPA)
        resources.ApplyResources(Me.grpMPA, "grpMPA")
        Me.grpMPA.Name = "grpMPA"
        Me.grpMPA.TabStop = False
        '
        'txtMean
        '
        resources.ApplyResources(Me.txtMean, "txtMean")
        Me.txtMean.Name = "txtMean"
        '
        'lblMean
        '
        resources.ApplyResources(Me.lblMean, "lblMean")
        Me.lblMean.Name = "lblMean"
        '
        'btnApplyGrid
        '
        resources.ApplyResources(Me.btnApplyGrid, "btnApplyGrid")
        Me.btnApplyGrid.Name = "btnApplyGrid"
        Me.btnApplyGrid.UseVisualStyleBackColor = True
        '
        'btnChangeColor
        '
        Me.btnChangeColor.BackColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.btnChangeColor, "btnChangeColor")
        Me.btnChangeColor.Name = "btnChangeColor"
        Me.btnChangeColor.UseVisualStyleBackColor = False
        '
        'btnApplyMPA
        '
        resources.ApplyResources(Me.btnApplyMPA, "btnApplyMPA")
        Me.btnApplyMPA.Name = "btnApplyMPA"
        Me.btnApplyMPA.UseVisualStyleBackColor = True
        '
        'cmbTypeValuesMPA
        '
        Me.cmbTypeValuesMPA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTypeValuesMPA, "cmbTypeValuesMPA")
        Me.cmbTypeValuesMPA.FormattingEnabled = True
        Me.cmbTypeValuesMPA.Name = "cmbTypeValuesMPA"
        '
        'lblTypeValues
        '
        resources.ApplyResources(Me.lblTypeValues, "lblTypeValues")
        Me.lblTypeValues.Name = "lblTypeValues"
        '
        'cmbTypeMPA
        '
        Me.cmbTypeMPA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbTypeMPA, "cmbTypeMPA")
        Me.cmbTypeMPA.FormattingEnabled = True
        Me.cmbTypeMPA.Name = "cmbTypeMPA"
        '
        'lblType
        '
        resources.ApplyResources(Me.lblType, "lblType")
        Me.lblType.Name = "lblType"
        '
        'dgvValuesMPA
        '
        Me.dgvValuesMPA.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvValuesMPA.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvValuesMPA.ColumnHeadersVisible = False
        resources.ApplyResources(Me.dgvValuesMPA, "dgvValuesMPA")
        Me.dgvValuesMPA.Name = "dgvValuesMPA"
        Me.dgvValuesMPA.RowHeadersVisible = False
        '
        'clrTypeValuesMPA
        '
        Me.clrTypeValuesMPA.AllowFullOpen = False
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.RunToolStripMenuItem, Me.ParametersToolStripMenuItem, Me.HelpToolStripMenuItem})
        resources.ApplyResources(Me.mnuMain, "mnuMain")
        Me.mnuMain.Name = "mnuMain"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.ToolStripMenuItem4, Me.PrintToolStripMenuItem, Me.ToolStripMenuItem2, Me.ExitToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        resources.ApplyResources(Me.OpenToolStripMenuItem, "OpenToolStripMenuItem")
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InputToolStripMenuItem1, Me.OutputToolStripMenuItem1})
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        resources.ApplyResources(Me.SaveToolStripMenuItem, "SaveToolStripMenuItem")
        '
        'InputToolStripMenuItem1
        '
        Me.InputToolStripMenuItem1.Name = "InputToolStripMenuItem1"
        resources.ApplyResources(Me.InputToolStripMenuItem1, "InputToolStripMenuItem1")
        '
        'OutputToolStripMenuItem1
        '
        Me.OutputToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChartToolStripMenuItem, Me.TableToolStripMenuItem})
        Me.OutputToolStripMenuItem1.Name = "OutputToolStripMenuItem1"
        resources.ApplyResources(Me.OutputToolStripMenuItem1, "OutputToolStripMenuItem1")
        '
        'ChartToolStripMenuItem
        '
        Me.ChartToolStripMenuItem.Name = "ChartToolStripMenuItem"
        resources.ApplyResources(Me.ChartToolStripMenuItem, "ChartToolStripMenuItem")
        '
        'TableToolStripMenuItem
        '
        Me.TableToolStripMenuItem.Name = "TableToolStripMenuItem"
        resources.ApplyResources(Me.TableToolStripMenuItem, "TableToolStripMenuItem")
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        resources.ApplyResources(Me.PrintToolStripMenuItem, "PrintToolStripMenuItem")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        '
        'RunToolStripMenuItem
        '
        Me.RunToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SimulationToolStripMenuItem})
        Me.RunToolStripMenuItem.Name = "RunToolStripMenuItem"
        resources.ApplyResources(Me.RunToolStripMenuItem, "RunToolStripMenuItem")
        '
        'SimulationToolStripMenuItem
        '
        Me.SimulationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlgNineTypeCellsToolStripMenuItem, Me.AlgFiveTypeCellsToolStripMenuItem})
        Me.SimulationToolStripMenuItem.Name = "SimulationToolStripMenuItem"
        resources.ApplyResources(Me.SimulationToolStripMenuItem, "SimulationToolStripMenuItem")
        '
        'AlgNineTypeCellsToolStripMenuItem
        '
        Me.AlgNineTypeCellsToolStripMenuItem.Name = "AlgNineTypeCellsToolStripMenuItem"
        resources.ApplyResources(Me.AlgNineTypeCellsToolStripMenuItem, "AlgNineTypeCellsToolStripMenuItem")
        '
        'AlgFiveTypeCellsToolStripMenuItem
        '
        Me.AlgFiveTypeCellsToolStripMenuItem.Name = "AlgFiveTypeCellsToolStripMenuItem"
        resources.ApplyResources(Me.AlgFiveTypeCellsToolStripMenuItem, "AlgFiveTypeCellsToolStripMenuItem")
        '
        'ParametersToolStripMenuItem
        '
        Me.ParametersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InputToolStripMenuItem, Me.OutputToolStripMenuItem, Me.ToolStripMenuItem5, Me.ClearToolStripMenuItem})
        Me.ParametersToolStripMenuItem.Name = "ParametersToolStripMenuItem"
        resources.ApplyResources(Me.ParametersToolStripMenuItem, "ParametersToolStripMenuItem")
        '
        'InputToolStripMenuItem
        '
        Me.InputToolStripMenuItem.Name = "InputToolStripMenuItem"
        resources.ApplyResources(Me.InputToolStripMenuItem, "InputToolStripMenuItem")
        '
        'OutputToolStripMenuItem
        '
        Me.OutputToolStripMenuItem.Name = "OutputToolStripMenuItem"
        resources.ApplyResources(Me.OutputToolStripMenuItem, "OutputToolStripMenuItem")
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        resources.ApplyResources(Me.ClearToolStripMenuItem, "ClearToolStripMenuItem")
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BEAMPAHelpToolStripMenuItem, Me.ToolStripMenuItem3, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        resources.ApplyResources(Me.HelpToolStripMenuItem, "HelpToolStripMenuItem")
        '
        'BEAMPAHelpToolStripMenuItem
        '
        Me.BEAMPAHelpToolStripMenuItem.Name = "BEAMPAHelpToolStripMenuItem"
        resources.ApplyResources(Me.BEAMPAHelpToolStripMenuItem, "BEAMPAHelpToolStripMenuItem")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        resources.ApplyResources(Me.AboutToolStripMenuItem, "AboutToolStripMenuItem")
        '
        'tlbMain
        '
        Me.tlbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripButton, Me.SaveToolStripButton, Me.PrintToolStripButton, Me.toolStripSeparator, Me.InputToolStripButton, Me.OutputToolStripButton, Me.ToolStripSeparator1, Me.SimulationToolStripButton})
        resources.ApplyResources(Me.tlbMain, "tlbMain")
        Me.tlbMain.Name = "tlbMain"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.OpenToolStripButton, "OpenToolStripButton")
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.SaveToolStripButton, "SaveToolStripButton")
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.PrintToolStripButton, "PrintToolStripButton")
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        resources.ApplyResources(Me.toolStripSeparator, "toolStripSeparator")
        '
        'InputToolStripButton
        '
        Me.InputToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.InputToolStripButton, "InputToolStripButton")
        Me.InputToolStripButton.Name = "InputToolStripButton"
        '
        'OutputToolStripButton
        '
        Me.OutputToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.OutputToolStripButton, "OutputToolStripButton")
        Me.OutputToolStripButton.Name = "OutputToolStripButton"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'SimulationToolStripButton
        '
        Me.SimulationToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.SimulationToolStripButton, "SimulationToolStripButton")
        Me.SimulationToolStripButton.Name = "SimulationToolStripButton"
        '
        'grpInputPar
        '
        Me.grpInputPar.Controls.Add(Me.btnBioEcoPar)
        Me.grpInputPar.Controls.Add(Me.btnRecreaEcoPar)
        Me.grpInputPar.Controls.Add(Me.btnGeneral)
        Me.grpInputPar.Controls.Add(Me.btnInterMatrix)
        Me.grpInputPar.Controls.Add(Me.btnEffortGrid)
        Me.grpInputPar.Controls.Add(Me.btnBioPar)
        Me.grpInputPar.Controls.Add(Me.btnEcoPar)
        Me.grpInputPar.Controls.Add(Me.btnMPAGrid)
        resources.ApplyResources(Me.grpInputPar, "grpInputPar")
        Me.grpInputPar.Name = "grpInputPar"
        Me.grpInputPar.TabStop = False
        '
        'btnBioEcoPar
        '
        resources.ApplyResources(Me.btnBioEcoPar, "btnBioEcoPar")
        Me.btnBioEcoPar.Name = "btnBioEcoPar"
        Me.btnBioEcoPar.UseVisualStyleBackColor = True
        '
        'btnRecreaEcoPar
        '
        resources.ApplyResources(Me.btnRecreaEcoPar, "btnRecreaEcoPar")
        Me.btnRecreaEcoPar.Name = "btnRecreaEcoPar"
        Me.btnRecreaEcoPar.UseVisualStyleBackColor = True
        '
        'btnGeneral
        '
        resources.ApplyResources(Me.btnGeneral, "btnGeneral")
        Me.btnGeneral.Image = My.Resources.Resources.baulP1
        Me.btnGeneral.Name = "btnGeneral"
        Me.btnGeneral.UseVisualStyleBackColor = True
        '
        'btnInterMatrix
        '
        resources.ApplyResources(Me.btnInterMatrix, "btnInterMatrix")
        Me.btnInterMatrix.Image = My.Resources.Resources.dsp12aP1
        Me.btnInterMatrix.Name = "btnInterMatrix"
        Me.btnInterMatrix.UseVisualStyleBackColor = True
        '
        'btnEffortGrid
        '
        resources.ApplyResources(Me.btnEffortGrid, "btnEffortGrid")
        Me.btnEffortGrid.Name = "btnEffortGrid"
        Me.btnEffortGrid.UseVisualStyleBackColor = True
        '
        'btnBioPar
        '
        resources.ApplyResources(Me.btnBioPar, "btnBioPar")
        Me.btnBioPar.Name = "btnBioPar"
        Me.btnBioPar.UseVisualStyleBackColor = True
        '
        'btnEcoPar
        '
        resources.ApplyResources(Me.btnEcoPar, "btnEcoPar")
        Me.btnEcoPar.Image = My.Resources.Resources.dollarP1
        Me.btnEcoPar.Name = "btnEcoPar"
        Me.btnEcoPar.UseVisualStyleBackColor = True
        '
        'btnMPAGrid
        '
        resources.ApplyResources(Me.btnMPAGrid, "btnMPAGrid")
        Me.btnMPAGrid.Image = My.Resources.Resources.gridP1
        Me.btnMPAGrid.Name = "btnMPAGrid"
        Me.btnMPAGrid.UseVisualStyleBackColor = True
        '
        'grpOutputPar
        '
        Me.grpOutputPar.Controls.Add(Me.btnChart)
        Me.grpOutputPar.Controls.Add(Me.btnTable)
        resources.ApplyResources(Me.grpOutputPar, "grpOutputPar")
        Me.grpOutputPar.Name = "grpOutputPar"
        Me.grpOutputPar.TabStop = False
        '
        'btnChart
        '
        resources.ApplyResources(Me.btnChart, "btnChart")
        Me.btnChart.Name = "btnChart"
        Me.btnChart.UseVisualStyleBackColor = True
        '
        'btnTable
        '
        resources.ApplyResources(Me.btnTable, "btnTable")
        Me.btnTable.Name = "btnTable"
        Me.btnTable.UseVisualStyleBackColor = True
        '
        'grpChart
        '
        Me.grpChart.Controls.Add(Me.txtPi)
        Me.grpChart.Controls.Add(Me.lblPi)
        Me.grpChart.Controls.Add(Me.chkAddCells)
        Me.grpChart.Controls.Add(Me.dgvChart)
        Me.grpChart.Controls.Add(Me.btnShowChart)
        Me.grpChart.Controls.Add(Me.btnSeries)
        Me.grpChart.Controls.Add(Me.txtIniHorizon)
        Me.grpChart.Controls.Add(Me.txtFiHorizon)
        Me.grpChart.Controls.Add(Me.Label8)
        Me.grpChart.Controls.Add(Me.Label7)
        Me.grpChart.Controls.Add(Me.CheckBox2)
        Me.grpChart.Controls.Add(Me.CheckBox1)
        Me.grpChart.Controls.Add(Me.chrtSeries)
        resources.ApplyResources(Me.grpChart, "grpChart")
        Me.grpChart.Name = "grpChart"
        Me.grpChart.TabStop = False
        '
        'chkAddCells
        '
        resources.ApplyResources(Me.chkAddCells, "chkAddCells")
        Me.chkAddCells.Checked = True
        Me.chkAddCells.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddCells.Name = "chkAddCells"
        Me.chkAddCells.UseVisualStyleBackColor = True
        '
        'dgvChart
        '
        Me.dgvChart.AllowUserToAddRows = False
        Me.dgvChart.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.dgvChart, "dgvChart")
        Me.dgvChart.Name = "dgvChart"
        Me.dgvChart.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        '
        'btnShowChart
        '
        resources.ApplyResources(Me.btnShowChart, "btnShowChart")
        Me.btnShowChart.ForeColor = System.Drawing.Color.Black
        Me.btnShowChart.Name = "btnShowChart"
        Me.btnShowChart.UseVisualStyleBackColor = True
        '
        'btnSeries
        '
        resources.ApplyResources(Me.btnSeries, "btnSeries")
        Me.btnSeries.Name = "btnSeries"
        Me.btnSeries.UseVisualStyleBackColor = True
        '
        'txtIniHorizon
        '
        resources.ApplyResources(Me.txtIniHorizon, "txtIniHorizon")
        Me.txtIniHorizon.Name = "txtIniHorizon"
        '
        'txtFiHorizon
        '
        resources.ApplyResources(Me.txtFiHorizon, "txtFiHorizon")
        Me.txtFiHorizon.Name = "txtFiHorizon"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'CheckBox2
        '
        resources.ApplyResources(Me.CheckBox2, "CheckBox2")
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'chrtSeries
        '
        Me.chrtSeries.DataSource = Nothing
        resources.ApplyResources(Me.chrtSeries, "chrtSeries")
        Me.chrtSeries.Name = "chrtSeries"
        Me.chrtSeries.OcxState = CType(resources.GetObject("chrtSeries.OcxState"), System.Windows.Forms.AxHost.State)
        '
        'grpEcoPar
        '
        Me.grpEcoPar.Controls.Add(Me.lblEcoMatrix)
        Me.grpEcoPar.Controls.Add(Me.btnApplyFleets)
        Me.grpEcoPar.Controls.Add(Me.txtOmega)
        Me.grpEcoPar.Controls.Add(Me.lblOmega)
        Me.grpEcoPar.Controls.Add(Me.btnApplyEcoPar)
        Me.grpEcoPar.Controls.Add(Me.dgvEcoMatrix)
        Me.grpEcoPar.Controls.Add(Me.dgvValuesEco)
        resources.ApplyResources(Me.grpEcoPar, "grpEcoPar")
        Me.grpEcoPar.Name = "grpEcoPar"
        Me.grpEcoPar.TabStop = False
        '
        'lblEcoMatrix
        '
        resources.ApplyResources(Me.lblEcoMatrix, "lblEcoMatrix")
        Me.lblEcoMatrix.Name = "lblEcoMatrix"
        '
        'btnApplyFleets
        '
        resources.ApplyResources(Me.btnApplyFleets, "btnApplyFleets")
        Me.btnApplyFleets.Name = "btnApplyFleets"
        Me.btnApplyFleets.UseVisualStyleBackColor = True
        '
        'txtOmega
        '
        resources.ApplyResources(Me.txtOmega, "txtOmega")
        Me.txtOmega.Name = "txtOmega"
        '
        'lblOmega
        '
        resources.ApplyResources(Me.lblOmega, "lblOmega")
        Me.lblOmega.Name = "lblOmega"
        '
        'btnApplyEcoPar
        '
        resources.ApplyResources(Me.btnApplyEcoPar, "btnApplyEcoPar")
        Me.btnApplyEcoPar.Name = "btnApplyEcoPar"
        Me.btnApplyEcoPar.UseVisualStyleBackColor = True
        '
        'dgvEcoMatrix
        '
        Me.dgvEcoMatrix.AllowUserToAddRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvEcoMatrix.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvEcoMatrix.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.dgvEcoMatrix, "dgvEcoMatrix")
        Me.dgvEcoMatrix.Name = "dgvEcoMatrix"
        Me.dgvEcoMatrix.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        '
        'dgvValuesEco
        '
        Me.dgvValuesEco.AllowUserToAddRows = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvValuesEco.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvValuesEco.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvValuesEco.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvValuesEco.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.columnNameFleet, Me.columnCommTax, Me.columnFuel, Me.columnIce, Me.columnOtherDC, Me.columnPart, Me.columnNHDmax, Me.columnNFDmax, Me.columnCompCosts, Me.columnMaintCosts, Me.columnVarEff, Me.columnCrewSize, Me.columnCapital, Me.columnC2, Me.columnP2})
        resources.ApplyResources(Me.dgvValuesEco, "dgvValuesEco")
        Me.dgvValuesEco.Name = "dgvValuesEco"
        Me.dgvValuesEco.RowHeadersVisible = False
        '
        'columnNameFleet
        '
        resources.ApplyResources(Me.columnNameFleet, "columnNameFleet")
        Me.columnNameFleet.Name = "columnNameFleet"
        '
        'columnCommTax
        '
        resources.ApplyResources(Me.columnCommTax, "columnCommTax")
        Me.columnCommTax.Name = "columnCommTax"
        '
        'columnFuel
        '
        resources.ApplyResources(Me.columnFuel, "columnFuel")
        Me.columnFuel.Name = "columnFuel"
        '
        'columnIce
        '
        resources.ApplyResources(Me.columnIce, "columnIce")
        Me.columnIce.Name = "columnIce"
        '
        'columnOtherDC
        '
        resources.ApplyResources(Me.columnOtherDC, "columnOtherDC")
        Me.columnOtherDC.Name = "columnOtherDC"
        '
        'columnPart
        '
        resources.ApplyResources(Me.columnPart, "columnPart")
        Me.columnPart.Name = "columnPart"
        '
        'columnNHDmax
        '
        resources.ApplyResources(Me.columnNHDmax, "columnNHDmax")
        Me.columnNHDmax.Name = "columnNHDmax"
        '
        'columnNFDmax
        '
        resources.ApplyResources(Me.columnNFDmax, "columnNFDmax")
        Me.columnNFDmax.Name = "columnNFDmax"
        '
        'columnCompCosts
        '
        resources.ApplyResources(Me.columnCompCosts, "columnCompCosts")
        Me.columnCompCosts.Name = "columnCompCosts"
        '
        'columnMaintCosts
        '
        resources.ApplyResources(Me.columnMaintCosts, "columnMaintCosts")
        Me.columnMaintCosts.Name = "columnMaintCosts"
        '
        'columnVarEff
        '
        resources.ApplyResources(Me.columnVarEff, "columnVarEff")
        Me.columnVarEff.Name = "columnVarEff"
        '
        'columnCrewSize
        '
        resources.ApplyResources(Me.columnCrewSize, "columnCrewSize")
        Me.columnCrewSize.Name = "columnCrewSize"
        '
        'columnCapital
        '
        resources.ApplyResources(Me.columnCapital, "columnCapital")
        Me.columnCapital.Name = "columnCapital"
        '
        'columnC2
        '
        resources.ApplyResources(Me.columnC2, "columnC2")
        Me.columnC2.Name = "columnC2"
        '
        'columnP2
        '
        resources.ApplyResources(Me.columnP2, "columnP2")
        Me.columnP2.Name = "columnP2"
        '
        'grpRecreation
        '
        Me.grpRecreation.Controls.Add(Me.btnApplyRecrPar)
        Me.grpRecreation.Controls.Add(Me.lblProducersRecr)
        Me.grpRecreation.Controls.Add(Me.lblConsumersRecr)
        Me.grpRecreation.Controls.Add(Me.dgvProducersRecr)
        Me.grpRecreation.Controls.Add(Me.dgvConsumersRecr)
        resources.ApplyResources(Me.grpRecreation, "grpRecreation")
        Me.grpRecreation.Name = "grpRecreation"
        Me.grpRecreation.TabStop = False
        '
        'btnApplyRecrPar
        '
        resources.ApplyResources(Me.btnApplyRecrPar, "btnApplyRecrPar")
        Me.btnApplyRecrPar.Name = "btnApplyRecrPar"
        Me.btnApplyRecrPar.UseVisualStyleBackColor = True
        '
        'lblProducersRecr
        '
        resources.ApplyResources(Me.lblProducersRecr, "lblProducersRecr")
        Me.lblProducersRecr.Name = "lblProducersRecr"
        '
        'lblConsumersRecr
        '
        resources.ApplyResources(Me.lblConsumersRecr, "lblConsumersRecr")
        Me.lblConsumersRecr.Name = "lblConsumersRecr"
        '
        'dgvProducersRecr
        '
        Me.dgvProducersRecr.AllowUserToAddRows = False
        Me.dgvProducersRecr.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvProducersRecr.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.columnName, Me.columnc1r, Me.columnc21r, Me.columnc22r, Me.columnc23r, Me.columnNOD, Me.columnc4r, Me.columnc5r, Me.columnRecCapital, Me.columnMainActivity, Me.columnRevSecondActivities})
        resources.ApplyResources(Me.dgvProducersRecr, "dgvProducersRecr")
        Me.dgvProducersRecr.Name = "dgvProducersRecr"
        Me.dgvProducersRecr.RowHeadersVisible = False
        '
        'columnName
        '
        resources.ApplyResources(Me.columnName, "columnName")
        Me.columnName.Name = "columnName"
        '
        'columnc1r
        '
        resources.ApplyResources(Me.columnc1r, "columnc1r")
        Me.columnc1r.Name = "columnc1r"
        '
        'columnc21r
        '
        resources.ApplyResources(Me.columnc21r, "columnc21r")
        Me.columnc21r.Name = "columnc21r"
        '
        'columnc22r
        '
        resources.ApplyResources(Me.columnc22r, "columnc22r")
        Me.columnc22r.Name = "columnc22r"
        '
        'columnc23r
        '
        resources.ApplyResources(Me.columnc23r, "columnc23r")
        Me.columnc23r.Name = "columnc23r"
        '
        'columnNOD
        '
        resources.ApplyResources(Me.columnNOD, "columnNOD")
        Me.columnNOD.Name = "columnNOD"
        '
        'columnc4r
        '
        resources.ApplyResources(Me.columnc4r, "columnc4r")
        Me.columnc4r.Name = "columnc4r"
        '
        'columnc5r
        '
        resources.ApplyResources(Me.columnc5r, "columnc5r")
        Me.columnc5r.Name = "columnc5r"
        '
        'columnRecCapital
        '
        resources.ApplyResources(Me.columnRecCapital, "columnRecCapital")
        Me.columnRecCapital.Name = "columnRecCapital"
        '
        'columnMainActivity
        '
        resources.ApplyResources(Me.columnMainActivity, "columnMainActivity")
        Me.columnMainActivity.Name = "columnMainActivity"
        '
        'columnRevSecondActivities
        '
        resources.ApplyResources(Me.columnRevSecondActivities, "columnRevSecondActivities")
        Me.columnRevSecondActivities.Name = "columnRevSecondActivities"
        '
        'dgvConsumersRecr
        '
        Me.dgvConsumersRecr.AllowUserToAddRows = False
        Me.dgvConsumersRecr.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvConsumersRecr.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.columnActivityName, Me.columnBeta, Me.columnGamma, Me.columnLambda, Me.columnUserMaxNum, Me.columny_t0, Me.columnr_t0, Me.columnpy_t0})
        resources.ApplyResources(Me.dgvConsumersRecr, "dgvConsumersRecr")
        Me.dgvConsumersRecr.Name = "dgvConsumersRecr"
        Me.dgvConsumersRecr.RowHeadersVisible = False
        '
        'columnActivityName
        '
        resources.ApplyResources(Me.columnActivityName, "columnActivityName")
        Me.columnActivityName.Name = "columnActivityName"
        '
        'columnBeta
        '
        resources.ApplyResources(Me.columnBeta, "columnBeta")
        Me.columnBeta.Name = "columnBeta"
        '
        'columnGamma
        '
        resources.ApplyResources(Me.columnGamma, "columnGamma")
        Me.columnGamma.Name = "columnGamma"
        '
        'columnLambda
        '
        resources.ApplyResources(Me.columnLambda, "columnLambda")
        Me.columnLambda.Name = "columnLambda"
        Me.columnLambda.ReadOnly = True
        '
        'columnUserMaxNum
        '
        resources.ApplyResources(Me.columnUserMaxNum, "columnUserMaxNum")
        Me.columnUserMaxNum.Name = "columnUserMaxNum"
        '
        'columny_t0
        '
        resources.ApplyResources(Me.columny_t0, "columny_t0")
        Me.columny_t0.Name = "columny_t0"
        '
        'columnr_t0
        '
        resources.ApplyResources(Me.columnr_t0, "columnr_t0")
        Me.columnr_t0.Name = "columnr_t0"
        '
        'columnpy_t0
        '
        resources.ApplyResources(Me.columnpy_t0, "columnpy_t0")
        Me.columnpy_t0.Name = "columnpy_t0"
        '
        'grpBioPar
        '
        Me.grpBioPar.Controls.Add(Me.txtSummarize)
        Me.grpBioPar.Controls.Add(Me.lblSummarize)
        Me.grpBioPar.Controls.Add(Me.btnApplyIniBio)
        Me.grpBioPar.Controls.Add(Me.btnApplyStock)
        Me.grpBioPar.Controls.Add(Me.cmbIniConditionsBio)
        Me.grpBioPar.Controls.Add(Me.btnApplyBioPar)
        Me.grpBioPar.Controls.Add(Me.dgvIniConditionsBio)
        Me.grpBioPar.Controls.Add(Me.dgvValuesBio)
        resources.ApplyResources(Me.grpBioPar, "grpBioPar")
        Me.grpBioPar.Name = "grpBioPar"
        Me.grpBioPar.TabStop = False
        '
        'txtSummarize
        '
        resources.ApplyResources(Me.txtSummarize, "txtSummarize")
        Me.txtSummarize.Name = "txtSummarize"
        Me.txtSummarize.ReadOnly = True
        '
        'lblSummarize
        '
        resources.ApplyResources(Me.lblSummarize, "lblSummarize")
        Me.lblSummarize.Name = "lblSummarize"
        '
        'btnApplyIniBio
        '
        resources.ApplyResources(Me.btnApplyIniBio, "btnApplyIniBio")
        Me.btnApplyIniBio.Name = "btnApplyIniBio"
        Me.btnApplyIniBio.UseVisualStyleBackColor = True
        '
        'btnApplyStock
        '
        resources.ApplyResources(Me.btnApplyStock, "btnApplyStock")
        Me.btnApplyStock.Name = "btnApplyStock"
        Me.btnApplyStock.UseVisualStyleBackColor = True
        '
        'cmbIniConditionsBio
        '
        Me.cmbIniConditionsBio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbIniConditionsBio, "cmbIniConditionsBio")
        Me.cmbIniConditionsBio.FormattingEnabled = True
        Me.cmbIniConditionsBio.Name = "cmbIniConditionsBio"
        '
        'btnApplyBioPar
        '
        resources.ApplyResources(Me.btnApplyBioPar, "btnApplyBioPar")
        Me.btnApplyBioPar.Name = "btnApplyBioPar"
        Me.btnApplyBioPar.UseVisualStyleBackColor = True
        '
        'dgvIniConditionsBio
        '
        Me.dgvIniConditionsBio.AllowUserToResizeColumns = False
        Me.dgvIniConditionsBio.AllowUserToResizeRows = False
        Me.dgvIniConditionsBio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvIniConditionsBio.ColumnHeadersVisible = False
        resources.ApplyResources(Me.dgvIniConditionsBio, "dgvIniConditionsBio")
        Me.dgvIniConditionsBio.Name = "dgvIniConditionsBio"
        Me.dgvIniConditionsBio.RowHeadersVisible = False
        Me.dgvIniConditionsBio.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        '
        'dgvValuesBio
        '
        Me.dgvValuesBio.AllowUserToAddRows = False
        Me.dgvValuesBio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvValuesBio.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.columName, Me.columvBWinf, Me.columvBk, Me.columAgeRec, Me.columWR, Me.columM, Me.colummob, Me.columDispersion})
        resources.ApplyResources(Me.dgvValuesBio, "dgvValuesBio")
        Me.dgvValuesBio.Name = "dgvValuesBio"
        Me.dgvValuesBio.RowHeadersVisible = False
        '
        'columName
        '
        resources.ApplyResources(Me.columName, "columName")
        Me.columName.Name = "columName"
        '
        'columvBWinf
        '
        resources.ApplyResources(Me.columvBWinf, "columvBWinf")
        Me.columvBWinf.Name = "columvBWinf"
        '
        'columvBk
        '
        resources.ApplyResources(Me.columvBk, "columvBk")
        Me.columvBk.Name = "columvBk"
        '
        'columAgeRec
        '
        resources.ApplyResources(Me.columAgeRec, "columAgeRec")
        Me.columAgeRec.Name = "columAgeRec"
        '
        'columWR
        '
        resources.ApplyResources(Me.columWR, "columWR")
        Me.columWR.Name = "columWR"
        '
        'columM
        '
        resources.ApplyResources(Me.columM, "columM")
        Me.columM.Name = "columM"
        '
        'colummob
        '
        resources.ApplyResources(Me.colummob, "colummob")
        Me.colummob.Name = "colummob"
        '
        'columDispersion
        '
        resources.ApplyResources(Me.columDispersion, "columDispersion")
        Me.columDispersion.Name = "columDispersion"
        '
        'grpEffortGrid
        '
        Me.grpEffortGrid.Controls.Add(Me.btnApplyFleetEffort)
        Me.grpEffortGrid.Controls.Add(Me.cmbIniEffort)
        Me.grpEffortGrid.Controls.Add(Me.btnApplyIniEffort)
        Me.grpEffortGrid.Controls.Add(Me.dgvEffortGrid)
        resources.ApplyResources(Me.grpEffortGrid, "grpEffortGrid")
        Me.grpEffortGrid.Name = "grpEffortGrid"
        Me.grpEffortGrid.TabStop = False
        '
        'btnApplyFleetEffort
        '
        resources.ApplyResources(Me.btnApplyFleetEffort, "btnApplyFleetEffort")
        Me.btnApplyFleetEffort.Name = "btnApplyFleetEffort"
        Me.btnApplyFleetEffort.UseVisualStyleBackColor = True
        '
        'cmbIniEffort
        '
        Me.cmbIniEffort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbIniEffort, "cmbIniEffort")
        Me.cmbIniEffort.FormattingEnabled = True
        Me.cmbIniEffort.Name = "cmbIniEffort"
        '
        'btnApplyIniEffort
        '
        resources.ApplyResources(Me.btnApplyIniEffort, "btnApplyIniEffort")
        Me.btnApplyIniEffort.Name = "btnApplyIniEffort"
        Me.btnApplyIniEffort.UseVisualStyleBackColor = True
        '
        'dgvEffortGrid
        '
        Me.dgvEffortGrid.AllowUserToResizeColumns = False
        Me.dgvEffortGrid.AllowUserToResizeRows = False
        Me.dgvEffortGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEffortGrid.ColumnHeadersVisible = False
        resources.ApplyResources(Me.dgvEffortGrid, "dgvEffortGrid")
        Me.dgvEffortGrid.Name = "dgvEffortGrid"
        Me.dgvEffortGrid.RowHeadersVisible = False
        '
        'grpInterMatrix
        '
        Me.grpInterMatrix.Controls.Add(Me.lblInterFleet)
        Me.grpInterMatrix.Controls.Add(Me.lblInterStock)
        Me.grpInterMatrix.Controls.Add(Me.dgvInterStockFleet)
        Me.grpInterMatrix.Controls.Add(Me.lblProduct)
        Me.grpInterMatrix.Controls.Add(Me.lblProducerName)
        Me.grpInterMatrix.Controls.Add(Me.dgvInterRecreation)
        Me.grpInterMatrix.Controls.Add(Me.btnApplyInterMatrix)
        Me.grpInterMatrix.Controls.Add(Me.dgvInterMatrix)
        Me.grpInterMatrix.Controls.Add(Me.cmbColumnType)
        Me.grpInterMatrix.Controls.Add(Me.cmbRowType)
        resources.ApplyResources(Me.grpInterMatrix, "grpInterMatrix")
        Me.grpInterMatrix.Name = "grpInterMatrix"
        Me.grpInterMatrix.TabStop = False
        '
        'lblInterFleet
        '
        resources.ApplyResources(Me.lblInterFleet, "lblInterFleet")
        Me.lblInterFleet.Name = "lblInterFleet"
        '
        'lblInterStock
        '
        resources.ApplyResources(Me.lblInterStock, "lblInterStock")
        Me.lblInterStock.Name = "lblInterStock"
        '
        'dgvInterStockFleet
        '
        Me.dgvInterStockFleet.AllowUserToAddRows = False
        Me.dgvInterStockFleet.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.dgvInterStockFleet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.dgvInterStockFleet, "dgvInterStockFleet")
        Me.dgvInterStockFleet.Name = "dgvInterStockFleet"
        Me.dgvInterStockFleet.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        '
        'lblProduct
        '
        resources.ApplyResources(Me.lblProduct, "lblProduct")
        Me.lblProduct.Name = "lblProduct"
        '
        'lblProducerName
        '
        resources.ApplyResources(Me.lblProducerName, "lblProducerName")
        Me.lblProducerName.Name = "lblProducerName"
        '
        'dgvInterRecreation
        '
        Me.dgvInterRecreation.AllowUserToAddRows = False
        Me.dgvInterRecreation.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.dgvInterRecreation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.dgvInterRecreation, "dgvInterRecreation")
        Me.dgvInterRecreation.Name = "dgvInterRecreation"
        Me.dgvInterRecreation.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        '
        'btnApplyInterMatrix
        '
        resources.ApplyResources(Me.btnApplyInterMatrix, "btnApplyInterMatrix")
        Me.btnApplyInterMatrix.Name = "btnApplyInterMatrix"
        Me.btnApplyInterMatrix.UseVisualStyleBackColor = True
        '
        'dgvInterMatrix
        '
        Me.dgvInterMatrix.AllowUserToAddRows = False
        Me.dgvInterMatrix.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.dgvInterMatrix.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.dgvInterMatrix, "dgvInterMatrix")
        Me.dgvInterMatrix.Name = "dgvInterMatrix"
        Me.dgvInterMatrix.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        '
        'cmbColumnType
        '
        Me.cmbColumnType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbColumnType, "cmbColumnType")
        Me.cmbColumnType.FormattingEnabled = True
        Me.cmbColumnType.Name = "cmbColumnType"
        '
        'cmbRowType
        '
        Me.cmbRowType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.cmbRowType, "cmbRowType")
        Me.cmbRowType.FormattingEnabled = True
        Me.cmbRowType.Name = "cmbRowType"
        '
        'grpBioEcoPar
        '
        Me.grpBioEcoPar.Controls.Add(Me.lblFleet)
        Me.grpBioEcoPar.Controls.Add(Me.lblStock)
        Me.grpBioEcoPar.Controls.Add(Me.lblParameter)
        Me.grpBioEcoPar.Controls.Add(Me.btnApplyBioEcoPar)
        Me.grpBioEcoPar.Controls.Add(Me.dgvBioEcoPar)
        resources.ApplyResources(Me.grpBioEcoPar, "grpBioEcoPar")
        Me.grpBioEcoPar.Name = "grpBioEcoPar"
        Me.grpBioEcoPar.TabStop = False
        '
        'lblFleet
        '
        resources.ApplyResources(Me.lblFleet, "lblFleet")
        Me.lblFleet.Name = "lblFleet"
        '
        'lblStock
        '
        resources.ApplyResources(Me.lblStock, "lblStock")
        Me.lblStock.Name = "lblStock"
        '
        'lblParameter
        '
        resources.ApplyResources(Me.lblParameter, "lblParameter")
        Me.lblParameter.Name = "lblParameter"
        '
        'btnApplyBioEcoPar
        '
        resources.ApplyResources(Me.btnApplyBioEcoPar, "btnApplyBioEcoPar")
        Me.btnApplyBioEcoPar.Name = "btnApplyBioEcoPar"
        Me.btnApplyBioEcoPar.UseVisualStyleBackColor = True
        '
        'dgvBioEcoPar
        '
        Me.dgvBioEcoPar.AllowUserToAddRows = False
        Me.dgvBioEcoPar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.dgvBioEcoPar, "dgvBioEcoPar")
        Me.dgvBioEcoPar.Name = "dgvBioEcoPar"
        Me.dgvBioEcoPar.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        '
        'grpTable
        '
        Me.grpTable.Controls.Add(Me.btnCopy)
        Me.grpTable.Controls.Add(Me.lblTime)
        Me.grpTable.Controls.Add(Me.cmbTime)
        Me.grpTable.Controls.Add(Me.cmbTypeOfData)
        Me.grpTable.Controls.Add(Me.btnShow)
        Me.grpTable.Controls.Add(Me.dgvTable)
        resources.ApplyResources(Me.grpTable, "grpTable")
        Me.grpTable.Name = "grpTable"
        Me.grpTable.TabStop = False
        '
        'btnCopy
        '
        resources.ApplyResources(Me.btnCopy, "btnCopy")
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'lblTime
        '
        resources.ApplyResources(Me.lblTime, "lblTime")
        Me.lblTime.Name = "lblTime"
        '
        'cmbTime
        '
        resources.ApplyResources(Me.cmbTime, "cmbTime")
        Me.cmbTime.FormattingEnabled = True
        Me.cmbTime.Name = "cmbTime"
        '
        'cmbTypeOfData
        '
        resources.ApplyResources(Me.cmbTypeOfData, "cmbTypeOfData")
        Me.cmbTypeOfData.FormattingEnabled = True
        Me.cmbTypeOfData.Name = "cmbTypeOfData"
        '
        'btnShow
        '
        resources.ApplyResources(Me.btnShow, "btnShow")
        Me.btnShow.Name = "btnShow"
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'dgvTable
        '
        Me.dgvTable.AllowUserToAddRows = False
        Me.dgvTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTable.ColumnHeadersVisible = False
        resources.ApplyResources(Me.dgvTable, "dgvTable")
        Me.dgvTable.Name = "dgvTable"
        Me.dgvTable.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        '
        'grpGeneral
        '
        resources.ApplyResources(Me.grpGeneral, "grpGeneral")
        Me.grpGeneral.Controls.Add(Me.lblRow)
        Me.grpGeneral.Controls.Add(Me.lblCol)
        Me.grpGeneral.Controls.Add(Me.txtEffortUnit)
        Me.grpGeneral.Controls.Add(Me.lblEffort)
        Me.grpGeneral.Controls.Add(Me.lblUnitGen)
        Me.grpGeneral.Controls.Add(Me.lblSimulationGen)
        Me.grpGeneral.Controls.Add(Me.lblEcoGen)
        Me.grpGeneral.Controls.Add(Me.lblEntities)
        Me.grpGeneral.Controls.Add(Me.lblMPAGen)
        Me.grpGeneral.Controls.Add(Me.txtProdNumber)
        Me.grpGeneral.Controls.Add(Me.txtActivityNumber)
        Me.grpGeneral.Controls.Add(Me.lblProducerNumber)
        Me.grpGeneral.Controls.Add(Me.lblActivityNumber)
        Me.grpGeneral.Controls.Add(Me.txtFleetNumber)
        Me.grpGeneral.Controls.Add(Me.txtStockNumber)
        Me.grpGeneral.Controls.Add(Me.lblFleetNumber)
        Me.grpGeneral.Controls.Add(Me.lblStockNumber)
        Me.grpGeneral.Controls.Add(Me.txtAreaSize)
        Me.grpGeneral.Controls.Add(Me.lblAreaSize)
        Me.grpGeneral.Controls.Add(Me.txtColDim)
        Me.grpGeneral.Controls.Add(Me.lblX)
        Me.grpGeneral.Controls.Add(Me.txtRowDim)
        Me.grpGeneral.Controls.Add(Me.lblGridDim)
        Me.grpGeneral.Controls.Add(Me.btnApplyGenPar)
        Me.grpGeneral.Controls.Add(Me.txtStocasticity)
        Me.grpGeneral.Controls.Add(Me.lblStocasticity)
        Me.grpGeneral.Controls.Add(Me.txtHorizon)
        Me.grpGeneral.Controls.Add(Me.lblHorizon)
        Me.grpGeneral.Controls.Add(Me.txtDisc)
        Me.grpGeneral.Controls.Add(Me.txtOppC)
        Me.grpGeneral.Controls.Add(Me.lblDisc)
        Me.grpGeneral.Controls.Add(Me.lblOppC)
        Me.grpGeneral.Name = "grpGeneral"
        Me.grpGeneral.TabStop = False
        '
        'lblRow
        '
        resources.ApplyResources(Me.lblRow, "lblRow")
        Me.lblRow.Name = "lblRow"
        '
        'lblCol
        '
        resources.ApplyResources(Me.lblCol, "lblCol")
        Me.lblCol.Name = "lblCol"
        '
        'txtEffortUnit
        '
        resources.ApplyResources(Me.txtEffortUnit, "txtEffortUnit")
        Me.txtEffortUnit.Name = "txtEffortUnit"
        '
        'lblEffort
        '
        resources.ApplyResources(Me.lblEffort, "lblEffort")
        Me.lblEffort.Name = "lblEffort"
        '
        'lblUnitGen
        '
        resources.ApplyResources(Me.lblUnitGen, "lblUnitGen")
        Me.lblUnitGen.Name = "lblUnitGen"
        '
        'lblSimulationGen
        '
        resources.ApplyResources(Me.lblSimulationGen, "lblSimulationGen")
        Me.lblSimulationGen.Name = "lblSimulationGen"
        '
        'lblEcoGen
        '
        resources.ApplyResources(Me.lblEcoGen, "lblEcoGen")
        Me.lblEcoGen.Name = "lblEcoGen"
        '
        'lblEntities
        '
        resources.ApplyResources(Me.lblEntities, "lblEntities")
        Me.lblEntities.Name = "lblEntities"
        '
        'lblMPAGen
        '
        resources.ApplyResources(Me.lblMPAGen, "lblMPAGen")
        Me.lblMPAGen.Name = "lblMPAGen"
        '
        'txtProdNumber
        '
        resources.ApplyResources(Me.txtProdNumber, "txtProdNumber")
        Me.txtProdNumber.Name = "txtProdNumber"
        '
        'txtActivityNumber
        '
        resources.ApplyResources(Me.txtActivityNumber, "txtActivityNumber")
        Me.txtActivityNumber.Name = "txtActivityNumber"
        '
        'lblProducerNumber
        '
        resources.ApplyResources(Me.lblProducerNumber, "lblProducerNumber")
        Me.lblProducerNumber.Name = "lblProducerNumber"
        '
        'lblActivityNumber
        '
        resources.ApplyResources(Me.lblActivityNumber, "lblActivityNumber")
        Me.lblActivityNumber.Name = "lblActivityNumber"
        '
        'txtFleetNumber
        '
        resources.ApplyResources(Me.txtFleetNumber, "txtFleetNumber")
        Me.txtFleetNumber.Name = "txtFleetNumber"
        '
        'txtStockNumber
        '
        resources.ApplyResources(Me.txtStockNumber, "txtStockNumber")
        Me.txtStockNumber.Name = "txtStockNumber"
        '
        'lblFleetNumber
        '
        resources.ApplyResources(Me.lblFleetNumber, "lblFleetNumber")
        Me.lblFleetNumber.Name = "lblFleetNumber"
        '
        'lblStockNumber
        '
        resources.ApplyResources(Me.lblStockNumber, "lblStockNumber")
        Me.lblStockNumber.Name = "lblStockNumber"
        '
        'txtAreaSize
        '
        resources.ApplyResources(Me.txtAreaSize, "txtAreaSize")
        Me.txtAreaSize.Name = "txtAreaSize"
        '
        'lblAreaSize
        '
        resources.ApplyResources(Me.lblAreaSize, "lblAreaSize")
        Me.lblAreaSize.Name = "lblAreaSize"
        '
        'txtColDim
        '
        resources.ApplyResources(Me.txtColDim, "txtColDim")
        Me.txtColDim.Name = "txtColDim"
        '
        'lblX
        '
        resources.ApplyResources(Me.lblX, "lblX")
        Me.lblX.Name = "lblX"
        '
        'txtRowDim
        '
        resources.ApplyResources(Me.txtRowDim, "txtRowDim")
        Me.txtRowDim.Name = "txtRowDim"
        '
        'lblGridDim
        '
        resources.ApplyResources(Me.lblGridDim, "lblGridDim")
        Me.lblGridDim.Name = "lblGridDim"
        '
        'btnApplyGenPar
        '
        resources.ApplyResources(Me.btnApplyGenPar, "btnApplyGenPar")
        Me.btnApplyGenPar.Name = "btnApplyGenPar"
        Me.btnApplyGenPar.UseVisualStyleBackColor = True
        '
        'txtStocasticity
        '
        resources.ApplyResources(Me.txtStocasticity, "txtStocasticity")
        Me.txtStocasticity.Name = "txtStocasticity"
        '
        'lblStocasticity
        '
        resources.ApplyResources(Me.lblStocasticity, "lblStocasticity")
        Me.lblStocasticity.Name = "lblStocasticity"
        '
        'txtHorizon
        '
        resources.ApplyResources(Me.txtHorizon, "txtHorizon")
        Me.txtHorizon.Name = "txtHorizon"
        '
        'lblHorizon
        '
        resources.ApplyResources(Me.lblHorizon, "lblHorizon")
        Me.lblHorizon.Name = "lblHorizon"
        '
        'txtDisc
        '
        resources.ApplyResources(Me.txtDisc, "txtDisc")
        Me.txtDisc.Name = "txtDisc"
        '
        'txtOppC
        '
        resources.ApplyResources(Me.txtOppC, "txtOppC")
        Me.txtOppC.Name = "txtOppC"
        '
        'lblDisc
        '
        resources.ApplyResources(Me.lblDisc, "lblDisc")
        Me.lblDisc.Name = "lblDisc"
        '
        'lblOppC
        '
        resources.ApplyResources(Me.lblOppC, "lblOppC")
        Me.lblOppC.Name = "lblOppC"
        '
        'sttInformation
        '
        Me.sttInformation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stlInformation})
        resources.ApplyResources(Me.sttInformation, "sttInformation")
        Me.sttInformation.Name = "sttInformation"
        '
        'stlInformation
        '
        Me.stlInformation.Name = "stlInformation"
        resources.ApplyResources(Me.stlInformation, "stlInformation")
        '
        'txtPi
        '
        resources.ApplyResources(Me.txtPi, "txtPi")
        Me.txtPi.Name = "txtPi"
        '
        'lblPi
        '
        resources.ApplyResources(Me.lblPi, "lblPi")
        Me.lblPi.Name = "lblPi"
        '
        'frmBEAMPA
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpTable)
        Me.Controls.Add(Me.grpChart)
        Me.Controls.Add(Me.grpMPA)
        Me.Controls.Add(Me.grpRecreation)
        Me.Controls.Add(Me.grpEcoPar)
        Me.Controls.Add(Me.grpEffortGrid)
        Me.Controls.Add(Me.grpBioEcoPar)
        Me.Controls.Add(Me.grpInterMatrix)
        Me.Controls.Add(Me.grpBioPar)
        Me.Controls.Add(Me.grpGeneral)
        Me.Controls.Add(Me.sttInformation)
        Me.Controls.Add(Me.tlbMain)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.grpInputPar)
        Me.Controls.Add(Me.grpOutputPar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmBEAMPA"
        Me.grpMPA.ResumeLayout(False)
        Me.grpMPA.PerformLayout()
        CType(Me.dgvValuesMPA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.tlbMain.ResumeLayout(False)
        Me.tlbMain.PerformLayout()
        Me.grpInputPar.ResumeLayout(False)
        Me.grpOutputPar.ResumeLayout(False)
        Me.grpChart.ResumeLayout(False)
        Me.grpChart.PerformLayout()
        CType(Me.dgvChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chrtSeries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEcoPar.ResumeLayout(False)
        Me.grpEcoPar.PerformLayout()
        CType(Me.dgvEcoMatrix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvValuesEco, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRecreation.ResumeLayout(False)
        Me.grpRecreation.PerformLayout()
        CType(Me.dgvProducersRecr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvConsumersRecr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBioPar.ResumeLayout(False)
        Me.grpBioPar.PerformLayout()
        CType(Me.dgvIniConditionsBio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvValuesBio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEffortGrid.ResumeLayout(False)
        CType(Me.dgvEffortGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpInterMatrix.ResumeLayout(False)
        Me.grpInterMatrix.PerformLayout()
        CType(Me.dgvInterStockFleet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvInterRecreation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvInterMatrix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBioEcoPar.ResumeLayout(False)
        Me.grpBioEcoPar.PerformLayout()
        CType(Me.dgvBioEcoPar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTable.ResumeLayout(False)
        Me.grpTable.PerformLayout()
        CType(Me.dgvTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpGeneral.ResumeLayout(False)
        Me.grpGeneral.PerformLayout()
        Me.sttInformation.ResumeLayout(False)
        Me.sttInformation.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
