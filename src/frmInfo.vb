''' <summary>
''' On a first start (FirstRun) the terms of use, which the user accepts or declines; otherwise the
''' About box with the program's name and version.
''' </summary>
Public Class frmInfo
    Private FirstRun As Boolean
    Private Lng As LanguageManager
    Public Property Accepted As Boolean

    Sub New(ByVal Lng As LanguageManager, ByVal FirstRun As Boolean)
        ' This call is required by the designer.
        InitializeComponent()
        Me.Lng = Lng
        Me.FirstRun = FirstRun
    End Sub

    Private Sub frmInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If FirstRun Then
            Me.Text = Lng.getString(105)
            lblText.Text = Lng.getString(106)
            cmdAccept.Text = Lng.getString(107)
            cmdClose.Text = Lng.getString(108)
        Else
            Me.Text = Lng.getString(104)
            lblText.Text = My.Application.Info.Title & vbCrLf & "v" & My.Application.Info.Version.ToString
            cmdAccept.Visible = False
            cmdClose.Text = Lng.getString(109)
        End If
    End Sub

    Private Sub cmdAccept_Click(sender As Object, e As EventArgs) Handles cmdAccept.Click
        Accepted = True
        Me.Close()
    End Sub

    ' Declining, like closing the window, leaves Accepted False.
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
