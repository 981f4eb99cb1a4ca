''' <summary>
''' Mode 2 weighing process: after weightSelect has put the order's target weight into
''' mainForm.weightSum, shows it with the range from txbWeightPlus/txbWeightMinus for the
''' operator to confirm. Without a target weight (0 or less) it answers DialogResult.No at once.
''' </summary>
Public Class weightSettingForm

    Private Sub weightSettingForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        If mainForm.weightSum <= 0 Then
            Me.DialogResult = DialogResult.No
            Exit Sub
        End If
        txbSetWeight.Text = mainForm.weightSum
        txbSetRange.Text = (mainForm.weightSum - CInt(Val(mainForm.txbWeightMinus.Text))) & " ~ " & (mainForm.weightSum + CInt(Val(mainForm.txbWeightPlus.Text)))
        btnOK.Focus()
    End Sub
End Class
