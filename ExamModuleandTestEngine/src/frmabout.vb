''' <summary>
''' Sets the about box title and labels from the application's product name and its three-part
''' version number.
''' </summary>
Public Class frmabout

    Private Sub frmabout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & My.Application.Info.ProductName
        lblproductname.Text = My.Application.Info.ProductName
        lblversion.Text = "Version " & My.Application.Info.Version.ToString(3)
    End Sub
End Class
