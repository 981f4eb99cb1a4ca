<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class loginForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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
        Me.lbID = New System.Windows.Forms.Label()
        Me.txbID = New System.Windows.Forms.TextBox()
        Me.lbPW = New System.Windows.Forms.Label()
        Me.txbPW = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbID
        '
        Me.lbID.Location = New System.Drawing.Point(20, 23)
        Me.lbID.Name = "lbID"
        Me.lbID.Size = New System.Drawing.Size(80, 20)
        Me.lbID.Text = "아이디"
        '
        'txbID
        '
        Me.txbID.Location = New System.Drawing.Point(100, 20)
        Me.txbID.Name = "txbID"
        Me.txbID.Size = New System.Drawing.Size(180, 25)
        Me.txbID.TabIndex = 0
        '
        'lbPW
        '
        Me.lbPW.Location = New System.Drawing.Point(20, 58)
        Me.lbPW.Name = "lbPW"
        Me.lbPW.Size = New System.Drawing.Size(80, 20)
        Me.lbPW.Text = "비밀번호"
        '
        'txbPW
        '
        Me.txbPW.Location = New System.Drawing.Point(100, 55)
        Me.txbPW.Name = "txbPW"
        Me.txbPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txbPW.Size = New System.Drawing.Size(180, 25)
        Me.txbPW.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(100, 95)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(85, 32)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "확인"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(195, 95)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 32)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "취소"
        '
        'loginForm
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(304, 145)
        Me.Controls.Add(Me.lbID)
        Me.Controls.Add(Me.txbID)
        Me.Controls.Add(Me.lbPW)
        Me.Controls.Add(Me.txbPW)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "loginForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MES 로그인"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lbID As Label
    Friend WithEvents txbID As TextBox
    Friend WithEvents lbPW As Label
    Friend WithEvents txbPW As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
End Class
