' Settings dialog that shows a language combo, five option checkboxes and a volume slider, then
' writes them back through camelot_system. The constructor stores the language manager, the
' current config list and the first-run flag. Load binds the languages, then either applies
' defaults (first run) or copies values from ActualConfig. LockLang and LockCTLS mute the change
' handlers while the code sets controls itself. User edits set HaveChanges, and Save writes a full
' config list only when it is True.
Imports System.Collections.Generic

Public Class frmSettings
    Private FirstRun As Boolean
    Private Lng As LanguageManager
    ''' <summary>
    ''' While True, language selection changes are ignored, so binding or preselecting an item does
    ''' not call setLanguage.
    ''' </summary>
    Private LockLang As Boolean
    ''' <summary>
    ''' While True, checkbox and slider handlers return early, so loading stored values does not
    ''' count as a user change.
    ''' </summary>
    Private LockCTLS As Boolean
    Private ActualConfig As List(Of KeyValuePair(Of camelot_system.ConfigParams, String))
    Public Property HaveChanges As Boolean

    Sub New(ByVal Languager As LanguageManager,
            ByVal ActualConfig As List(Of KeyValuePair(Of camelot_system.ConfigParams, String)),
            Optional ByVal FirstRun As Boolean = False)
        ' This call is required by the designer.
        InitializeComponent()
        Me.ActualConfig = ActualConfig
        Lng = Languager
        Me.FirstRun = FirstRun
    End Sub

    Private Sub setLabels()
        DLabel2.Text = Lng.getString(200)
        DLabel1.Text = Lng.getString(201)
        chkA1.Text = Lng.getString(202)
        chkA2.Text = Lng.getString(203)
        chkA3.Text = Lng.getString(210)
        Label3.Text = Lng.getString(204)
        chkD1.Text = Lng.getString(205)
        chkD2.Text = Lng.getString(206)
        cmdAbout.Text = Lng.getString(104)
        cmdSaveOk.Text = Lng.getString(207)
    End Sub

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim vers As String = "v" & My.Application.Info.Version.ToString
        lblVersion.Text = vers
        Me.DoubleBuffered = True
        DLabel1.DobleBuffer = True
        DLabel2.DobleBuffer = True

        LockLang = True
        ' Binding a DataSource can raise SelectedIndexChanged, which LockLang suppresses here.
        cmbLanguage.DataSource = Lng.Languages
        cmbLanguage.DisplayMember = "Key"
        LockLang = False

        If FirstRun Then
            LockLang = True
            cmbLanguage.SelectedItem = Lng.seekLanguage(Lng.LngName)
            LockLang = False
            setLabels()
            cmdAbout.Enabled = False
            ' LockCTLS is False on this path, so any of these assignments that changes a box runs
            ' its handler and sets HaveChanges, letting Save write the defaults.
            chkA1.Checked = True
            chkA2.Checked = True
            chkA3.Checked = True
            trackVolume.Value = 75
            chkD1.Checked = True
            chkD2.Checked = True
            MsgBox(Lng.getString(209), MsgBoxStyle.Information)
        Else
            Dim sys As New camelot_system
            LockLang = True
            LockCTLS = True
            cmbLanguage.SelectedItem = Lng.seekLanguage(Lng.LngName)
            LockLang = False
            chkA1.Checked = sys.ReadConfig(ActualConfig, camelot_system.ConfigParams.mp_Achk1)
            chkA2.Checked = sys.ReadConfig(ActualConfig, camelot_system.ConfigParams.mp_Achk2)
            chkA3.Checked = sys.ReadConfig(ActualConfig, camelot_system.ConfigParams.mp_Achk3)
            chkD1.Checked = sys.ReadConfig(ActualConfig, camelot_system.ConfigParams.fl_Dchk1)
            chkD2.Checked = sys.ReadConfig(ActualConfig, camelot_system.ConfigParams.fl_Dchk2)
            ' Setting Value in code does not raise Scroll, so the slider never marks a change here
            ' regardless of the locks.
            trackVolume.Value = sys.ReadConfig(ActualConfig, camelot_system.ConfigParams.mp_volume)
            LockLang = False
            LockCTLS = False
            setLabels()
        End If
    End Sub

    Private Sub cmbLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLanguage.SelectedIndexChanged
        If LockLang Then Return

        ' Switches the active language first so setLabels reads the new strings.
        Lng.setLanguage(cmbLanguage.SelectedItem)
        HaveChanges = True
        setLabels()
        If FirstRun Then
            MsgBox(Lng.getString(209), MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub cmdSaveOk_Click(sender As Object, e As EventArgs) Handles cmdSaveOk.Click
        If Not HaveChanges Then
            Me.Close()
        Else
            Cursor.Current = Cursors.WaitCursor
            Dim ConfigList As New List(Of KeyValuePair(Of camelot_system.ConfigParams, String))
            ' Items in Lng.Languages must be KeyValuePair(Of String, String) or this cast throws;
            ' only the Key is saved.
            Dim Language = DirectCast(cmbLanguage.SelectedItem, KeyValuePair(Of String, String))
            ConfigList.Add(New KeyValuePair(Of camelot_system.ConfigParams, String)(camelot_system.ConfigParams.language, Language.Key))
            ' CInt of a Boolean gives -1 for True and 0 for False, so a checked box is stored as
            ' "-1" and an unchecked one as "0".
            ConfigList.Add(New KeyValuePair(Of camelot_system.ConfigParams, String)(camelot_system.ConfigParams.mp_Achk1, CStr(CInt(chkA1.Checked))))
            ConfigList.Add(New KeyValuePair(Of camelot_system.ConfigParams, String)(camelot_system.ConfigParams.mp_Achk2, CStr(CInt(chkA2.Checked))))
            ConfigList.Add(New KeyValuePair(Of camelot_system.ConfigParams, String)(camelot_system.ConfigParams.mp_Achk3, CStr(CInt(chkA3.Checked))))
            ' The Integer value is implicitly converted to text, for example 75 becomes "75".
            ConfigList.Add(New KeyValuePair(Of camelot_system.ConfigParams, String)(camelot_system.ConfigParams.mp_volume, trackVolume.Value))
            ConfigList.Add(New KeyValuePair(Of camelot_system.ConfigParams, String)(camelot_system.ConfigParams.fl_Dchk1, CStr(CInt(chkD1.Checked))))
            ConfigList.Add(New KeyValuePair(Of camelot_system.ConfigParams, String)(camelot_system.ConfigParams.fl_Dchk2, CStr(CInt(chkD2.Checked))))
            Dim sys As New camelot_system
            ' If SaveConfig returns False the dialog stays open with the user's edits intact, and
            ' the cursor is reset below.
            If sys.SaveConfig(ConfigList) Then
                Cursor.Current = Cursors.Arrow
                Me.Close()
            End If
            Cursor.Current = Cursors.Arrow
        End If
    End Sub

    Private Sub chkA1_CheckedChanged(sender As Object, e As EventArgs) Handles chkA1.CheckedChanged
        If LockCTLS Then Return
        HaveChanges = True
    End Sub

    Private Sub chkA2_CheckedChanged(sender As Object, e As EventArgs) Handles chkA2.CheckedChanged
        If LockCTLS Then Return
        ' Unchecking chkA2 also clears chkA3, and that change runs chkA3's own handler.
        If Not chkA2.Checked Then chkA3.Checked = False
        HaveChanges = True
    End Sub

    ''' <summary>
    ''' Scroll fires only on user interaction with the slider.
    ''' </summary>
    Private Sub trackVolume_Scroll(sender As Object, e As EventArgs) Handles trackVolume.Scroll
        If LockCTLS Then Return
        HaveChanges = True
    End Sub

    Private Sub chkD1_CheckedChanged(sender As Object, e As EventArgs) Handles chkD1.CheckedChanged
        If LockCTLS Then Return
        HaveChanges = True
    End Sub

    Private Sub chkD2_CheckedChanged(sender As Object, e As EventArgs) Handles chkD2.CheckedChanged
        If LockCTLS Then Return
        ' Checking chkD2 forces chkD1 on, so chkD2 is never checked while chkD1 is off through
        ' this handler.
        If chkD2.Checked Then chkD1.Checked = True
        HaveChanges = True
    End Sub

    Private Sub cmdAbout_Click(sender As Object, e As EventArgs) Handles cmdAbout.Click
        ' Opens the info window modally; the button is disabled on first run.
        Dim au As New frmInfo(Lng, False)
        au.ShowDialog()
    End Sub


    Private Sub chkA3_CheckedChanged(sender As Object, e As EventArgs) Handles chkA3.CheckedChanged
        If LockCTLS Then Return
        HaveChanges = True
    End Sub
End Class
