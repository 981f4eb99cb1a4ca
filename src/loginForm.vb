''' <summary>
''' Runs an MES login through apiLogin in one of two modes, which the caller picks with loginMode
''' before showing the dialog. In login mode a good login stores the token and ID and updates
''' mainForm's label and button. In approval mode it only sets runSwitch. Both modes close with OK.
''' </summary>
Public Class loginForm

    'MES 로그인 상태
    Public loginUse As Boolean
    'True : MES 로그인, False : 관리자 승인
    Public loginMode As Boolean
    '관리자 승인 결과
    Public runSwitch As Boolean

    ''' <summary>
    ''' The password is also cleared when the dialog is hidden, so it does not stay in the box after
    ''' closing.
    ''' </summary>
    Private Sub loginForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        txbPW.Clear()
        If Visible Then
            runSwitch = False
            txbID.Clear()
            If loginMode Then
                Text = "MES 로그인"
            Else
                Text = "관리자 승인"
            End If
            ActiveControl = txbID
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If txbID.Text = String.Empty Or txbPW.Text = String.Empty Then
            MsgBox("아이디와 비밀번호를 입력하여 주십시오.", vbExclamation)
            Exit Sub
        End If

        Dim loginToken As String = apiLogin(txbID.Text, txbPW.Text)
        txbPW.Clear()
        ' "-1" marks a failed login, and any other result is used as the token.
        If loginToken = "-1" Then
            MsgBox("MES 로그인에 실패하였습니다. 아이디와 비밀번호를 확인하여 주십시오.", vbCritical)
            ActiveControl = txbPW
            Exit Sub
        End If

        If loginMode Then
            userAccess = loginToken
            useUserID = txbID.Text
            loginUse = True
            mainForm.lbMESid.Text = txbID.Text
            mainForm.btnLoginTest.Text = "MES" & vbNewLine & "로그아웃"
        Else
            runSwitch = True
        End If
        DialogResult = DialogResult.OK
    End Sub

End Class
