<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class weightForm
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
        Me.components = New System.ComponentModel.Container()
        Me.cmdSerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.QWSerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.readTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lbTarget = New System.Windows.Forms.Label()
        Me.txbTarget = New System.Windows.Forms.TextBox()
        Me.lbRange = New System.Windows.Forms.Label()
        Me.txbRange = New System.Windows.Forms.TextBox()
        Me.lbWeight = New System.Windows.Forms.Label()
        Me.txbWeight = New System.Windows.Forms.TextBox()
        Me.lbState = New System.Windows.Forms.Label()
        Me.btnConfirm = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'readTimer
        '
        Me.readTimer.Interval = 100
        '
        'lbTarget
        '
        Me.lbTarget.AutoSize = True
        Me.lbTarget.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbTarget.Location = New System.Drawing.Point(12, 22)
        Me.lbTarget.Name = "lbTarget"
        Me.lbTarget.Size = New System.Drawing.Size(96, 16)
        Me.lbTarget.TabIndex = 2
        Me.lbTarget.Text = "목표 무게(g)"
        '
        'txbTarget
        '
        Me.txbTarget.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Bold)
        Me.txbTarget.Location = New System.Drawing.Point(140, 16)
        Me.txbTarget.Name = "txbTarget"
        Me.txbTarget.ReadOnly = True
        Me.txbTarget.Size = New System.Drawing.Size(280, 29)
        Me.txbTarget.TabIndex = 3
        Me.txbTarget.TabStop = False
        Me.txbTarget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbRange
        '
        Me.lbRange.AutoSize = True
        Me.lbRange.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbRange.Location = New System.Drawing.Point(12, 62)
        Me.lbRange.Name = "lbRange"
        Me.lbRange.Size = New System.Drawing.Size(96, 16)
        Me.lbRange.TabIndex = 4
        Me.lbRange.Text = "허용 범위(g)"
        '
        'txbRange
        '
        Me.txbRange.Font = New System.Drawing.Font("굴림", 14.25!, System.Drawing.FontStyle.Bold)
        Me.txbRange.Location = New System.Drawing.Point(140, 56)
        Me.txbRange.Name = "txbRange"
        Me.txbRange.ReadOnly = True
        Me.txbRange.Size = New System.Drawing.Size(280, 29)
        Me.txbRange.TabIndex = 5
        Me.txbRange.TabStop = False
        Me.txbRange.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbWeight
        '
        Me.lbWeight.AutoSize = True
        Me.lbWeight.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbWeight.Location = New System.Drawing.Point(12, 112)
        Me.lbWeight.Name = "lbWeight"
        Me.lbWeight.Size = New System.Drawing.Size(96, 16)
        Me.lbWeight.TabIndex = 6
        Me.lbWeight.Text = "측정 무게(g)"
        '
        'txbWeight
        '
        Me.txbWeight.Font = New System.Drawing.Font("굴림", 26.25!, System.Drawing.FontStyle.Bold)
        Me.txbWeight.Location = New System.Drawing.Point(140, 98)
        Me.txbWeight.Name = "txbWeight"
        Me.txbWeight.ReadOnly = True
        Me.txbWeight.Size = New System.Drawing.Size(280, 47)
        Me.txbWeight.TabIndex = 7
        Me.txbWeight.TabStop = False
        Me.txbWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbState
        '
        Me.lbState.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbState.Location = New System.Drawing.Point(140, 154)
        Me.lbState.Name = "lbState"
        Me.lbState.Size = New System.Drawing.Size(280, 20)
        Me.lbState.TabIndex = 8
        Me.lbState.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnConfirm
        '
        Me.btnConfirm.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnConfirm.Location = New System.Drawing.Point(140, 186)
        Me.btnConfirm.Name = "btnConfirm"
        Me.btnConfirm.Size = New System.Drawing.Size(135, 45)
        Me.btnConfirm.TabIndex = 0
        Me.btnConfirm.Text = "확인"
        Me.btnConfirm.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("굴림", 12.0!, System.Drawing.FontStyle.Bold)
        Me.btnCancel.Location = New System.Drawing.Point(285, 186)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(135, 45)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "취소"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'weightForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(434, 243)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnConfirm)
        Me.Controls.Add(Me.lbState)
        Me.Controls.Add(Me.txbWeight)
        Me.Controls.Add(Me.lbWeight)
        Me.Controls.Add(Me.txbRange)
        Me.Controls.Add(Me.lbRange)
        Me.Controls.Add(Me.txbTarget)
        Me.Controls.Add(Me.lbTarget)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "weightForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "무게 측정"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cmdSerialPort As System.IO.Ports.SerialPort
    Friend WithEvents QWSerialPort As System.IO.Ports.SerialPort
    Friend WithEvents readTimer As System.Windows.Forms.Timer
    Friend WithEvents lbTarget As Label
    Friend WithEvents txbTarget As TextBox
    Friend WithEvents lbRange As Label
    Friend WithEvents txbRange As TextBox
    Friend WithEvents lbWeight As Label
    Friend WithEvents txbWeight As TextBox
    Friend WithEvents lbState As Label
    Friend WithEvents btnConfirm As Button
    Friend WithEvents btnCancel As Button
End Class
