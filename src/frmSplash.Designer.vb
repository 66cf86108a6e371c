<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplash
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
        Me.DLabel1 = New dLabel(Me.components)
        Me.lblVersion = New dLabel(Me.components)
        Me.SuspendLayout()
        '
        'DLabel1
        '
        Me.DLabel1.BackColor = System.Drawing.Color.Transparent
        Me.DLabel1.DobleBuffer = True
        Me.DLabel1.Font = New System.Drawing.Font("Convection Medium", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DLabel1.ForeColor = System.Drawing.Color.White
        Me.DLabel1.Location = New System.Drawing.Point(12, 9)
        Me.DLabel1.Name = "DLabel1"
        Me.DLabel1.Size = New System.Drawing.Size(260, 23)
        Me.DLabel1.TabIndex = 0
        Me.DLabel1.Text = "LOADING..."
        Me.DLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVersion
        '
        Me.lblVersion.DobleBuffer = True
        Me.lblVersion.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Gray
        Me.lblVersion.Location = New System.Drawing.Point(226, 26)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(57, 21)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "v1.0.0.0"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmSplash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(284, 41)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.DLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSplash"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSplash"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DLabel1 As dLabel
    Friend WithEvents lblVersion As dLabel
End Class
