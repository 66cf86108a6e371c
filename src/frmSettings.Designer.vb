<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Me.components = New System.ComponentModel.Container()
        Me.cmbLanguage = New System.Windows.Forms.ComboBox()
        Me.chkA1 = New System.Windows.Forms.CheckBox()
        Me.chkA2 = New System.Windows.Forms.CheckBox()
        Me.trackVolume = New System.Windows.Forms.TrackBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkD1 = New System.Windows.Forms.CheckBox()
        Me.chkD2 = New System.Windows.Forms.CheckBox()
        Me.cmdAbout = New System.Windows.Forms.Button()
        Me.cmdSaveOk = New System.Windows.Forms.Button()
        Me.chkA3 = New System.Windows.Forms.CheckBox()
        Me.lblVersion = New HARMONIZER.dLabel(Me.components)
        Me.DLabel2 = New HARMONIZER.dLabel(Me.components)
        Me.DLabel1 = New HARMONIZER.dLabel(Me.components)
        CType(Me.trackVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbLanguage
        '
        Me.cmbLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLanguage.FormattingEnabled = True
        Me.cmbLanguage.Location = New System.Drawing.Point(78, 9)
        Me.cmbLanguage.Name = "cmbLanguage"
        Me.cmbLanguage.Size = New System.Drawing.Size(129, 22)
        Me.cmbLanguage.TabIndex = 1
        '
        'chkA1
        '
        Me.chkA1.AutoSize = True
        Me.chkA1.BackColor = System.Drawing.Color.Transparent
        Me.chkA1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkA1.Location = New System.Drawing.Point(18, 64)
        Me.chkA1.Name = "chkA1"
        Me.chkA1.Size = New System.Drawing.Size(181, 18)
        Me.chkA1.TabIndex = 3
        Me.chkA1.Text = "Auto Jump ¼ song when start"
        Me.chkA1.UseVisualStyleBackColor = False
        '
        'chkA2
        '
        Me.chkA2.AutoSize = True
        Me.chkA2.BackColor = System.Drawing.Color.Transparent
        Me.chkA2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkA2.Location = New System.Drawing.Point(18, 88)
        Me.chkA2.Name = "chkA2"
        Me.chkA2.Size = New System.Drawing.Size(162, 18)
        Me.chkA2.TabIndex = 4
        Me.chkA2.Text = "Auto Jump next song at ¾"
        Me.chkA2.UseVisualStyleBackColor = False
        '
        'trackVolume
        '
        Me.trackVolume.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.trackVolume.Location = New System.Drawing.Point(128, 140)
        Me.trackVolume.Maximum = 100
        Me.trackVolume.Name = "trackVolume"
        Me.trackVolume.Size = New System.Drawing.Size(104, 45)
        Me.trackVolume.TabIndex = 5
        Me.trackVolume.TickFrequency = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(15, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 14)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Default Volume"
        '
        'chkD1
        '
        Me.chkD1.AutoSize = True
        Me.chkD1.BackColor = System.Drawing.Color.Transparent
        Me.chkD1.Location = New System.Drawing.Point(18, 191)
        Me.chkD1.Name = "chkD1"
        Me.chkD1.Size = New System.Drawing.Size(138, 18)
        Me.chkD1.TabIndex = 7
        Me.chkD1.Text = "Dismiss non-mp3 files"
        Me.chkD1.UseVisualStyleBackColor = False
        '
        'chkD2
        '
        Me.chkD2.AutoSize = True
        Me.chkD2.BackColor = System.Drawing.Color.Transparent
        Me.chkD2.Location = New System.Drawing.Point(18, 215)
        Me.chkD2.Name = "chkD2"
        Me.chkD2.Size = New System.Drawing.Size(179, 18)
        Me.chkD2.TabIndex = 8
        Me.chkD2.Text = "Dismiss MP3 files without key"
        Me.chkD2.UseVisualStyleBackColor = False
        '
        'cmdAbout
        '
        Me.cmdAbout.ForeColor = System.Drawing.Color.Black
        Me.cmdAbout.Location = New System.Drawing.Point(15, 251)
        Me.cmdAbout.Name = "cmdAbout"
        Me.cmdAbout.Size = New System.Drawing.Size(75, 23)
        Me.cmdAbout.TabIndex = 9
        Me.cmdAbout.Text = "About"
        Me.cmdAbout.UseVisualStyleBackColor = True
        '
        'cmdSaveOk
        '
        Me.cmdSaveOk.ForeColor = System.Drawing.Color.Black
        Me.cmdSaveOk.Location = New System.Drawing.Point(157, 251)
        Me.cmdSaveOk.Name = "cmdSaveOk"
        Me.cmdSaveOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveOk.TabIndex = 10
        Me.cmdSaveOk.Text = "Save/Ok"
        Me.cmdSaveOk.UseVisualStyleBackColor = True
        '
        'chkA3
        '
        Me.chkA3.AutoSize = True
        Me.chkA3.BackColor = System.Drawing.Color.Transparent
        Me.chkA3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkA3.Location = New System.Drawing.Point(18, 112)
        Me.chkA3.Name = "chkA3"
        Me.chkA3.Size = New System.Drawing.Size(157, 18)
        Me.chkA3.TabIndex = 11
        Me.chkA3.Text = "Crossfade between songs"
        Me.chkA3.UseVisualStyleBackColor = False
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.DobleBuffer = True
        Me.lblVersion.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Gray
        Me.lblVersion.Location = New System.Drawing.Point(94, 256)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(57, 21)
        Me.lblVersion.TabIndex = 14
        Me.lblVersion.Text = "v1.0.0.0"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DLabel2
        '
        Me.DLabel2.AutoSize = True
        Me.DLabel2.BackColor = System.Drawing.Color.Transparent
        Me.DLabel2.DobleBuffer = True
        Me.DLabel2.Location = New System.Drawing.Point(12, 9)
        Me.DLabel2.Name = "DLabel2"
        Me.DLabel2.Size = New System.Drawing.Size(62, 14)
        Me.DLabel2.TabIndex = 13
        Me.DLabel2.Text = "Language:"
        '
        'DLabel1
        '
        Me.DLabel1.AutoSize = True
        Me.DLabel1.BackColor = System.Drawing.Color.Transparent
        Me.DLabel1.DobleBuffer = True
        Me.DLabel1.Location = New System.Drawing.Point(12, 47)
        Me.DLabel1.Name = "DLabel1"
        Me.DLabel1.Size = New System.Drawing.Size(65, 14)
        Me.DLabel1.TabIndex = 12
        Me.DLabel1.Text = "Mini Player"
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.dgrid_background
        Me.ClientSize = New System.Drawing.Size(244, 286)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.DLabel2)
        Me.Controls.Add(Me.DLabel1)
        Me.Controls.Add(Me.chkA3)
        Me.Controls.Add(Me.cmdSaveOk)
        Me.Controls.Add(Me.cmdAbout)
        Me.Controls.Add(Me.chkD2)
        Me.Controls.Add(Me.chkD1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.trackVolume)
        Me.Controls.Add(Me.chkA2)
        Me.Controls.Add(Me.chkA1)
        Me.Controls.Add(Me.cmbLanguage)
        Me.Font = New System.Drawing.Font("Convection Medium", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        CType(Me.trackVolume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents chkA1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkA2 As System.Windows.Forms.CheckBox
    Friend WithEvents trackVolume As System.Windows.Forms.TrackBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkD1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkD2 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAbout As System.Windows.Forms.Button
    Friend WithEvents cmdSaveOk As System.Windows.Forms.Button
    Friend WithEvents chkA3 As System.Windows.Forms.CheckBox
    Friend WithEvents DLabel1 As HARMONIZER.dLabel
    Friend WithEvents DLabel2 As HARMONIZER.dLabel
    Friend WithEvents lblVersion As HARMONIZER.dLabel
End Class
