''' <summary>
''' Fills the About dialog's labels on load with the product name and the version, prefixed by
''' "Version ".
''' </summary>
Public Class FormAbout

#Region "On Form Load"
    Private Sub FormAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        lblProductName.Text = My.Application.Info.ProductName
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub
#End Region

End Class
