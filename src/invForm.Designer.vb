<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class invForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lbInv = New System.Windows.Forms.Label()
        Me.txbInv = New System.Windows.Forms.TextBox()
        Me.lbInvMsg = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbInv
        '
        Me.lbInv.AutoSize = True
        Me.lbInv.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbInv.Location = New System.Drawing.Point(12, 20)
        Me.lbInv.Name = "lbInv"
        Me.lbInv.Size = New System.Drawing.Size(80, 16)
        Me.lbInv.TabIndex = 3
        Me.lbInv.Text = "송장번호"
        '
        'txbInv
        '
        Me.txbInv.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Bold)
        Me.txbInv.Location = New System.Drawing.Point(110, 14)
        Me.txbInv.Name = "txbInv"
        Me.txbInv.Size = New System.Drawing.Size(300, 29)
        Me.txbInv.TabIndex = 0
        '
        'lbInvMsg
        '
        Me.lbInvMsg.AutoSize = True
        Me.lbInvMsg.ForeColor = System.Drawing.Color.Red
        Me.lbInvMsg.Location = New System.Drawing.Point(110, 52)
        Me.lbInvMsg.Name = "lbInvMsg"
        Me.lbInvMsg.Size = New System.Drawing.Size(0, 12)
        Me.lbInvMsg.TabIndex = 4
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnOK.Location = New System.Drawing.Point(110, 76)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(140, 45)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "확인"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(270, 76)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(140, 45)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "취소"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'invForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(424, 133)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lbInvMsg)
        Me.Controls.Add(Me.txbInv)
        Me.Controls.Add(Me.lbInv)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "invForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "송장번호 입력"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbInv As Label
    Friend WithEvents txbInv As TextBox
    Friend WithEvents lbInvMsg As Label
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
End Class
