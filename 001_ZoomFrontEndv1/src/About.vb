Public Class About

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Show the name and version of the program that opened this dialog
        Me.Text = "About " + My.Application.Info.Title
        lbl_ProductName.Text = My.Application.Info.ProductName
        lbl_Version.Text = "Version " + My.Application.Info.Version.ToString

    End Sub
End Class
