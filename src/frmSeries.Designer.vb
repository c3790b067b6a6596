<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeries
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeries))
        Me.dgvEcoSeries = New System.Windows.Forms.DataGridView
        Me.dgvBioSeries = New System.Windows.Forms.DataGridView
        Me.dgvBioEcoSeries = New System.Windows.Forms.DataGridView
        Me.lblBioSeries = New System.Windows.Forms.Label
        Me.lblEcoSeries = New System.Windows.Forms.Label
        Me.lblBioEcoSeries = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.clmBioVars = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmBioStocks = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmBioArea = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmEcoVars = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmEcoFleets = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmEcoArea = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmBioEcoVars = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmBioEcoStocks = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmBioEcoFleets = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmBioEcoArea = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dgvEcoSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvBioSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvBioEcoSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvEcoSeries
        '
        Me.dgvEcoSeries.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvEcoSeries.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEcoSeries.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmEcoVars, Me.clmEcoFleets, Me.clmEcoArea})
        Me.dgvEcoSeries.Location = New System.Drawing.Point(12, 199)
        Me.dgvEcoSeries.Name = "dgvEcoSeries"
        Me.dgvEcoSeries.Size = New System.Drawing.Size(455, 132)
        Me.dgvEcoSeries.TabIndex = 1
        '
        'dgvBioSeries
        '
        Me.dgvBioSeries.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvBioSeries.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBioSeries.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmBioVars, Me.clmBioStocks, Me.clmBioArea})
        Me.dgvBioSeries.Location = New System.Drawing.Point(12, 34)
        Me.dgvBioSeries.Name = "dgvBioSeries"
        Me.dgvBioSeries.Size = New System.Drawing.Size(455, 132)
        Me.dgvBioSeries.TabIndex = 0
        '
        'dgvBioEcoSeries
        '
        Me.dgvBioEcoSeries.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvBioEcoSeries.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBioEcoSeries.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmBioEcoVars, Me.clmBioEcoStocks, Me.clmBioEcoFleets, Me.clmBioEcoArea})
        Me.dgvBioEcoSeries.Location = New System.Drawing.Point(12, 364)
        Me.dgvBioEcoSeries.Name = "dgvBioEcoSeries"
        Me.dgvBioEcoSeries.Size = New System.Drawing.Size(455, 132)
        Me.dgvBioEcoSeries.TabIndex = 2
        '
        'lblBioSeries
        '
        Me.lblBioSeries.AutoSize = True
        Me.lblBioSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBioSeries.Location = New System.Drawing.Point(12, 18)
        Me.lblBioSeries.Name = "lblBioSeries"
        Me.lblBioSeries.Size = New System.Drawing.Size(62, 13)
        Me.lblBioSeries.TabIndex = 3
        Me.lblBioSeries.Text = "Biological"
        '
        'lblEcoSeries
        '
        Me.lblEcoSeries.AutoSize = True
        Me.lblEcoSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEcoSeries.Location = New System.Drawing.Point(12, 183)
        Me.lblEcoSeries.Name = "lblEcoSeries"
        Me.lblEcoSeries.Size = New System.Drawing.Size(112, 13)
        Me.lblEcoSeries.TabIndex = 4
        Me.lblEcoSeries.Text = "Commercial fishing"
        '
        'lblBioEcoSeries
        '
        Me.lblBioEcoSeries.AutoSize = True
        Me.lblBioEcoSeries.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBioEcoSeries.Location = New System.Drawing.Point(12, 348)
        Me.lblBioEcoSeries.Name = "lblBioEcoSeries"
        Me.lblBioEcoSeries.Size = New System.Drawing.Size(119, 13)
        Me.lblBioEcoSeries.TabIndex = 5
        Me.lblBioEcoSeries.Text = "Biologic - Economic"
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(392, 513)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(302, 513)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'clmBioVars
        '
        Me.clmBioVars.HeaderText = "Variables"
        Me.clmBioVars.Name = "clmBioVars"
        '
        'clmBioStocks
        '
        Me.clmBioStocks.HeaderText = "Stock name"
        Me.clmBioStocks.Name = "clmBioStocks"
        '
        'clmBioArea
        '
        Me.clmBioArea.HeaderText = "Area"
        Me.clmBioArea.Name = "clmBioArea"
        '
        'clmEcoVars
        '
        Me.clmEcoVars.HeaderText = "Variables"
        Me.clmEcoVars.Name = "clmEcoVars"
        '
        'clmEcoFleets
        '
        Me.clmEcoFleets.HeaderText = "Fleet name"
        Me.clmEcoFleets.Name = "clmEcoFleets"
        '
        'clmEcoArea
        '
        Me.clmEcoArea.HeaderText = "Area"
        Me.clmEcoArea.Name = "clmEcoArea"
        '
        'clmBioEcoVars
        '
        Me.clmBioEcoVars.HeaderText = "Variables"
        Me.clmBioEcoVars.Name = "clmBioEcoVars"
        '
        'clmBioEcoStocks
        '
        Me.clmBioEcoStocks.HeaderText = "Stock name"
        Me.clmBioEcoStocks.Name = "clmBioEcoStocks"
        '
        'clmBioEcoFleets
        '
        Me.clmBioEcoFleets.HeaderText = "Fleet name"
        Me.clmBioEcoFleets.Name = "clmBioEcoFleets"
        '
        'clmBioEcoArea
        '
        Me.clmBioEcoArea.HeaderText = "Area"
        Me.clmBioEcoArea.Name = "clmBioEcoArea"
        '
        'frmSeries
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(479, 548)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblBioEcoSeries)
        Me.Controls.Add(Me.lblEcoSeries)
        Me.Controls.Add(Me.lblBioSeries)
        Me.Controls.Add(Me.dgvBioEcoSeries)
        Me.Controls.Add(Me.dgvBioSeries)
        Me.Controls.Add(Me.dgvEcoSeries)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmSeries"
        Me.Text = "BEAMPA"
        CType(Me.dgvEcoSeries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvBioSeries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvBioEcoSeries, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvEcoSeries As System.Windows.Forms.DataGridView
    Friend WithEvents dgvBioSeries As System.Windows.Forms.DataGridView
    Friend WithEvents dgvBioEcoSeries As System.Windows.Forms.DataGridView
    Friend WithEvents lblBioSeries As System.Windows.Forms.Label
    Friend WithEvents lblEcoSeries As System.Windows.Forms.Label
    Friend WithEvents lblBioEcoSeries As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents clmEcoVars As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmEcoFleets As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmEcoArea As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmBioVars As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmBioStocks As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmBioArea As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmBioEcoVars As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmBioEcoStocks As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmBioEcoFleets As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmBioEcoArea As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
