''' <summary>
''' The modal message dialog of mainForm.errorGen, which fills txbOkNg before showing it. The
''' button, or Enter as the form's AcceptButton, closes it.
''' </summary>
Public Class errorOkNg

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
