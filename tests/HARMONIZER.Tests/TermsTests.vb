''' <summary>
''' Checks the terms dialog shown when the main window opens. Accepting writes one marker file for
''' this machine, and a later window does not ask again. Declining leaves the window hidden and
''' writes no marker. The constructor saves default settings and deletes the config folder, so each
''' test starts as a first run.
''' </summary>
Public Class TermsTests
    Private ReadOnly ConfigFolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Harmonizer Config")

    Private Function Markers() As String()
        ' A missing folder gives an empty array rather than an exception, so the declining test
        ' can assert there are no markers.
        If Not IO.Directory.Exists(ConfigFolder) Then Return {}
        Return IO.Directory.GetFiles(ConfigFolder, Environment.MachineName & "-*.inf")
    End Function

    Public Sub New()
        SaveSettings()
        If IO.Directory.Exists(ConfigFolder) Then IO.Directory.Delete(ConfigFolder, True)
    End Sub

    <Fact>
    Public Sub AcceptingOpensMainWindowAndNextStartAsksNoMore()
        Dim asked = 0
        Using first As New Form1
            Answering(Sub(dialog)
                          asked += 1
                          CType(dialog, frmInfo).cmdAccept.PerformClick()
                      End Sub, AddressOf first.Show)
            Assert.True(first.Visible)
        End Using
        Assert.Equal(1, asked)
        Assert.Single(Markers())
        Using second As New Form1
            Dim about As String = Nothing
            Answering(Sub(dialog)
                          asked += 1
                          about = CType(dialog, frmInfo).lblText.Text
                          dialog.Close()
                      End Sub, Sub()
                                   second.Show()
                                   ' Clicking the logos opens the info dialog by hand. This is the
                                   ' second counted ask, and its text must carry the version.
                                   Raise(second.pctLogos, "OnClick", EventArgs.Empty)
                               End Sub)
            Assert.True(second.Visible)
            Assert.Equal(2, asked)
            Assert.Contains("v" & HARMONIZER.My.MyProject.Application.Info.Version.ToString(), about)
        End Using
    End Sub

    <Fact>
    Public Sub DecliningClosesTheProgram()
        Dim main As New Form1
        Answering(Sub(dialog) CType(dialog, frmInfo).cmdClose.PerformClick(), AddressOf main.Show)
        Assert.False(main.Visible)
        Assert.Empty(Markers())
    End Sub
End Class
