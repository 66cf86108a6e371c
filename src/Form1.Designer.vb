<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblkey = New System.Windows.Forms.Label()
        Me.lbltime = New System.Windows.Forms.Label()
        Me.lbltotal = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Blinker = New System.Windows.Forms.Timer(Me.components)
        Me.lblMoveForm = New System.Windows.Forms.Label()
        Me.PlayerA = New AxWMPLib.AxWindowsMediaPlayer()
        Me.lblminiplayer = New System.Windows.Forms.Label()
        Me.trackPlay = New System.Windows.Forms.TrackBar()
        Me.lblPlayTime = New System.Windows.Forms.Label()
        Me.lblPlaySong = New System.Windows.Forms.Label()
        Me.lblPlayKey = New System.Windows.Forms.Label()
        Me.PlayTimer = New System.Windows.Forms.Timer(Me.components)
        Me.cmdClose = New System.Windows.Forms.Label()
        Me.cmdSettings = New System.Windows.Forms.Label()
        Me.pctLogos = New System.Windows.Forms.PictureBox()
        Me.ButtonImages = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdPlayButton = New System.Windows.Forms.PictureBox()
        Me.pctProgram = New System.Windows.Forms.PictureBox()
        Me.PlayerB = New AxWMPLib.AxWindowsMediaPlayer()
        Me.trackPlayB = New System.Windows.Forms.TrackBar()
        Me.lblCrossFading = New System.Windows.Forms.Label()
        Me.ProgressBar = New HARMONIZER.ProgressBarDoubleBF()
        Me.dGrid = New HARMONIZER.dGridBuffer(Me.components)
        Me.lblDrag = New HARMONIZER.dLabel(Me.components)
        CType(Me.PlayerA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trackPlay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctLogos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPlayButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctProgram, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlayerB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trackPlayB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblkey
        '
        Me.lblkey.BackColor = System.Drawing.Color.Transparent
        Me.lblkey.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblkey.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblkey.Location = New System.Drawing.Point(334, 101)
        Me.lblkey.Name = "lblkey"
        Me.lblkey.Size = New System.Drawing.Size(195, 19)
        Me.lblkey.TabIndex = 22
        Me.lblkey.Text = "Total Tracks:"
        '
        'lbltime
        '
        Me.lbltime.BackColor = System.Drawing.Color.Transparent
        Me.lbltime.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbltime.Location = New System.Drawing.Point(334, 82)
        Me.lbltime.Name = "lbltime"
        Me.lbltime.Size = New System.Drawing.Size(195, 19)
        Me.lbltime.TabIndex = 21
        Me.lbltime.Text = "Total Tracks:"
        '
        'lbltotal
        '
        Me.lbltotal.BackColor = System.Drawing.Color.Transparent
        Me.lbltotal.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbltotal.Location = New System.Drawing.Point(334, 62)
        Me.lbltotal.Name = "lbltotal"
        Me.lbltotal.Size = New System.Drawing.Size(195, 19)
        Me.lbltotal.TabIndex = 20
        Me.lbltotal.Text = "Total Tracks:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(243, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 19)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Dominant Key:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(243, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 19)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Total Time:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(243, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 19)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Total Tracks:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(243, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(291, 19)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "SUMMARY"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Blinker
        '
        '
        'lblMoveForm
        '
        Me.lblMoveForm.BackColor = System.Drawing.Color.Transparent
        Me.lblMoveForm.Location = New System.Drawing.Point(-4, -4)
        Me.lblMoveForm.Name = "lblMoveForm"
        Me.lblMoveForm.Size = New System.Drawing.Size(801, 38)
        Me.lblMoveForm.TabIndex = 25
        '
        'PlayerA
        '
        Me.PlayerA.Enabled = True
        Me.PlayerA.Location = New System.Drawing.Point(305, 25)
        Me.PlayerA.Name = "PlayerA"
        Me.PlayerA.OcxState = CType(resources.GetObject("ax.OcxState"), System.Windows.Forms.AxHost.State)
        Me.PlayerA.Size = New System.Drawing.Size(229, 34)
        Me.PlayerA.TabIndex = 26
        '
        'lblminiplayer
        '
        Me.lblminiplayer.BackColor = System.Drawing.Color.Transparent
        Me.lblminiplayer.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblminiplayer.ForeColor = System.Drawing.Color.White
        Me.lblminiplayer.Location = New System.Drawing.Point(549, 39)
        Me.lblminiplayer.Name = "lblminiplayer"
        Me.lblminiplayer.Size = New System.Drawing.Size(237, 19)
        Me.lblminiplayer.TabIndex = 27
        Me.lblminiplayer.Text = "MINI PLAYER"
        Me.lblminiplayer.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'trackPlay
        '
        Me.trackPlay.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.trackPlay.Location = New System.Drawing.Point(642, 75)
        Me.trackPlay.Name = "trackPlay"
        Me.trackPlay.Size = New System.Drawing.Size(134, 45)
        Me.trackPlay.TabIndex = 29
        '
        'lblPlayTime
        '
        Me.lblPlayTime.BackColor = System.Drawing.Color.Transparent
        Me.lblPlayTime.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayTime.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblPlayTime.Location = New System.Drawing.Point(720, 56)
        Me.lblPlayTime.Name = "lblPlayTime"
        Me.lblPlayTime.Size = New System.Drawing.Size(56, 15)
        Me.lblPlayTime.TabIndex = 30
        Me.lblPlayTime.Text = "00:00:00"
        Me.lblPlayTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPlaySong
        '
        Me.lblPlaySong.BackColor = System.Drawing.Color.Transparent
        Me.lblPlaySong.Font = New System.Drawing.Font("Convection", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlaySong.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPlaySong.Location = New System.Drawing.Point(558, 56)
        Me.lblPlaySong.Name = "lblPlaySong"
        Me.lblPlaySong.Size = New System.Drawing.Size(156, 15)
        Me.lblPlaySong.TabIndex = 31
        Me.lblPlaySong.Text = "<Song>"
        '
        'lblPlayKey
        '
        Me.lblPlayKey.BackColor = System.Drawing.Color.Transparent
        Me.lblPlayKey.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlayKey.ForeColor = System.Drawing.Color.White
        Me.lblPlayKey.Location = New System.Drawing.Point(642, 105)
        Me.lblPlayKey.Name = "lblPlayKey"
        Me.lblPlayKey.Size = New System.Drawing.Size(134, 15)
        Me.lblPlayKey.TabIndex = 32
        Me.lblPlayKey.Text = "<Key>"
        '
        'PlayTimer
        '
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(728, 9)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(36, 19)
        Me.cmdClose.TabIndex = 33
        '
        'cmdSettings
        '
        Me.cmdSettings.Location = New System.Drawing.Point(683, 9)
        Me.cmdSettings.Name = "cmdSettings"
        Me.cmdSettings.Size = New System.Drawing.Size(36, 19)
        Me.cmdSettings.TabIndex = 34
        '
        'pctLogos
        '
        Me.pctLogos.BackColor = System.Drawing.Color.Transparent
        Me.pctLogos.Image = CType(resources.GetObject("pctLogos.Image"), System.Drawing.Image)
        Me.pctLogos.Location = New System.Drawing.Point(42, 555)
        Me.pctLogos.Name = "pctLogos"
        Me.pctLogos.Size = New System.Drawing.Size(288, 28)
        Me.pctLogos.TabIndex = 35
        Me.pctLogos.TabStop = False
        '
        'ButtonImages
        '
        Me.ButtonImages.ImageStream = CType(resources.GetObject("IML.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ButtonImages.TransparentColor = System.Drawing.Color.Transparent
        Me.ButtonImages.Images.SetKeyName(0, "btn_paused.png")
        Me.ButtonImages.Images.SetKeyName(1, "btn_paused_off.png")
        Me.ButtonImages.Images.SetKeyName(2, "btn_playing.png")
        Me.ButtonImages.Images.SetKeyName(3, "btn_playing_off.png")
        '
        'cmdPlayButton
        '
        Me.cmdPlayButton.BackColor = System.Drawing.Color.Transparent
        Me.cmdPlayButton.Location = New System.Drawing.Point(561, 75)
        Me.cmdPlayButton.Name = "cmdPlayButton"
        Me.cmdPlayButton.Size = New System.Drawing.Size(75, 45)
        Me.cmdPlayButton.TabIndex = 36
        Me.cmdPlayButton.TabStop = False
        '
        'pctProgram
        '
        Me.pctProgram.BackColor = System.Drawing.Color.Transparent
        Me.pctProgram.Image = CType(resources.GetObject("pctProgram.Image"), System.Drawing.Image)
        Me.pctProgram.InitialImage = CType(resources.GetObject("pctProgram.InitialImage"), System.Drawing.Image)
        Me.pctProgram.Location = New System.Drawing.Point(42, 6)
        Me.pctProgram.Name = "pctProgram"
        Me.pctProgram.Size = New System.Drawing.Size(118, 28)
        Me.pctProgram.TabIndex = 37
        Me.pctProgram.TabStop = False
        '
        'PlayerB
        '
        Me.PlayerB.Enabled = True
        Me.PlayerB.Location = New System.Drawing.Point(305, 65)
        Me.PlayerB.Name = "PlayerB"
        Me.PlayerB.OcxState = CType(resources.GetObject("axB.OcxState"), System.Windows.Forms.AxHost.State)
        Me.PlayerB.Size = New System.Drawing.Size(229, 34)
        Me.PlayerB.TabIndex = 38
        '
        'trackPlayB
        '
        Me.trackPlayB.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.trackPlayB.Location = New System.Drawing.Point(645, 132)
        Me.trackPlayB.Name = "trackPlayB"
        Me.trackPlayB.Size = New System.Drawing.Size(134, 45)
        Me.trackPlayB.TabIndex = 39
        '
        'lblCrossFading
        '
        Me.lblCrossFading.BackColor = System.Drawing.Color.Cyan
        Me.lblCrossFading.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCrossFading.ForeColor = System.Drawing.Color.Black
        Me.lblCrossFading.Location = New System.Drawing.Point(731, 39)
        Me.lblCrossFading.Name = "lblCrossFading"
        Me.lblCrossFading.Size = New System.Drawing.Size(48, 13)
        Me.lblCrossFading.TabIndex = 40
        Me.lblCrossFading.Text = "CROSS"
        Me.lblCrossFading.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ProgressBar
        '
        Me.ProgressBar.BackColor = System.Drawing.Color.White
        Me.ProgressBar.Background_Bandes_1 = System.Drawing.Color.Empty
        Me.ProgressBar.Background_Bandes_2 = System.Drawing.Color.Empty
        Me.ProgressBar.Background_Bandes_3 = System.Drawing.Color.Empty
        Me.ProgressBar.Background_Bandes_4 = System.Drawing.Color.Empty
        Me.ProgressBar.Background_Bandes_5 = System.Drawing.Color.Empty
        Me.ProgressBar.Background_Bandes_6 = System.Drawing.Color.Empty
        Me.ProgressBar.Background_Tipus = HARMONIZER.ProgressBarDoubleBF.TipusBackgrounds.ColorSolid
        Me.ProgressBar.BackgroundImage = CType(resources.GetObject("BR1.BackgroundImage"), System.Drawing.Image)
        Me.ProgressBar.BarraProgress = HARMONIZER.ProgressBarDoubleBF.TipusBackgrounds.ColorSolid
        Me.ProgressBar.Color_Text = System.Drawing.Color.White
        Me.ProgressBar.Color_Text_Fons = System.Drawing.Color.Red
        Me.ProgressBar.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgressBar.ForeColor = System.Drawing.Color.Red
        Me.ProgressBar.Location = New System.Drawing.Point(337, 558)
        Me.ProgressBar.MissatgeExtra = ""
        Me.ProgressBar.MostrarTantPerCent = False
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Progress_Maximum = 0
        Me.ProgressBar.Progress_Value = 0
        Me.ProgressBar.Size = New System.Drawing.Size(424, 18)
        Me.ProgressBar.TabIndex = 24
        '
        'dGrid
        '
        Me.dGrid.AllowUserToAddRows = False
        Me.dGrid.AllowUserToDeleteRows = False
        Me.dGrid.AllowUserToResizeRows = False
        Me.dGrid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Convection Medium", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dGrid.dblBuffer = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Convection Medium", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Cyan
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.dGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dGrid.EnableHeadersVisualStyles = False
        Me.dGrid.Location = New System.Drawing.Point(18, 132)
        Me.dGrid.MultiSelect = False
        Me.dGrid.Name = "dGrid"
        Me.dGrid.ReadOnly = True
        Me.dGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        Me.dGrid.RowHeadersVisible = False
        Me.dGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dGrid.Size = New System.Drawing.Size(768, 419)
        Me.dGrid.TabIndex = 5
        '
        'lblDrag
        '
        Me.lblDrag.BackColor = System.Drawing.Color.Transparent
        Me.lblDrag.DobleBuffer = True
        Me.lblDrag.Font = New System.Drawing.Font("Convection Medium", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDrag.Location = New System.Drawing.Point(15, 34)
        Me.lblDrag.Name = "lblDrag"
        Me.lblDrag.Size = New System.Drawing.Size(210, 95)
        Me.lblDrag.TabIndex = 41
        Me.lblDrag.Text = "- -"
        Me.lblDrag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Form1
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(809, 617)
        Me.Controls.Add(Me.lblDrag)
        Me.Controls.Add(Me.lblPlayKey)
        Me.Controls.Add(Me.lblCrossFading)
        Me.Controls.Add(Me.trackPlayB)
        Me.Controls.Add(Me.PlayerB)
        Me.Controls.Add(Me.pctProgram)
        Me.Controls.Add(Me.cmdPlayButton)
        Me.Controls.Add(Me.pctLogos)
        Me.Controls.Add(Me.cmdSettings)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblPlaySong)
        Me.Controls.Add(Me.lblPlayTime)
        Me.Controls.Add(Me.trackPlay)
        Me.Controls.Add(Me.lblminiplayer)
        Me.Controls.Add(Me.PlayerA)
        Me.Controls.Add(Me.lblMoveForm)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblkey)
        Me.Controls.Add(Me.lbltime)
        Me.Controls.Add(Me.lbltotal)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dGrid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        CType(Me.PlayerA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trackPlay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctLogos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPlayButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctProgram, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlayerB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trackPlayB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dGrid As dGridBuffer
    Friend WithEvents lblkey As System.Windows.Forms.Label
    Friend WithEvents lbltime As System.Windows.Forms.Label
    Friend WithEvents lbltotal As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar As ProgressBarDoubleBF
    Friend WithEvents Blinker As System.Windows.Forms.Timer
    Friend WithEvents lblMoveForm As System.Windows.Forms.Label
    Friend WithEvents PlayerA As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents lblminiplayer As System.Windows.Forms.Label
    Friend WithEvents trackPlay As System.Windows.Forms.TrackBar
    Friend WithEvents lblPlayTime As System.Windows.Forms.Label
    Friend WithEvents lblPlaySong As System.Windows.Forms.Label
    Friend WithEvents lblPlayKey As System.Windows.Forms.Label
    Friend WithEvents PlayTimer As System.Windows.Forms.Timer
    Friend WithEvents cmdClose As System.Windows.Forms.Label
    Friend WithEvents cmdSettings As System.Windows.Forms.Label
    Friend WithEvents pctLogos As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonImages As System.Windows.Forms.ImageList
    Friend WithEvents cmdPlayButton As System.Windows.Forms.PictureBox
    Friend WithEvents pctProgram As System.Windows.Forms.PictureBox
    Friend WithEvents PlayerB As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents trackPlayB As System.Windows.Forms.TrackBar
    Friend WithEvents lblCrossFading As System.Windows.Forms.Label
    Friend WithEvents lblDrag As dLabel

End Class
