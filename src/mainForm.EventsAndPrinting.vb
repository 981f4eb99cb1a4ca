' Handles the form's UI events for product search and event registration, switches the layout
' between packing and logistics modes, and prints serial labels. Database reads go through
' mySQLModule.DBQueryReader, which leaves results in the flat array sqlDataQuery. Callers slice
' that array into grid rows by a fixed column count. Mode handlers share the flags modeSwitch,
' autoCountReady and printChange with other parts of the form. Printing follows one path:
' printPlay checks the mode, the repeat code and the settings, then printerState. It then hands
' off to brotherPrintPlay or zebraPrintPlay, which print one label per entry of printSerial.
Imports bpac
Imports System.IO.Ports
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports Npgsql
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.Management


Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

#Region "이벤트"

    Private Sub eventProdSearch(ByVal data As String) 'DB에서 찾고자 하는 이벤트명 검색
        Dim loadRow As Integer = 0
        Dim loadCol As Integer = 0
        ' The name filter is escaped and wrapped in % so it matches anywhere in ItemName. The
        ' UNION merges item codes from both lists. The LEFT JOIN back to applyPlistDB leaves
        ' FaceShot NULL for items that appear only in applyClistDB, and the sixth column then
        ' reads '1'; otherwise it reads '0'.
        DBCmd = "SELECT un.ItemCode, un.ProdCode, un.ItemName,pd.FaceShot,pd.EyeShot,if(pd.FaceShot is NULL,'1','0') FROM (SELECT ItemCode,ProdCode,ItemName FROM " & applyPlistDB & " UNION SELECT ItemCode,ProdCode,ItemName FROM " & applyClistDB & ") AS un LEFT join " & applyPlistDB & " AS pd ON pd.ItemCode = un.ItemCode WHERE un.ItemName LIKE '%" & MySqlHelper.EscapeString(If(data, "")) & "%'"

        If mySQLModule.DBQueryReader(DBCmd) Then
            ' sqlDataQuery holds every value of every row in sequence, six per row, so 12 values
            ' give loadRow = 2.
            loadRow = sqlDataQuery.Length / 6
            ReDim eventArray(loadRow - 1, 5)
            For rowCount As Integer = 0 To loadRow - 1
                Dim eventData(5) As String
                For colCount As Integer = 0 To 5
                    ' loadCol runs across the whole flat array without resetting per row. The
                    ' second row's first value is therefore sqlDataQuery(6).
                    eventData(colCount) = sqlDataQuery(loadCol)
                    If colCount = 5 Then
                        ' A row is added only once all six columns are filled, which happens when
                        ' colCount reaches 5.
                        dgvSearch.Rows.Add(eventData)
                    End If
                    loadCol += 1
                Next
            Next
            dgvSearch.Rows(0).Selected = True
        Else
            MsgBox("데이터베이스에 존재하지 않는 데이터입니다.", vbExclamation)
        End If
        ' Fills the detail boxes from the first grid row, which is the row selected just above.
        Call prodInfoOut(0)
    End Sub

    Private Sub txbEvSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txbEvSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call btnEvSearch_Click(sender, New EventArgs)
        End If
    End Sub

    Private Sub txbEventName_KeyDown(sender As Object, e As KeyEventArgs) Handles txbEventName.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call btnReg_Click(sender, New EventArgs)
        End If
    End Sub

    Private Sub txbEventDel_KeyDown(sender As Object, e As KeyEventArgs) Handles txbEventDel.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call btnEventDel_Click(sender, New EventArgs)
        End If
    End Sub


    Private Sub dgvSearch_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvSearch.CellClick '검색결과 클릭시 해당 행의 정보값 읽기 및 텍스트박스에 출력
        ' Reads the grid's selected row rather than the clicked cell's row index.
        Call prodInfoOut(dgvSearch.SelectedRows(0).Index)
    End Sub

    Private Sub prodInfoOut(ByVal selNum As Integer)
        txbEvCode.Text = dgvSearch.Rows(selNum).Cells(0).Value
        txbProdCode.Text = dgvSearch.Rows(selNum).Cells(1).Value
        txbEvName.Text = dgvSearch.Rows(selNum).Cells(2).Value
        ' The shot panels are hidden only when both the face and eye values are "0". Any other
        ' combination shows all four panels.
        If dgvSearch.Rows(selNum).Cells(3).Value = "0" And dgvSearch.Rows(selNum).Cells(4).Value = "0" Then
            pnEvFace.Visible = False
            pnEvFace2.Visible = False
            pnEvEye.Visible = False
            pnEvEye2.Visible = False
        Else
            pnEvFace.Visible = True
            pnEvFace2.Visible = True
            pnEvEye.Visible = True
            pnEvEye2.Visible = True
        End If
        txbEvFace.Text = dgvSearch.Rows(selNum).Cells(3).Value
        txbEvEye.Text = dgvSearch.Rows(selNum).Cells(4).Value
        ' Takes the sixth query column, '1' when the item has no FaceShot entry in applyPlistDB.
        autoUse = dgvSearch.Rows(selNum).Cells(5).Value
    End Sub

    Private Sub txbEvCount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txbEvCount.KeyPress
        ' 입력받은 문자열이 숫자가 아니면 처리하지 않음
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnEventDel_Click(sender As Object, e As EventArgs) Handles btnEventDel.Click '이벤트명 입력 및 삭제
        ' Spaces are removed before the check, so input made only of spaces is rejected like empty
        ' input.
        If txbEventDel.Text.Replace(" ", "") = "" Then
            MsgBox("삭제할 이벤트명을 입력하여 주십시오.", vbExclamation)
        Else
            If eventNameDel(txbEventDel.Text) Then
                ' The event grid is reloaded only after a successful delete, so it reflects the
                ' table's new contents.
                If dgvRefresh() Then
                    MsgBox("삭제를 완료하였습니다.", vbInformation)
                Else
                    MsgBox("불러오는 데이터 규격과 맞지 않습니다.", vbCritical)
                End If

            Else
                MsgBox("삭제를 진행하는 도중 오류가 발생하였습니다.", vbCritical)
            End If
            ' Runs after both success and failure, but not when the input was blank.
            txbEventDel.Text = Nothing
        End If
    End Sub

    Private Function eventNameDel(ByVal eventName As String) As Boolean
        ' Deletes every row whose EventName matches the text exactly, so duplicate event names are
        ' all removed together.
        DBCmd = "DELETE FROM " & applyPackEvent & " WHERE EventName = '" & MySqlHelper.EscapeString(If(eventName, "")) & "'"
        If mySQLModule.DBCommand(DBCmd) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Wired to pnMassTime's Click event.
    ''' </summary>
    Private Sub btnEvRowDel_Click(sender As Object, e As EventArgs) Handles pnMassTime.Click '이벤트 표에서 삭제
        ' Uses the first selected cell to find the row, then selects the whole row so the user
        ' sees which event the confirmation refers to.
        Dim rowNum As Integer = dgvEvent.SelectedCells(0).RowIndex
        dgvEvent.Rows(rowNum).Selected = True
        If MsgBox("선택한 이벤트를 삭제하시겠습니까?", vbExclamation + vbOKCancel) = vbOK Then
            ' Cell 0 holds the Number column loaded by dgvRefresh and is converted to Integer for
            ' deleteRowDB.
            If deleteRowDB(dgvEvent.Rows(rowNum).Cells(0).Value) Then
                If dgvRefresh() Then
                    MsgBox("이벤트 삭제를 완료하였습니다.", vbInformation)
                    dgvEvent.Refresh()
                Else
                    MsgBox("불러오는 데이터의 규격이 맞지 않습니다", vbCritical)
                End If
            Else
                MsgBox("삭제 중 오류가 발생하였습니다.", vbExclamation)
            End If
        End If
    End Sub
    Private Function deleteRowDB(ByVal deleteNum As Integer) As Boolean
        ' Removes the single event row whose NUMBER column matches.
        DBCmd = "DELETE FROM " & applyPackEvent & " WHERE NUMBER = '" & deleteNum & "'"
        If mySQLModule.DBCommand(DBCmd) Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub btnEvAllDel_Click(sender As Object, e As EventArgs) Handles btnEvAllDel.Click
        ' Opens the login dialog in the mode used for administrator approval. The bulk delete
        ' continues only if the dialog leaves runSwitch True, and a second confirmation is still
        ' required.
        loginForm.loginMode = False
        loginForm.ShowDialog()
        If loginForm.runSwitch Then
            If MsgBox("등록된 데이터를 모두 삭제하시겠습니까?", vbOKCancel + vbExclamation) = vbOK Then
                If deleteAllEvent() Then
                    If dgvRefresh() Then
                        MsgBox("등록된 데이터가 모두 삭제되었습니다.", vbInformation)
                    Else
                        MsgBox("불러오는 데이터의 규격이 맞지 않습니다", vbCritical)
                    End If
                Else
                    MsgBox("전체 삭제 중 오류가 발생하였습니다", vbOKOnly)
                End If
            End If
        End If
    End Sub
    Private Function deleteAllEvent() As Boolean
        ' No WHERE clause, so every registered event in applyPackEvent is removed.
        DBCmd = "DELETE FROM " & applyPackEvent & ""
        If mySQLModule.DBCommand(DBCmd) Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "출고 모드 변경"
    ''모드 변경 시 특정 기능 활성화 및 비활성화(출고/물류 모드 변경)''

    Private Sub btnChange_Click(sender As Object, e As EventArgs) Handles btnChange.Click
        ' In the automation mode the button reloads a stored count instead of toggling the layout.
        If rdbMode2.Checked Then
            Call loadConfig(saveList.lastCount)
        Else
            ' Toggles the layout: False switches to packing, True switches to logistics. In
            ' automated mode the button reloads the count through loadConfig(saveList.lastCount) instead.
            If modeSwitch = False Then
                Call packFormSetting()
            Else
                Call stateFormSetting()
            End If
        End If
        ' Focus returns to the serial box on every path so the next barcode scan lands there.
        txbProdSN.Focus()
    End Sub

    ''' <summary>
    ''' Shrinks the screen to the serial-entry layout with the packing group hidden and disabled.
    ''' </summary>
    Private Sub stateFormSetting()   '물류 영역
        btnChange.Text = "패킹코드"
        gbPacking.Enabled = False
        gbPacking.Visible = False
        Call stateLocation()
        ' The steps run in this order: the layout changes first, then resetFunc, then the product
        ' buffer is cleared. invEnable is called last, after modeSwitch already holds the new
        ' mode.
        Call resetFunc()
        ' Resets prodArray to ten rows and a single column, dropping any products scanned under
        ' the previous layout.
        ReDim prodArray(9, 0)
        txbProdSN.Focus() '바코드 리더기로 제품 SN값 입력 및 클릭하여 문자열 입력하기 위해 설정(입력 포커스 변경)
        modeSwitch = False
        Call invEnable()
    End Sub

    ''' <summary>
    ''' Mirror of stateFormSetting: shows the packing group, uses the narrower layout, and sets
    ''' modeSwitch to True.
    ''' </summary>
    Private Sub packFormSetting()   '포장 영역
        btnChange.Text = "전표코드"
        gbPacking.Enabled = True
        gbPacking.Visible = True
        Call packLocation()
        Call resetFunc()
        ReDim prodArray(9, 0)
        cboPacking.Focus()
        modeSwitch = True
        Call invEnable()
    End Sub

    ''' <summary>
    ''' Both layouts end the serial group at x = 1532 (873 + 659 and 459 + 1073). This layout
    ''' shrinks the group from the left to make room for the packing group.
    ''' </summary>
    Private Sub packLocation()
        gbProdSN.Location = New Point(873, 4)
        gbProdSN.Size = New Size(659, 106)
        ' The button sits just right of the text box in both layouts: 90 + 448 = 538 against 541,
        ' and 90 + 863 = 953 against 956.
        txbProdSN.Location = New Point(90, 24)
        txbProdSN.Size = New Size(448, 74)
        btnOK.Location = New Point(541, 28)
        btnOK.Size = New Size(110, 64)
    End Sub
    Private Sub stateLocation()
        gbProdSN.Location = New Point(459, 4)
        gbProdSN.Size = New Size(1073, 106)
        txbProdSN.Location = New Point(90, 24)
        txbProdSN.Size = New Size(863, 74)
        btnOK.Location = New Point(956, 29)
        btnOK.Size = New Size(110, 64)
    End Sub

    Private Sub lbPCNum_DoubleClick(sender As Object, e As EventArgs) Handles lbPCNum.DoubleClick
        ' Locking the PC number box needs no approval; only unlocking it requires the
        ' administrator login.
        If txbPCNum.Enabled Then
            txbPCNum.Enabled = False
        Else
            '관리자 승인 기능
            loginForm.loginMode = False
            loginForm.ShowDialog()
            If loginForm.runSwitch Then
                txbPCNum.Enabled = True
            End If
        End If
    End Sub

#End Region

#Region "옵션창 전환 및 세부옵션 설정"

    Private Sub optionSetting() '옵션창 위치 및 크기 조정
        ' The option panel replaces the main panel and is sized to fill a 1920 by 1040 client
        ' area.
        pnMain.Visible = False
        pnOption.Location = New Point(0, 0)
        pnOption.Size = New Size(1920, 1040)
        pnOption.Visible = True
    End Sub

#End Region

#Region "가상버튼 - weightForm 테스트용"

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        ' Sets a fixed weight of 50 before opening the weight dialog modally, for testing that
        ' dialog without a scale.
        weightSum = 50
        weightForm.ShowDialog()
    End Sub

    Private Sub rdbMode1_CheckedChanged(sender As Object, e As EventArgs) Handles rdbMode1.CheckedChanged
        ' Each radio handler acts only when its button becomes checked, so the pair together keep
        ' gbAuto and gbMass enabled only in mode 2.
        If rdbMode1.Checked Then
            gbAuto.Enabled = False
            gbMass.Enabled = False
        End If
    End Sub

    Private Sub rdbMode2_CheckedChanged(sender As Object, e As EventArgs) Handles rdbMode2.CheckedChanged
        If rdbMode2.Checked Then
            gbAuto.Enabled = True
            gbMass.Enabled = True
        End If
    End Sub

    'loadConfig리스트 모드 변경 관련 함수
    Private Sub modeSetting(ByVal modeSet As Boolean, sender As Object, e As EventArgs)
        ' modeSet True selects the shipping mode with login, MES and inventory groups. False
        ' selects the automation mode, which logs off and hides those groups.
        If modeSet Then '출고모드
            btnLoginTest.Enabled = True
            gbMESId.Enabled = True
            gbInv.Enabled = True
            gbAutoMode.Visible = False
            gbAutoMode.Enabled = False
            btnLoginTest.Visible = True
            gbMESId.Visible = True
            gbInv.Visible = True
            lbPacking.Text = "출고코드"
            txbPacking.Text = "패킹 코드"
            txbPacking.Enabled = True
            btnChange.Enabled = True
            lbProdCountB.Text = "구매수량"
            ' In this branch the called routine sets modeSwitch and btnChange.Text again, so its
            ' values are the ones that remain.
            If modeSwitch = False Then
                btnChange.Text = "패킹코드"
                Call packFormSetting()
            Else
                btnChange.Text = "전표코드"
                Call stateFormSetting()
            End If
        Else '물류자동화모드
            ' Leaving the shipping mode logs the user off before the login-related controls are
            ' hidden.
            Call logOff()
            btnChange.Enabled = False
            lbProdCountB.Text = "요청수량"
            gbAutoMode.Visible = True
            gbAutoMode.Enabled = True
            btnLoginTest.Visible = False
            btnLoginTest.Enabled = False
            gbMESId.Visible = False
            gbMESId.Enabled = False
            gbInv.Visible = False
            gbInv.Enabled = False

            If rdbNew.Checked Then  '물류
                Call stateFormSetting()
                ' This runs after stateFormSetting, which sets modeSwitch to False, so in the
                ' automation logistics layout modeSwitch ends up True.
                modeSwitch = True
                pnMassCount.Enabled = True
                pnMassCount.Visible = True
                pnPacking.Enabled = False
                pnPacking.Visible = False
                pnTimer.Enabled = True
                pnTimer.Visible = True
                pn_image.Enabled = False
                pn_image.Visible = False
                ' Starts each switch into this layout with zeroed counters and times.
                Call MassValueReset()
            Else '패킹
                Call packFormSetting()
                pnPacking.Enabled = True
                pnPacking.Visible = True
                pnMassCount.Enabled = False
                pnMassCount.Visible = False
                pnTimer.Enabled = False
                pnTimer.Visible = False
                pn_image.Enabled = True
                pn_image.Visible = True
                btnChange.Text = "수량" & vbCrLf & "불러오기"
                lbPacking.Text = "제한수량"
                ' The limit shown is the numeric prefix of txbAutoCount. Val returns 0 for empty
                ' or non-numeric text.
                txbPacking.Text = Val(txbAutoCount.Text)
                txbPacking.Enabled = False
                ' Marks the limit as fixed, so txbPacking_gotFocus sends focus straight on to the
                ' serial box.
                autoCountReady = True
            End If
        End If
    End Sub

    Private Sub MassValueReset()
        ' Resets go through the update helpers so that each stored value and its on-screen control
        ' stay identical.
        Call RequestUpdate(0)
        Call WorkUpdate(0)
        Call LeftOverUpdate(0)
        Call StartUpdate(TimeSpan.Zero)
        Call EndUpdate(TimeSpan.Zero)
        Call UseUpdate(TimeSpan.Zero)
        Call AverageUpdate(TimeSpan.Zero)
        ' Both switches are set back to True and all counts to zero, ready for a new order.
        StartSwitch = True
        WorkSwitch = True
        tgtFullCount = 0
        nowFullCount = 0
        nowFullCountBack = 0
        SaveOrderName = String.Empty
    End Sub

#Region "Form Objects Update"

    Private Sub StartUpdate(ByVal settime As TimeSpan)
        StartTime = settime
        ' Colons must be escaped in a custom TimeSpan format. hh shows only the hours component,
        ' so a span of 1 day 2 hours displays as 02:00:00.
        lbTimeStart.Text = StartTime.ToString("hh\:mm\:ss")
        ' Refresh repaints immediately, so the label updates even while the UI thread is still
        ' busy with later steps.
        lbTimeStart.Refresh()
    End Sub
    Private Sub EndUpdate(ByVal settime As TimeSpan)
        EndTime = settime
        lbTimeEnd.Text = EndTime.ToString("hh\:mm\:ss")
        lbTimeEnd.Refresh()
    End Sub
    Private Sub UseUpdate(ByVal settime As TimeSpan)
        UseTime = settime
        lbTimeTotal.Text = UseTime.ToString("hh\:mm\:ss")
        lbTimeTotal.Refresh()
    End Sub

    Private Sub AverageUpdate(ByVal settime As TimeSpan)
        AverTime = settime
        lbTimeAver.Text = AverTime.ToString("hh\:mm\:ss")
        lbTimeAver.Refresh()
    End Sub
    Private Sub RequestUpdate(ByVal value As Integer)
        RequestCount = value
        ' The Integer is converted to text implicitly, so 0 displays as "0".
        txbRequest.Text = RequestCount
        txbRequest.Refresh()
    End Sub

    Private Sub WorkUpdate(ByVal value As Integer)
        WorkCount = value
        txbWork.Text = WorkCount
        txbWork.Refresh()
    End Sub

    Private Sub LeftOverUpdate(ByVal value As Integer)
        LeftOverCount = value
        txbLeftOver.Text = LeftOverCount
        txbLeftOver.Refresh()
    End Sub

#End Region

#End Region

#Region "물류자동화모드 개별 함수"

    ' ''''상태에 따른 가능 불가능 설정''''
    Private Sub lbPacking_DoubleClick(sender As Object, e As EventArgs) Handles lbPacking.DoubleClick
        ' Only the automation mode allows the count box to be locked and unlocked this way.
        If rdbMode2.Checked Then '포장 자동화 모드 선택시
            If txbPacking.Enabled = False Then '입력 방지 해제
                txbPacking.Enabled = True
                ' Unlocking clears the ready flag so that focus can stay in the count box while it
                ' is edited.
                autoCountReady = False
            Else '입력 방지 설정
                txbPacking.Enabled = False
                ' Locking commits the typed value. Val("12abc") gives 12, and empty text gives 0.
                autoCount = Val(txbPacking.Text)
                autoCountReady = True
            End If
        End If
        txbProdSN.Focus()
    End Sub

#End Region

#Region "프린터 옵션 설정, 인쇄 테스트, 라벨 파일 오픈"

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim saveData(1) As String
        ' The installed printer names are sorted alphabetically before being numbered from 1 in
        ' the grid.
        Dim prnList As New ArrayList(System.Drawing.Printing.PrinterSettings.InstalledPrinters)
        prnList.Sort() ' 목록 정렬
        dgvPrint.Rows.Clear()
        For i = 0 To prnList.Count - 1
            saveData(0) = i + 1
            saveData(1) = prnList(i).ToString
            dgvPrint.Rows.Add(saveData)
        Next
    End Sub

    Private Sub btnLabelChange_Click(sender As Object, e As EventArgs) Handles btnLabelChange.Click
        Dim openFileName As String = openFile()
        ' openFile returns the literal "FAIL" when the dialog is cancelled; any other result is
        ' taken as a path.
        If openFileName <> "FAIL" Then
            txblabelAd.Text = openFileName
            ' printChange marks the settings as unsaved until the print settings are saved.
            printChange = True
        End If
    End Sub

    Private Function openFile() As String
        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.Title = "WELNODEX Sales Packing Print Option 라벨 파일 불러오기"
        openFileDialog1.FileName = ""
        openFileDialog1.Filter = "라벨 파일(*.lbx)|*.lbx"

        If openFileDialog1.ShowDialog() = DialogResult.OK Then
            Return openFileDialog1.FileName
        Else
            ' Used as a sentinel that the caller compares against.
            Return "FAIL"
        End If
    End Function

    Private Sub dgvPrint_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPrint.CellDoubleClick
        Dim saveRow As Integer = dgvPrint.SelectedRows(0).Index
        ' Accepts a printer only if its lower-cased name contains "zdesigner" or "brother", so
        ' "Brother QL" qualifies and other printers are refused.
        If InStr(dgvPrint.Rows(saveRow).Cells(1).Value.ToString.ToLower, "zdesigner") > 0 Or InStr(dgvPrint.Rows(saveRow).Cells(1).Value.ToString.ToLower, "brother") > 0 Then
            txbPrintName.Text = dgvPrint.Rows(saveRow).Cells(1).Value
            printChange = True
        Else
            MsgBox("라벨 프린터가 아닙니다.", vbExclamation)
        End If
    End Sub

    Private Sub btnPrintSave_Click(sender As Object, e As EventArgs) Handles btnPrintSave.Click
        Call saveConfig(saveList.print)
        MsgBox("저장을 완료하였습니다.", vbInformation)
        ' printChange marks unsaved printer settings and is cleared only after saveConfig(saveList.print).
        printChange = False
    End Sub

    Private Sub txbBarValue_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txbBarValue.KeyPress
        ' Any key press in the variable-name box marks the printer settings as changed.
        printChange = True
    End Sub

#End Region

#Region "프린터 작동 및 오류 출력 기능"

    Private Function printPlay(ByVal packingcode As String) As Boolean
        Try
            ' With both mode 2 and rdbAuto2 checked, printing is skipped entirely and reported as
            ' success.
            If (rdbMode2.Checked And rdbAuto2.Checked) Then '물류/Auto Mode OFF/물류 사용안함, 패킹 사용중
                Return True
            Else
                ' A packing code equal to the last orderCode counts as already printed, so a
                ' repeated scan does not print the label again.
                If packingcode = orderCode Then '이전의 인쇄작업과 동일하다면 출력없이 다음 단계로 진행(출력 차단단락)
                    Return True
                Else
                    If ckbPrinter.Checked Then '출력 옵션 사용 체크하였을 경우, 출력작업 진행
                        ' Both the Brother and Zebra name keywords must be set before any printer
                        ' check, even though only one keyword will be used.
                        If txblaBro.Text.Replace(" ", "") = "" Then
                            Call errorOut("인쇄오류")
                            Call errorGen("Brother 사 프린터의 구분 기준을 알 수 없습니다.")
                            Return False
                        Else
                            If txblaZeb.Text.Replace(" ", "") = "" Then
                                Call errorOut("인쇄오류")
                                Call errorGen("Zebra 사 프린터의 구분 기준을 알 수 없습니다.")
                                Return False
                            Else
                                ' printerState must find the configured printer online before
                                ' either driver path runs.
                                If printerState() Then
                                    ' Each keyword is searched as a substring of the lower-cased
                                    ' printer name. The Brother test runs first, so a name
                                    ' matching both keywords uses the Brother path.
                                    If InStr(txbPrintName.Text.ToLower, txblaBro.Text) > 0 Then 'brother

                                        If brotherPrintPlay() Then
                                            Return True
                                        Else
                                            Return False
                                        End If
                                    Else
                                        If InStr(txbPrintName.Text.ToLower, txblaZeb.Text) > 0 Then 'zebra
                                            If zebraPrintPlay() Then
                                                Return True
                                            Else
                                                Return False
                                            End If
                                        Else '예외처리
                                            Call errorOut("인쇄오류")
                                            Call errorGen("잘못된 프린터가 설정되어 있습니다. 라벨 프린터로 설정하여 주십시오.")
                                            Return False
                                        End If
                                    End If
                                Else
                                    Call errorOut("인쇄오류")
                                    Call errorGen("프린터가 존재하지 않습니다. 프린터 연결을 확인하여 주십시오.")
                                    Return False
                                End If
                            End If
                        End If
                    Else '출력 옵션 사용 체크하지 않았을 경우, 출력작업 진행없이 다음 단계로 진행
                        ' With the print option unchecked, the step succeeds without printing, so
                        ' the surrounding flow can continue.
                        Return True
                    End If

                End If
            End If

        Catch ex As Exception
            Call errorOut("인쇄오류") '오류발생시 텍스트 표시
            Call errorGen("바코드 인쇄 오류 :: " & ex.Message)
            Return False
        End Try
    End Function

#Region "Brother타입 프린터 출력 기능"

    Private Function brotherPrintPlay() As Boolean
        ' Three settings are checked in order: the label file, the barcode object name and the
        ' text object name. The first one left blank stops printing with its own message.
        If txblabelAd.Text.Replace(" ", "") = "" Then
            Call errorOut("인쇄오류")
            Call errorGen("인쇄할 라벨 파일을 알 수 없습니다. 라벨 파일을 확인하여 주십시오.")
            Return False
        Else
            If txbBarValue.Text.Replace(" ", "") = "" Then
                Call errorOut("인쇄오류")
                Call errorGen("라벨 바코드를 담당하는 변수를 알 수 없습니다.")
                Return False
            Else
                If txbtxtValue.Text.Replace(" ", "") = "" Then
                    Call errorOut("인쇄오류")
                    Call errorGen("라벨 텍스트를 담당하는 변수를 알 수 없습니다.")
                    Return False
                Else
                    Dim doc As Document = New Document
                    ' Once the document is opened, the Finally block closes it on every path,
                    ' including the early return when SetPrinter fails.
                    doc.Open(txblabelAd.Text)
                    Try
                        If doc.SetPrinter(txbPrintName.Text, True) = False Then
                            Call errorOut("인쇄오류")
                            Call errorGen("프린터가 인쇄할 준비를 하지 못했습니다.")
                            Return False
                        Else

                            ' Prints one label per entry in printSerial. An empty array prints
                            ' nothing and still returns True.
                            For Chk = 0 To printSerial.Length - 1
                                doc.GetObject(txbBarValue.Text).Text = printSerial(Chk)
                                ' The same serial is written to both the barcode object and the
                                ' text object of the label.
                                doc.GetObject(txbtxtValue.Text).Text = printSerial(Chk)

                                ' Each serial is started, printed as a single copy and ended as
                                ' its own print job.
                                doc.StartPrint("", PrintOptionConstants.bpoDefault)
                                doc.PrintOut(1, PrintOptionConstants.bpoDefault)
                                doc.EndPrint()
                            Next

                            Return True
                        End If
                    Finally
                        doc.Close()
                    End Try

                End If
            End If
        End If
    End Function

#End Region

#Region "Zebra타입 프린터 출력 기능"

    Private Function zebraPrintCode(ByVal serialCode As String) As String
        Dim zebraCommand As String = String.Empty
        ' ^XA and ^XZ open and close one ZPL label, and ^BC draws a Code 128 barcode with the
        ' serial printed below it. The 30 paper option rotates the barcode. The other option uses
        ' normal orientation with a shorter bar and a label home offset.
        If rdbPaper30.Checked Then
            zebraCommand = "^XA" & vbCrLf & "^FO100,70^BY2" & vbCrLf & "^BCR,120,Y,N,N,A" & vbCrLf & "^FD" & serialCode & "^FS" & vbCrLf & "^XZ"
        Else
            zebraCommand = "^XA" & vbCrLf & "^LH70,30" & vbCrLf & "^FO0,5^BY2" & vbCrLf & "^PRC" & vbCrLf & "^BCN,90,Y,N,N,A" & vbCrLf & "^FD" & serialCode & vbCrLf & "^FS" & vbCrLf & "^XZ"
        End If
        Return zebraCommand
    End Function

    Private Function zebraPrintPlay() As Boolean
        Dim pd As New PrintDialog()
        Dim prn As New Printing.PrinterSettings()
        pd.PrinterSettings = prn
        For A = 0 To printSerial.Length - 1
            ' Sends the ZPL text for each serial directly to the named printer. The loop stops at
            ' the first failure, after any earlier labels have already been sent.
            If zebraPrinterClass.SendStringToPrinter(txbPrintName.Text, zebraPrintCode(printSerial(A))) = False Then
                Call errorOut("인쇄오류") '오류발생시 텍스트 표시
                Call errorGen("제브라 프린터 사용중 오류가 발생하였습니다.")
                Return False
            End If
        Next
        Return True
    End Function

#End Region

#End Region

#Region "프린터 상태 체크 (오프라인 및 종료상태 체크)"

    Private Function printerState() As Boolean
        ' Queries WMI's Win32_Printer class for the installed printers.
        Dim scope As New ManagementScope("\root\cimv2")
        scope.Connect()
        Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_Printer")
        Dim printerName As String = ""
        For Each queryObj As ManagementObject In searcher.Get()
            printerName = queryObj("Name").ToString()
            ' The match is exact and case-sensitive against txbPrintName.
            If printerName.Equals(txbPrintName.Text) Then
                ' WorkOffline is a Boolean whose text form is "True" or "False", so it is
                ' lower-cased before the comparison.
                If queryObj("WorkOffline").ToString().ToLower().Equals("true") Then
                    Return False
                Else
                    Return True
                End If
            End If
        Next
        ' A configured name that matches no installed printer is treated the same as an offline
        ' printer.
        Return False
    End Function

#End Region

#Region "자동등록 / 물류 하위 제목 표시"

    Private Sub autotitleUpdate()
        ' rdbAuto1 shows the registration process with the button panel. Any other choice shows
        ' the weighing process with the weight panel.
        If rdbAuto1.Checked Then
            lbAutoMode.Text = "제품 등록 공정"
            pnbotWeight.Visible = False
            pnbotWeight.Enabled = False
            pnBtn.Visible = True
            pnBtn.Enabled = True
        Else
            lbAutoMode.Text = "무게 측정 공정"
            pnbotWeight.Visible = True
            pnbotWeight.Enabled = True
            pnBtn.Visible = False
            pnBtn.Enabled = False
        End If
    End Sub

#End Region

    Private Sub txbProdSN_focus(sender As Object, e As EventArgs) Handles txbProdSN.GotFocus
        ' Puts the caret at the end with nothing selected, so scanner input appends instead of
        ' replacing the existing text.
        Call txbProdSN.Select(txbProdSN.Text.Length, 0)
    End Sub

    Private Sub txbPacking_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txbPacking.KeyPress
        ' 입력받은 문자열이 숫자가 아니면 처리하지 않음
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub

    Private Sub txbPacking_KeyDown(sender As Object, e As KeyEventArgs) Handles txbPacking.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter locks the count box in the same way as double-clicking lbPacking: it disables
            ' the box, stores the value with Val, and sets the ready flag.
            txbPacking.Enabled = False
            autoCount = Val(txbPacking.Text)
            autoCountReady = True
            txbProdSN.Focus()
        End If
    End Sub

#Region "TESTAREA"

    Private Sub successTimer_Tick(sender As Object, e As EventArgs) Handles successTimer.Tick
        ' Runs on two ticks. The first tick after autoSuccess is set False only sets it back to
        ' True; the next tick restores the waiting display and stops the timer. The result
        ' therefore stays visible for at least one full interval.
        If autoSuccess = False Then
            autoSuccess = True
        Else
            txbResult.Text = "대기중"
            txbResult.BackColor = Color.LemonChiffon
            successTimer.Enabled = False
        End If

    End Sub

    Private Sub txbResult_gotFocus(sender As Object, e As EventArgs) Handles txbResult.GotFocus
        ' The result box only displays status, so any focus it gets is passed back to the serial
        ' box.
        txbProdSN.Focus()
    End Sub

    Private Sub ckbInv_CheckedChanged(sender As Object, e As EventArgs) Handles ckbInv.CheckedChanged
        txbProdSN.Focus()
    End Sub

    Private Sub txbPacking_gotFocus(sender As Object, e As EventArgs) Handles txbPacking.GotFocus
        ' Once the count is locked, focus that reaches the count box is passed on to the serial
        ' box.
        If autoCountReady Then
            txbProdSN.Focus()
        End If
    End Sub
    Private Sub btndgvReset_Click(sender As Object, e As EventArgs) Handles btndgvReset.Click
        If dgvRefresh() Then
            dgvEvent.Refresh()
        Else
            MsgBox("불러오는 데이터의 규격이 맞지 않습니다", vbCritical)
        End If
    End Sub

    Private Function dgvRefresh() As Boolean
        Dim loadCount As Integer = 0
        ' The grid is cleared before the query, so a failed query leaves it empty while the
        ' function still returns True.
        dgvEvent.Rows.Clear()
        DBCmd = "SELECT a.Number, a.EventName,a.ItemCode,b.ItemName,a.ItemCount,b.FaceShot,b.EyeShot,b.ProdCode,if(b.FaceShot is NULL,'1','0'),a.LimitCount FROM " & applyPackEvent & " AS a INNER JOIN (SELECT un.ItemCode, un.ProdCode, un.ItemName,pd.FaceShot,pd.EyeShot,if(pd.FaceShot is NULL,'1','0') FROM (SELECT ItemCode,ProdCode,ItemName FROM " & applyPlistDB & " UNION SELECT ItemCode,ProdCode,ItemName FROM " & applyClistDB & ") AS un LEFT join " & applyPlistDB & " AS pd ON pd.ItemCode = un.ItemCode) AS b ON a.ItemCode = b.ItemCode"

        If mySQLModule.DBQueryReader(DBCmd) Then '읽어온 데이터 수가 10으로 나눠지는 지 확인
            ' Each event row has ten values. A total that is not a multiple of 10 is rejected with
            ' False. For example, 30 values give three rows.
            If sqlDataQuery.Length Mod 10 = 0 Then
                For rowCount As Double = 0 To (sqlDataQuery.Length / 10) - 1
                    Dim eventData(9) As String
                    For colCount As Integer = 0 To 9 'For문 끝에 조건줄 추가 시 행제한, 현제 9 = 10번 불러오기(내장되어 있는 일부 다른 요소 제외하고)
                        eventData(colCount) = sqlDataQuery(loadCount)
                        loadCount = loadCount + 1
                    Next
                    dgvEvent.Rows.Add(eventData)
                Next
            Else
                Return False
            End If
        End If
        Return True
    End Function
#End Region

    Private Sub txbWeightRg_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txblaZeb.KeyPress, txblaBro.KeyPress, txbWeightMinus.KeyPress, txbWeightPlus.KeyPress
        ' One handler covers the two printer keyword boxes and both weight tolerance boxes,
        ' marking those settings as changed.
        textChange = True
    End Sub

    Private Sub rdbPaper30_CheckedChanged(sender As Object, e As EventArgs) Handles rdbPaper20.CheckedChanged, rdbPaper30.CheckedChanged
        ' Switching paper size raises the event on both radio buttons, and each call marks the
        ' print settings unsaved.
        printChange = True
    End Sub

    Private Sub ckbWeight_CheckedChanged(sender As Object, e As EventArgs) Handles ckbWeight.CheckedChanged
        ' Turning weighing on enables the three scale choices and defaults to Auto. Turning it off
        ' disables and clears all three.
        If ckbWeight.Checked Then
            rdbWeightAuto.Enabled = True
            rdbWeightCAS.Enabled = True
            rdbWeightQW.Enabled = True
            rdbWeightAuto.Checked = True
            rdbWeightCAS.Checked = False
            rdbWeightQW.Checked = False
        Else
            rdbWeightAuto.Enabled = False
            rdbWeightCAS.Enabled = False
            rdbWeightQW.Enabled = False
            rdbWeightAuto.Checked = False
            rdbWeightCAS.Checked = False
            rdbWeightQW.Checked = False
        End If
    End Sub

    Private Sub ckbAPIuse_CheckedChanged(sender As Object, e As EventArgs) Handles ckbAPIuse.CheckedChanged

        ' The MES database group is usable only while the API option is checked.
        If ckbAPIuse.Checked Then
            gbMesDb.Enabled = True
        Else
            gbMesDb.Enabled = False
        End If

    End Sub

End Class
