''' <summary>
''' Runs the whole program through its application entry point with no arguments, accepting the
''' terms dialog if it appears. Meanwhile a 50 ms timer watches the open forms and, once the main
''' window shows with the splash gone, or after 20 seconds, closes every form so the run can return.
''' </summary>
Public Class StartTests
    ''' <summary>The program starts on the splash, which opens the main window and closes, and goes on.</summary>
    <Fact>
    Public Sub SplashOpensMainWindowAndProgramGoesOn()
        SaveSettings()
        Dim mainAlone = False
        Dim started = Date.Now
        Dim watch As New Timer With {.Interval = 50}
        AddHandler watch.Tick, Sub()
                                   Dim forms = Application.OpenForms.Cast(Of Form)().ToArray()
                                   ' This latches true, so a later poll cannot undo a success
                                   ' already seen.
                                   mainAlone = mainAlone OrElse (forms.OfType(Of Form1)().Any(Function(main) main.Visible) AndAlso Not forms.OfType(Of frmSplash)().Any())
                                   If mainAlone OrElse Date.Now > started.AddSeconds(20) Then
                                       For Each form In forms
                                           form.Close()
                                       Next
                                   End If
                               End Sub
        watch.Start()
        Answering(Sub(dialog) CType(dialog, frmInfo).cmdAccept.PerformClick(), Sub() HARMONIZER.My.MyProject.Application.Run(New String() {}))
        watch.Dispose()
        Assert.True(mainAlone)
    End Sub
End Class
