<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class errorOkNg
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
        Me.txbOkNg = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txbOkNg
        '
        Me.txbOkNg.BackColor = System.Drawing.Color.White
        Me.txbOkNg.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Bold)
        Me.txbOkNg.Location = New System.Drawing.Point(12, 12)
        Me.txbOkNg.Multiline = True
        Me.txbOkNg.Name = "txbOkNg"
        Me.txbOkNg.ReadOnly = True
        Me.txbOkNg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txbOkNg.Size = New System.Drawing.Size(460, 180)
        Me.txbOkNg.TabIndex = 1
        Me.txbOkNg.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnOK.Location = New System.Drawing.Point(172, 204)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(140, 45)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "확인"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'errorOkNg
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 261)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txbOkNg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "errorOkNg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "오류"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txbOkNg As TextBox
    Friend WithEvents btnOK As Button
End Class
