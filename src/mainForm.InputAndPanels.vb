' Wires form input and panel layout: Enter on the serial box runs the OK handler, the main panel
' is shown full size over the option panel, and the inventory controls follow modeSwitch.
Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    Private Sub txbProdSN_KeyDown(sender As Object, e As KeyEventArgs) Handles txbProdSN.KeyDown
        '捕捉 Enter
        If Not chbUseBarcode.Checked Then
            If e.KeyCode = Keys.Enter Then
                btnOK_Click(sender, New EventArgs)
            End If
        End If
    End Sub

    Private Sub mainSetting()
        pnOption.Visible = False

        pnMain.Location = New System.Drawing.Point(0, 0)
        pnMain.Size = New System.Drawing.Size(1920, 1040)
        pnMain.Visible = True
    End Sub

    Private Sub invEnable()
        ' The group's enabled state and the checkbox always change together.
        If Not modeSwitch Then
            gbInv.Enabled = True
            ckbInv.Checked = True
        Else
            gbInv.Enabled = False
            ckbInv.Checked = False
        End If
    End Sub

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally lets the base Form dispose even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
