''' <summary>
''' Hands the typed code to subRegisterSoftware when Register is chosen, then closes the dialog once
''' that call returns.
''' </summary>
Public Class frmRegistration
    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegister.Click
        Call subRegisterSoftware(txtRegistrationCode.Text)

        Me.Close()
    End Sub
End Class
