''' <summary>
''' Fills the About labels on load with the name and version of the assembly that defines this
''' form's type, so they match the built program.
''' </summary>
Public Class frmAbout
    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim assemblyName As System.Reflection.AssemblyName = Me.GetType.Assembly.GetName

        lblName.Text = assemblyName.Name
        lblVersion.Text = "Version " & assemblyName.Version.ToString
    End Sub
End Class
