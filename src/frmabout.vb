''' <summary>
''' Loads the assembly's product name and version, prefixed with "Version", into the About box
''' labels.
''' </summary>
Public Class frmabout

    Private Sub frmabout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblproduct.Text = My.Application.Info.ProductName
        lblversion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

End Class
