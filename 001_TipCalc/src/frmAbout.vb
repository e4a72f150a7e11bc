Public Class frmAbout
    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblName.Text = Me.GetType.Assembly.GetName.Name
        lblVersion.Text = "Version " & Me.GetType.Assembly.GetName.Version.ToString
    End Sub
End Class
