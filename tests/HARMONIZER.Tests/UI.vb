<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user would, under Xvfb: settings, files to drop, clicks, and
''' answers to the dialogs that open.
''' </summary>
Public Module UI
    Public ReadOnly Music As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "harmonizer-tests-" & Guid.NewGuid().ToString("N"))).FullName
    ''' <summary>The texts of the message boxes closed by Answering.</summary>
    Public ReadOnly Messages As New List(Of String)

    Public Sub SaveSettings(Optional quarter As Boolean = True, Optional advance As Boolean = True, Optional crossfade As Boolean = False,
                            Optional volume As Integer = 75, Optional onlyMp3 As Boolean = True, Optional onlyKeyed As Boolean = True)
        Dim values = {"English", CStr(CInt(quarter)), CStr(CInt(advance)), CStr(CInt(crossfade)), CStr(volume), CStr(CInt(onlyMp3)), CStr(CInt(onlyKeyed))}
        Dim config = values.Select(Function(value, param) New KeyValuePair(Of camelot_system.ConfigParams, String)(param, value)).ToList()
        Assert.True(New camelot_system().SaveConfig(config))
    End Sub

    ''' <summary>An MP3 file of silent frames (128 kbit/s, 44.1 kHz) with its title, artist and key tags.</summary>
    Public Function Mp3(title As String, key As String, Optional seconds As Integer = 8) As String
        Dim path = IO.Path.Combine(Music, title & ".mp3")
        Dim frame(416) As Byte
        frame(0) = &HFF : frame(1) = &HFB : frame(2) = &H90
        Using stream = IO.File.Create(path)
            For i = 1 To seconds * 39
                stream.Write(frame, 0, frame.Length)
            Next
        End Using
        Using file = TagLib.File.Create(path)
            Dim tag = file.GetTag(TagLib.TagTypes.Id3v2, True)
            tag.Title = title
            tag.Performers = {"Artist " & title}
            If key <> "" Then tag.InitialKey = key
            file.Save()
        End Using
        Return path
    End Function

    Public Function TextFile(name As String) As String
        Dim path = IO.Path.Combine(Music, name & ".txt")
        IO.File.WriteAllText(path, "not music")
        Return path
    End Function

    ''' <summary>Handles window messages until done() or until the seconds run out.</summary>
    Public Function WaitFor(done As Func(Of Boolean), Optional seconds As Double = 5) As Boolean
        Dim deadline = Date.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If done() Then Return True
            Threading.Thread.Sleep(10)
        Loop While Date.Now < deadline
        Return False
    End Function

    ''' <summary>
    ''' Runs action while each modal window that it opens is answered: message boxes are closed and
    ''' their texts kept in Messages, the other windows go to answer.
    ''' </summary>
    Public Sub Answering(answer As Action(Of Form), action As Action)
        Dim seen As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each dialog In Application.OpenForms.Cast(Of Form)().ToArray()
                                       If Not dialog.Modal OrElse Not seen.Add(dialog) Then Continue For
                                       If dialog.GetType().Name = "MessageBoxForm" Then
                                           Messages.Add(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog))
                                           dialog.Close()
                                       Else
                                           answer(dialog)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
    End Sub

    ''' <summary>The main window as an ordinary user gets it, accepting the terms if they are asked.</summary>
    Public Function OpenMainWindow() As Form1
        Dim main As New Form1
        Answering(Sub(dialog) CType(dialog, frmInfo).cmdAccept.PerformClick(), AddressOf main.Show)
        Assert.True(main.Visible)
        Return main
    End Function

    ''' <summary>Calls a control's protected On... method, as the user's action does.</summary>
    Public Sub Raise(control As Control, method As String, e As EventArgs)
        control.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {e})
    End Sub

    Public Sub Drop(main As Form1, ParamArray files As String())
        Dim data As New DataObject(DataFormats.FileDrop, files)
        Raise(main.lblDrag, "OnDragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    Public Function Rows(main As Form1) As List(Of camelot_system.GridVisualizer)
        Return main.dGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(row) CType(row.DataBoundItem, camelot_system.GridVisualizer)).ToList()
    End Function

    Public Sub ClickRow(main As Form1, row As Integer)
        Raise(main.dGrid, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(0, row, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
    End Sub
End Module
