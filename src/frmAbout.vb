''' <summary>
''' Help > About: the program's title and version, as My.Application.Info gives them.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label_titre.Text = My.Application.Info.Title
        Label_version.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

End Class
