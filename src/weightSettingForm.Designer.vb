<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class weightSettingForm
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
        Me.lbSetWeight = New System.Windows.Forms.Label()
        Me.txbSetWeight = New System.Windows.Forms.TextBox()
        Me.lbSetRange = New System.Windows.Forms.Label()
        Me.txbSetRange = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbSetWeight
        '
        Me.lbSetWeight.AutoSize = True
        Me.lbSetWeight.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbSetWeight.Location = New System.Drawing.Point(12, 22)
        Me.lbSetWeight.Name = "lbSetWeight"
        Me.lbSetWeight.Size = New System.Drawing.Size(96, 16)
        Me.lbSetWeight.TabIndex = 2
        Me.lbSetWeight.Text = "목표 무게(g)"
        '
        'txbSetWeight
        '
        Me.txbSetWeight.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Bold)
        Me.txbSetWeight.Location = New System.Drawing.Point(130, 16)
        Me.txbSetWeight.Name = "txbSetWeight"
        Me.txbSetWeight.ReadOnly = True
        Me.txbSetWeight.Size = New System.Drawing.Size(220, 29)
        Me.txbSetWeight.TabIndex = 3
        Me.txbSetWeight.TabStop = False
        Me.txbSetWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbSetRange
        '
        Me.lbSetRange.AutoSize = True
        Me.lbSetRange.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbSetRange.Location = New System.Drawing.Point(12, 62)
        Me.lbSetRange.Name = "lbSetRange"
        Me.lbSetRange.Size = New System.Drawing.Size(96, 16)
        Me.lbSetRange.TabIndex = 4
        Me.lbSetRange.Text = "허용 범위(g)"
        '
        'txbSetRange
        '
        Me.txbSetRange.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Bold)
        Me.txbSetRange.Location = New System.Drawing.Point(130, 56)
        Me.txbSetRange.Name = "txbSetRange"
        Me.txbSetRange.ReadOnly = True
        Me.txbSetRange.Size = New System.Drawing.Size(220, 29)
        Me.txbSetRange.TabIndex = 5
        Me.txbSetRange.TabStop = False
        Me.txbSetRange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnOK.Location = New System.Drawing.Point(130, 100)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(140, 45)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "확인"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'weightSettingForm
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(374, 157)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txbSetRange)
        Me.Controls.Add(Me.lbSetRange)
        Me.Controls.Add(Me.txbSetWeight)
        Me.Controls.Add(Me.lbSetWeight)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "weightSettingForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "무게 세팅"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbSetWeight As Label
    Friend WithEvents txbSetWeight As TextBox
    Friend WithEvents lbSetRange As Label
    Friend WithEvents txbSetRange As TextBox
    Friend WithEvents btnOK As Button
End Class
