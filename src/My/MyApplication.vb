Namespace My

    ''' <summary>
    ''' The program starts on frmSplash, which opens Form1 and closes itself. The program runs until
    ''' the last form closes.
    ''' </summary>
    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.HARMONIZER.frmSplash
        End Sub
    End Class
End Namespace
