''' <summary>
''' Asks for the invoice number when ckbInv is on (mainForm.invDataGet). The scanner's Enter, or
''' btnOK, stores it in mainForm.invoiceCode and sets successSwitch; cancelling leaves it False.
''' </summary>
Public Class invForm
    Public successSwitch As Boolean = False

    ' The default instance is shown again for every packing, so each showing starts empty.
    Private Sub invForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            successSwitch = False
            txbInv.Text = ""
            lbInvMsg.Text = ""
            txbInv.Focus()
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If txbInv.Text.Trim() = "" Then
            lbInvMsg.Text = "송장번호를 입력하여 주십시오."
            txbInv.Focus()
            Exit Sub
        End If
        mainForm.invoiceCode = txbInv.Text.Trim()
        successSwitch = True
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
