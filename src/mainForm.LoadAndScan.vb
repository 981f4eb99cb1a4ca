Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports Newtonsoft.Json
Imports MySql.Data.MySqlClient


Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    '프로그램 명칭 및 버전 공지
    Dim projectName As String = "ORBIT SalesPacking MES Program Ver."
    ''' <summary>
    ''' Appended straight after projectName in StartFormSet to form the window title, so projectName
    ''' carries its own trailing "Ver." and no space is added between them.
    ''' </summary>
    Dim projectVer As String = "1.0.6"


    'API 관련
    Dim ItemOutURL As String
    Dim apiItemOutURL As String = "item-outflows/page"
    Dim ProdState As String
    Dim ProdOK As String
    Dim ProdNG As String
    Dim ReturnState As Boolean


    '마스터 관련
    Dim codeState(1) As String

    Dim itemCommand(2) As String
    Dim masterCommand As String

    Dim apiCommand(17) As String
    Dim saveMasterCommand As String


    '스캔 관련
    Dim txbNameSelect(2) As String
    Dim prodSerialDB As DataTable


    '전송 관련
    Dim setInfo(11) As String
    Dim optionCkb(3) As CheckBox
    Dim optionTxb(5) As TextBox
    Dim optionprint(5) As TextBox

    ''' <summary>
    ''' Nine slots, indexes 0 to 8, filled in column order from the customer query in
    ''' stateinfoRun_API; stateInfoRun fills only the orderer name and phone slots.
    ''' </summary>
    Dim apiData(8) As String
    Dim apiSearch As String = "createdAtFrom"
    Dim ConnectPair() As String

    'Save Command
    Dim saveCommand(saveList.maxSave) As String

    '설정 확인
    Dim textChange As Boolean = False
    Dim ckbChange As Boolean = False
    Dim printChange As Boolean = False

    Dim orderSwitch As Boolean = False
    ''' <summary>
    ''' Set True by saveStart after every save attempt, whether or not it succeeded; btnOK_Click
    ''' then calls resetPlay before it handles the next code outside rdbMode2 with rdbNew.
    ''' </summary>
    Dim workSuccess As Boolean = False
    ''' <summary>
    ''' Stays False until the first code is handled outside rdbMode2 with rdbNew, which makes
    ''' btnOK_Click call resetPlay once after startup.
    ''' </summary>
    Dim programRunSwitch As Boolean = False


    Dim prodInfoWidth(2) As Int16
    Dim prodInfoLeft(2) As Int16

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Starts the quiet-time countdown for barcode input. barTimer_Tick lowers InputCnt by one on
    ''' each tick and acts when it reaches zero, so the scanner has that long to deliver the rest of
    ''' the code.
    ''' </summary>
    Private Sub SetInputCnt()
        InputCnt = InputCntVal
        barTimer.Enabled = True

    End Sub
    ''' <summary>
    ''' The action fires on the tick after InputCnt reaches zero. With InputCntVal 3 the ticks go
    ''' 3→2, 2→1, 1→0, and the fourth tick stops the timer and submits. With chbUseBarcode checked
    ''' the submission goes to btnOK_Click; otherwise focus just returns to the serial box.
    ''' </summary>
    Private Sub barTimer_Tick(sender As Object, e As EventArgs) Handles barTimer.Tick
        If InputCnt = 0 Then
            barTimer.Enabled = False
            If chbUseBarcode.Checked = True Then
                btnOK_Click(sender, e)
            Else
                txbProdSN.Focus()
                txbProdSN.Refresh()
            End If
        Else
            InputCnt -= 1L
        End If
    End Sub
    Private Sub txbProdSN_TextChanged(sender As Object, e As EventArgs) Handles txbProdSN.TextChanged
        ' Only the first character of a scan starts the countdown. Characters that arrive while
        ' InputCnt is above zero leave it running, so the wait is measured from the start of the
        ' scan, not from its last character.
        If InputCnt = 0 And chbUseBarcode.Checked Then
            Dim InputText As String = txbProdSN.Text
            If Len(InputText) > 1 Then
                ' Earlier text is dropped and only the last character is kept, so "AB12Z" becomes
                ' "Z" and the new scan does not add onto the previous code. Clear and AppendText
                ' raise TextChanged again while InputCnt is still zero; that inner call starts the
                ' countdown, and SetInputCnt below starts it again.
                InputText = Mid(InputText, Len(InputText), 1)
                txbProdSN.Clear()
                txbProdSN.AppendText(InputText)
            End If
            SetInputCnt()
        End If
    End Sub

    '로드 관련
    Private Sub mainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The order matters: form setup and data loading come first, eventRelease builds the
        ' packing list from whatever rows dgvEvent holds after that, and focus goes to the serial
        ' box last so a scanner can type into it straight away.
        StartFormSet()
        varDataSetting()
        dgvRefresh()
        fullLoad(sender, e)
        ' With rdbMode2 checked, the saveList.lastCount configuration entry is loaded before
        ' today's counts are shown.
        If rdbMode2.Checked = True Then
            loadConfig(saveList.lastCount)
        End If
        countView()
        eventRelease()
        txbProdSN.Focus()
    End Sub
    Private Sub StartFormSet()
        Me.Text = projectName & projectVer
        pnOption.Visible = False
        ' The window is set to a fixed 1920×1080 whatever screen it opens on, and mainSetting
        ' sizes pnMain to match.
        Me.Size = New Size(1920, 1080)
    End Sub

    Dim defaultData(12) As String



    ''' <summary>
    ''' countOut runs whenever loadLocalFile returns True, and that includes the case where there is
    ''' no monthly file or no row for today. It is skipped only after an exception.
    ''' </summary>
    Private Sub countView()
        If loadLocalFile() Then countOut()
    End Sub
    ''' <summary>
    ''' Reads the monthly counter file that saveLocalFile writes under PackingCount and restores
    ''' today's running totals into prodComCount and comComCount through viewCountSet, so the
    ''' counting carries on after a restart on the same day.
    ''' </summary>
    Private Function loadLocalFile() As Boolean
        Try
            Dim Path As String
            Dim FileName As String
            Dim Reader As String

            Dim nowYear As String = Year(Now)
            Dim NowMonth As String = Format(Now, "MM")
            Dim NowDate As String = Format(Now, "dd")
            ' Built as year-MM-dd with a two-digit month and day. This is the same key that
            ' saveLocalFile writes at the start of each daily row.
            Dim CheckDate As String = nowYear & "-" & NowMonth & "-" & NowDate

            Path = System.AppDomain.CurrentDomain.BaseDirectory & "\PackingCount"
            dirUse(Path)
            FileName = Path & "\" & nowYear & "_" & NowMonth & ".csv"
            If System.IO.File.Exists(FileName) Then
                Reader = System.IO.File.ReadAllText(FileName)
                ' Splitting on the date gives more than one piece only when today's date occurs in
                ' the file. The row is then taken from the first occurrence up to the next line
                ' break. saveLocalFile keeps one row per day, so this is today's row.
                If UBound(Split(Reader, CheckDate, -1, vbBinaryCompare)) > 0 Then
                    Reader = Split(Mid(Reader, InStr(Reader, CheckDate, vbBinaryCompare)), vbNewLine)(0)
                    viewCountSet(Reader)
                End If
            End If
            Return True
        Catch ex As Exception
            errorOut("로드오류")
            errorGen("Local 수량을 불러오는데 오류가 발생하였습니다." & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Drops the date field before the first comma, then accepts the row only when its number of
    ''' fields equals countCommand.Length. saveLocalCount writes 17 product totals and then 89
    ''' accessory totals, 106 fields in all, and they are read back here in that order.
    ''' </summary>
    Private Sub viewCountSet(textCount As String)
        textCount = Mid(textCount, InStr(textCount, ",", vbBinaryCompare) + 1, textCount.Length)
        If UBound(Split(textCount, ",", , vbBinaryCompare)) = countCommand.Length - 1 Then
            For i = 0 To 16
                If UBound(Split(textCount, ",", , vbBinaryCompare)) > 0 Then
                    ' Each field is the text before the next comma, and that field and its comma
                    ' are then cut off, so "5,0,2" gives "5" and leaves "0,2". When no comma is
                    ' left, the Else branch takes the whole remainder as the last field.
                    prodComCount(i) = Mid(textCount, 1, InStr(textCount, ",", vbBinaryCompare) - 1)
                    textCount = Mid(textCount, InStr(textCount, ",", vbBinaryCompare) + 1, textCount.Length)
                Else
                    prodComCount(i) = Mid(textCount, 1, textCount.Length)
                End If
            Next i
            For i = 0 To 88
                If UBound(Split(textCount, ",", , vbBinaryCompare)) > 0 Then
                    comComCount(i) = Mid(textCount, 1, InStr(textCount, ",", vbBinaryCompare) - 1)
                    textCount = Mid(textCount, InStr(textCount, ",", vbBinaryCompare) + 1, textCount.Length)
                Else
                    comComCount(i) = Mid(textCount, 1, textCount.Length)
                End If
            Next i
        Else
            errorOut("로드오류")
            errorGen("카운트 양식이 맞지 않습니다.")
        End If
    End Sub


    ''' <summary>
    ''' Fills cboPacking with the distinct values of column 1 in dgvEvent, in the order they first
    ''' appear. The loop leaves out the last grid row, so a grid holding only one row counts as
    ''' having no packings.
    ''' </summary>
    Private Sub eventRelease()
        Dim resultList(0) As String
        Dim resultCount As Int16 = 0
        Dim eventString As String
        Dim alreadyListed As Boolean = False

        cboPacking.Items.Clear()
        If dgvEvent.Rows.Count > 1 Then
            For i = 0 To dgvEvent.Rows.Count - 2
                alreadyListed = False
                eventString = dgvEvent.Rows(i).Cells(1).Value.ToString
                ' The first row can't be a duplicate, so it skips the search and is always added.
                ' Later rows are compared with every value stored so far.
                If i = 0 Then
                    ReDim resultList(resultCount)
                    resultList(resultCount) = eventString
                    resultCount += 1
                Else
                    For j = 0 To resultList.Length - 1
                        If resultList(j) = eventString Then
                            alreadyListed = True
                            Exit For
                        End If
                    Next j
                End If
                If alreadyListed = False Then
                    ReDim Preserve resultList(resultCount)
                    resultList(resultCount) = eventString
                    cboPacking.Items.Add(eventString)
                    resultCount += 1
                End If
            Next i
        ElseIf dgvEvent.Rows.Count = 1 Then
            cboPacking.Text = "없음"
        Else
            ' A grid with no rows is treated as a load failure, and the option panel is opened
            ' when the main panel is showing.
            errorOut("데이터오류")
            errorGen("저장된 패킹 리스트를 불러오는데 오류가 발생하였습니다.")
            If pnMain.Visible = True Then btnOption.PerformClick()
        End If
        ' The selection is cleared and a prompt is shown, so a packing must be picked first. With
        ' rdbMode2 and rdbBef checked, btnOK_Click refuses codes while SelectedIndex is -1.
        cboPacking.SelectedIndex = -1
        cboPacking.Text = "선택!"
    End Sub
    ''' <summary>
    ''' Choosing a packing resets the previous packing's state and, with rdbMode2 checked, sets the
    ''' quantity still to pack. A blank quantity box sets autoCount to -1, and btnOK_Click's check
    ''' for autoCount &lt;= 0 then blocks scanning.
    ''' </summary>
    Private Sub cboPacking_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPacking.SelectedIndexChanged
        autoSuccess = False
        successTimer.Enabled = False
        countReset = True
        resetFunc()
        packingReset()

        If rdbMode2.Checked Then
            If txbAutoCount.Text.Replace(" ", "") = "" Then
                autoCount = -1
                errorGen("포장하려는 수량을 알 수 없습니다. 확인하여 주십시오.")
            ElseIf autoCount = 0 Then
                autoCount = Val(txbAutoCount.Text)
            End If

            If rdbMode2.Checked And rdbAuto2.Checked Then
                ' weightSelect returns True on failure. The error is shown, but the weight setting
                ' dialog still opens.
                If weightSelect() Then
                    errorOut("무게확인불가")
                    errorGen("전체 무게를 확인할 수가 없습니다.")
                End If
                If weightSettingForm.ShowDialog() = Windows.Forms.DialogResult.No Then
                    errorOut("무게세팅오류")
                    errorGen("무게를 세팅하는데 오류가 발생하였습니다.")
                End If
            End If
            txbPacking.Text = autoCount
        End If
        txbProdSN.Focus()
    End Sub


    ''' <summary>
    ''' Sorts playCode by length, in this order. A code of at least stateLength is an order: ERP or
    ''' MES depending on which state text it contains anywhere (case-sensitive), otherwise an
    ''' unknown order. Exactly prodCodeLength is a product serial, longer than comCodeLength is a
    ''' component, and anything else is rejected. For example, if stateLength were 12,
    ''' prodCodeLength 10 and comCodeLength 5, a 10-character code would be a product and an
    ''' 8-character one a component.
    ''' </summary>
    Private Function MasCodeParsing() As String
        If playCode.Length >= stateLength Then
            If InStr(1, playCode, codeState(codeStateList.ERP), vbBinaryCompare) > 0 Then Return "ERPORDER" 'ERP 주문
            If InStr(1, playCode, codeState(codeStateList.MES), vbBinaryCompare) > 0 Then Return "MESORDER" 'MES 주문
            Return "NONORDER"
        End If
        If playCode.Length = prodCodeLength Then Return "PRODSCAN" '제품 시리얼 번호 스캔
        If playCode.Length > comCodeLength Then Return "COMSCAN" '구성품 스캔
        Return "NONPACK"
    End Function
    ''' <summary>
    ''' Returns True when the number of saved rows for this order already equals RequestCount, and
    ''' then leaves WorkCount untouched. Otherwise it copies the current count into WorkCount and
    ''' returns False.
    ''' </summary>
    Private Function MasWorkCheck() As Boolean
        Dim NowWork As Int32 = WorkNowState()
        If RequestCount = NowWork Then Return True
        WorkCount = NowWork
        Return False
    End Function
    ''' <summary>
    ''' Counts the sales rows linked to the order through ConnectPack. With rdbAuto2 checked, only
    ''' rows that already carry a positive weight are counted. A "False" result from DBQueryScalar
    ''' counts as zero rows, and Val turns the returned text into a number.
    ''' </summary>
    Private Function WorkNowState() As Int32
        If rdbAuto2.Checked Then
            DBCmd = "SELECT COUNT(Number) FROM " & applySalesDB & " WHERE ConnectPack = @p0 AND Weight > 0"

        Else
            DBCmd = "SELECT COUNT(Number) FROM " & applySalesDB & " WHERE ConnectPack = @p0"
        End If

        Dim DBResult As String = DBQueryScalar(DBCmd, playCode)

        If DBResult = "False" Then
            Return 0
        Else
            Return Val(DBResult)
        End If

    End Function

    ''' <summary>
    ''' Returns False after it clears every item's check count and serial. Returns True when
    ''' prodArray has no item columns, so there is nothing to clear.
    ''' </summary>
    Private Function beforeDataDel() As Boolean
        If prodArray.GetLength(1) > 0 Then
            For i = 0 To prodArray.GetLength(1) - 1
                prodArray(itemCode.chkCount, i) = 0
                prodArray(itemCode.serialNum, i) = String.Empty
            Next i
            Return False
        Else
            Return True
        End If
    End Function







    '마스터 함수
    Private Function MasPlayFunc() As Boolean

        ' The status box is painted yellow and refreshed at once, so the operator sees it before
        ' the database calls below hold up the UI thread.
        txbResult.Text = "확인중..."
        txbResult.BackColor = Color.Yellow
        txbResult.Refresh()
        Select Case MasCodeParsing()
            Case "ERPORDER" 'ERP
                errorOut("ERP 불량")
                errorGen("ERP코드는 현재 사용할 수 없습니다.")
                Return False
            Case "MESORDER" 'MES 주문
                ' For an MES order, each helper returns True on failure, and any one of them stops
                ' the order. With ckbAPIuse checked, rdbMesDbAPI chooses between useAPIRun and
                ' useAPIDirect; otherwise the local order tables are read through nonAPIRun.
                MassValueReset()
                If ckbAPIuse.Checked Then
                    If mesCodeCompare() Then Return False
                    If rdbMesDbAPI.Checked Then
                        If useAPIRun() Then Return False
                    Else
                        If useAPIDirect() Then Return False
                    End If


                Else
                    If stateCodeCompare() Then Return False
                    If nonAPIRun() Then Return False
                End If
                If ListSetting() Then
                    errorOut("등록오류")
                    errorGen("품목 리스트를 생성하는 과정에서 오류가 발생하였습니다.")
                    Return False
                End If

                MassProdProcess()

                ' The weight checks here only report errors, and the order is still accepted.
                If rdbMode2.Checked And rdbAuto2.Checked Then
                    If weightSelect() Then
                        errorOut("무게확인불가")
                        errorGen("전체 무게를 확인할 수가 없습니다.")
                    End If
                    If weightSettingForm.ShowDialog() = Windows.Forms.DialogResult.No Then
                        errorOut("무게세팅오류")
                        errorGen("무게를 세팅하는데 오류가 발생하였습니다.")
                    End If
                End If
                ' Storing the order and clearing StartSwitch opens it for product scans. The
                ' PRODSCAN branch refuses every serial while StartSwitch is True, and saveStart
                ' sets it True again once RequestCount is reached.
                SaveOrderName = playCode
                StartSwitch = False
                StartUpdate(Now.TimeOfDay)
                successGen("읽기완료")
                Return True
            Case "PRODSCAN" '제품 시리얼 번호 스캔
                ' With rdbMode2 and rdbAuto2 checked, a product scan rechecks the whole box. Check
                ' counts and colours are reset, then each step below returns True on failure and
                ' stops the scan. weightData returns -1 when the lookup fails and 0 when there is
                ' no target weight.
                If rdbMode2.Checked And rdbAuto2.Checked Then
                    If StartSwitch = False Then
                        weightSum = 0
                        weightResult = 0
                        For i = 0 To prodArray.GetLength(1) - 1
                            prodArray(itemCode.chkCount, i) = 0
                            txbColorReset(i, txbArrayList(i, 0))
                            txbColorReset(i, txbArrayList(i, 1))
                            txbArrayList(i, 2).Text = prodArray(itemCode.chkCount, i)
                            txbColorReset(i, txbArrayList(i, 2))
                        Next i
                        If usePacking() Then Return False
                        If weightCompare() Then Return False
                        If packingSerial() Then Return False
                        If comCountSet() Then Return False
                        If countCompare() Then Return False
                        weightSum = weightData()
                        If weightSum = -1 Then Return False
                        If weightSum = 0 Then
                            errorOut("무게없음")
                            errorGen("목표 무게를 알 수 없습니다.")
                            Return False
                        End If
                        If weightRun() = False Then Return False
                        ' On success nowFullCount is set to tgtFullCount, which is the condition
                        ' btnOK_Click tests before it calls saveStart.
                        If weightReg() Then
                            successGen("확인 완료")
                            nowFullCount = tgtFullCount
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        errorOut("데이터없음")
                        errorGen("전표 데이터를 먼저 출력하여 주십시오.")
                        Return False
                    End If
                Else
                    If StartSwitch = False Then
                        ' saveStart sets WorkSwitch after a saved box. The first serial of the
                        ' next box therefore clears the previous item counts, serials and colours,
                        ' and also the print serial list when ckbPrinter is checked.
                        If WorkSwitch = True Then
                            If ckbPrinter.Checked Then ReDim printSerial(0)
                            For i = 0 To prodArray.GetLength(1) - 1
                                prodArray(itemCode.chkCount, i) = 0
                                prodArray(itemCode.serialNum, i) = String.Empty
                                txbColorReset(i, txbArrayList(i, 0))
                                txbColorReset(i, txbArrayList(i, 1))
                                txbArrayList(i, 2).Text = prodArray(itemCode.chkCount, i)
                                txbColorReset(i, txbArrayList(i, 2))
                            Next i
                        End If
                        ' serialPackCompare and searchData return True to go on. The other checks
                        ' here return True on failure.
                        If serialPackCompare() Then
                            If serialDupCheck() Then Return False
                            If prodCodeSearch() Then Return False
                            If searchData() Then
                                If shotComparison() Then Return False
                            Else
                                Return False
                            End If
                            ' Type 1 items are not scanned one by one. Each is marked fully
                            ' checked by setting its check count to its ordered count.
                            For i = 0 To prodArray.GetLength(1) - 1
                                If prodArray(itemCode.type, i) = 1 Then
                                    prodArray(itemCode.chkCount, i) = prodArray(itemCode.count, i)
                                End If
                            Next i
                            ' Each accepted serial raises nowDeviceCount by one. btnOK_Click saves
                            ' once it equals targetDeviceCount.
                            If MasProdCompareFunc() Then
                                nowDeviceCount += 1
                                successGen("확인 완료")
                                Return True
                            End If
                            Return False
                        Else
                            Return False
                        End If
                    Else
                        errorOut("데이터없음")
                        errorGen("전표 데이터를 먼저 출력하여 주십시오.")
                        Return False
                    End If
                End If

            Case "COMSCAN" '구성품 스캔
                errorOut("번호불량")
                errorGen("구성품은 처리 대상이 아닙니다. 제품을 스캔하여 주십시오.")
                Return False
            Case "NONPACK" '쓸데없는 뭔가
                errorOut("번호불량")
                errorGen("알 수 없는 바코드 번호입니다. 번호를 확인하여 주십시오.")
                Return False
            Case "NONORDER" '전표 없음
                errorOut("전표불량")
                errorGen("존재하지 않는 전표번호입니다. 번호를 확인하여 주십시오.")
                Return False
            Case Else
                errorOut("동작불량")
                errorGen("잘못된 동작입니다. 관리자에게 문의하십시오.")
                Return False

        End Select
    End Function


    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Spaces are removed before the test, so a box that holds only spaces counts as empty.
        If txbProdSN.Text.Replace(" ", "") = "" Then
            errorOut("등록오류")
            errorGen("바코드를 입력하여 주십시오.")
            txbProdSN.Focus()
        Else
            ' With rdbMode2 and rdbNew checked, the code goes through MasPlayFunc. A save follows
            ' only after a successful scan shorter than stateLength, meaning a product and not an
            ' order code, and only when both the item total and the device count have reached
            ' their targets.
            If rdbMode2.Checked And rdbNew.Checked Then
                playCode = txbProdSN.Text
                If MasPlayFunc() Then
                    If playCode.Length < stateLength Then
                        If nowFullCount = tgtFullCount Then
                            If targetDeviceCount = nowDeviceCount Then
                                saveStart()
                            End If
                        End If
                    End If
                End If
            Else
                ' The previous work is reset once before the first code and again after every save
                ' attempt. saveStart is what sets workSuccess.
                If workSuccess Or programRunSwitch = False Then
                    resetPlay()
                    programRunSwitch = True
                    workSuccess = False
                End If
                mainClear()
                cartClear()
                txbCheckWeight.Text = String.Empty
                playCode = txbProdSN.Text
                ' With rdbMode2 and rdbBef checked, the code is refused until the quantity setup
                ' is finished, a packing is chosen and some quantity is left. The previous box's
                ' success timer is stopped only after those checks pass.
                If rdbMode2.Checked And rdbBef.Checked Then
                    If autoCountReady = False Then
                        errorOut("수량오류")
                        errorGen("제한 수량 설정이 완료되지 않았습니다. 설정을 완료하여 주십시오.")
                        Exit Sub
                    ElseIf cboPacking.SelectedIndex = -1 Then
                        errorOut("선택없음")
                        errorGen("패킹을 선택하지 않았습니다.")
                        Exit Sub
                    ElseIf autoCount <= 0 Then
                        errorOut("수량초과")
                        errorGen("포장을 완료하였습니다. 다음 포장을 선택하여 주십시오.")
                        Exit Sub
                    End If


                    autoSuccess = False
                    successTimer.Enabled = False
                Else
                    ' In the other modes, a user must be logged in when ckbAPIuse is checked and
                    ' modeSwitch is False.
                    If userAccess = "" And ckbAPIuse.Checked And modeSwitch = False Then
                        errorOut("등록오류")
                        errorGen("로그인을 진행하여 주십시오.")
                        Exit Sub

                    End If


                End If
                ' A finished box is saved here only when chbUseBarcode is checked. Without it, the
                ' operator saves with btnStart.
                If packingRun() Then
                    If playCode.Length < stateLength Then
                        If nowFullCount = tgtFullCount Then
                            If chbUseBarcode.Checked Then
                                saveStart()
                            End If
                        End If
                    End If
                End If
            End If
            txbProdSN.Focus()
        End If
    End Sub


    Public weightOkNg As Boolean = False

    ''' <summary>
    ''' Manual save for use when barcode mode is off. It saves only once nowFullCount has reached
    ''' tgtFullCount.
    ''' </summary>
    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        If nowFullCount = tgtFullCount Then
            saveStart()
        Else
            errorGen("포장을 전부 진행하지 않았습니다.")
        End If
        txbProdSN.Focus()
    End Sub

    ''' <summary>
    ''' scanInfoReg returns True when the box was stored. With rdbMode2 and rdbNew checked, the work
    ''' and leftover counters and the elapsed and average times are then updated, and either the
    ''' next box is prepared or the order is closed.
    ''' </summary>
    Private Sub saveStart()
        If scanInfoReg() Then
            If rdbMode2.Checked And rdbNew.Checked Then
                WorkUpdate(WorkCount + 1)
                txbWork.ForeColor = Color.Blue
                LeftOverUpdate(LeftOverCount - 1)
                txbLeftOver.ForeColor = Color.Red

                UseUpdate(Now.TimeOfDay - StartTime)
                ' The average time per box is the elapsed seconds divided by WorkCount and rounded
                ' by CInt, so 301 seconds over 4 boxes gives 75.25, stored as 75.
                Dim SecondValue = CInt(UseTime.TotalSeconds)
                SecondValue = CInt(SecondValue / WorkCount)
                AverageUpdate(TimeSpan.FromSeconds(SecondValue))
                ' With rdbAuto2 checked, every item row turns green and its scanned count is
                ' copied into the expected column.
                If rdbAuto2.Checked Then
                    For i = 0 To prodArray.GetLength(1) - 1
                        txbArrayList(i, 1).Text = txbArrayList(i, 2).Text
                        txbArrayList(i, 0).BackColor = Color.Green
                        txbArrayList(i, 1).BackColor = Color.Green
                        txbArrayList(i, 2).BackColor = Color.Green
                    Next
                End If
                ' Once the saved count reaches RequestCount, setting StartSwitch closes the order
                ' to further serials and the end time is recorded. Otherwise nowFullCount is
                ' restored from nowFullCountBack for the next box.
                If RequestCount = WorkCount Then
                    StartSwitch = True
                    EndUpdate(Now.TimeOfDay)
                Else
                    nowFullCount = nowFullCountBack

                End If
                WorkSwitch = True
            End If

            successTimer.Enabled = True
            txbResult.Text = "등록완료"
            txbResult.BackColor = Color.Green

        Else

            txbResult.Text = "저장실패"
            txbResult.BackColor = Color.Red


        End If

        ' Set whether or not the save succeeded, so btnOK_Click resets the screen before the next
        ' code.
        workSuccess = True
        btnStart.Focus()
    End Sub
    ''' <summary>
    ''' Returns False only when both queries succeed, because MasPlayFunc stops on True.
    ''' </summary>
    Private Function useAPIDirect() As Boolean
        If stateCodeRun_API() Then
            mesShotSearch()
            If stateinfoRun_API() Then Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Copies the customer row into apiData in column order. Returns True on success. A missing row
    ''' or an exception reports the error and returns False.
    ''' </summary>
    Private Function stateinfoRun_API() As Boolean
        Try
            DBCmd = "select distinct on(os.receiver_phone_number) io.created_at,co.code,co.name," _
                                                    & "os.customer_id,os.receiver_name,os.receiver_phone_number,os.receiver_zip_code,io.description,os.receiver_address " _
                                                    & "from order_details od join order_sheets os on os.id = od.order_sheet_id join item_outflows io on io.order_detail_id = od.id " _
                                                    & "left outer join companies co on co.id = os.partner_id " _
                                                    & "where os.code = @p0 and od.deleted_at is null;"
            If pgDBQueryReader(DBCmd, playCode) Then
                For i = 0 To pgDataQuery.Length - 1
                    apiData(i) = pgDataQuery(i)
                Next i
                ' A reference field of "0" is stored as empty text.
                If apiData(apiDataList.refer) = "0" Then
                    apiData(apiDataList.refer) = String.Empty
                End If
                Return True

            Else
                errorOut("데이터오류")
                errorGen("고객 데이터가 존재하지 않습니다. 데이터를 확인하여 주십시오.")
                Return False
            End If
        Catch ex As Exception
            errorOut("데이터오류")
            errorGen("Postgre 고객 데이터 불러오는 중 오류 발생 !! : " & ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The query comes back flattened, four values per row, and ArrayRange is the row count minus
    ''' one, so 12 values give items 0 to 2. prodArray gets 11 fields per item. Each item's ordered
    ''' count is added to nowFullCount rather than replacing it.
    ''' </summary>
    Private Function stateCodeRun_API() As Boolean
        Try
            DBCmd = "select it.code,it.name,io.expected_out_count,io.id from order_details od join items it on it.id = od.item_id " _
                    & "join order_sheets os on os.id = od.order_sheet_id join item_outflows io on io.order_detail_id = od.id " _
                    & "where os.code = @p0 and od.deleted_at is null and io.state = 'registered';"
            If pgDBQueryReader(DBCmd, playCode) Then
                Dim ArrayRange As Int16 = (pgDataQuery.Length / 4) - 1
                Dim AddOne As Int32 = 0
                ReDim prodArray(10, ArrayRange)
                For i = 0 To ArrayRange
                    For j = 0 To 3
                        Select Case j
                            Case 0
                                prodArray(itemCode.code, i) = pgDataQuery(AddOne)
                            Case 1
                                prodArray(itemCode.name, i) = pgDataQuery(AddOne)
                            Case 2
                                prodArray(itemCode.count, i) = pgDataQuery(AddOne)
                            Case 3
                                prodArray(itemCode.id, i) = pgDataQuery(AddOne)
                            Case Else
                                MsgBox("잘못된 경로 개입입니다. useAPIDirect !", vbCritical)
                                Return False

                        End Select
                        AddOne += 1

                    Next j
                    prodArray(itemCode.chkCount, i) = 0
                    prodArray(itemCode.serialNum, i) = Nothing
                    nowFullCount += prodArray(itemCode.count, i)

                Next i
                Return True
            Else
                errorOut("데이터오류")
                errorGen("데이터가 존재하지 않습니다. 데이터를 확인하여 주십시오.")
                Return False
            End If
        Catch ex As Exception
            errorOut("데이터오류")
            errorGen("Postgre 데이터 불러오는 중 오류 발생 !! : " & ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Returns False only when all three steps succeed, since each of them returns True on success.
    ''' </summary>
    Private Function nonAPIRun() As Boolean
        If stateCodeRun() Then
            If stateCodeShot() Then
                If stateInfoRun() Then Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Expects exactly two values, the orderer name and the phone number. Any other count is
    ''' reported as conflicting data and returns False.
    ''' </summary>
    Private Function stateInfoRun() As Boolean
        DBCmd = "SELECT Orderer_Name,Phone_Number FROM " & applyOrderDB & " WHERE Order_Code = @p0 GROUP BY Order_Code"
        If DBQueryReader(DBCmd, playCode) Then
            If sqlDataQuery.Length = 2 Then
                apiData(apiDataList.ordererName) = sqlDataQuery(0)
                apiData(apiDataList.phone) = sqlDataQuery(1)
            Else
                errorOut("데이터오류")
                errorGen("서로 다른 데이터가 존재합니다.")
                Return False
            End If
        Else
            errorOut("데이터오류")
            errorGen("데이터가 존재하지 않습니다..")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Looks up, by item code in the product list, every face and eye value still marked "0". A
    ''' "False" result means the item isn't registered, and the method stops with False. True means
    ''' every item was resolved.
    ''' </summary>
    Private Function stateCodeShot() As Boolean
        Dim DBResult As String
        For i = 0 To prodArray.GetLength(1) - 1
            If prodArray(itemCode.face, i) = "0" Then
                DBCmd = "SELECT FaceShot FROM " & applyPlistDB & " WHERE ItemCode = '" & prodArray(itemCode.code, i) & "'"
                DBResult = DBQueryScalar(DBCmd)
                If DBResult = "False" Then
                    errorOut("등록오류")
                    errorGen("등록되지 않은 제품 번호입니다.")
                    Return False
                Else
                    prodArray(itemCode.face, i) = DBResult
                End If
            End If
            If prodArray(itemCode.eye, i) = "0" Then
                DBCmd = "SELECT EyeShot FROM " & applyPlistDB & " WHERE ItemCode = '" & prodArray(itemCode.code, i) & "'"
                DBResult = DBQueryScalar(DBCmd)
                If DBResult = "False" Then
                    errorOut("등록오류")
                    errorGen("등록되지 않은 제품 번호입니다.")
                    Return False
                Else
                    prodArray(itemCode.eye, i) = DBResult
                End If
            End If
        Next i
        Return True
    End Function
    ''' <summary>
    ''' The five columns are copied into prodArray fields 0 to 4 by position, so the SELECT order
    ''' must line up with the code, name, count, face and eye positions of itemCode. In particular,
    ''' itemCode.count must be 2 so that the running total at the j = 2 step reads the value just
    ''' stored.
    ''' </summary>
    Private Function stateCodeRun() As Boolean
        Try
            DBCmd = "SELECT Item_Code,Item_Name,Item_Count,Apply_Face,Apply_Eye FROM " & applyOrderDB & " WHERE Order_Code = @p0"
            If DBQueryReader(DBCmd, playCode) Then
                Dim ArrayRange As Int16 = (sqlDataQuery.Length / 5) - 1
                Dim AddOne As Int32 = 0
                ReDim prodArray(10, ArrayRange)
                For i = 0 To ArrayRange
                    For j = 0 To 4
                        prodArray(j, i) = sqlDataQuery(AddOne)
                        If j = 2 Then
                            nowFullCount += prodArray(itemCode.count, i)
                        End If
                        AddOne += 1

                    Next j
                Next i
                Return True
            Else
                errorOut("등록오류")
                errorGen("전표코드에 대한 데이터가 존재하지 않습니다.")
                Return False
            End If
        Catch ex As Exception
            errorOut("등록오류")
            errorGen("품목 리스트를 정리하는 도중 오류가 발생하였습니다.")
            Return False
        End Try
    End Function

End Class
