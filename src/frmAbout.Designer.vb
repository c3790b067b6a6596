<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.btnOkAbout = New System.Windows.Forms.Button
        Me.lblProjectName = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblAuthors = New System.Windows.Forms.Label
        Me.lblContact = New System.Windows.Forms.Label
        Me.picBEAMPA = New System.Windows.Forms.PictureBox
        Me.picEurope = New System.Windows.Forms.PictureBox
        Me.picQUATAVAN = New System.Windows.Forms.PictureBox
        Me.lblWorkpackage = New System.Windows.Forms.Label
        Me.lblVersionDate = New System.Windows.Forms.Label
        CType(Me.picBEAMPA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEurope, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picQUATAVAN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOkAbout
        '
        Me.btnOkAbout.Location = New System.Drawing.Point(388, 212)
        Me.btnOkAbout.Name = "btnOkAbout"
        Me.btnOkAbout.Size = New System.Drawing.Size(75, 23)
        Me.btnOkAbout.TabIndex = 0
        Me.btnOkAbout.Text = "OK"
        Me.btnOkAbout.UseVisualStyleBackColor = True
        '
        'lblProjectName
        '
        Me.lblProjectName.AutoSize = True
        Me.lblProjectName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectName.Location = New System.Drawing.Point(9, 108)
        Me.lblProjectName.Name = "lblProjectName"
        Me.lblProjectName.Size = New System.Drawing.Size(460, 13)
        Me.lblProjectName.TabIndex = 3
        Me.lblProjectName.Text = "EU Project PELBEFEN (FP6 STREP/006539) coordinated by J.  Roberts (Univ. of N" & _
            "orthfield)"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(9, 155)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(39, 13)
        Me.lblVersion.TabIndex = 6
        Me.lblVersion.Text = "Label1"
        '
        'lblAuthors
        '
        Me.lblAuthors.AutoSize = True
        Me.lblAuthors.Location = New System.Drawing.Point(9, 190)
        Me.lblAuthors.Name = "lblAuthors"
        Me.lblAuthors.Size = New System.Drawing.Size(231, 13)
        Me.lblAuthors.TabIndex = 7
        Me.lblAuthors.Text = "Programmed by: R. Castell and T. Halden"
        '
        'lblContact
        '
        Me.lblContact.AutoSize = True
        Me.lblContact.Location = New System.Drawing.Point(9, 212)
        Me.lblContact.Name = "lblContact"
        Me.lblContact.Size = New System.Drawing.Size(153, 13)
        Me.lblContact.TabIndex = 8
        Me.lblContact.Text = "Contact: thalden@research.example"
        '
        'picBEAMPA
        '
        Me.picBEAMPA.Image = My.Resources.Resources.logopelbefen
        Me.picBEAMPA.Location = New System.Drawing.Point(68, 12)
        Me.picBEAMPA.Name = "picBEAMPA"
        Me.picBEAMPA.Size = New System.Drawing.Size(290, 70)
        Me.picBEAMPA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBEAMPA.TabIndex = 5
        Me.picBEAMPA.TabStop = False
        '
        'picEurope
        '
        Me.picEurope.Image = My.Resources.Resources.banderaeuopeacolor
        Me.picEurope.Location = New System.Drawing.Point(364, 12)
        Me.picEurope.Name = "picEurope"
        Me.picEurope.Size = New System.Drawing.Size(104, 70)
        Me.picEurope.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picEurope.TabIndex = 2
        Me.picEurope.TabStop = False
        '
        'picQUATAVAN
        '
        Me.picQUATAVAN.Image = My.Resources.Resources.LOGOCSIC
        Me.picQUATAVAN.Location = New System.Drawing.Point(12, 12)
        Me.picQUATAVAN.Name = "picQUATAVAN"
        Me.picQUATAVAN.Size = New System.Drawing.Size(50, 70)
        Me.picQUATAVAN.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picQUATAVAN.TabIndex = 1
        Me.picQUATAVAN.TabStop = False
        '
        'lblWorkpackage
        '
        Me.lblWorkpackage.AutoSize = True
        Me.lblWorkpackage.Location = New System.Drawing.Point(9, 133)
        Me.lblWorkpackage.Name = "lblWorkpackage"
        Me.lblWorkpackage.Size = New System.Drawing.Size(278, 13)
        Me.lblWorkpackage.TabIndex = 9
        Me.lblWorkpackage.Text = "WP5 ""Bioeconomic modelling"" coordinated by T. Halden"
        '
        'lblVersionDate
        '
        Me.lblVersionDate.AutoSize = True
        Me.lblVersionDate.Location = New System.Drawing.Point(111, 155)
        Me.lblVersionDate.Name = "lblVersionDate"
        Me.lblVersionDate.Size = New System.Drawing.Size(39, 13)
        Me.lblVersionDate.TabIndex = 10
        Me.lblVersionDate.Text = "Label1"
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(475, 244)
        Me.Controls.Add(Me.lblVersionDate)
        Me.Controls.Add(Me.lblWorkpackage)
        Me.Controls.Add(Me.lblContact)
        Me.Controls.Add(Me.lblAuthors)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.picBEAMPA)
        Me.Controls.Add(Me.lblProjectName)
        Me.Controls.Add(Me.picEurope)
        Me.Controls.Add(Me.picQUATAVAN)
        Me.Controls.Add(Me.btnOkAbout)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.Text = "BEAMPA"
        CType(Me.picBEAMPA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEurope, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picQUATAVAN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOkAbout As System.Windows.Forms.Button
    Friend WithEvents picQUATAVAN As System.Windows.Forms.PictureBox
    Friend WithEvents picEurope As System.Windows.Forms.PictureBox
    Friend WithEvents lblProjectName As System.Windows.Forms.Label
    Friend WithEvents picBEAMPA As System.Windows.Forms.PictureBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblAuthors As System.Windows.Forms.Label
    Friend WithEvents lblContact As System.Windows.Forms.Label
    Friend WithEvents lblWorkpackage As System.Windows.Forms.Label
    Friend WithEvents lblVersionDate As System.Windows.Forms.Label
End Class
