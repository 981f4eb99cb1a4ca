' Manages the options screen of mainForm: resetting the cart and main text boxes, switching
' between the main and options panels, saving and loading settings, opening the scale's serial
' port and registering pack events in MySQL. Opening the options screen clears the inputs and
' change flags, reloads the stored sections through fullLoad and refreshes the event grid. Leaving
' it offers to save when a change flag is set, then reloads and rebuilds the main screen. Settings
' go from controls into ^-joined strings in saveConfig and come back through loadConfig, which
' assigns fields by position to control arrays and radio buttons; the comport section also reopens
' the serial port through openSerial. Errors surface two ways: errorOut marks txbResult red, and
' errorGen shows a modal dialog.
Imports System.IO
Imports System.Text
Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json
Imports Npgsql

Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

#Region "Clear"
    '-----------------------------------------------------------------------------------------------------------------------------
    'clear
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub cartRefresh()
        ' Refresh repaints each cart box at once instead of waiting for the message loop, so reset
        ' values show even while the UI thread is still busy.
        Me.txbCmodel.Refresh()
        Me.txbCfaceSN.Refresh()
        Me.txbCfaceShot.Refresh()
        Me.txbCeyeSN.Refresh()
        Me.txbCeyeShot.Refresh()
        Me.txbCbodySN.Refresh()
        Me.txbCbodyShot.Refresh()
        Me.txbCmodel.Refresh()
        Me.txbCagent.Refresh()
    End Sub

    Private Sub cartColorReset()
        ' Restores the neutral AliceBlue background on each cart box.
        Me.txbCmodel.BackColor = Color.AliceBlue
        Me.txbCfaceSN.BackColor = Color.AliceBlue
        Me.txbCfaceShot.BackColor = Color.AliceBlue
        Me.txbCeyeSN.BackColor = Color.AliceBlue
        Me.txbCeyeShot.BackColor = Color.AliceBlue
        Me.txbCbodySN.BackColor = Color.AliceBlue
        Me.txbCbodyShot.BackColor = Color.AliceBlue
        Me.txbCmodel.BackColor = Color.AliceBlue
        Me.txbCagent.BackColor = Color.AliceBlue
    End Sub

    Private Sub carttextReset()
        ' After a reset, each cart box shows the placeholder N/A.
        Me.txbCmodel.Text = "N/A"
        Me.txbCfaceSN.Text = "N/A"
        Me.txbCfaceShot.Text = "N/A"
        Me.txbCeyeSN.Text = "N/A"
        Me.txbCeyeShot.Text = "N/A"
        Me.txbCbodySN.Text = "N/A"
        Me.txbCbodyShot.Text = "N/A"
        Me.txbCmodel.Text = "N/A"
        Me.txbCagent.Text = "N/A"
    End Sub

    Private Sub mainClear()
        ' Text and colors are set first and mainRefresh repaints last, so both changes appear
        ' together on screen.
        Me.mainTextReset()
        Me.mainColorReset()
        Me.mainRefresh()
    End Sub

    Private Sub mainRefresh()
        ' Forces an immediate repaint of each main-screen box, as cartRefresh does for the cart
        ' boxes.
        Me.txbMmodel.Refresh()
        Me.txbMdevSN.Refresh()
        Me.txbMdevShot.Refresh()
        Me.txbMfaceSN.Refresh()
        Me.txbMfaceShot.Refresh()
        Me.txbMeyeSN.Refresh()
        Me.txbMeyeShot.Refresh()
        Me.txbMnt.Refresh()
        Me.txbMagent.Refresh()
    End Sub

    Private Sub mainColorReset()
        Me.txbMmodel.BackColor = Color.AliceBlue
        Me.txbMdevSN.BackColor = Color.AliceBlue
        Me.txbMdevShot.BackColor = Color.AliceBlue
        Me.txbMfaceSN.BackColor = Color.AliceBlue
        Me.txbMfaceShot.BackColor = Color.AliceBlue
        Me.txbMeyeSN.BackColor = Color.AliceBlue
        Me.txbMeyeShot.BackColor = Color.AliceBlue
        Me.txbMnt.BackColor = Color.AliceBlue
        Me.txbMagent.BackColor = Color.AliceBlue
    End Sub

    Private Sub mainTextReset()
        ' Same placeholder as carttextReset, applied to the nine main-screen boxes.
        Me.txbMmodel.Text = "N/A"
        Me.txbMdevSN.Text = "N/A"
        Me.txbMdevShot.Text = "N/A"
        Me.txbMfaceSN.Text = "N/A"
        Me.txbMfaceShot.Text = "N/A"
        Me.txbMeyeSN.Text = "N/A"
        Me.txbMeyeShot.Text = "N/A"
        Me.txbMnt.Text = "N/A"
        Me.txbMagent.Text = "N/A"
    End Sub
#End Region

    'clear
    '-----------------------------------------------------------------------------------------------------------------------------
    'ErrorOut
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub errorOut(errorStr As String)
        ' Inline error: the message lands in txbResult and its background turns red; nothing here
        ' sets the color back.
        Me.txbResult.Text = errorStr
        Me.txbResult.BackColor = Color.Red
    End Sub

    Public Sub errorGen(errorDetail As String)
        ' Fills the errorOkNg dialog and shows it modally, so the caller waits until the user
        ' closes it; most errors in this file call errorOut and then this.
        errorOkNg.txbOkNg.Text = errorDetail
        errorOkNg.ShowDialog()
    End Sub
    'ErrorOut
    '-----------------------------------------------------------------------------------------------------------------------------
    'options 화면 on/off
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub btnOption_Click(sender As Object, e As EventArgs) Handles btnOption.Click
        ' A visible pnMain means the main screen is showing, so this branch enters the options
        ' screen: it stops automatic success handling, clears option inputs and change flags, then
        ' reloads saved settings and the event grid.
        If pnMain.Visible Then
            autoSuccess = False
            successTimer.Enabled = False
            optionTxtClear()
            optionSetting()
            ' fullLoad runs after optionTxtClear, so the port list and text boxes emptied there
            ' can be refilled from the saved config.
            Call fullLoad(sender, e)
            Call dgvRefresh()
        Else
            '변경사항 확인
            If textChange Or ckbChange Or printChange Then
                If MsgBox("변경된 정보가 존재합니다. 저장하시겠습니까?", vbOKCancel + vbCritical + vbQuestion) = MsgBoxResult.Ok Then
                    ' Saves each section from saveList.ckbData through saveList.print in numeric
                    ' order; on Cancel nothing is saved, and the fullLoad below brings back the
                    ' stored values over the unsaved edits.
                    For i As Integer = saveList.ckbData To saveList.print
                        Call saveConfig(i)
                    Next
                End If
            End If

            ' Reloading before mainSetting puts the stored values, not the edited ones, into
            ' effect; play state, events and inventory controls are then rebuilt and the product
            ' serial box takes focus.
            Call fullLoad(sender, e)
            Call resetPlay()
            Call eventRelease()
            Call mainSetting()
            Call invEnable()
            programRunSwitch = False
            txbProdSN.Focus()
        End If
    End Sub
    'options 화면 on/off
    '-----------------------------------------------------------------------------------------------------------------------------
    'mode 변환
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub modeUpdate(sender As Object, e As EventArgs)
        ' modeSetting receives True only when rdbMode1 is checked; every other state passes False.
        If Me.rdbMode1.Checked Then
            Call modeSetting(True, sender, e)
        Else
            Call modeSetting(False, sender, e)
        End If
    End Sub
    'mode 변환
    '-----------------------------------------------------------------------------------------------------------------------------
    'option EventTxTClear
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub optionTxtClear()
        ' Blanks the event-entry, weight-range and ERP/MES identification boxes so the options
        ' screen opens without leftover input.
        txbWeightPlus.Text = Nothing
        txbWeightMinus.Text = Nothing
        txbEventName.Text = Nothing
        txbEvName.Text = Nothing
        txbEvCode.Text = Nothing
        txbEvCount.Text = Nothing
        txbEvFace.Text = Nothing
        txbEvEye.Text = Nothing
        txbEventDel.Text = Nothing
        txbIdenERP.Text = Nothing
        txbIdenMES.Text = Nothing
        ' Change flags start False each time the options screen opens, so btnOption_Click prompts
        ' only for edits made during this visit.
        textChange = False
        ckbChange = False
        printChange = False
        ' Puts cmdSerial back in its scan state and empties the port list, matching the first step
        ' of cmdSerial_Click.
        cmdSerial.Text = "스캔"
        cboComPort.Items.Clear()
        dgvEvent.Rows.Clear()
        dgvSearch.Rows.Clear()
        ' Face and eye shot boxes are made visible on every open, whatever visibility they had
        ' before.
        Me.txbEvFace.Visible = True
        Me.txbEvEye.Visible = True
    End Sub
    'option EventTxTClear
    '-----------------------------------------------------------------------------------------------------------------------------
    'weight setting
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub cmdSerial_Click(sender As Object, e As EventArgs) Handles cmdSerial.Click
        ' Two-step button: the first click lists the available ports and relabels the button 연결;
        ' the second connects to the chosen port and returns to 스캔.
        If cmdSerial.Text = "스캔" Then
            LoadComport()
            cmdSerial.Text = "연결"
        Else '연결 버튼
            ' cmdSerialPort is closed before reconnecting; openSerial then also closes both
            ' weightForm ports before opening one.
            weightForm.cmdSerialPort.Close()
            ' With nothing selected the port is Nothing, which openSerial reports as an unset port.
            openSerial(cboComPort.SelectedItem)

            cmdSerial.Text = "스캔"
            ' Saving the comport section rewrites the whole line, so the current mode, version,
            ' weight, MES and cash radio choices are stored along with the port.
            Call saveConfig(saveList.comport)
        End If
    End Sub
    '시리얼포트 재연결
    Private Sub ReconnectSerialPort()
        Try
            ' 무게감 사용 체크 및 COM 포트 선택 여부 확인
            If ckbWeight.Checked AndAlso cboComPort.SelectedItem IsNot Nothing Then
                Dim portName As String = cboComPort.SelectedItem.ToString()

                ' 포트명이 유효하면 연결 시도
                If portName <> "" Then
                    openSerial(portName)
                End If
            End If
        Catch ex As Exception
            ' Failures here go only to debug output, with no dialog; openSerial catches and
            ' reports its own port errors, so this Catch sees only errors raised outside it.
            Debug.Print("시리얼 포트 재연결 오류: " & ex.Message)
        End Try
    End Sub

    Private Function openSerial(ByVal serialName As String)
        Try
            ' With weighing off nothing is opened and False is returned, the same value as a
            ' successful open; True comes back only from the two error paths.
            If ckbWeight.Checked Then
                ' Visual Basic compares Nothing and an empty string as equal, so both tests agree
                ' and this branch runs only for a non-empty port name.
                If serialName <> "" Or serialName <> Nothing Then
                    ' The QW choice uses QWSerialPort at 4800 baud with ASCII text; every other
                    ' weight choice uses cmdSerialPort at 9600 baud. Both use 8 data bits, no
                    ' parity, one stop bit and no handshake.
                    If rdbWeightQW.Checked Then
                        Debug.Print("QW 시리얼 포트 설정 시작")

                        ' 기존 포트들이 열려있다면 닫기
                        If weightForm.QWSerialPort.IsOpen Then
                            weightForm.QWSerialPort.Close()
                        End If
                        If weightForm.cmdSerialPort.IsOpen Then
                            weightForm.cmdSerialPort.Close()
                        End If

                        ' QWSerialPort 설정 (기존 cmdSerialPort와 완전히 분리)
                        With weightForm.QWSerialPort
                            .PortName = serialName
                            .BaudRate = 4800
                            .DataBits = 8
                            .Parity = System.IO.Ports.Parity.None
                            .StopBits = System.IO.Ports.StopBits.One
                            .Handshake = System.IO.Ports.Handshake.None
                            .Encoding = System.Text.Encoding.ASCII ' QW의 경우 ASCII 인코딩 사용
                        End With

                        ' QWSerialPort 연결
                        weightForm.QWSerialPort.Open()
                        ' Reached only if Open did not throw; a missing or busy port raises an
                        ' exception that the Catch below reports.
                        Debug.Print("QW 시리얼 통신 성공: " & serialName)
                    Else
                        Debug.Print("일반 시리얼 포트 설정 시작")

                        ' 기존 포트들이 열려있다면 닫기
                        If weightForm.cmdSerialPort.IsOpen Then
                            weightForm.cmdSerialPort.Close()
                        End If
                        If weightForm.QWSerialPort.IsOpen Then
                            weightForm.QWSerialPort.Close()
                        End If

                        ' cmdSerialPort 설정
                        With weightForm.cmdSerialPort
                            .PortName = serialName
                            .BaudRate = 9600
                            .DataBits = 8
                            .Parity = System.IO.Ports.Parity.None
                            .StopBits = System.IO.Ports.StopBits.One
                            .Handshake = System.IO.Ports.Handshake.None
                        End With

                        ' cmdSerialPort 연결
                        weightForm.cmdSerialPort.Open()
                        Debug.Print("일반 시리얼 통신 성공: " & serialName)
                    End If

                    Return False
                Else
                    ' An empty port name is reported both inline and in the dialog.
                    errorOut("통신설정오류")
                    errorGen("시리얼 포트를 설정하여 주십시오.")

                    ' When the main screen is showing, clicking btnOption switches to the options
                    ' screen, where a port can be chosen.
                    If pnMain.Visible Then
                        '화면 라디오버튼 클릭
                        btnOption.PerformClick()
                    End If

                    Return True
                End If
            Else
                'ckbWeight 체크 false
                Return False
            End If
        Catch ex As Exception
            errorOut("통신설정오류")
            ' The dialog text carries the exception message and the port name, so it shows which
            ' COM port failed.
            errorGen("COM포트 에러 발생 : " & ex.Message & " (포트: " & serialName & ")")

            If pnMain.Visible Then
                '화면 라디오버튼 클릭
                btnOption.PerformClick()
            End If
            Return True
        End Try
    End Function


    Private Sub LoadComport()
        Try
            ' The list is rebuilt from the system's current port names, so unplugged ports drop
            ' out and new ones appear.
            Me.cboComPort.Items.Clear()
            Dim comPortNames As String()
            comPortNames = System.IO.Ports.SerialPort.GetPortNames()
            For i = 0 To comPortNames.Length - 1
                Me.cboComPort.Items.Add(comPortNames(i))
            Next
            ' PRESS! is set as the box text to prompt a choice; no item is selected, so
            ' SelectedItem stays Nothing until the user picks one.
            Me.cboComPort.Text = "PRESS!"
        Catch ex As Exception
            errorOut("통신설정오류")
            errorGen("시리얼 포트를 불러오는 도중 오류가 발생하였습니다." & ex.Message)
        End Try
    End Sub
    'weight setting
    '-----------------------------------------------------------------------------------------------------------------------------
    'saveConfig
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub saveConfig(ByVal saveType As Int16) ' 0:환경설정, 1:mode, 2:세션변수, 3:print, 4:auto
        Try
            Dim filepath As String = AppDomain.CurrentDomain.BaseDirectory + "\Config"
            Call dirUse(filepath)
            Dim filefullname As String = filepath + "\" + saveCommand(saveType) + ".ini"
            Dim savedata As String
            Dim modeNum As Int16
            Dim verNum As Int16
            Dim weightNum As Int16
            Dim sqlNum As Int16
            Dim cashNum As Int16
            Dim paperNum As Int16
            Select Case saveType
                ' Example: port COM3 with rdbMode2, rdbAuto1, rdbWeightQW, rdbMesDbAPI and rdbNew
                ' checked is written as COM3^1^0^2^0^0, and loadConfig reads the fields back in
                ' this order.
                Case saveList.comport

                    If Me.rdbMode1.Checked = True Then
                        modeNum = 0
                    ElseIf Me.rdbMode2.Checked = True Then : modeNum = 1
                    Else : modeNum = 2
                    End If

                    If Me.rdbAuto1.Checked Then
                        verNum = 0
                    ElseIf Me.rdbAuto2.Checked Then : verNum = 1
                    Else : verNum = 2
                    End If

                    ' 3 is saved when no weight button is checked; on load that value clears all
                    ' three weight buttons.
                    If Me.rdbWeightAuto.Checked Then
                        weightNum = 0
                    ElseIf Me.rdbWeightCAS.Checked Then : weightNum = 1
                    ElseIf Me.rdbWeightQW.Checked Then : weightNum = 2
                    Else : weightNum = 3
                    End If

                    If Me.rdbMesDbAPI.Checked Then
                        sqlNum = 0
                    Else : sqlNum = 1
                    End If

                    If Me.rdbNew.Checked Then
                        cashNum = 0
                    Else : cashNum = 1
                    End If
                    '시리얼명^모드값(num)^모드버전(num)^무게감설정
                    savedata = cboComPort.SelectedItem & "^" & modeNum & "^" & verNum & "^" & weightNum & "^" & sqlNum & "^" & cashNum
                Case saveList.ckbData
                    '환경설정
                    savedata = optionCkb(optionCkbList.weight).Checked & "^" & optionCkb(optionCkbList.barcode).Checked & "^" & optionCkb(optionCkbList.printer).Checked & "^" & optionCkb(optionCkbList.api).Checked
                Case saveList.divideCode
                    '세션변수
                    savedata = txbPCNum.Text & "^" & txbIdenERP.Text & "^" & txbIdenMES.Text & "^" & txbWeightPlus.Text & "^" & txbWeightMinus.Text & "^" & txbAutoCount.Text
                Case saveList.print
                    '프린터
                    If Me.rdbPaper20.Checked Then
                        paperNum = 0
                    ElseIf Me.rdbPaper30.Checked Then : paperNum = 1
                    End If
                    '봉인-이름^출력시 라벨명칭^바코드 열-값번호^텍스트 열-값번호^브로레이블명-값번호^지브라레이블명-값번호^출력결과지크기
                    savedata = txbPrintName.Text & "^" & txblabelAd.Text & "^" & txbBarValue.Text & "^" & txbtxtValue.Text & "^" & txblaBro.Text & "^" & txblaZeb.Text & "^" & paperNum
                Case saveList.lastCount
                    '오토카운트
                    savedata = autoCount
                ' A saveType outside these cases reports an error and writes nothing.
                Case Else
                    errorOut("설정오류")
                    errorGen("Config 파일을 저장하는 과정에서 오류가 발생하였습니다.")
                    Exit Sub
            End Select

            If System.IO.File.Exists(filefullname) Then
                System.IO.File.Delete(filefullname)
            End If

            ' loadConfig reads with the same UTF-8 encoding, so non-ASCII text in fields
            ' round-trips.
            System.IO.File.WriteAllText(filefullname, savedata, Encoding.UTF8)
        Catch ex As Exception
            ' Save errors are reported through errorOut and errorGen; as a Sub, saveConfig gives
            ' the caller no success result.
            errorOut("설정오류")
            errorGen("Config 파일을 저장하는 과정에서 오류가 발생하였습니다." & ex.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub fullLoad(sender As Object, e As EventArgs)
        ' Loads each section from saveList.ckbData through saveList.print in numeric order, the
        ' same range btnOption_Click saves.
        For i As Integer = saveList.ckbData To saveList.print
            Call loadConfig(i)
        Next
        '구분 코드는 불러온 설정값으로 판별
        codeState(codeStateList.ERP) = txbIdenERP.Text
        codeState(codeStateList.MES) = txbIdenMES.Text
        ' Title and mode are updated last so they reflect the values just loaded; modeUpdate reads
        ' rdbMode1 as the comport section set it.
        Call autotitleUpdate()
        Call modeUpdate(sender, e)
    End Sub
    'saveConfig
    '-----------------------------------------------------------------------------------------------------------------------------
    'loadConfig
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub loadConfig(ByVal saveType As Int16)
        Try
            Dim filepath As String = AppDomain.CurrentDomain.BaseDirectory + "\Config"
            Dim filefullname As String = filepath + "\" + saveCommand(saveType) + ".ini"
            Dim lastField As Int16
            Dim readdata As String = Nothing
            Call dirUse(filepath)
            ' A missing file leaves the controls unchanged, so they keep whatever values the
            ' screen already holds.
            If System.IO.File.Exists(filefullname) Then
                readdata = System.IO.File.ReadAllText(filefullname, Encoding.UTF8)
                ' As in openSerial, Nothing and empty compare equal, so an empty file is skipped
                ' entirely.
                If readdata <> Nothing Or readdata <> "" Then
                    Select Case saveType 'CONFIG 저장 타입별 저장 방식 순서
                        Case saveList.ckbData
                            '환경설정
                            lastField = UBound(Strings.Split(readdata, "^"))
                            If lastField > 0 Then
                                For i As Integer = 0 To lastField
                                    If i = lastField Then
                                        optionCkb(i).Checked = readdata
                                    Else
                                        optionCkb(i).Checked = Mid(readdata, 1, InStr(readdata, "^") - 1)
                                        readdata = Mid(readdata, InStr(readdata, "^") + 1, readdata.Length)
                                    End If
                                Next
                            End If

                            ' After loading, gbMesDb is enabled only when the api option is
                            ' checked.
                            If optionCkb(optionCkbList.api).Checked Then
                                gbMesDb.Enabled = True
                            Else
                                gbMesDb.Enabled = False
                            End If

                            ' With weighing off, all weight radio buttons are unchecked and
                            ' disabled, so no weighing type stays selected.
                            If optionCkb(optionCkbList.weight).Checked = False Then
                                ' weight 비활성화 시 관련 라디오버튼들의 체크 해제
                                rdbWeightAuto.Checked = False
                                rdbWeightCAS.Checked = False
                                rdbWeightQW.Checked = False
                                ' Weight 관련 라디오버튼들 비활성화
                                rdbWeightAuto.Enabled = False
                                rdbWeightCAS.Enabled = False
                                rdbWeightQW.Enabled = False
                            Else
                                ' weight 활성화 시 관련 라디오버튼들 활성화
                                rdbWeightAuto.Enabled = True
                                rdbWeightCAS.Enabled = True
                                rdbWeightQW.Enabled = True
                            End If

                        Case saveList.comport

                            ' lastField is the number of "^" separators, so a file with six fields
                            ' gives 5. Each pass takes the text before the first "^", and the last
                            ' pass takes whatever is left. Unlike types 0, 2 and 3, a file with a
                            ' single field is still read.
                            lastField = UBound(Strings.Split(readdata, "^"))
                            Dim dataEdit As String
                            Dim savedPort As String = ""
                            '시리얼명^모드값(num)^모드버전(num)^무게감설정
                            For a As Integer = 0 To lastField
                                If a = lastField Then
                                    dataEdit = Mid(readdata, 1, readdata.Length)
                                Else
                                    dataEdit = Mid(readdata, 1, InStr(readdata, "^") - 1)
                                    readdata = Mid(readdata, InStr(readdata, "^") + 1, readdata.Length)
                                End If
                                If a = 0 Then
                                    savedPort = dataEdit
                                    ' The list is emptied, and it is refilled and matched against
                                    ' the saved name only when ckbWeight is checked; otherwise the
                                    ' name is kept only in savedPort.
                                    cboComPort.Items.Clear() 'comport 값 설정
                                    If ckbWeight.Checked = True Then
                                        LoadComport()
                                        For i As Integer = 0 To (cboComPort.Items.Count - 1)
                                            If dataEdit = cboComPort.Items(i).ToString Then
                                                cboComPort.SelectedIndex = i
                                                Exit For
                                            End If
                                        Next
                                    End If
                                ElseIf a = 1 Then
                                    ' dataEdit is compared with a number through implicit
                                    ' conversion, so a non-numeric field throws and the outer
                                    ' Catch shows its message box; any number other than 1 selects
                                    ' rdbMode1.
                                    If dataEdit = 0 Then 'mode 설정
                                        rdbMode1.Checked = True
                                        rdbMode2.Checked = False
                                    ElseIf dataEdit = 1 Then
                                        rdbMode1.Checked = False
                                        rdbMode2.Checked = True
                                    Else
                                        rdbMode1.Checked = True
                                        rdbMode2.Checked = False
                                    End If
                                ElseIf a = 2 Then
                                    ' Version follows the same rule: 1 selects rdbAuto2, and any
                                    ' other number selects rdbAuto1.
                                    If dataEdit = 0 Then 'ver 설정
                                        rdbAuto1.Checked = True
                                        rdbAuto2.Checked = False
                                    ElseIf dataEdit = 1 Then
                                        rdbAuto1.Checked = False
                                        rdbAuto2.Checked = True
                                    Else
                                        rdbAuto1.Checked = True
                                        rdbAuto2.Checked = False
                                    End If
                                ElseIf a = 3 Then
                                    ' 0, 1 and 2 select Auto, CAS and QW; any other value, such as
                                    ' the 3 saved when none was checked, clears all three.
                                    If dataEdit = 0 Then 'weight 설정
                                        rdbWeightAuto.Checked = True
                                        rdbWeightCAS.Checked = False
                                        rdbWeightQW.Checked = False
                                    ElseIf dataEdit = 1 Then
                                        rdbWeightAuto.Checked = False
                                        rdbWeightCAS.Checked = True
                                        rdbWeightQW.Checked = False
                                    ElseIf dataEdit = 2 Then
                                        rdbWeightAuto.Checked = False
                                        rdbWeightCAS.Checked = False
                                        rdbWeightQW.Checked = True
                                    Else
                                        rdbWeightAuto.Checked = False
                                        rdbWeightCAS.Checked = False
                                        rdbWeightQW.Checked = False
                                    End If
                                ElseIf a = 4 Then
                                    ' Only 0 selects the API source; every other number selects
                                    ' rdbMesDbPg.
                                    If dataEdit = 0 Then 'mesdb 설정
                                        rdbMesDbAPI.Checked = True
                                        rdbMesDbPg.Checked = False
                                    Else
                                        rdbMesDbAPI.Checked = False
                                        rdbMesDbPg.Checked = True
                                    End If
                                ElseIf a = 5 Then
                                    ' Only 0 selects rdbNew; every other number selects rdbBef.
                                    If dataEdit = 0 Then 'cash 설정
                                        rdbNew.Checked = True
                                        rdbBef.Checked = False
                                    Else
                                        rdbNew.Checked = False
                                        rdbBef.Checked = True
                                    End If
                                Else
                                    ' A seventh or later field reports an error on each extra
                                    ' pass, but the loop goes on and the earlier fields stay
                                    ' applied.
                                    errorOut("설정오류")
                                    errorGen("Config 파일을 불러오는 과정에서 오류가 발생하였습니다.")
                                End If
                            Next
                            If savedPort <> "" Then
                                If ckbWeight.Checked Then
                                    ' DoEvents lets pending window messages, such as those from
                                    ' the radio changes above, run before the port is opened.
                                    Application.DoEvents()
                                    ' The saved name is opened rather than the combo selection, so
                                    ' the attempt is made even if that port was not found in the
                                    ' current list.
                                    openSerial(savedPort)
                                End If
                            End If

                        Case saveList.divideCode
                            '세션변수
                            lastField = UBound(Strings.Split(readdata, "^"))
                            ' As in the check-box section, a file with no ^ is ignored.
                            If lastField > 0 Then
                                For i As Integer = 0 To lastField
                                    If i = lastField Then
                                        optionTxb(i).Text = readdata
                                    Else
                                        ' Fields go to optionTxb by position, so its order must
                                        ' match the save order in saveConfig Case saveList.divideCode.
                                        optionTxb(i).Text = Mid(readdata, 1, InStr(readdata, "^") - 1)
                                        readdata = Mid(readdata, InStr(readdata, "^") + 1, readdata.Length)
                                    End If
                                Next
                            End If
                        Case saveList.print
                            '프린터
                            lastField = UBound(Strings.Split(readdata, "^"))
                            If lastField > 0 Then
                                For i As Integer = 0 To lastField
                                    If i = lastField Then 'paper
                                        ' The last field is the paper size; only a numeric 0 or 1
                                        ' changes the radio buttons, and other values leave them
                                        ' as they were.
                                        If IsNumeric(readdata) Then
                                            If readdata = 0 Then
                                                rdbPaper20.Checked = True
                                            ElseIf readdata = 1 Then
                                                rdbPaper30.Checked = True
                                            End If
                                        End If
                                    Else
                                        ' Fields go to optionprint by position, so its order must
                                        ' match the save order in saveConfig Case saveList.print.
                                        optionprint(i).Text = Mid(readdata, 1, InStr(readdata, "^") - 1)
                                        readdata = Mid(readdata, InStr(readdata, "^") + 1, readdata.Length)
                                    End If
                                Next
                            End If
                        Case saveList.lastCount
                            '오토카운트
                            If readdata = "" Then
                                If txbAutoCount.Text.Replace(" ", "") = "" Then
                                    txbAutoCount.Text = "0"
                                    autoCount = 0
                                Else
                                    autoCount = Val(txbAutoCount.Text)
                                End If

                            Else
                                ' CInt rounds a fractional value and throws on non-numeric text,
                                ' which the outer Catch reports with the section number; the
                                ' loaded count is also shown in txbPacking.
                                autoCount = CInt(readdata)
                                Me.txbPacking.Text = readdata

                            End If
                        Case Else
                            ' An unknown section is reported and nothing is loaded.
                            errorOut("설정오류")
                            errorGen("Config 파일을 불러오는 과정에서 오류가 발생하였습니다.")
                            Exit Sub
                    End Select
                End If
            End If
        Catch ex As Exception
            ' Load errors show a message box with the section number instead of calling errorOut,
            ' and any assignments made before the failure stay in place.
            MsgBox("저장된 데이터를 불러올 수 없습니다." & saveType & "::" & ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
    End Sub
    'loadConfig
    '-----------------------------------------------------------------------------------------------------------------------------
    '무게감 변경 감지
    '-----------------------------------------------------------------------------------------------------------------------------
    Private Sub ckbWeight_Click(sender As Object, e As EventArgs) Handles rdbWeightCAS.Click, rdbWeightAuto.Click, rdbMesDbPg.Click, rdbMesDbAPI.Click, rdbBef.Click, rdbNew.Click, rdbWeightQW.Click
        ' A click on any of these radio buttons marks the options as changed, so leaving the
        ' options screen offers to save.
        ckbChange = True

        ' rdbWeight로 시작하는 라디오버튼 클릭시 시리얼포트 재연결
        If TypeOf sender Is System.Windows.Forms.RadioButton Then
            Dim radioButton As System.Windows.Forms.RadioButton = CType(sender, System.Windows.Forms.RadioButton)
            ' Only a weight-type button that ends up checked triggers a reconnect; the MES and
            ' cash choices just set the flag.
            If radioButton.Name.StartsWith("rdbWeight") AndAlso radioButton.Checked Then
                ' 클릭 이벤트 완료 후 시리얼포트 재연결 실행
                Application.DoEvents() ' UI 업데이트 완료 대기
                ReconnectSerialPort()
            End If
        End If
    End Sub

    Private Sub btnReg_Click(sender As Object, e As EventArgs) Handles btnReg.Click
        ' Checks run in this order and stop at the first empty field; Replace removes spaces only,
        ' so a box holding only spaces counts as empty.
        If txbEventName.Text.Replace(" ", "") = "" Then
            MsgBox("이벤트명을 작성하여 주세요.", MsgBoxStyle.Exclamation)
        ElseIf txbEvName.Text.Replace(" ", "") = "" Then
            MsgBox("물품명을 선택하여 주세요.", MsgBoxStyle.Exclamation)
        ElseIf txbEvCode.Text.Replace(" ", "") = "" Then
            MsgBox("물품코드를 입력하여 주세요.", MsgBoxStyle.Exclamation)
        ElseIf txbEvCount.Text.Replace(" ", "") = "" Then
            MsgBox("수량을 입력하여 주세요.", MsgBoxStyle.Exclamation)
        ElseIf txbEvFace.Text.Replace(" ", "") = "" Then
            MsgBox("페이스샷을 입력하여 주세요.", MsgBoxStyle.Exclamation)
        ElseIf txbEvEye.Text.Replace(" ", "") = "" Then
            MsgBox("눈가샷을 입력하여 주세요.", MsgBoxStyle.Exclamation)
        ElseIf txbLimit.Text.Replace(" ", "") = "" Then
            MsgBox("제한 수량을 입력하여 주세요.", MsgBoxStyle.Exclamation)
        ElseIf Not IsNumeric(txbEvCount.Text) Or Not IsNumeric(txbLimit.Text) Then
            MsgBox("수량을 숫자로 입력하여 주세요.", MsgBoxStyle.Exclamation)
        Else
            ' Count and limit convert to Integer at this call.
            If eventDBReg(txbEventName.Text, txbEvCode.Text, txbEvCount.Text, txbLimit.Text) Then
                ' After a successful insert the grid is reloaded; the item fields are cleared but
                ' the event name and limit are kept, so more items can be added to the same event.
                If dgvRefresh() Then
                    txbEvCode.Text = Nothing
                    txbEvName.Text = Nothing
                    txbEvCount.Text = Nothing
                    txbEvFace.Text = Nothing
                    txbEvEye.Text = Nothing
                    txbProdCode.Text = Nothing
                    autoUse = 0
                Else
                    MsgBox("불러오는 데이터의 규격이 맞지 않습니다", MsgBoxStyle.Critical)
                End If
            Else
                MsgBox("데이터 저장에 실패했습니다.", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    Private Function eventDBReg(name As String, code As String, count As Integer, limit As Integer)
        ' Name and code pass through MySqlHelper.EscapeString; count and limit are Integers, so
        ' their text is only digits with an optional minus sign. MySQL accepts VALUE as a synonym
        ' of VALUES.
        DBCmd = "INSERT into " & mySQLAddress.applyPackEvent & "(EventName,ItemCode,ItemCount,LimitCount) VALUE('" & MySqlHelper.EscapeString(name) & "','" & MySqlHelper.EscapeString(code) & "','" & count & "','" & limit & "')"

        ' The result of mySQLModule.DBCommand is passed back as True or False.
        If mySQLModule.DBCommand(DBCmd) Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub txbEvName_gotFocus(sender As Object, e As EventArgs) Handles txbEvName.GotFocus
        ' Focus moves straight to the search box, so the product name box can't be typed into
        ' directly.
        txbEvSearch.Focus()
    End Sub

    Private Sub btnEvSearch_Click(sender As Object, e As EventArgs) Handles btnEvSearch.Click
        ' The result grid is cleared first, so an empty query leaves it empty instead of showing
        ' the previous search.
        dgvSearch.Rows.Clear()
        If txbEvSearch.Text.Replace(" ", "") = "" Then
            MsgBox("검색하고자 하는 물품을 입력하여 주십시오.", MsgBoxStyle.Exclamation)
        Else
            Call eventProdSearch(txbEvSearch.Text)
        End If
    End Sub

End Class
