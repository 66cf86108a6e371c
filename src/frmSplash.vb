''' <summary>
''' Shows the application version, opens Form1, then closes the splash as soon as it appears.
''' </summary>
Public Class frmSplash

    Private Sub frmSplash_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        Dim VERSION_STR As String = "v" & My.Application.Info.Version.ToString
        lblVersion.Text = VERSION_STR
        Me.Refresh()
        Dim frm As New Form1
        frm.Show()
        Me.Close()
    End Sub

End Class
