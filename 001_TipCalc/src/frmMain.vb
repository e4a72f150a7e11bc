Public Class frmMain
    Private Sub txtSubTotal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubTotal.TextChanged
        ' Setting the text fires this handler again, now with numeric text. Text that more typing
        ' can still make a number, such as an emptied field or a leading ".", is left to be finished.
        If Not IsNumeric(txtSubTotal.Text) And Not IsNumeric(txtSubTotal.Text & "0") Then
            txtSubTotal.Text = "0.00"
        End If

        ' Stale results clear until Calculate runs again.
        txtTotalTip.Text = "0.00"
        txtTotalCheck.Text = "0.00"
        txtTipPerPerson.Text = "0.00"
        txtTotalPerPerson.Text = "0.00"
    End Sub

    Private Sub cbTip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTip.SelectedIndexChanged
        txtTotalTip.Text = "0.00"
        txtTotalCheck.Text = "0.00"
        txtTipPerPerson.Text = "0.00"
        txtTotalPerPerson.Text = "0.00"
    End Sub

    Private Sub nudNumPeople_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudNumPeople.ValueChanged
        txtTotalTip.Text = "0.00"
        txtTotalCheck.Text = "0.00"
        txtTipPerPerson.Text = "0.00"
        txtTotalPerPerson.Text = "0.00"
    End Sub

    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Runs whenever the form regains focus, such as after a dialog closes; the tip the user
        ' picked stays, and 0% is set only when none is picked.
        If cbTip.SelectedIndex = -1 Then cbTip.SelectedIndex = 0

        Call subInitSecurity()
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbTip.SelectedIndex = 0

        Call subInitSecurity()
    End Sub

    Private Sub mnuCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCalculate.Click
        On Error GoTo ShowError

        ' Strips the trailing "%" from the tip choice, so "15%" gives 0.15 and an 80.00 bill gives
        ' a 12.00 tip.
        txtTotalTip.Text = Format((CDbl(txtSubTotal.Text) * (CDbl(Microsoft.VisualBasic.Left(cbTip.Text, Len(cbTip.Text) - 1)) / 100)), "0.00")
        txtTotalCheck.Text = Format((CDbl(txtSubTotal.Text) + (CDbl(txtSubTotal.Text) * (CDbl(Microsoft.VisualBasic.Left(cbTip.Text, Len(cbTip.Text) - 1)) / 100))), "0.00")
        ' Divides the already rounded totals; people has a minimum of 1, so no division by zero.
        txtTipPerPerson.Text = Format((CDbl(txtTotalTip.Text) / Convert.ToDouble(nudNumPeople.Value)), "0.00")
        txtTotalPerPerson.Text = Format((CDbl(txtTotalCheck.Text) / Convert.ToDouble(nudNumPeople.Value)), "0.00")

        Exit Sub

ShowError: MsgBox("Error:" & vbLf & Err.Description)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        frmAbout.ShowDialog()
    End Sub

    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegister.Click
        frmRegistration.ShowDialog()
    End Sub
End Class
