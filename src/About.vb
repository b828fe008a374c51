''' <summary>
''' Fills the dialog's title and version labels from the running application's assembly info.
''' </summary>
Public Class About

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelTitle.Text = My.Application.Info.Title
        LabelVersion.Text = "Version " + My.Application.Info.Version.ToString
    End Sub
End Class
