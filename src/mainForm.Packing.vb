Imports System.Linq

Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    '무게 측정 공정에서 스캔한 시리얼이 속한 패킹 코드
    Private weightPackCode As String

#Region "전표 / 제품 / 구성품 처리"

    ''' <summary>
    ''' Returns True when the scan was taken.
    ''' </summary>
    Private Function packingRun() As Boolean
        ' Marks the result box yellow and forces an immediate repaint, so the checking state is
        ' visible while the following database calls block the UI thread.
        txbResult.Text = "확인중..."
        txbResult.BackColor = Color.Yellow
        txbResult.Refresh()
        ' codeParsing sorts the scanned code into a category string. Each branch shows its own
        ' error and returns False. Only a successful list load or a registered item returns True.
        Select Case codeParsing()
            Case "ERPORDER"
                errorOut("ERP 불량")
                errorGen("ERP코드는 현재 사용할 수 없습니다.")
                Return False
            Case "MESORDER"
                ' With the API option on, the already-released check runs first, then either the
                ' database API path or the direct API path. Each helper returns True on failure,
                ' so True means abort here.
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
                Return listLoad()
            Case "PACKING"
                If packingSetting() Then Return False
                Return listLoad()
            Case "PRODSCAN"
                ' The helpers signal failure in opposite ways: serialPackCompare and
                ' serialOrderCompare fail with False, while serialDupCheck and prodCodeSearch fail
                ' with True.
                If serialPackCompare() = False Then Return False
                If serialOrderCompare() = False Then
                    errorOut("등록오류")
                    errorGen("이미 출고된 제품입니다. 번호를 확인하여 주십시오.")
                    Return False
                End If
                If serialDupCheck() Then Return False
                If prodCodeSearch() Then Return False
                If searchData() = False Then Return False
                ' When TDUseCompare is set, the shot comparison decides the match. Otherwise
                ' nonShotFunc runs once per column of ScanArray and fills scanCode, which
                ' prodRowSearch later searches.
                If TDUseCompare Then
                    If shotCompare() = False Then Return False
                Else
                    Dim runCount As Integer = 0
                    ' scanCode is reset to one empty slot, so an empty first slot after the loop
                    ' means no product matched. A runCount of -1 aborts at once.
                    ReDim scanCode(0)
                    For k As Integer = 0 To ScanArray.GetLength(1) - 1
                        runCount = nonShotFunc(k, runCount)
                        If runCount = -1 Then Return False
                    Next
                    If scanCode(0) = Nothing Then
                        errorOut("등록오류")
                        errorGen("해당 샷 수와 맞는 제품 데이터가 존재하지 않습니다.")
                        Return False
                    End If
                End If
                Dim row As Integer = prodRowSearch()
                If row = -1 Then Return False
                ' Type 0 marks the row as a device row holding serials before the serial is
                ' appended.
                prodArray(itemCode.type, row) = 0
                serialAdd(row)
                successGen("확인 완료")
                Return True
            Case "COMSCAN"
                If comCodeCompare() Then Return False
                ' comCodeSearch returns a slash-separated list of component codes, or the string
                ' "False" on failure.
                Dim comList As String = comCodeSearch()
                If comList = "False" Then Return False
                ' The first row whose code is in the list and is still short of its count is
                ' marked type 1 and counted. Example: list "A/B", row A at 2 of 2 and row B at 0
                ' of 1, so row B is counted.
                For i As Integer = 0 To prodArray.GetLength(1) - 1
                    If Array.IndexOf(Split(comList, "/"), prodArray(itemCode.code, i)) >= 0 And Val(prodArray(itemCode.chkCount, i)) < Val(prodArray(itemCode.count, i)) Then
                        prodArray(itemCode.type, i) = 1
                        prodArray(itemCode.prodCode, i) = setInfo(setInfoList.prodCode)
                        rowCountUp(i)
                        successGen("확인 완료")
                        Return True
                    End If
                Next
                errorOut("등록오류")
                errorGen("포장 목록에 없는 구성품이거나 수량을 모두 채웠습니다.")
                Return False
            Case "LENGTHERROR"
                errorOut("번호불량")
                errorGen("알 수 없는 바코드 번호입니다. 번호를 확인하여 주십시오.")
                Return False
            Case "STATEERROR"
                errorOut("데이터없음")
                errorGen("전표 데이터를 먼저 출력하여 주십시오.")
                Return False
            Case "MODEERROR"
                errorOut("모드오류")
                errorGen("제한 수량 포장에서는 전표를 사용할 수 없습니다. 패킹을 선택하여 주십시오.")
                Return False
            Case "NONORDER"
                errorOut("전표불량")
                errorGen("존재하지 않는 전표번호입니다. 번호를 확인하여 주십시오.")
                Return False
            Case Else
                errorOut("동작불량")
                errorGen("잘못된 동작입니다. 관리자에게 문의하십시오.")
                Return False
        End Select
    End Function

    '불러온 품목으로 리스트 생성
    Private Function listLoad() As Boolean
        tgtFullCount = 0
        ' ListSetting returns True on error, so True here becomes a False scan result.
        If ListSetting() Then
            errorOut("등록오류")
            errorGen("품목 리스트를 생성하는 과정에서 오류가 발생하였습니다.")
            Return False
        End If
        successGen("읽기완료")
        Return True
    End Function

    '스캔한 제품이 들어갈 첫 번째 행 (없으면 -1)
    Private Function prodRowSearch() As Integer
        ' Rows are tried in order. A row qualifies when its code is in scanCode, it still has
        ' room, and prodScanCompare returns False for it. The error is shown here, so callers only
        ' check for -1.
        For i As Integer = 0 To prodArray.GetLength(1) - 1
            If Array.IndexOf(scanCode, prodArray(itemCode.code, i)) >= 0 And Val(prodArray(itemCode.chkCount, i)) < Val(prodArray(itemCode.count, i)) Then
                If prodScanCompare(i) = False Then Return i
            End If
        Next
        errorOut("등록오류")
        errorGen("포장 목록에 없는 제품이거나 수량을 모두 채웠습니다. 번호를 확인하여 주십시오.")
        Return -1
    End Function

    '스캔한 시리얼을 행에 추가 (row 6, 제품 코드, 인쇄 목록)
    Private Sub serialAdd(ByVal row As Integer)
        ' Each row keeps its serials in one slash-separated string: "" becomes "S1", then "S1/S2".
        ' serialDupCheck and packingSerial rely on this format.
        prodArray(itemCode.serialNum, row) = If(prodArray(itemCode.serialNum, row) = Nothing, playCode, prodArray(itemCode.serialNum, row) & "/" & playCode)
        prodArray(itemCode.prodCode, row) = setInfo(setInfoList.prodCode)
        rowCountUp(row)
        If ckbPrinter.Checked Then
            ' printSerial grows by one slot per scan, except when it exists with an empty first
            ' slot, which is then reused. The serial always goes into the last slot.
            If printSerial Is Nothing OrElse printSerial(0) <> Nothing Then
                ReDim Preserve printSerial(If(printSerial Is Nothing, 0, printSerial.Length))
            End If
            printSerial(printSerial.Length - 1) = playCode
        End If
    End Sub

    '행 수량 1 증가 및 표시
    Private Sub rowCountUp(ByVal row As Integer)
        prodArray(itemCode.chkCount, row) = Val(prodArray(itemCode.chkCount, row)) + 1
        rowCountOut(row)
    End Sub

    '행 수량 표시, 전체 스캔 수량 갱신
    Private Sub rowCountOut(ByVal row As Integer)
        ' Column 2 shows the scanned count. All three cells turn light green when the count equals
        ' the target and yellow otherwise.
        txbArrayList(row, 2).Text = prodArray(itemCode.chkCount, row)
        For c As Integer = 0 To 2
            txbArrayList(row, c).BackColor = If(Val(prodArray(itemCode.chkCount, row)) = Val(prodArray(itemCode.count, row)), Color.LightGreen, Color.Yellow)
        Next
        ' The total is summed from every row rather than incremented, so it stays right when
        ' packingSerial or comCountSet set counts directly.
        tgtFullCount = 0
        For i As Integer = 0 To prodArray.GetLength(1) - 1
            tgtFullCount += Val(prodArray(itemCode.chkCount, i))
        Next
    End Sub

    '이미 출고된 전표인지 확인 (출고 불가 시 True)
    Private Function stateCodeCompare() As Boolean
        ' DBQueryScalar gives "False" when the query fails, and this is checked before the count.
        ' Any count above zero means the order is already released.
        Dim released As String = DBQueryScalar("SELECT COUNT(Order_Code) FROM " & applyOrderDB & " WHERE Order_Code = @p0 AND release_state = 'release'", playCode)
        If released = "False" Then
            errorOut("데이터오류")
            errorGen("전표 데이터를 확인할 수 없습니다.")
            Return True
        End If
        If Val(released) > 0 Then
            errorOut("출고완료")
            errorGen("이미 출고된 전표입니다. 번호를 확인하여 주십시오.")
            Return True
        End If
        Return False
    End Function

    'MES 전표 출고 여부 확인 (주문 테이블에 출고 기록이 남음)
    Private Function mesCodeCompare() As Boolean
        Return stateCodeCompare()
    End Function

    'API 사용 (성공 시 False)
    Private Function useAPIRun() As Boolean
        ' mesRunning reports success with True, so the result is inverted to fit the caller's
        ' True-means-failure rule.
        Return Not mesRunning()
    End Function

    '세트 코드 품목을 구성품으로 분리 (성공 시 True)
    Private Function setCodeParsing() As Boolean
        ' orderArray keeps the reference taken on entry, so the loop keeps reading the order rows
        ' even if prodArray is replaced during the loop. The inner loop reads prodArray after
        ' PKCodeSearch.
        Dim orderArray(,) As String = prodArray
        Dim rows As New List(Of String())
        setCodeUse = False
        apiBackupData()
        For i As Integer = 0 To orderArray.GetLength(1) - 1
            ' A row whose first column contains setCodeSort is a set. Its component rows are
            ' copied with column 2 multiplied by the set's column 2, column 5 set to 0 and column
            ' 10 taken from the set. Example: component quantity 2 in a set ordered 3 times gives
            ' 6.
            If InStr(orderArray(0, i), setCodeSort) > 0 Then
                SetPKCode = orderArray(0, i)
                If PKCodeSearch() Then
                    ' On lookup failure only the result box is set, and False is returned.
                    errorOut("등록오류")
                    Return False
                End If
                For p As Integer = 0 To prodArray.GetLength(1) - 1
                    Dim part(10) As String
                    For r As Integer = 0 To 10
                        part(r) = prodArray(r, p)
                    Next
                    part(2) = Val(part(2)) * Val(orderArray(2, i))
                    part(5) = 0
                    part(10) = orderArray(10, i)
                    rows.Add(part)
                Next
                setCodeUse = True
            Else
                Dim item(10) As String
                For r As Integer = 0 To orderArray.GetLength(0) - 1
                    item(r) = orderArray(r, i)
                Next
                rows.Add(item)
            End If
        Next
        ' prodArray is rebuilt from the collected rows. nowFullCount becomes the sum of their
        ' count column.
        ReDim prodArray(10, rows.Count - 1)
        nowFullCount = 0
        For i As Integer = 0 To rows.Count - 1
            For r As Integer = 0 To 10
                prodArray(r, i) = rows(i)(r)
            Next
            nowFullCount += Val(prodArray(itemCode.count, i))
        Next
        Return True
    End Function

    '같은 전표에서 이미 스캔한 시리얼인지 확인
    Private Function serialDupCheck() As Boolean
        For i As Integer = 0 To prodArray.GetLength(1) - 1
            ' Appending "" turns a Nothing field into an empty string before Split. Serials are
            ' matched whole, so "S1" does not match "S10".
            If Array.IndexOf(Split(prodArray(itemCode.serialNum, i) & "", "/"), playCode) >= 0 Then
                errorOut("중복스캔")
                errorGen("이미 스캔한 제품입니다. 번호를 확인하여 주십시오.")
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region "물류자동화 (대량 물류 / 무게 측정 공정)"

    '세트 준비: 구성품(샷 없음)은 1, 디바이스는 0
    Private Sub MassProdProcess()
        beforeDataDel()
        '이미 완료된 세트 수를 작업 수량으로 (모두 완료된 전표는 PKCodeCheck에서 거부됨)
        MasWorkCheck()
        For i As Integer = 0 To prodArray.GetLength(1) - 1
            ' Rows with both face and eye equal to -1 are components (type 1), counted without
            ' serials. All other rows are devices (type 0).
            prodArray(itemCode.type, i) = If(prodArray(itemCode.face, i) = -1 And prodArray(itemCode.eye, i) = -1, 1, 0)
            txbArrayList(i, 2).Text = prodArray(itemCode.chkCount, i)
        Next
        tgtFullCount = 0
        nowFullCountBack = nowFullCount
    End Sub

    '스캔한 디바이스를 해당 행에 등록 (등록 시 True)
    Private Function MasProdCompareFunc() As Boolean
        Dim row As Integer = prodRowSearch()
        If row = -1 Then Return False
        ' The device counter is reset on the first registration after WorkSwitch is set, and the
        ' switch is then cleared.
        If WorkSwitch Then
            nowDeviceCount = 0
            WorkSwitch = False
        End If
        serialAdd(row)
        ' Only the display of each component row is refreshed; their counts are not changed here.
        For i As Integer = 0 To prodArray.GetLength(1) - 1
            If prodArray(itemCode.type, i) = 1 Then rowCountOut(i)
        Next
        Return True
    End Function

    '무게 측정 공정의 시리얼 열 (prodDB 순번)
    Private Function weightSerialColumns() As String()
        ' The array index is the product code stored in a row. Index 0 is empty, and indexes 1 and
        ' 2 name the same column.
        If ckbNEWDB.Checked Then Return prodPackCommand
        Return {Nothing, "Main_Product_SN", "Main_Product_SN", "Pro_Face_Serial", "Lux_Face_Serial", "Pro_Eye_Serial", "Lux_Eye_Serial", "Pro_Body_Serial", "Lux_Body_Serial",
            "MAXIMUM_SN", "Alpha_Set_Serial", "Alpha_Face_Serial", "Alpha_Eye_Serial", "Alpha_Body_Serial", "Alto_Serial", "Effect_Serial", "EffectV3_Serial"}
    End Function

    '스캔한 시리얼이 이 전표의 등록된 패킹에 없으면 True
    Private Function usePacking() As Boolean
        ' Index 0 is skipped and duplicates are removed. The columns are joined with "/" in SQL,
        ' so one LIKE search finds the serial in any of them among this order's packings.
        Dim columns As String = String.Join(",", weightSerialColumns().Skip(1).Distinct())
        weightPackCode = DBQueryScalar("SELECT PackingCode FROM " & applySalesDB & " WHERE ConnectPack = @p0 AND CONCAT_WS('/'," & columns & ") LIKE @p1", SaveOrderName, "%" & playCode & "%")
        ' The packing code found here is kept for weightCompare, packingSerial, weightData and
        ' weightReg, so this must run first. A result of "0" counts as not found.
        If weightPackCode = "False" Or weightPackCode = "0" Then
            errorOut("패킹없음")
            errorGen("등록된 패킹 중 해당 시리얼 번호가 없습니다. 번호를 확인하여 주십시오.")
            Return True
        End If
        Return False
    End Function

    '이미 무게를 측정한 패킹이면 True
    Private Function weightCompare() As Boolean
        Dim weight As String = DBQueryScalar("SELECT Weight FROM " & applySalesDB & " WHERE PackingCode = @p0", weightPackCode)
        ' A failed query is treated like an existing weight, so the packing is refused in both
        ' cases.
        If weight = "False" Or Val(weight) > 0 Then
            errorOut("측정완료")
            errorGen("이미 무게를 측정한 패킹입니다.")
            Return True
        End If
        Return False
    End Function

    '패킹의 시리얼을 디바이스 행에 넣음 (실패 시 True)
    Private Function packingSerial() As Boolean
        Dim columns() As String = weightSerialColumns()
        nowDeviceCount = 0
        For i As Integer = 0 To prodArray.GetLength(1) - 1
            If prodArray(itemCode.type, i) = 0 Then
                ' The column is chosen by the row's product code. The comma-separated serials are
                ' converted to slash form and counted. Example: "S1,S2,S3" becomes "S1/S2/S3" with
                ' a count of 3.
                Dim serials As String = DBQueryScalar("SELECT " & columns(CInt(Val(prodArray(itemCode.prodCode, i)))) & " FROM " & applySalesDB & " WHERE PackingCode = @p0", weightPackCode)
                If serials = "False" Or serials = "0" Or serials = "" Then
                    errorOut("시리얼오류")
                    errorGen("패킹에 저장된 시리얼 번호를 불러올 수 없습니다.")
                    Return True
                End If
                prodArray(itemCode.serialNum, i) = serials.Replace(",", "/")
                prodArray(itemCode.chkCount, i) = UBound(Split(prodArray(itemCode.serialNum, i), "/")) + 1
                nowDeviceCount += prodArray(itemCode.chkCount, i)
                rowCountOut(i)
            End If
        Next
        Return False
    End Function

    '구성품 수량 설정 (실패 시 True)
    Private Function comCountSet() As Boolean
        ' An empty list counts as failure. Otherwise component rows are set to their target count.
        If prodArray.GetLength(1) = 0 Then Return True
        For i As Integer = 0 To prodArray.GetLength(1) - 1
            If prodArray(itemCode.type, i) = 1 Then
                prodArray(itemCode.chkCount, i) = prodArray(itemCode.count, i)
                rowCountOut(i)
            End If
        Next
        Return False
    End Function

    '패킹 수량이 전표와 다르면 True
    Private Function countCompare() As Boolean
        ' Stops at the first row whose count differs from its target and names that item in the
        ' message.
        For i As Integer = 0 To prodArray.GetLength(1) - 1
            If Val(prodArray(itemCode.chkCount, i)) <> Val(prodArray(itemCode.count, i)) Then
                errorOut("수량불일치")
                errorGen("패킹 수량이 전표 수량과 맞지 않습니다. (" & prodArray(itemCode.name, i) & ")")
                Return True
            End If
        Next
        Return False
    End Function

    '패킹의 목표 무게 (실패 -1, 없음 0)
    Private Function weightData() As Integer
        Dim target As String = DBQueryScalar("SELECT TargetWeight FROM " & applySalesDB & " WHERE PackingCode = @p0", weightPackCode)
        If target = "False" Then
            errorOut("무게오류")
            errorGen("목표 무게를 불러올 수 없습니다.")
            Return -1
        End If
        ' Val turns an empty or non-numeric target into 0, which is read as no target weight.
        Return Val(target)
    End Function

    '측정 무게 저장 (저장 시 True)
    Private Function weightReg() As Boolean
        ' DBCommand returns True when the update ran. weightResult is written to the packing found
        ' by usePacking.
        If DBCommand("UPDATE " & applySalesDB & " SET Weight = @p0 WHERE PackingCode = @p1", weightResult, weightPackCode) Then Return True
        errorOut("등록오류")
        errorGen("측정한 무게를 저장하지 못했습니다.")
        Return False
    End Function

#End Region

End Class
