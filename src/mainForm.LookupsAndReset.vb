' Resolves a scanned code (playCode) into the data the form works on, and resets the form between
' scans. One path fills setInfo with serial slots and their shot counts from MySQL. Another reads
' the date in the code, fetches that day's order lines from the MES API into prodArray and
' apiData, then adds shot values per item. ListSetting draws three read-only text boxes per
' prodArray column, first rebuilding the list through PKCodeCheck and PKCodeSearch or
' setCodeParsing when StartSwitch is set. The methods share form-level state (playCode, DBCmd,
' sqlDataQuery, prodArray, setInfo, the count totals), which varClear and resetFunc empty again;
' their Boolean results differ, some returning True on success and others True on failure.
Imports System.IO.Ports
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Security
Imports System.Security.Cryptography
Imports Newtonsoft.Json.Linq
Imports System.Linq
Imports MySql.Data.MySqlClient


Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    '세트 구성 부품 확인
    Private Function serialSearch() As Boolean
        '모델 정보 확인
        If modelNum = modelList.PRO Or modelNum = modelList.LUX Or modelNum = modelList.ALPHA Then
            '제품이 세트 일 경우
            If typeNum = 0 Then
                '세트 코드에 대한 부품 검색
                DBCmd = "SELECT FaceCart_SN,EyeCart_SN FROM " & mySQLAddress.applyProdDB & " WHERE Product_SN = '" & sqlText(playCode) & "'"
                ' DBQueryReader leaves the fetched values in sqlDataQuery as one flat array, and a
                ' zero result is treated as no record for this Product_SN.
                If mySQLModule.DBQueryReader(DBCmd) <> 0 Then
                    ' Exactly two values means one row holding a face and an eye cartridge serial;
                    ' any other count, such as four values from two rows, is reported as a
                    ' duplicate product number.
                    If sqlDataQuery.Length = 2 Then
                        setInfo(setInfoList.topSerial) = playCode
                        setInfo(setInfoList.midSerial) = sqlDataQuery(0)
                        setInfo(setInfoList.botSerial) = sqlDataQuery(1)
                    Else
                        errorOut("등록오류")
                        errorGen("제품의 중복 번호가 존재합니다. 번호를 확인하여 주십시오.")
                        Return False
                    End If
                Else
                    errorOut("등록오류")
                    errorGen("제품의 정보 입력 데이터가 존재하지 않습니다. 정보입력을 진행하여 주십시오.")
                    Return False
                End If
            ElseIf typeNum = 1 Then
                '제품이 페이스 일 경우
                setInfo(setInfoList.topSerial) = playCode
                ' The literal text "NULL" marks an empty slot, and shotSearch treats a product as
                ' a set only when none of the three slots holds it.
                setInfo(setInfoList.midSerial) = "NULL"
                setInfo(setInfoList.botSerial) = "NULL"
            ElseIf typeNum = 2 Then
                '제품이 아이 일 경우
                setInfo(setInfoList.topSerial) = "NULL"
                setInfo(setInfoList.midSerial) = playCode
                setInfo(setInfoList.botSerial) = "NULL"
            Else
                ' Type numbers above 2 put the code in slot 2, the body slot.
                setInfo(setInfoList.topSerial) = "NULL"
                setInfo(setInfoList.midSerial) = "NULL"
                setInfo(setInfoList.botSerial) = playCode
            End If
        Else
            '제품이 바디 일 경우
            setInfo(setInfoList.topSerial) = playCode
            ' Models other than PRO, LUX and ALPHA keep the code in the top slot whatever typeNum
            ' is.
            setInfo(setInfoList.midSerial) = "NULL"
            setInfo(setInfoList.botSerial) = "NULL"
        End If
        ' Only the set lookup can fail; each single-part branch reaches here.
        Return True
    End Function

    '제품 샷 수 정보 확인
    Private Function shotSearch(ByVal type As Short) As Boolean
        ' type is used directly as the setInfo index of the serial being looked up, and again by
        ' the Select Case below to pick the shot slot written.
        Dim returnData As String
        '제품 샷 수 검색
        If setInfo(setInfoList.topSerial) <> "NULL" And setInfo(setInfoList.midSerial) <> "NULL" And setInfo(setInfoList.botSerial) <> "NULL" Then
            '세트일 때
            If type = 0 Then
                '디바이스
                DBCmd = "SELECT FW_VER FROM " & mySQLAddress.applyDivDB & " WHERE Product_SN = '" & sqlText(setInfo(type)) & "'"
            Else
                '카트리지
                DBCmd = "SELECT Ct_Max_ShotCnt FROM " & mySQLAddress.applyCartDB & " WHERE Product_SN = '" & sqlText(setInfo(type)) & "'"
            End If
        Else
            '세트가 아닐 때
            If TDUseCompare Then
                'TD 사용
                DBCmd = "SELECT Ct_Max_ShotCnt FROM " & mySQLAddress.applyCartDB & " WHERE Product_SN = '" & sqlText(setInfo(type)) & "'"
            Else
                'TD 미사용
                DBCmd = "SELECT COUNT(Number) FROM " & mySQLAddress.applyNonTDDB & " WHERE Product_SN = '" & sqlText(setInfo(type)) & "'"
            End If
        End If

        ' The branch above picks the column: firmware version for a set's device, maximum shot
        ' count for a set's cartridge or any part in TD mode, and a row count otherwise.
        returnData = mySQLModule.DBQueryScalar(DBCmd)

        ' The text "False" is DBQueryScalar's result for a query that failed.
        If returnData = "False" Then
            errorOut("등록오류")
            errorGen("샷 수에 대한 데이터가 존재하지 않습니다.")
            Return False
        End If

        ' Without TD the scalar is a COUNT, so it only proves the serial is registered; a count of
        ' 3 stores a shot value of 0, while a count of 0 stops the registration.
        If TDUseCompare = False Then
            If returnData > 0 Then
                returnData = 0
            Else
                errorOut("등록오류")
                errorGen("시리얼 번호에 대한 데이터가 존재하지 않습니다.")
                Return False
            End If
        End If

        ' A type outside 0 to 2 writes no shot slot and fails here.
        Select Case type
            Case 0
                setInfo(setInfoList.topshot) = returnData
            Case 1
                setInfo(setInfoList.midshot) = returnData
            Case 2
                setInfo(setInfoList.botshot) = returnData
            Case Else
                errorOut("등록오류")
                errorGen("처리 과정에서 오류가 발생하였습니다.")
                Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Returns True on failure and False on success.
    ''' </summary>
    Private Function prodCodeSearch() As Boolean
        Try
            '모델 번호에 대한 데이터 설정
            If modelNum = Nothing Or typeNum = Nothing Then
                errorOut("등록오류")
                errorGen("해당 시리얼 번호의 모델과 타입을 알 수 없습니다.")
                Return True
            End If
            Dim cnt As Integer = 0
            Dim dataLeng As Integer = 0
            ' The 11th character of playCode is matched against ColorNum; a non-numeric character
            ' fails the conversion to Short and ends in the Catch block.
            Dim colorNum As Short = Mid(playCode, 11, 1)
            DBCmd = "SELECT ItemCode,ProdCode,FaceShot,EyeShot FROM " & mySQLAddress.applyPlistDB & " WHERE ModelNum = '" & sqlText(modelNum) & "' AND TypeNum = '" & sqlText(typeNum) & "' AND ColorNum = '" & colorNum & "'"

            If mySQLModule.DBQueryReader(DBCmd) <> 0 Then
                dataLeng = sqlDataQuery.Length
                ' The record count is sqlDataQuery's length divided by scanList.maxscan, and each
                ' record fills ScanArray indices 0 to scanList.eyeshot of one column, read in
                ' order through cnt; if maxscan equals the four selected columns, 8 values give
                ' two columns, the second starting at value 4.
                ReDim ScanArray(0 To scanList.eyeshot, 0 To (dataLeng / scanList.maxscan) - 1)

                For i = 0 To (dataLeng / scanList.maxscan) - 1
                    For j = 0 To scanList.eyeshot
                        ScanArray(j, i) = sqlDataQuery(cnt)
                        cnt += 1
                    Next
                Next

                Return False
            Else
                errorOut("등록오류")
                errorGen("해당 품목에 대한 데이터가 존재하지 않습니다. 바코드를 확인하여 주십시오.")
            End If
            ' Reached only after the not-found error, so that case still reports failure.
            Return True

        Catch ex As Exception
            errorOut("등록오류")
            errorGen("제품 리스트를 설정하는 과정에서 오류가 발생하였습니다.")
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Returns True on success and False on failure, while mesDateSet and mesParsing, which it
    ''' calls, return True on failure.
    ''' </summary>
    Private Function mesRunning() As Boolean
        Dim orderURL As String

        If mesDateSet() Then
            errorOut("등록오류")
            errorGen("MES 형식과 맞지 않는 코드 번호 입니다.")
            Return False
        End If

        ' The request covers one day, from the decoded date to the next day, both turned to text
        ' by VB's Date-to-String conversion.
        orderURL = "createdAtFrom=" & mesDate & "&" & "createdAtTo=" & mesDate.AddDays(1)

        Dim apiResultJson As String = mesAPIModule.apiRequest_GET(apiItemOutURL, orderURL)

        ' A reply of "-1" from apiRequest_GET is treated as no data.
        If apiResultJson = "-1" Then
            errorOut("등록오류")
            errorGen("등록된 데이터가 존재하지 않습니다.")
            Return False
        End If

        ' mesParsing has already shown its own error when it returns True.
        If mesParsing(apiResultJson) Then
            Return False
        End If

        ' The shot lookup needs the item codes that mesParsing has just stored in prodArray.
        mesShotSearch()

        Return True
    End Function

    Private Function mesDateSet() As Boolean
        ' Both the MES marker from codeState and a dash must appear; Split returning more than one
        ' piece is how their presence is tested.
        If UBound(Split(playCode, codeState(codeStateList.MES))) > 0 Then
            If UBound(Split(playCode, "-")) > 0 Then
                ' The date starts right after the marker, and its length is the dash position
                ' minus the marker length minus one, which equals the gap up to the dash when the
                ' marker begins the code; with a two-character marker at position 1 and the dash
                ' at position 9, start 3 and length 6 take six digits.
                Dim dateText As String = Mid(playCode, InStr(playCode, codeState(codeStateList.MES)) + codeState(codeStateList.MES).Length, InStr(playCode, "-") - codeState(codeStateList.MES).Length - 1)
                If dateText.Length = 6 Then
                    ' Six digits YYMMDD become yyyy-MM-dd by prefixing 20, so 240315 becomes
                    ' 2024-03-15; text that is not a valid date makes Convert.ToDateTime throw out
                    ' of this method.
                    dateText = 20 & Mid(dateText, 1, 2) & "-" & Mid(dateText, 3, 2) & "-" & Mid(dateText, 5, 2)
                    mesDate = Convert.ToDateTime(dateText)
                    Return False
                End If
            End If
        End If

        ' True means the code is not in the MES format, and mesDate is left unchanged.
        Return True
    End Function

    Private Sub mesShotSearch()
        ' Runs once per prodArray column; an item code missing from the product list gets face and
        ' eye shot 0 rather than failing.
        For i As Integer = 0 To prodArray.GetLength(1) - 1
            DBCmd = "SELECT FaceShot,EyeShot FROM " & mySQLAddress.applyPlistDB & " WHERE ItemCode = '" & sqlText(prodArray(itemCode.code, i)) & "'"

            If mySQLModule.DBQueryReader(DBCmd) <> 0 Then
                ' If the item code matches more than one row, only the first row's two values are
                ' used.
                prodArray(itemCode.face, i) = sqlDataQuery(0)
                prodArray(itemCode.eye, i) = sqlDataQuery(1)
            Else
                prodArray(itemCode.face, i) = 0
                prodArray(itemCode.eye, i) = 0
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns True on failure after reporting the error; on success prodArray holds one column per
    ''' matching, non-canceled order line and apiData the order-sheet details.
    ''' </summary>
    Private Function mesParsing(ByVal pData As String) As Boolean
        Try
            Dim Jobj As JObject
            Dim itemObj As JObject
            Dim partnerObj As JObject

            Dim Jobj_Array As JArray

            Dim tmpData As String
            Dim itemJson As String
            Dim partnerJson As String

            Dim pListCount As Short = 0
            Dim dataErr As Boolean = False

            ' prodArray has 11 field rows and starts with one empty column; ReDim Preserve can
            ' only grow the last dimension, which is why products are columns.
            ReDim prodArray(0 To 10, 0)
            ReDim apiData(0 To 8)

            Jobj = JObject.Parse(pData)
            ' parsingCode.code ("code") is reused as the response status key, the order-sheet code,
            ' the partner code and the item code.
            pData = Jobj.SelectToken(apiCommand(parsingCode.code)).ToString

            ' The top-level code must read SUCCESS before data.rows is read.
            If pData <> "SUCCESS" Then
                errorOut("등록오류")
                errorGen("Data를 불러오는데 실패하였습니다.")
                Return True
            End If

            pData = Jobj.SelectToken(apiCommand(parsingCode.data)).ToString
            Jobj = JObject.Parse(pData)
            pData = Jobj.SelectToken(apiCommand(parsingCode.row)).ToString

            ' An empty JSON array prints as "[]", meaning the MES has no rows for the requested
            ' day.
            If pData = "[]" Then
                errorOut("MES오류")
                errorGen("MES에 존재하지 않은 데이터입니다.")
                Return True
            End If

            Jobj_Array = JArray.Parse(pData)

            For apiArrayCount As Integer = 0 To Jobj_Array.Count - 1
                ' Each row is an order line, and its OrderDetail holds the OrderSheet whose code
                ' must equal the scanned code.
                tmpData = Jobj_Array(apiArrayCount)(apiCommand(parsingCode.orderDetail)).ToString '상세품목 데이터를 가져옴

                '취소상태가 아닐 경우
                If (Jobj_Array(apiArrayCount)(apiCommand(parsingCode.state)).ToString) <> "canceled" Then

                    ' A JSON null prints as an empty string, and VB compares Nothing equal to "",
                    ' so lines without an OrderDetail are skipped.
                    If tmpData <> Nothing Then '상세품목이 null이 아니면
                        Jobj = JObject.Parse(tmpData)
                        tmpData = Jobj.SelectToken(apiCommand(parsingCode.orderSheet)).ToString '주문서 데이터를 가져옴
                        ' From here Jobj is the OrderSheet object, which is where the orderer and
                        ' delivery fields below are read from.
                        Jobj = JObject.Parse(tmpData)
                        pData = Jobj.SelectToken(apiCommand(parsingCode.code)).ToString '주문서코드를 가져옴

                        '현재 스캔한 코드에 대한 주문서 코드와 같은 데이터일 경우
                        If playCode = pData Then
                            '주문서코드가 같으면 우선 배열 갯수 증가
                            ReDim Preserve prodArray(0 To 10, 0 To pListCount)
                            '주문상세 고유 ID + 상세품목정보API 정보 설정
                            prodArray(itemCode.id, pListCount) = Jobj_Array(apiArrayCount)(apiCommand(parsingCode.id)).ToString   '주문상세 고유 ID
                            ' apiData holds one set of order-sheet values, so each matching line
                            ' overwrites it and the last match's values remain.
                            apiData(apiDataList.refer) = Jobj_Array(apiArrayCount)(apiCommand(parsingCode.refer)).ToString                      '요청사항
                            apiData(apiDataList.ordererCode) = Jobj.SelectToken(apiCommand(parsingCode.ordererCode)).ToString          '거래처 ID
                            apiData(apiDataList.ordererName) = Jobj.SelectToken(apiCommand(parsingCode.ordererName)).ToString          '수령주체 이름
                            apiData(apiDataList.phone) = Jobj.SelectToken(apiCommand(parsingCode.phone)).ToString          '수령주체 휴대폰
                            apiData(apiDataList.zip) = Jobj.SelectToken(apiCommand(parsingCode.zip)).ToString          '배송주소 우편번호
                            apiData(apiDataList.address) = Jobj.SelectToken(apiCommand(parsingCode.address)).ToString          '배송주소
                            ' The expected out count is stored as text; the total below adds it
                            ' through VB's implicit conversion.
                            prodArray(itemCode.count, pListCount) = Jobj_Array(apiArrayCount)(apiCommand(parsingCode.itemcount)).ToString    '출고예정수량 설정
                            apiData(apiDataList.regData) = Jobj_Array(apiArrayCount)(apiCommand(parsingCode.regDate)).ToString  '주문예정일시
                            partnerJson = Jobj_Array(apiArrayCount)(apiCommand(parsingCode.account)).ToString   '거래처

                            If partnerJson <> Nothing Then '거래처 => code name
                                partnerObj = JObject.Parse(partnerJson)
                                apiData(apiDataList.accountCode) = partnerObj.SelectToken(apiCommand(parsingCode.code)).ToString
                                apiData(apiDataList.accountName) = partnerObj.SelectToken(apiCommand(parsingCode.name)).ToString
                            Else
                                apiData(apiDataList.accountCode) = String.Empty
                                apiData(apiDataList.accountName) = String.Empty
                            End If

                            itemJson = Jobj_Array(apiArrayCount)(apiCommand(parsingCode.item)).ToString '제품 리스트 데이터를 가져옴
                            If itemJson <> Nothing Then '제품리스트가 null이 아니면
                                itemObj = JObject.Parse(itemJson)
                                prodArray(itemCode.code, pListCount) = itemObj.SelectToken(apiCommand(parsingCode.code)).ToString  '제품 코드 설정
                                prodArray(itemCode.name, pListCount) = itemObj.SelectToken(apiCommand(parsingCode.name)).ToString  '제품 명칭 설정
                            Else
                                errorOut("등록오류")
                                errorGen("등록 데이터 중 제품이 등록되어 있지 않는 항목이 존재합니다.")
                                ' Any matching line without an Item aborts the whole parse.
                                Return True
                            End If

                            '부가정보 설정
                            prodArray(itemCode.chkCount, pListCount) = 0
                            prodArray(itemCode.serialNum, pListCount) = Nothing

                            ' nowFullCount accumulates across matching lines, so lines of 3 and 2
                            ' add 5 to it.
                            nowFullCount += prodArray(itemCode.count, pListCount)

                            pListCount += 1 ' 증가
                            ' A match clears any mismatch error raised by earlier lines.
                            dataErr = False

                        Else
                            '주문서코드가 다르면
                            If prodArray(itemCode.code, 0) = "" Then
                                '리스트 배열 첫 번째 값이 공백이면 현재 스캔 주문서 코드가 존재 하지 않는 코드라 판단
                                dataErr = True
                            End If
                        End If
                    End If
                End If
            Next

            ' A mismatching line sets dataErr only while the first code slot is still empty, which
            ' a fresh slot is because Nothing equals "", and each later match clears it again.
            If dataErr = True Then
                errorOut("등록오류")
                errorGen("등록된 코드 번호가 존재하지 않습니다. 번호를 확인하여 주십시오.")
                Return True
            End If

            Return False
        Catch ex As Exception
            errorOut("등록오류")
            errorGen("MES 데이터를 처리하는 도중 오류가 발생하였습니다." & vbNewLine & ex.Message)
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Returns True on failure. Every prodArray column from mesParsing must carry the same item
    ''' code, which becomes SetPKCode, and their order-line IDs go to SetIdCode; this reads the MES
    ''' columns, so it must run before PKCodeSearch rebuilds prodArray from SetPKCode.
    ''' </summary>
    Private Function PKCodeCheck() As Boolean
        ReDim SetIdCode(0 To prodArray.GetLength(1) - 1)
        For i As Integer = 0 To prodArray.GetLength(1) - 1

            If i = 0 Then
                SetPKCode = prodArray(itemCode.code, i)
            Else
                If SetPKCode <> prodArray(itemCode.code, i) Then
                    errorGen("서로 다른 세트 코드가 존재합니다. 확인하여 주십시오." & vbNewLine)
                    Return True
                End If
            End If
            SetIdCode(i) = prodArray(itemCode.id, i)

        Next

        gbProdList.Text = "■ 출고 조건 : " & SetPKCode

        ' The request, work and leftover boxes are set only when RequestCount is 0; with 5 columns
        ' and WorkNowState returning 2 they show 5, 2 and 3.
        If RequestCount = 0 Then
            Dim curIdx As Integer

            curIdx = WorkNowState()

            ' A current index at or past the column count means every line of this code has
            ' already been worked.
            If curIdx >= prodArray.GetLength(1) Then
                errorGen("이미 작업 완료된 코드입니다. 확인 바랍니다." & vbNewLine)
                Return True
            End If

            txbRequest.ForeColor = Color.Black
            txbRequest.BackColor = SystemColors.Window
            RequestUpdate(prodArray.GetLength(1))

            txbWork.ForeColor = Color.Black
            txbWork.BackColor = SystemColors.Window
            WorkUpdate(curIdx)

            txbLeftOver.ForeColor = Color.Black
            txbLeftOver.BackColor = SystemColors.Window
            LeftOverUpdate(prodArray.GetLength(1) - curIdx)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns True on failure. Rebuilds prodArray from the packing-code table: names come from the
    ''' product or the applyClistDB list, shots only from the product list and -1 where it has no
    ''' value, so ordering by FaceShot descending puts those items last.
    ''' </summary>
    Private Function PKCodeSearch() As Boolean
        DBCmd = "SELECT un.ItemCode,un.ItemName,pk.ProdCount,ifnull(pd.FaceShot,-1),ifnull(pd.EyeShot ,-1),un.ProdCode" & " " &
                "FROM " & mySQLAddress.applyPKCodeDB & " AS pk" & " " &
                "INNER JOIN" & " " &
                "(SELECT ItemCode,ProdCode,ItemName FROM " & mySQLAddress.applyPlistDB & " UNION SELECT ItemCode,ProdCode,ItemName FROM " & mySQLAddress.applyClistDB & ") AS un" & " " &
                "ON pk.ProdCode = un.ItemCode" & " " &
                "LEFT JOIN " & mySQLAddress.applyPlistDB & " AS pd" & " " &
                "ON pk.ProdCode = pd.ItemCode" &
                " WHERE pk.PKCode = '" & sqlText(SetPKCode) & "' ORDER BY ifnull(pd.FaceShot,-1) desc"

        Dim pListCount As Integer

        If DBQueryReader(DBCmd) <> 0 Then
            pListCount = 0

            ' Six columns per row, so a 12-value result gives two prodArray columns.
            ReDim prodArray(0 To 10, 0 To sqlDataQuery.Length / 6 - 1)

            For i As Integer = 0 To sqlDataQuery.Length / 6 - 1
                For c As Integer = 0 To 5

                    ' The sixth column (ProdCode) goes to the prodCode row, since row 5 holds the
                    ' checked count.
                    If c = 5 Then
                        prodArray(itemCode.prodCode, i) = sqlDataQuery(pListCount)
                    Else
                        ' Columns 0 to 4 land in the prodArray row of the same index, so the shot
                        ' check below relies on itemCode.face and itemCode.eye being the rows of
                        ' the two ifnull columns.
                        prodArray(c, i) = sqlDataQuery(pListCount)
                    End If

                    pListCount += 1
                Next

                ' Only items with both shot values count toward targetDeviceCount, while each item
                ' counts toward nowFullCount; items with counts 2 and 3, the second lacking shots,
                ' give 2 and 5.
                If prodArray(itemCode.face, i) <> -1 And prodArray(itemCode.eye, i) <> -1 Then
                    targetDeviceCount += prodArray(itemCode.count, i)
                End If

                nowFullCount += prodArray(itemCode.count, i)
            Next
            Return False
        Else
            errorGen("해당 세트 코드에 대한 데이터가 존재하지 않습니다." & vbNewLine)
            Return True
        End If

    End Function

    ''' <summary>
    ''' Returns True on failure. With StartSwitch set, mode 2 with a new order zeroes the totals and
    ''' loads the packing list, and any other case uses setCodeParsing, whose False means failure;
    ''' the panel is then redrawn from prodArray.
    ''' </summary>
    Private Function ListSetting() As Boolean
        Try

            If StartSwitch Then

                If rdbMode2.Checked = True And rdbNew.Checked = True Then
                    nowFullCount = 0
                    targetDeviceCount = 0
                    nowDeviceCount = 0

                    ' PKCodeCheck shows its own error, while for PKCodeSearch the errorOut call is
                    ' made here.
                    If PKCodeCheck() Then
                        Return True
                    End If

                    If PKCodeSearch() Then
                        errorOut("등록오류")
                        Return True
                    End If

                Else
                    If setCodeParsing() = False Then
                        Return True
                    End If
                End If

            End If

            Dim rowTop As Integer = 0

            ' One row of three text boxes per product column, kept in txbArrayList for later
            ' updates.
            ReDim txbArrayList(0 To prodArray.GetLength(1) - 1, 0 To 2)

            ' Existing boxes are disposed first so names such as txbProdName0 can be reused.
            stateTxbClear()

            For pRow As Integer = 0 To prodArray.GetLength(1) - 1 '제품 갯수 만큼 실행
                For CTCount = 0 To 2 'tx컨트롤 갯수만큼

                    Dim dynamTB As New TextBox

                    ' The first row sits 5 pixels from the top and each later row moves down by
                    ' prodInfoHeight plus locplus, once, on its first box; with a height of 40 and
                    ' a gap of 5, row 2 sits at 95.
                    If pRow = 0 Then
                        rowTop = 5 '레이아웃 맞추기
                    Else
                        If CTCount = 0 Then
                            rowTop += prodInfoHeight + locplus
                        End If
                    End If

                    ' The name is the column prefix plus the row number, which is how txbClearFunc
                    ' finds the box again.
                    dynamTB.Name = txbNameSelect(CTCount) & pRow
                    pnProdList.Controls.Add(dynamTB)
                    txbArrayList(pRow, CTCount) = dynamTB

                    With dynamTB
                        .Font = New Font("한컴 고딕", 28, FontStyle.Bold)
                        .Size = New Size(prodInfoWidth(CTCount), prodInfoHeight)
                        .Location = New Point(prodInfoLeft(CTCount), rowTop)

                        ' Box 0 shows prodArray row 1 and box 1 row 2, while box 2 is the counter
                        ' and starts at 0.
                        If CTCount = 0 Or CTCount = 1 Then
                            '이름 또는 코드
                            .Text = prodArray(CTCount + 1, pRow)
                        Else
                            '카운트
                            .Text = "0"
                        End If

                        .ReadOnly = True
                    End With
                    pnProdList.Refresh()

                    ' Row parity sets the background colour.
                    Call txbColorReset(pRow, dynamTB)

                Next

                txbArrayList(pRow, 1).TextAlign = HorizontalAlignment.Center
                txbArrayList(pRow, 2).TextAlign = HorizontalAlignment.Center

            Next

            ' orderCode records which scanned code this list belongs to, and orderSwitch, cleared
            ' by varClear, is set once the list is drawn.
            orderCode = playCode
            orderSwitch = True

            If ckbPrinter.Checked = True Then
                ' With printing on, printSerial restarts at a single slot for the new list.
                ReDim printSerial(0)
            End If

            Return False

        Catch ex As Exception
            errorOut("등록오류")
            errorGen("리스트를 처리하는 도중 오류가 발생하였습니다." & vbNewLine & ex.Message)
            Return True
        End Try
    End Function

    Private Sub txbColorReset(ByVal row As Integer, ByVal setTb As TextBox)

        ' Even rows get Moccasin and odd rows Lavender, so neighbouring products stand apart.
        If row Mod 2 = 0 Then
            setTb.BackColor = Color.Moccasin
        Else
            setTb.BackColor = Color.Lavender
        End If

        setTb.Refresh()

    End Sub

    ''' <summary>
    ''' With API use on, copies prodArray into apiArray cell by cell, except that in row 7 any
    ''' product whose code contains setCodeSort gets 1.
    ''' </summary>
    Private Sub apiBackupData()
        If ckbAPIuse.Checked = True Then
            ReDim apiArray(0 To prodArray.GetLength(0) - 1, 0 To prodArray.GetLength(1) - 1)
            For i As Integer = 0 To prodArray.GetLength(1) - 1
                For j As Integer = 0 To prodArray.GetLength(0) - 1
                    apiArray(j, i) = prodArray(j, i)
                    '패킹 코드 포장으로 디폴트 설정
                    If j = 7 Then
                        If InStr(prodArray(itemCode.code, i), setCodeSort) > 0 Then
                            apiArray(j, i) = 1
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    Private Sub stateTxbClear()
        Dim clearCheck As Boolean = False
        ' The panel is taken to hold only the generated triples, so a third of its controls is the
        ' row count; 6 controls give rows 0 and 1.
        Dim txbCount As Integer = pnProdList.Controls.Count / 3

        If Not (txbCount = 0) Then
            clearCheck = True
        End If

        If clearCheck = True Then
            txbClearFunc(txbCount)
        End If
    End Sub

    Private Sub txbClearFunc(ByVal txbCount As Integer)
        ' Boxes are found by name and disposed from the last row down; disposing a control also
        ' removes it from the panel's Controls collection.
        For i As Integer = txbCount - 1 To 0 Step -1
            pnProdList.Controls(txbNameSelect(0) & i).Dispose()
            pnProdList.Controls(txbNameSelect(1) & i).Dispose()
            pnProdList.Controls(txbNameSelect(2) & i).Dispose()
        Next
    End Sub

    ''' <summary>
    ''' End stops the application at once without running the forms' closing events.
    ''' </summary>
    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        End
    End Sub

    Private Sub btnLoginTest_Click(sender As Object, e As EventArgs) Handles btnLoginTest.Click

        ' Toggles the MES login: while logged out it opens the login dialog and, on OK, turns API
        ' use on; while logged in it logs off and turns it off.
        If loginForm.loginUse = False Then
            loginForm.loginMode = True
            If loginForm.ShowDialog() = DialogResult.OK Then
                If rdbMode2.Checked = False Then '포장모드(1)일 때 리스트 클리어
                    Call stateFormSetting()
                End If
                ckbAPIuse.Checked = True
            End If
        Else
            Call logOff()
            ckbAPIuse.Checked = False
        End If

        ' Focus returns to the scan box either way so the next barcode lands there.
        txbProdSN.Focus()

    End Sub

    Private Sub logOff()
        ' Returns the login button, login flag, user and status label to the logged-out state.
        btnLoginTest.Text = "MES" & vbNewLine & "로그인"
        loginForm.loginUse = False
        userAccess = Nothing
        lbMESid.Text = "OFF"
    End Sub

    Private Sub varDataSetting()

        ' These are the JSON property names mesParsing looks up; "code" and "name" serve several
        ' different objects.
        apiCommand(parsingCode.data) = "data"
        apiCommand(parsingCode.row) = "rows"
        apiCommand(parsingCode.id) = "id"
        apiCommand(parsingCode.itemcount) = "expectedOutCount"
        apiCommand(parsingCode.regDate) = "createdAt"
        apiCommand(parsingCode.account) = "Partner"
        apiCommand(parsingCode.code) = "code"
        apiCommand(parsingCode.name) = "name"
        apiCommand(parsingCode.orderDetail) = "OrderDetail"
        apiCommand(parsingCode.orderSheet) = "OrderSheet"

        apiCommand(parsingCode.ordererCode) = "customerId"
        apiCommand(parsingCode.ordererName) = "receiverName"
        apiCommand(parsingCode.phone) = "receiverPhoneNumber"
        apiCommand(parsingCode.zip) = "receiverZipCode"
        apiCommand(parsingCode.refer) = "description"
        apiCommand(parsingCode.address) = "receiverAddress"
        apiCommand(parsingCode.item) = "Item"
        apiCommand(parsingCode.state) = "state"

        itemCommand(directData.code) = "code"
        itemCommand(directData.name) = "name"
        itemCommand(directData.count) = "expectedOutCount"

        txbNameSelect(0) = "txbProdName"
        txbNameSelect(1) = "txbProdCountB"
        txbNameSelect(2) = "txbProdCountC"

        ' Column layout of each product row: box 0 spans 5 to 715, box 1 starts 3 pixels later at
        ' 718 and ends at 828, where box 2 begins.
        prodInfoWidth(0) = 710
        prodInfoWidth(1) = 110
        prodInfoWidth(2) = 110

        prodInfoLeft(0) = 5
        prodInfoLeft(1) = 718
        prodInfoLeft(2) = 828

        saveCommand(saveList.comport) = "ComportConfig"
        saveCommand(saveList.ckbData) = "CheckConfig"
        saveCommand(saveList.divideCode) = "DivideConfig"
        saveCommand(saveList.print) = "PrintConfig"
        saveCommand(saveList.lastCount) = "CountBackUp"

        ' The option arrays hold the form's controls themselves, so code using them works on the
        ' live controls.
        optionCkb(optionCkbList.weight) = ckbWeight
        optionCkb(optionCkbList.barcode) = chbUseBarcode
        optionCkb(optionCkbList.printer) = ckbPrinter
        optionCkb(optionCkbList.api) = ckbAPIuse

        optionTxb(optionTxbList.comCode) = txbPCNum
        optionTxb(optionTxbList.erpCode) = txbIdenERP
        optionTxb(optionTxbList.mesCode) = txbIdenMES
        optionTxb(optionTxbList.weightPlus) = txbWeightPlus
        optionTxb(optionTxbList.weightMinus) = txbWeightMinus
        optionTxb(optionTxbList.autoCount) = txbAutoCount

        optionprint(printTxbList.name) = txbPrintName
        optionprint(printTxbList.label) = txblabelAd
        optionprint(printTxbList.barcode) = txbBarValue
        optionprint(printTxbList.text) = txbtxtValue
        optionprint(printTxbList.labro) = txblaBro
        optionprint(printTxbList.lazeb) = txblaZeb

        countDBCommand()

    End Sub

    ''' <summary>
    ''' Clears the per-scan state: shrinks prodArray and txbArrayList to one slot and empties the
    ''' codes, totals, apiData up to apiDataList.address and setInfo up to setInfoList.agency.
    ''' </summary>
    Private Sub varClear()
        ReDim prodArray(0 To 0, 0 To 0)
        ReDim txbArrayList(0 To 0, 0 To 0)

        playCode = Nothing
        DBCmd = Nothing
        orderSwitch = False

        typeNum = Nothing
        scanCode = Nothing
        modelNum = Nothing
        weightSum = 0

        nowFullCount = 0
        tgtFullCount = 0

        playCode = Nothing
        invoiceCode = Nothing

        For i As Integer = 0 To apiDataList.address
            apiData(i) = Nothing
        Next

        For i As Integer = 0 To setInfoList.agency
            setInfo(i) = Nothing
        Next

    End Sub

    Private Sub startTxbResult()
        txbResult.Text = "대기중"
        txbResult.BackColor = Color.LemonChiffon

        ' The packing box is reset only in mode 1.
        If rdbMode1.Checked Then
            txbPacking.Text = "패킹 코드"
            txbPacking.BackColor = Color.Azure
        End If

    End Sub

    Private Sub successGen(ByVal outText As String)
        txbResult.Text = outText
        txbResult.BackColor = Color.Green
    End Sub

    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        Call resetPlay()
    End Sub

    ''' <summary>
    ''' Clears everything, and when modeSwitch is on and the main panel is visible, reruns packing
    ''' for packKey before the result box returns to waiting.
    ''' </summary>
    Private Sub resetPlay()
        resetFunc()

        If modeSwitch = True And pnMain.Visible Then
            packingReset()
        End If

        txbResult.Text = "대기중"
        txbResult.BackColor = Color.LemonChiffon

        txbProdSN.Focus()

    End Sub

    Private Sub packingReset()
        ' packingRun works on playCode, so the stored packKey is put back there after varClear
        ' emptied it.
        playCode = packKey

        If packingRun() = False Then
            txbResult.BackColor = Color.Red
            txbResult.Text = "처리실패"
        End If
    End Sub

    Private Sub resetFunc()

        ' varClear empties the arrays first; stateTxbClear counts the panel's controls rather than
        ' the arrays, so it still removes every row.
        varClear()
        stateTxbClear()
        startTxbResult()
        mainClear()
        cartClear()

    End Sub

    Private Sub btnMore_Click(sender As Object, e As EventArgs) Handles btnMore.Click

        ' The count form opens only when loadLocalFile returns True.
        If loadLocalFile() Then
            countForm.ShowDialog()
        End If

    End Sub

    Private Sub countOut()
        ' Product counts come from prodComCount and the gel and ample counts from comComCount.
        txbCount.Text = prodComCount(prodDB.packingCount)
        txbProSet.Text = prodComCount(prodDB.proset)
        txbProFace.Text = prodComCount(prodDB.proface)
        txbProEye.Text = prodComCount(prodDB.proeye)
        txbProBody.Text = prodComCount(prodDB.probody)
        txbLuxSet.Text = prodComCount(prodDB.luxset)
        txbLuxFace.Text = prodComCount(prodDB.luxface)
        txbLuxEye.Text = prodComCount(prodDB.luxeye)
        txbLuxBody.Text = prodComCount(prodDB.luxbody)
        txbMAX.Text = prodComCount(prodDB.maximum)
        txbGel.Text = comComCount(comDB.gel)
        txbAmp.Text = comComCount(comDB.ample)
    End Sub

    Private Sub cartClear()
        ' Resets the cartridge boxes' text and colour, then redraws them.
        carttextReset()
        cartColorReset()
        cartRefresh()
    End Sub

End Class
