' Drives a skinned, borderless music helper window: it loads settings and language at start, turns
' files dropped on a label into song records, orders them through ProcessList and lists them in a
' colour-coded grid, then plays the chosen rows with one or two Windows Media Player controls.
' Load must run before Shown, because Shown relies on the HaveSettings and isAdmin flags that Load
' sets. GSkin turns the flags DragIN, RedMode, OnClose, OnSettings and the Blinker state into one
' skin image, which Paint draws. PlayTimer's tick is the shared heartbeat: it animates the play
' button, moves the track bars, advances to the next grid row and steps crossfade volumes. Grid
' clicks and automatic advances both reach playback through LaunchItem, which uses slInDX, MasterA
' and the CFM_ fields to decide which player gets the track.
Imports WMPLib
Imports System.IO
Imports System.Security.Principal

Public Class Form1

    'Mover formulario (Invisible field MoveForm)
    Public MoveForm As Boolean
    ''' <summary>
    ''' Pointer position inside lblMoveForm when the left button went down; MouseMove measures every
    ''' later movement against it.
    ''' </summary>
    Public MoveForm_MousePosition As Point
    Private BackAlpha As alpha.PerPixelAlphaForm
    ''' <summary>
    ''' OnClose and OnSettings are true while the pointer is over the close or settings button, and
    ''' GSkin picks the highlighted part of the skin from them.
    ''' </summary>
    Private OnClose As Boolean
    Private OnSettings As Boolean
    ''' <summary>
    ''' RedMode is true while dropped files are being read and sorted; in GSkin it wins over every
    ''' other flag.
    ''' </summary>
    Private RedMode As Boolean
    ''' <summary>
    ''' DragIN is true while a file drag hovers over lblDrag and is cleared on leave or drop.
    ''' </summary>
    Private DragIN As Boolean
    ''' <summary>
    ''' Only the left button starts a move, and it remembers where the press happened so MouseMove
    ''' can compute offsets.
    ''' </summary>
    Public Sub MoveForm_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblMoveForm.MouseDown 'Sols Form1 i no als fills
        If (e.Button = MouseButtons.Left) Then
            MoveForm = True
            Me.Cursor = Cursors.NoMove2D
            MoveForm_MousePosition = e.Location
        End If
    End Sub

    Public Sub MoveForm_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblMoveForm.MouseMove
        If (MoveForm) Then
            ' e.Location is relative to the label, which travels with the form, so the difference
            ' is the movement since the last event: pressed at (10,5), a move to (14,8) shifts the
            ' form by (4,3), after which the pointer sits at (10,5) in the label again.
            Me.Location = Me.Location + (e.Location - MoveForm_MousePosition)
        End If
    End Sub

    Public Sub MoveForm_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lblMoveForm.MouseUp
        If (e.Button = MouseButtons.Left) Then
            MoveForm = False
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' BlinkState flips on every Blinker tick and chooses between the two blink variants of the
    ''' skin; BlinkTimes counts those ticks so blinking stops after ten.
    ''' </summary>
    Dim BlinkState As Boolean
    Dim BlinkTimes As Integer
    ''' <summary>
    ''' One pair per dropped path, extension as key and full path as value; it is rebuilt on each
    ''' drop.
    ''' </summary>
    Dim filesworklist As List(Of KeyValuePair(Of String, String))
    ''' <summary>
    ''' Songs that passed the drop filters; Process reads this list.
    ''' </summary>
    Dim songslist As List(Of camelot_system.Mp3FileData)
    ''' <summary>
    ''' Declared WithEvents so CM's PercentXivo event reaches CM_progress.
    ''' </summary>
    Dim WithEvents CM As New camelot_system

    Private SkinBackground As Image
    ''' <summary>
    ''' Builds a resource name from "sk_" plus state parts and loads that image: RedMode gives a
    ''' fixed red name, then a hovering drag gives a fixed name, otherwise three parts for blink,
    ''' close and settings are joined; with the Blinker off, the pointer off the close button and on
    ''' the settings button the name is "sk_yOn_cOff_sOn".
    ''' </summary>
    Private Sub GSkin()
        Dim CadenaRecurso = "sk_"
        If (RedMode = False) Then
            If Me.DragIN = False Then
                ' With the Blinker stopped, the blink part stays at its "yOn_" form; only while it
                ' runs does BlinkState alternate it.
                If Blinker.Enabled = True Then
                    If BlinkState = False Then
                        CadenaRecurso += "yOff_"
                    Else
                        CadenaRecurso += "yOn_"
                    End If
                Else
                    CadenaRecurso += "yOn_"
                End If
                If OnClose = True Then
                    CadenaRecurso += "cOn_"
                Else
                    CadenaRecurso += "cOff_"
                End If
                If OnSettings = True Then
                    CadenaRecurso += "sOn"
                Else
                    CadenaRecurso += "sOff"
                End If
            Else
                CadenaRecurso += "gOn_cOff_sOff"
            End If
        Else
            If RedMode = True Then CadenaRecurso += "rOn_cOff_sOff"
        End If

        ' The composed string is looked up by name in the project resources and cast to an Image
        ' for Paint.
        SkinBackground = CType(My.Resources.ResourceManager.GetObject(CadenaRecurso), Image)
        ' Refresh repaints at once, so the new skin shows without waiting for the next paint
        ' message.
        Me.Refresh()

    End Sub
    ''' <summary>
    ''' Draws the current skin at the origin with high-quality settings; Load calls GSkin before the
    ''' form is first shown, so an image is set by the first paint.
    ''' </summary>
    Private Sub Form1_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.Bicubic
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        e.Graphics.DrawImage(SkinBackground, New Point(0, 0))
    End Sub

    Private Sub Form1_GotFocus(sender As Object, e As System.EventArgs) Handles MyBase.GotFocus
    End Sub

    ''' <summary>
    ''' Labels take their text from Lng by numeric ids; called at load and again after the settings
    ''' dialog reports changes, so a new language reaches the labels.
    ''' </summary>
    Private Sub SetLabels()
        lblDrag.Text = Lng.getString(1)
        Label4.Text = Lng.getString(4)
        Label1.Text = Lng.getString(5)
        Label2.Text = Lng.getString(6)
        Label3.Text = Lng.getString(7)
        lblminiplayer.Text = Lng.getString(8)
        lblPlaySong.Text = Lng.getString(9)
        lblPlayKey.Text = Lng.getString(10)
    End Sub
    ''' <summary>
    ''' Set in Load from the Windows role check; Shown shows a message and closes when it is true.
    ''' </summary>
    Private isAdmin As Boolean
    Dim Lng As LanguageManager
    ''' <summary>
    ''' Parameter/value pairs from CM.LoadConfig; entry 0 holds the value passed to seekLanguage,
    ''' and the whole list is Nothing when LoadConfig returns no configuration.
    ''' </summary>
    Dim Config As List(Of KeyValuePair(Of camelot_system.ConfigParams, String))
    ''' <summary>
    ''' Grid row of the track that is playing; a click sets it and automatic advance increments it.
    ''' </summary>
    Dim slInDX As Integer
    ''' <summary>
    ''' Set by LaunchItem when option mp_Achk1 is on, and cleared by the first Playing status, which
    ''' jumps to a quarter of the track.
    ''' </summary>
    Dim LaunchFoward As Boolean
    ''' <summary>
    ''' True after a new drop until a grid row is clicked; while it is true the automatic advance in
    ''' ply_Tick is blocked.
    ''' </summary>
    Dim ChangedPLS As Boolean
    ''' <summary>
    ''' Read from mp_Achk3 at load; when true, LaunchItem and ply_Tick use the two-player crossfade
    ''' path.
    ''' </summary>
    Dim CrossFadeMode As Boolean
    ''' <summary>
    ''' After LaunchItem flips it, true means PlayerA has just received the current track and false
    ''' means PlayerB has; the play button, status handler and ply_Tick all use it to find the
    ''' current player.
    ''' </summary>
    Dim MasterA As Boolean
    Private CFM_PlayerOutput_Volume As Integer
    Private CFM_PlayerInput_Volume As Integer
    ''' <summary>
    ''' The player fading out and the player fading in; LaunchItem assigns them and ply_Tick steps
    ''' their volumes.
    ''' </summary>
    Private CFM_PlayerOutputObject As AxWMPLib.AxWindowsMediaPlayer
    Private CFM_PlayerInputObject As AxWMPLib.AxWindowsMediaPlayer
    ''' <summary>
    ''' True only after an automatic launch in crossfade mode; ply_Tick steps the volumes while it
    ''' is set.
    ''' </summary>
    Private CFM_DoCrossFade As Boolean
    ''' <summary>
    ''' Order matters here: Lng must exist before any message, and Config must be loaded before the
    ''' language can be chosen; HaveSettings records the outcome for Shown.
    ''' </summary>
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'Cargar aqui configuracion, selector idiomas, etc...
        lblCrossFading.Visible = False
        Dim currentIdentity As WindowsIdentity
        Dim currentPrincipal As WindowsPrincipal
        '   Check if the current user is running as admin.
        currentIdentity = WindowsIdentity.GetCurrent()
        currentPrincipal = New WindowsPrincipal(currentIdentity)
        ' True when the current Windows user belongs to the built-in Administrators role.
        isAdmin = currentPrincipal.IsInRole(WindowsBuiltInRole.Administrator)
        Lng = New LanguageManager()

        Config = CM.LoadConfig
        MasterA = False

        ' trackPlayB sits on top of trackPlay, hidden until LaunchItem shows only the bar of the
        ' player receiving the track.
        trackPlayB.Location = trackPlay.Location
        trackPlayB.Visible = False
        PlayerA.Visible = False
        PlayerB.Visible = False
        ' With no configuration the settings dialog opens in first-run mode (third argument True),
        ' and the configuration is loaded again afterwards.
        If IsNothing(Config) = True Then
            Dim xSettings As New frmSettings(Lng, Config, True)
            xSettings.ShowDialog()
            Config = CM.LoadConfig
            If IsNothing(Config) = True Then
                MsgBox(Lng.getString(208), MsgBoxStyle.Exclamation)
                HaveSettings = False
            Else
                ' Config(0).Value names the language; when seekLanguage finds nothing, the
                ' per-machine "-cfg.cfg" file in the application folder is deleted and
                ' HaveSettings stays false.
                Dim idioma = Lng.seekLanguage(Config(0).Value)
                If (IsNothing(idioma) = False) Then

                    Lng.setLanguage(idioma)
                    HaveSettings = True
                Else
                    MsgBox("Internal error,reset app!", MsgBoxStyle.Exclamation)
                    File.Delete(AppDomain.CurrentDomain.BaseDirectory & Environment.MachineName & "-cfg.cfg")
                    HaveSettings = False

                End If
            End If
        Else
            Dim idioma = Lng.seekLanguage(Config(0).Value)
            If (IsNothing(idioma) = False) Then

                Lng.setLanguage(idioma)
                HaveSettings = True
            Else
                MsgBox("Internal error,reset app!", MsgBoxStyle.Exclamation)
                File.Delete(AppDomain.CurrentDomain.BaseDirectory & Environment.MachineName & "-cfg.cfg")
                HaveSettings = False

            End If
        End If
        ' Runs in every branch, so the labels have text even when Shown is about to close the
        ' form.
        SetLabels()
        If (HaveSettings = True) Then
            ' Without settings CrossFadeMode keeps its default False, so playback uses the
            ' single-player path.
            CrossFadeMode = CM.ReadConfig(Config, camelot_system.ConfigParams.mp_Achk3)
        End If

        ' Double buffering cuts flicker from the frequent GSkin refreshes.
        DoubleBuffered = True
        cmdSettings.BackColor = Color.Transparent
        cmdClose.BackColor = Color.Transparent
        cmdPlayButton.Enabled = False
        trackPlay.Enabled = False
        ' dblBuffer is a property of the grid control.
        dGrid.dblBuffer = True
        dGrid.BackgroundImage = My.Resources.dgrid_background
        dGrid.Visible = False
        lbltotal.Text = "--"
        lblkey.Text = "--"
        lbltime.Text = "--"
        ' Without AllowDrop the label would never raise DragEnter or DragDrop.
        lblDrag.AllowDrop = True
        filesworklist = New List(Of KeyValuePair(Of String, String))
        lblminiplayer.ForeColor = Color.Gray

        ' Blue band colours for the file-reading phase; Process switches them to green for the
        ' sorting phase.
        ProgressBar.BackColor = Color.FromArgb(255, 64, 64, 64)
        ProgressBar.Color_Text_Fons = Color.FromArgb(255, 0, 53, 73)
        ProgressBar.Color_Text = Color.White
        ProgressBar.Background_Bandes_1 = Color.FromArgb(255, 0, 53, 73)
        ProgressBar.Background_Bandes_2 = Color.FromArgb(255, 0, 131, 181)
        ProgressBar.Background_Bandes_3 = Color.FromArgb(255, 0, 185, 254)
        ProgressBar.Background_Bandes_4 = Color.FromArgb(255, 69, 204, 255)
        ProgressBar.Background_Bandes_6 = Color.FromArgb(255, 0, 131, 181)
        ProgressBar.Background_Bandes_5 = Color.FromArgb(255, 0, 185, 254)
        ProgressBar.BarraProgress = ProgressBarDoubleBF.TipusBackgrounds.BandesColor3
        ProgressBar.MostrarTantPerCent = True
        ProgressBar.Progress_Maximum = 100
        ProgressBar.Progress_Value = 0
        ' Gives Paint a skin image before the form first appears.
        GSkin()
        BackColor = Color.DarkSlateGray
        ' BackColor and TransparencyKey are the same colour, so every pixel of that colour,
        ' including any in the skin, becomes see-through and the window takes the skin's shape.
        Me.TransparencyKey = Color.DarkSlateGray
        ' PlayTimer starts with the form, so ply_Tick runs even before any track is loaded.
        PlayTimer.Enabled = True

    End Sub
    ''' <summary>
    ''' i becomes the bar value and s the extra message; Refresh redraws at once rather than waiting
    ''' for the next paint.
    ''' </summary>
    Private Sub CM_progress(i As Integer, s As String) Handles CM.PercentXivo
        ProgressBar.Progress_Value = i
        ProgressBar.MissatgeExtra = s
        ProgressBar.Refresh()
    End Sub


    '--------------------------------drag & drop----------------------------------
    Private Sub lblDrag_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblDrag.DragDrop
        ' The drop target is lblDrag, and the work is done by DropDeFitxer.
        DropDeFitxer(sender, e, 0, lblDrag)
    End Sub

    Private Sub lblDrag_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblDrag.DragEnter
        EfecteDrag(sender, e)
    End Sub
    ''' <summary>
    ''' Accepts a drag only when one of its formats is "FileDrop"; then it offers Copy, shows text 2
    ''' and switches the skin to its drag form.
    ''' </summary>
    Private Sub EfecteDrag(ByVal Sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim Formats As String() = e.Data.GetFormats
        Try
            For i = 0 To (Formats.Count - 1)
                If Formats(i) = "FileDrop" Then
                    e.Effect = DragDropEffects.Copy
                    ' Text is set only when it differs, avoiding a needless redraw on repeated
                    ' DragEnter events.
                    If Not (lblDrag.Text = Lng.getString(2)) Then lblDrag.Text = Lng.getString(2)
                    DragIN = True
                    GSkin()
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Handles a drop: enters red mode, collects paths, turns each into a song with CM.FillMp3File,
    ''' filters them by the configuration and either calls Process or reports that no songs remain.
    ''' </summary>
    Private Sub DropDeFitxer(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs, ByVal FiltreFitxers As Integer, ByVal ObjecteDesti As Label)
        ' A new list stops automatic advance until the user clicks a row.
        ChangedPLS = True
        DragIN = False
        RedMode = True
        GSkin()
        If ((lblDrag.Text) <> Lng.getString(3)) Then lblDrag.Text = Lng.getString(3)
        lblDrag.Refresh()
        ' The FileDrop format yields an array with the full path of each dropped item.
        Dim FitxersDropats As String() = e.Data.GetData(DataFormats.FileDrop)
        filesworklist = New List(Of KeyValuePair(Of String, String))
        ' If no path array comes back, the loop throws, the Catch ends it, and the empty work list
        ' leads to the no-songs message below.
        Try
            For Each Fitxer As String In FitxersDropats
                filesworklist.Add(New KeyValuePair(Of String, String)(Path.GetExtension(Fitxer), Fitxer))
            Next
        Catch
        End Try

        songslist = New List(Of camelot_system.Mp3FileData)
        ' Maximum is the file count while Value is the 0-based index, so after three files the bar
        ' stops at 2 of 3.
        ProgressBar.Progress_Maximum = filesworklist.Count
        ProgressBar.Progress_Value = 0
        For sl = 0 To filesworklist.Count - 1
            Dim song = CM.FillMp3File(Lng, filesworklist(sl).Value, False)
            ' fl_Dchk1 keeps only ".MP3" files (UCase makes the test case-insensitive), fl_Dchk2
            ' keeps only songs with a non-empty Notation, and a Nothing song is always dropped;
            ' for a.mp3 with notation, b.MP3 without and c.wav with, both options keep a, Dchk1
            ' alone keeps a and b, and Dchk2 alone keeps a and c.
            If (CM.ReadConfig(Config, camelot_system.ConfigParams.fl_Dchk1) = True) Then
                If (UCase(Path.GetExtension(filesworklist(sl).Value)) = ".MP3") Then
                    If Not (IsNothing(song) = True) Then
                        If (CM.ReadConfig(Config, camelot_system.ConfigParams.fl_Dchk2) = True) Then
                            If Not (IsNothing(song.Notation) = True) Then
                                If Not (song.Notation.Count = 0) Then songslist.Add(song)

                            End If
                        Else
                            songslist.Add(song)
                        End If
                    End If
                End If
            Else
                If Not (IsNothing(song) = True) Then
                    If (CM.ReadConfig(Config, camelot_system.ConfigParams.fl_Dchk2) = True) Then
                        If Not (IsNothing(song.Notation) = True) Then
                            If Not (song.Notation.Count = 0) Then songslist.Add(song)

                        End If
                    Else
                        songslist.Add(song)
                    End If
                End If
            End If

            ProgressBar.MissatgeExtra = Lng.getString(12)
            ProgressBar.Progress_Value = sl
        Next

        ' With nothing accepted, red mode ends and the Blinker restarts to draw attention back to
        ' the drop area.
        If songslist.Count = 0 Then
            MsgBox(Lng.getString(13) & vbCrLf & Lng.getString(14), MsgBoxStyle.Information)
            RedMode = False
            Blinker.Enabled = True
        Else
            Process()
        End If

    End Sub

    ''' <summary>
    ''' Sorts the accepted songs with ProcessList (NearCompatible), wraps each in a GridVisualizer,
    ''' totals duration, counts the first chord of each song, binds the grid, colours rows by level
    ''' and shows the most frequent key.
    ''' </summary>
    Sub Process()

        Dim ysongslist = New List(Of camelot_system.GridVisualizer)
        ' The band colours turn green here to mark the sorting phase.
        ProgressBar.Background_Bandes_1 = Color.FromArgb(255, 0, 53, 000)
        ProgressBar.Background_Bandes_2 = Color.FromArgb(255, 0, 131, 000)
        ProgressBar.Background_Bandes_3 = Color.FromArgb(255, 0, 185, 000)
        ProgressBar.Background_Bandes_4 = Color.FromArgb(255, 69, 204, 000)
        ProgressBar.Background_Bandes_6 = Color.FromArgb(255, 0, 131, 000)
        ProgressBar.Background_Bandes_5 = Color.FromArgb(255, 0, 185, 000)
        ProgressBar.Progress_Maximum = 100
        ProgressBar.MissatgeExtra = Lng.getString(15)
        Dim xsonglist = CM.ProcessList(songslist, camelot_system.lstCompatibles.SortMode.NearCompatible)
        ProgressBar.MissatgeExtra = Lng.getString(16)
        ProgressBar.Progress_Value = 0
        Dim xTotalTime As TimeSpan = New TimeSpan()
        Dim songsKey = New List(Of Integer)
        ' Twenty-five counters, indexes 0 to 24, one per value the first Chord of a song can use
        ' as an index.
        For z = 0 To 24
            songsKey.Add(0)
        Next
        For sl = 0 To xsonglist.Count - 1
            Dim srowVisualizer = New camelot_system.GridVisualizer(xsonglist(sl))
            If (IsNothing(xsonglist(sl).Notation) = False) Then
                If (xsonglist(sl).Notation.Count > 0) Then
                    ' Only the first notation entry counts; songs with no notation add nothing.
                    songsKey(xsonglist(sl).Notation(0).Chord) += 1
                End If
            End If
            ' Durations add up to the total shown with a "±" prefix.
            xTotalTime += xsonglist(sl).Duration
            ysongslist.Add(srowVisualizer)
        Next
        lbltime.Text = "± " & xTotalTime.ToString
        Dim MostSameCM = 0
        Dim MostNoDataCM = 0
        Dim MostDiagonalCM = 0

        Dim HaveNoData As Boolean = False
        Dim HaveDiagonal As Boolean = False


        ' The grid builds its columns from GridVisualizer's properties, so the column indexes
        ' below depend on that property order.
        dGrid.DataSource = ysongslist
        dGrid.Columns(1).Visible = False
        dGrid.Columns(2).Visible = False

        dGrid.Columns(3).Width = 17
        dGrid.Columns(4).Width = 300
        dGrid.Columns(5).Width = 240
        dGrid.Columns(6).Width = 40
        dGrid.Columns(7).Width = 40
        dGrid.Columns(8).Visible = False
        dGrid.Columns(9).Visible = False


        ' Diagonal rows turn red, NoData rows black with red text, Same_CM rows green and
        ' Same_Hour rows blue; both of the last two add to MostSameCM.
        For itemslist = 0 To dGrid.Rows.Count - 1
            Dim item As camelot_system.GridVisualizer = dGrid.Rows(itemslist).DataBoundItem

            If item.Level = camelot_system.lstCompatibles.Levels.Diagonal Then
                dGrid.Rows(itemslist).DefaultCellStyle.BackColor = System.Drawing.Color.Red
                HaveDiagonal = True
                MostDiagonalCM += 1
            End If
            If item.Level = camelot_system.lstCompatibles.Levels.NoData Then

                dGrid.Rows(itemslist).DefaultCellStyle.BackColor = System.Drawing.Color.Black
                dGrid.Rows(itemslist).DefaultCellStyle.ForeColor = System.Drawing.Color.Red
                HaveNoData = True
                MostNoDataCM += 1
            End If
            If item.Level = camelot_system.lstCompatibles.Levels.Same_CM Then

                dGrid.Rows(itemslist).DefaultCellStyle.BackColor = System.Drawing.Color.LightGreen
                dGrid.Rows(itemslist).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                MostSameCM += 1
            End If
            If item.Level = camelot_system.lstCompatibles.Levels.Same_Hour Then

                dGrid.Rows(itemslist).DefaultCellStyle.BackColor = System.Drawing.Color.LightBlue
                dGrid.Rows(itemslist).DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                MostSameCM += 1
            End If
        Next
        ' Shows the number of sorted songs followed by how many of them had NoData.
        lbltotal.Text = xsonglist.Count & Lng.getString(17) & " (" & MostNoDataCM & " " & Lng.getString(18) & ")"
        Dim xZ As Integer = 0
        Dim xZCount As Integer = 0
        ' The strict ">" keeps the first index on ties and gives 0 when every counter is zero:
        ' counts 0, 3, 3 pick index 1.
        For cZ = 0 To songsKey.Count - 1
            If songsKey(cZ) > xZCount Then
                xZCount = songsKey(cZ)
                xZ = cZ
            End If
        Next
        ' The winning index goes through camelot_system's conversion functions to produce the key
        ' text and its Open Key id.
        lblkey.Text = camelot_system.conv_EC_ST(xZ) & " (Open Key ID " & camelot_system.conv_OK_ST(camelot_system.conv_CM_OK(camelot_system.conv_CM_EC(xZ))) & ")"
        lblminiplayer.ForeColor = Color.White
        ' Sorting is done: red mode ends, the Blinker runs again and the grid becomes visible.
        RedMode = False
        Blinker.Enabled = True
        dGrid.Visible = True
        lblDrag.Refresh()
    End Sub

    Public Sub New()
        ' InitializeComponent requereix aquesta crida.
        InitializeComponent()

        ' Lets the form and its controls use transparent back colours, which Load relies on for
        ' the close and settings buttons.
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' Afegeixi qualsevol codi d'inicialització després de la crida InitializeComponent().

    End Sub
    ''' <summary>
    ''' Set by Load; Shown closes the form when it is false.
    ''' </summary>
    Private HaveSettings As Boolean


    ''' <summary>
    ''' Closes the form without settings or when run as administrator; otherwise it shows the info
    ''' dialog until it has been accepted once for this machine and version, and the Blinker starts
    ''' only after that.
    ''' </summary>
    Private Sub Form1_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        Dim FileName As String
        If (HaveSettings = False) Then
            Me.Close()
        Else
            If (isAdmin = True) Then
                MsgBox(Lng.getString(19), MsgBoxStyle.Information, title:=Lng.getString(20))
                Me.Close()
            Else
                ' Major, Minor and Revision are joined with no separators, so version 1.2 with
                ' revision 5 on machine "PC" gives "PC-125.inf" in the documents folder.
                FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Harmonizer Config\" & Environment.MachineName & "-" & My.Application.Info.Version.Major & My.Application.Info.Version.Minor & My.Application.Info.Version.Revision & ".inf"
                If (File.Exists(FileName) = True) Then

                    Blinker.Enabled = True

                Else
                    Dim xInfo As New frmInfo(Lng, True)
                    xInfo.ShowDialog()
                    If (xInfo.Accepted = True) Then
                        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\Harmonizer Config")
                        ' The file is created empty and closed at once, because only whether it
                        ' exists is checked.
                        File.CreateText(FileName).Close()
                        Blinker.Enabled = True
                    Else
                        Close()
                    End If
                End If

            End If
        End If

    End Sub


    ''' <summary>
    ''' Each tick flips BlinkState and redraws the skin, showing text 11 on the "on" half; after ten
    ''' ticks, five on/off pairs, it stops, leaves the state on and puts text 1 back.
    ''' </summary>
    Private Sub Blinker_Tick(sender As System.Object, e As System.EventArgs) Handles Blinker.Tick
        If (BlinkState = True) Then
            BlinkState = False
        Else
            BlinkState = True
        End If
        If (BlinkState = True) Then
            If Not (lblDrag.Text = Lng.getString(11)) Then lblDrag.Text = Lng.getString(11)
            GSkin()
        Else
            GSkin()
        End If
        BlinkTimes += 1
        ' Clearing BlinkTimes before stopping lets the next time the Blinker starts run a full ten
        ' ticks.
        If (BlinkTimes = 10) Then
            BlinkTimes = 0
            Blinker.Enabled = False
            BlinkState = True
            If Not (lblDrag.Text = Lng.getString(1)) Then lblDrag.Text = Lng.getString(1)
            GSkin()
        End If
    End Sub
    ''' <summary>
    ''' Undoes what EfecteDrag set when a drag leaves without dropping.
    ''' </summary>
    Private Sub lblDrag_DragLeave(sender As System.Object, e As System.EventArgs) Handles lblDrag.DragLeave
        If Not (lblDrag.Text = Lng.getString(1)) Then lblDrag.Text = Lng.getString(1)
        DragIN = False
        GSkin()
    End Sub

    ''' <summary>
    ''' Clicking a header gives RowIndex -1; reading that row throws and the Catch ends the handler
    ''' without launching anything.
    ''' </summary>
    Private Sub dGrid_CellMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dGrid.CellMouseClick
        Try
            ' A manual choice re-enables automatic advance after a new drop.
            ChangedPLS = False
            Dim ClickedItem As camelot_system.GridVisualizer = dGrid.Rows(e.RowIndex).DataBoundItem
            slInDX = e.RowIndex

            ' A click in crossfade mode stops both players, restores the configured volume,
            ' cancels any fade and resets MasterA, so the clicked track goes to PlayerA.
            If CrossFadeMode = True Then
                PlayerA.Ctlcontrols.stop()
                PlayerB.Ctlcontrols.stop()
                PlayerA.settings.volume = CM.ReadConfig(Config, camelot_system.ConfigParams.mp_volume)
                PlayerB.settings.volume = PlayerA.settings.volume
                CFM_DoCrossFade = False
                MasterA = False
            End If

            ' ManualLaunch True means no fade: the track starts at the volume its player already
            ' has.
            LaunchItem(ClickedItem, True)
        Catch


        End Try
    End Sub
    ''' <summary>
    ''' Loads a grid item into a player: non-MP3 items are ignored, single-player mode uses PlayerA,
    ''' and crossfade mode chooses an outgoing and an incoming player from MasterA.
    ''' </summary>
    Private Sub LaunchItem(pitem As camelot_system.GridVisualizer, Optional ManualLaunch As Boolean = False)
        If (pitem.AllTrackData.isMP3File = False) Then
            'Si no es arxiu amb tags, ignorem click!
            Exit Sub
        End If


        ' Key text plus the Open Key and Camelot forms, converted from the item's OM and CM
        ' values.
        lblPlayKey.Text = Lng.getString(10) & ": " & pitem.Key & "  OK: " & camelot_system.conv_OK_ST(pitem.OM) & "  CS: " & camelot_system.conv_CM_ST(pitem.CM)
        lblPlaySong.Text = pitem.Title
        ' Restarting PlayTimer makes sure ply_Tick follows the new track.
        PlayTimer.Enabled = True

        If CrossFadeMode = False Then
            ' Assigning URL loads the file into PlayerA, replacing whatever was playing.
            PlayerA.URL = pitem.AllTrackData.strFilePath
            lblminiplayer.ForeColor = Color.White
            cmdPlayButton.Enabled = True
            trackPlay.Enabled = True
            ' The forward jump happens in axALL_StatusChange when the player next reports Playing.
            If CM.ReadConfig(Config, camelot_system.ConfigParams.mp_Achk1) = True Then LaunchFoward = True
        Else
            'Launch doble player, no immediat! LANZAR ciclos nuevos e ir atenuando player, y diciendo
            'ultima cancion sube, ultima cancion baja!!

            Dim CFN_PlayerOutputTime As TrackBar
            Dim CFN_PlayerInputTime As TrackBar


            ' From the first state, MasterA False, PlayerB is the outgoing player, PlayerA
            ' receives the track and shows its trackPlay bar, and MasterA then becomes True.
            If MasterA = True Then
                'Opcions a ->b
                CFM_PlayerOutputObject = PlayerA
                CFM_PlayerInputObject = PlayerB
                CFM_PlayerOutput_Volume = PlayerA.settings.volume
                CFM_PlayerInput_Volume = 0
                CFN_PlayerInputTime = Me.trackPlayB
                CFN_PlayerOutputTime = Me.trackPlay
            Else
                'Opcions b ->a
                CFM_PlayerOutputObject = PlayerB
                CFM_PlayerInputObject = PlayerA
                CFM_PlayerOutput_Volume = PlayerB.settings.volume
                CFM_PlayerInput_Volume = 0
                CFN_PlayerInputTime = Me.trackPlay
                CFN_PlayerOutputTime = Me.trackPlayB


            End If
            ' The flip makes MasterA name the player that has just received the track, which is
            ' the one the timer and play button treat as current.
            If MasterA = True Then
                MasterA = False
            Else
                MasterA = True
            End If



            ' Only the incoming player's bar stays visible; both bars occupy the same place.
            CFN_PlayerOutputTime.Visible = False
            CFN_PlayerInputTime.Visible = True
            ' Automatic launches start the incoming player silent and set the fade flag; a manual
            ' launch keeps the volume set by the click handler.
            If Not (ManualLaunch = True) Then
                CFM_DoCrossFade = True
                CFM_PlayerInputObject.settings.volume = 0

            End If

            CFM_PlayerInputObject.URL = pitem.AllTrackData.strFilePath
            lblminiplayer.ForeColor = Color.White
            cmdPlayButton.Enabled = True
            CFN_PlayerInputTime.Enabled = True


            If CM.ReadConfig(Config, camelot_system.ConfigParams.mp_Achk1) = True Then LaunchFoward = True

        End If
    End Sub

    ''' <summary>
    ''' Shared by both players; only the Playing state acts, and LaunchFoward is cleared first so
    ''' the quarter-length jump happens once per launch.
    ''' </summary>
    Private Sub axALL_StatusChange(sender As Object, e As System.EventArgs) 'Translate to desired axReproductor
        Dim Rep As AxWMPLib.AxWindowsMediaPlayer = sender

        Select Case Rep.playState
            Case WMPLib.WMPPlayState.wmppsPaused 'Do Nothing
            Case WMPLib.WMPPlayState.wmppsStopped 'Do Nothing
            Case WMPLib.WMPPlayState.wmppsPlaying
                If LaunchFoward = True Then
                    LaunchFoward = False
                    If CrossFadeMode = False Then
                        ' The seek happens once, to a quarter of the track's duration, because the
                        ' flag is cleared first and later Playing events do not seek again. A 240 s
                        ' track starts at 60 s.
                        Rep.Ctlcontrols.currentPosition = Rep.currentMedia.duration / 4
                    Else
                        ' In crossfade mode the jump goes to the player MasterA names as current
                        ' instead of the sender.
                        Dim xPlayer As AxWMPLib.AxWindowsMediaPlayer = Nothing
                        If MasterA = True Then
                            xPlayer = PlayerA
                        Else
                            xPlayer = PlayerB
                        End If
                        xPlayer.Ctlcontrols.currentPosition = xPlayer.currentMedia.duration / 4
                    End If
                End If
            Case WMPLib.WMPPlayState.wmppsMediaEnded 'Do Nothing
        End Select


    End Sub
    Private Sub ax_StatusChange(sender As Object, e As System.EventArgs) Handles PlayerA.StatusChange
        axALL_StatusChange(sender, e)
    End Sub
    Private Sub axB_StatusChange(sender As Object, e As System.EventArgs) Handles PlayerB.StatusChange
        axALL_StatusChange(sender, e)
    End Sub
    ''' <summary>
    ''' Toggles the current player between play and pause; LaunchFoward is cleared so resuming does
    ''' not repeat the forward jump.
    ''' </summary>
    Private Sub cmdPlayButton_Click(sender As System.Object, e As System.EventArgs) Handles cmdPlayButton.Click
        LaunchFoward = False
        ' In crossfade mode, MasterA False means PlayerB holds the current track.
        Dim RealPlayer As AxWMPLib.AxWindowsMediaPlayer = PlayerA
        If CrossFadeMode = True Then
            If (MasterA = False) Then RealPlayer = PlayerB

        End If
        Select Case RealPlayer.playState
            Case WMPLib.WMPPlayState.wmppsPaused
                RealPlayer.Ctlcontrols.play()
            Case WMPLib.WMPPlayState.wmppsStopped
                RealPlayer.Ctlcontrols.play()
            ' An ended track is left alone; the button does not restart it.
            Case WMPLib.WMPPlayState.wmppsMediaEnded


            Case WMPLib.WMPPlayState.wmppsPlaying
                RealPlayer.Ctlcontrols.pause()
        End Select
    End Sub
    ''' <summary>
    ''' PlyTicks counts ticks since the last button-image swap; PlyState chooses which of the two
    ''' images comes next.
    ''' </summary>
    Private PlyTicks As Integer
    Private PlyState As Boolean


    ''' <summary>
    ''' While playing, the button image alternates every 4 ticks, and while paused every 2 ticks. Any
    ''' other state shows image 1.
    ''' </summary>
    Private Sub ply_Tick(sender As System.Object, e As System.EventArgs) Handles PlayTimer.Tick
        ' Besides animating the button, each tick updates the time label and track bar, may
        ' advance to the next row, and in crossfade mode steps the fade volumes.
        PlyTicks += 1

        If CrossFadeMode = False Then
            If (PlayerA.playState = WMPLib.WMPPlayState.wmppsPlaying) Then
                If (PlyTicks >= 4) Then
                    PlyTicks = 0
                    If PlyState = True Then
                        PlyState = False
                    Else
                        PlyState = True
                    End If
                    If PlyState = True Then
                        cmdPlayButton.BackgroundImage = ButtonImages.Images(3)
                    Else : cmdPlayButton.BackgroundImage = ButtonImages.Images(2)
                    End If

                End If
                lblPlayTime.Text = PlayerA.Ctlcontrols.currentPositionString
                trackPlay.TickStyle = TickStyle.None
                Try
                    ' Maximum takes the media duration in whole seconds; if there is no media or a
                    ' value is out of range, the Catch skips the rest of this block.
                    trackPlay.Maximum = PlayerA.currentMedia.duration
                    ' A quarter of the track per large step: a 240 s track gives 60.
                    trackPlay.LargeChange = trackPlay.Maximum / 4
                    trackPlay.Value = PlayerA.Ctlcontrols.currentPosition
                Catch
                End Try
                Try
                    ' With mp_Achk2 on and no new drop pending, reaching three quarters of the
                    ' track (180 s of 240 s) selects and launches the next row; the new track
                    ' starts before that point, so it does not trigger again at once.
                    If (CM.ReadConfig(Config, camelot_system.ConfigParams.mp_Achk2) = True) Then
                        If Not (ChangedPLS = True) Then
                            If (PlayerA.Ctlcontrols.currentPosition >= ((trackPlay.Maximum / 4) * 3)) Then
                                ' The last row never advances.
                                If slInDX + 1 <= dGrid.Rows.Count - 1 Then
                                    slInDX += 1
                                    dGrid.Rows(slInDX).Selected = True
                                    LaunchItem(dGrid.Rows(slInDX).DataBoundItem)
                                End If
                            End If
                        End If

                    End If
                Catch
                End Try
            Else
                ' Any state other than Playing shows "--:--".
                lblPlayTime.Text = "--:--"

                If (PlayerA.playState = WMPLib.WMPPlayState.wmppsPaused) Then
                    If (PlyTicks >= 2) Then
                        PlyTicks = 0
                        If PlyState = True Then
                            PlyState = False
                        Else
                            PlyState = True
                        End If
                        If PlyState = True Then
                            cmdPlayButton.BackgroundImage = ButtonImages.Images(0)
                        Else : cmdPlayButton.BackgroundImage = ButtonImages.Images(1)
                        End If
                    End If
                Else
                    ' Neither playing nor paused, for example stopped, shows image 1 without
                    ' animation.
                    cmdPlayButton.BackgroundImage = ButtonImages.Images(1)

                End If
            End If
        Else
            ' Same logic as above, applied to the player and bar that MasterA names as current.
            Dim RealPlayer As AxWMPLib.AxWindowsMediaPlayer = Nothing
            Dim RealTrackbar As TrackBar = Nothing
            If MasterA = True Then
                RealPlayer = PlayerA
                RealTrackbar = trackPlay
            Else
                RealPlayer = PlayerB
                RealTrackbar = trackPlayB
            End If
            If (RealPlayer.playState = WMPLib.WMPPlayState.wmppsPlaying) Then
                If (PlyTicks >= 4) Then
                    PlyTicks = 0
                    If PlyState = True Then
                        PlyState = False
                    Else
                        PlyState = True
                    End If
                    If PlyState = True Then
                        cmdPlayButton.BackgroundImage = ButtonImages.Images(3)
                    Else : cmdPlayButton.BackgroundImage = ButtonImages.Images(2)
                    End If

                End If
                lblPlayTime.Text = RealPlayer.Ctlcontrols.currentPositionString
                RealTrackbar.TickStyle = TickStyle.None
                Try
                    RealTrackbar.Maximum = RealPlayer.currentMedia.duration
                    RealTrackbar.LargeChange = RealTrackbar.Maximum / 4
                    RealTrackbar.Value = RealPlayer.Ctlcontrols.currentPosition
                Catch
                End Try
                'crossmode here
                If (CFM_DoCrossFade = True) Then
                    If (lblCrossFading.Visible = False) Then lblCrossFading.Visible = True
                    If ((CFM_PlayerOutputObject.settings.volume - 1) > 0) Then CFM_PlayerOutputObject.settings.volume -= 1
                    If (CFM_PlayerInputObject.settings.volume + 1) < CInt(CM.ReadConfig(Config, camelot_system.ConfigParams.mp_volume)) Then
                        CFM_PlayerInputObject.settings.volume += 1
                    Else
                        CFM_DoCrossFade = False
                        CFM_PlayerOutputObject.Ctlcontrols.stop()
                    End If
                Else
                    If (lblCrossFading.Visible = True) Then lblCrossFading.Visible = False
                End If
                Try
                    If (CM.ReadConfig(Config, camelot_system.ConfigParams.mp_Achk2) = True) Then
                        If Not (ChangedPLS = True) Then
                            ' An automatic launch here starts a fade, and MasterA flips, so from
                            ' the next tick RealPlayer is the incoming player near the start of
                            ' its track.
                            If (RealPlayer.Ctlcontrols.currentPosition >= ((RealTrackbar.Maximum / 4) * 3)) Then
                                If slInDX + 1 <= dGrid.Rows.Count - 1 Then
                                    slInDX += 1
                                    dGrid.Rows(slInDX).Selected = True
                                    LaunchItem(dGrid.Rows(slInDX).DataBoundItem)
                                End If
                            End If
                        End If

                    End If
                Catch
                End Try
            Else
                lblPlayTime.Text = "--:--"

                If (RealPlayer.playState = WMPLib.WMPPlayState.wmppsPaused) Then
                    If (PlyTicks >= 2) Then
                        PlyTicks = 0
                        If PlyState = True Then
                            PlyState = False
                        Else
                            PlyState = True
                        End If
                        If PlyState = True Then
                            cmdPlayButton.BackgroundImage = ButtonImages.Images(0)
                        Else : cmdPlayButton.BackgroundImage = ButtonImages.Images(1)
                        End If
                    End If
                Else
                    cmdPlayButton.BackgroundImage = ButtonImages.Images(1)

                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Dragging the bar pauses PlayerA so ValueChanged can seek.
    ''' </summary>
    Private Sub trackPlay_Scroll(sender As System.Object, e As System.EventArgs) Handles trackPlay.Scroll
        PlayerA.Ctlcontrols.pause()
    End Sub
    Private Sub trackPlay_ValueChanged(sender As System.Object, e As System.EventArgs) Handles trackPlay.ValueChanged
        ' ply_Tick also writes Value on every tick; while the player is playing this check keeps
        ' those writes from seeking, so only user moves after a pause do.
        If Not (PlayerA.playState = WMPLib.WMPPlayState.wmppsPaused) Then Exit Sub
        PlayerA.Ctlcontrols.currentPosition = trackPlay.Value
        PlayerA.Ctlcontrols.play()
    End Sub
    ''' <summary>
    ''' Same scheme as trackPlay, for PlayerB and its bar.
    ''' </summary>
    Private Sub trackPlayB_Scroll(sender As System.Object, e As System.EventArgs) Handles trackPlayB.Scroll
        PlayerB.Ctlcontrols.pause()
    End Sub
    Private Sub trackPlayB_ValueChanged(sender As System.Object, e As System.EventArgs) Handles trackPlayB.ValueChanged
        If Not (PlayerB.playState = WMPLib.WMPPlayState.wmppsPaused) Then Exit Sub
        PlayerB.Ctlcontrols.currentPosition = trackPlayB.Value
        PlayerB.Ctlcontrols.play()
    End Sub
    ''' <summary>
    ''' Stops any playing player before the modal dialog; when it reports changes, configuration,
    ''' labels and both volumes are reloaded.
    ''' </summary>
    Private Sub cmdSettings_Click(sender As System.Object, e As System.EventArgs) Handles cmdSettings.Click
        If (PlayerA.playState = WMPLib.WMPPlayState.wmppsPlaying) Then
            PlayerA.Ctlcontrols.stop()
        End If
        If (PlayerB.playState = WMPLib.WMPPlayState.wmppsPlaying) Then
            PlayerB.Ctlcontrols.stop()
        End If

        Dim xmSettings As New frmSettings(Lng, Config, False)
        xmSettings.ShowDialog()
        If xmSettings.HaveChanges = True Then
            Config = CM.LoadConfig
            SetLabels()
            PlayerA.settings.volume = CM.ReadConfig(Config, camelot_system.ConfigParams.mp_volume)
            PlayerB.settings.volume = PlayerA.settings.volume
        End If
    End Sub
    ''' <summary>
    ''' PlayerA is stopped if it is playing before the form closes.
    ''' </summary>
    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        If (PlayerA.playState = WMPLib.WMPPlayState.wmppsPlaying) Then
            PlayerA.Ctlcontrols.stop()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hover flags for the close and settings buttons are set and cleared on enter and leave, and
    ''' each change redraws the skin.
    ''' </summary>
    Private Sub cmdClose_MouseEnter(sender As Object, e As System.EventArgs) Handles cmdClose.MouseEnter
        OnClose = True
        GSkin()
    End Sub

    Private Sub cmdClose_MouseLeave(sender As Object, e As System.EventArgs) Handles cmdClose.MouseLeave
        OnClose = False
        GSkin()
    End Sub

    Private Sub cmdSettings_MouseEnter(sender As Object, e As System.EventArgs) Handles cmdSettings.MouseEnter
        OnSettings = True
        GSkin()
    End Sub

    Private Sub cmdSettings_MouseLeave(sender As Object, e As System.EventArgs) Handles cmdSettings.MouseLeave
        OnSettings = False
        GSkin()
    End Sub

    Private Sub pctLogos_Click(sender As System.Object, e As System.EventArgs) Handles pctLogos.Click

        ' Argument False opens the info dialog outside the first-run acceptance flow used in
        ' Shown.
        Dim xinfo As New frmInfo(Lng, False)
        xinfo.ShowDialog()
    End Sub
    Private Sub dGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub


    Private Sub Form1_RightToLeftChanged(sender As Object, e As EventArgs) Handles Me.RightToLeftChanged

    End Sub
End Class
