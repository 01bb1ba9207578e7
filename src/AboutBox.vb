''' <summary>
''' Fills the about dialog when it loads, taking the window caption, title, version and description
''' from the application's assembly information.
''' </summary>
Public Class AboutBox

    '关于窗口：标题、版本与说明取自程序集信息
    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "关于 " & My.Application.Info.Title
        lblTitle.Text = My.Application.Info.Title
        lblVersion.Text = "版本 " & My.Application.Info.Version.ToString
        lblDescription.Text = My.Application.Info.Description
    End Sub

End Class
