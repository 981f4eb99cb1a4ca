' Handles the database and MES side of packing scanned items. codeParsing classifies each scan,
' packingCode_Choice derives a packing code, and dbPackNumCompare, dbPackNumReg and dbRegist
' record that code. orderSave writes the order rows, and mesDataReg sends counts through
' apiRequest_PUT. The functions share form fields rather than parameters: prodArray and apiArray
' (2-D arrays whose first index is an itemCode field and whose second is an item), orderCode,
' invoiceCode, setCodeUse, the DBCmd text, and query results in sqlDataQuery. orderSave, dbRegist,
' dbPackNumReg, setCodeInsert and setCodeDelete return True on success; mesDataReg,
' dbPackNumCompare, prodScanCompare and typeSearch return True on failure or mismatch.
Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

#Region "사용자 정의 함수"
    '전표 데이터 등록
    Private Function orderSave(ByVal choiceNum As String) As Boolean

        ' Writes the order rows for orderCode, one per prodArray column, each stamped with
        ' choiceNum as Packing_Code and release_state 'release'. When modeSwitch is True nothing
        ' is written and True is returned. A failed statement or any exception returns False at
        ' once.
        Try
            ' Zero-padded year-month-day text, stored as Shipment_Date in every branch below.
            Dim nowDate As String = Format(Now, "yyyy") & "-" & Format(Now, "MM") & "-" & Format(Now, "dd")
            Dim inputInvoice As String

            ' An empty invoiceCode becomes the bare SQL keyword NULL; anything else becomes a
            ' quoted, escaped literal. That is why inputInvoice is spliced into the statements
            ' below without quotes of its own.
            If invoiceCode = String.Empty Then
                inputInvoice = "NULL"
            Else
                inputInvoice = "'" & sqlText(invoiceCode) & "'"
            End If
            '테스트용 조건문
            If modeSwitch = False Then
                '로그인을 한 경우
                If loginForm.loginUse And ckbAPIuse.Checked = True Then

                    ' Keeps only the text before the first space of the regData field. With no space, Mid
                    ' gets a length of -1 and throws, which the Catch reports as a failure. A
                    ' second call on an already cut value has no space left.
                    apiData(apiDataList.regData) = Mid(apiData(apiDataList.regData), 1, InStr(apiData(apiDataList.regData), " ") - 1)

                    ' Each column of the second dimension is one scanned item. With zero columns
                    ' no row is inserted and the code goes straight on to the set-code and MES
                    ' steps.
                    For i As Integer = 0 To prodArray.GetLength(1) - 1
                        ' ordererName fills both Orderer_Name and Receiver_Name, and refer is not used.
                        DBCmd = "INSERT INTO " & applyOrderDB & "(DATETIME,Order_Code,DATE,Account_Code,Account_Name,Orderer_Code,Orderer_Name,Receiver_Name,Phone_Number,ZipCode,Address,Shipment_Date,Item_Code,Item_Name,Item_Count,Apply_Face,Apply_Eye,Invoice_Number,Packing_Code,Serial_Number,release_state) " &
                        "VALUE(Now(),'" & sqlText(orderCode) & "','" & sqlText(apiData(apiDataList.regData)) & "','" & sqlText(apiData(apiDataList.accountCode)) & "','" & sqlText(apiData(apiDataList.accountName)) & "','" & sqlText(apiData(apiDataList.ordererCode)) & "','" & sqlText(apiData(apiDataList.ordererName)) & "','" & sqlText(apiData(apiDataList.ordererName)) & "','" & sqlText(apiData(apiDataList.phone)) & "','" & sqlText(apiData(apiDataList.zip)) & "','" & sqlText(apiData(apiDataList.address)) & "','" & nowDate & "','" & sqlText(prodArray(itemCode.code, i)) & "','" & sqlText(prodArray(itemCode.name, i)) & "','" & sqlText(prodArray(itemCode.count, i)) & "','" & sqlText(prodArray(itemCode.face, i)) & "','" & sqlText(prodArray(itemCode.eye, i)) & "'," & inputInvoice & ",'" & sqlText(choiceNum) & "','" & sqlText(prodArray(itemCode.serialNum, i)) & "','release')"

                        ' The first failed insert stops the loop, and rows inserted by earlier
                        ' iterations are not removed here.
                        If DBCommand(DBCmd) = False Then
                            errorOut("등록오류")
                            errorGen("전표 데이터 등록 도중 오류가 발생하였습니다.")
                            Return False
                        End If
                    Next i

                    '세트 코드: 스캔한 시리얼을 세트 행으로 되돌림
                    If setCodeUse = True Then
                        ' Every scanned item with a serial is matched by id against each apiArray
                        ' entry. apiItemReg then copies that item's serials into the matching
                        ' entry, so mesDataReg can send them.
                        For i As Integer = 0 To prodArray.GetLength(1) - 1
                            For a As Integer = 0 To apiArray.GetLength(1) - 1
                                ' For String operands VB treats Nothing as an empty string, so
                                ' items whose serial is Nothing or "" are both skipped.
                                If prodArray(itemCode.serialNum, i) <> Nothing And prodArray(itemCode.id, i) = apiArray(itemCode.id, a) Then
                                    ' Only the "FAIL" result aborts; a leftover serial string
                                    ' returned by apiItemReg is ignored.
                                    If apiItemReg(prodArray(itemCode.serialNum, i), i, a) = "FAIL" Then Return False
                                End If
                            Next a
                        Next i
                    End If

                    ' mesDataReg returns True when MES reports a missing entry, so True here ends
                    ' orderSave with False, after the database rows are already written.
                    If mesDataReg() = True Then
                        Return False
                    End If
                Else
                    '로그인을 하지 않은 경우
                    If setCodeUse = True Then
                        ' setCodeInsert first loads this order's customer fields into defaultData.
                        ' Each item is then inserted when no row exists yet for its Order_Code and
                        ' Item_Code, or updated when one does. Finally setCodeDelete removes the
                        ' PK rows. This branch returns directly, so the plain update loop below is
                        ' skipped.
                        If setCodeInsert() = True Then
                            For i As Integer = 0 To prodArray.GetLength(1) - 1
                                DBCmd = "SELECT COUNT(Order_Code) FROM " & applyOrderDB & " WHERE Order_Code = '" & sqlText(orderCode) & "' AND Item_Code = '" & sqlText(prodArray(itemCode.code, i)) & "'"
                                ' DBQueryScalar returns text, and the literal "False" is taken as
                                ' a failed query.
                                Dim valCount As String = DBQueryScalar(DBCmd)
                                If valCount = "False" Then
                                    errorOut("데이터오류")
                                    errorGen("세트 코드에 대한 데이터를 저장하는 도중 오류가 발생하였습니다.")
                                    Return False
                                End If
                                ' The count text is compared as a number: 0 means the item has no
                                ' row yet and gets a full insert.
                                If valCount = 0 Then
                                    ' The defaultData values are already either quoted literals or
                                    ' NULL (see setCodeInsert), so they go in without extra
                                    ' quotes. Their order follows the column list from DATE
                                    ' through Refer.
                                    DBCmd = "INSERT INTO " & applyOrderDB & "(DATETIME,Order_Code,DATE,Account_Code,Account_Name,Charge_Code,Warehouse,Orderer_Code,Orderer_Name,Country,Receiver_Name,Phone_Number,ZipCode,Address,Refer,Shipment_Date,Item_Code,Item_Name,Item_Count,Apply_Face,Apply_Eye,Invoice_Number,Packing_Code,Serial_Number,release_state) " &
                                    "VALUE(Now(),'" & sqlText(orderCode) & "'," & defaultData(defaultList.regDate) & "," & defaultData(defaultList.accCode) & "," & defaultData(defaultList.accName) & "," & defaultData(defaultList.chrCode) & "," & defaultData(defaultList.warehouse) & "," & defaultData(defaultList.ordCode) & "," & defaultData(defaultList.ordName) & "," & defaultData(defaultList.country) & "," & defaultData(defaultList.recName) & "," & defaultData(defaultList.phone) & "," & defaultData(defaultList.zip) & "," & defaultData(defaultList.address) & "," & defaultData(defaultList.refer) & ",'" & nowDate & "','" & sqlText(prodArray(itemCode.code, i)) & "','" & sqlText(prodArray(itemCode.name, i)) & "','" & sqlText(prodArray(itemCode.count, i)) & "','" & sqlText(prodArray(itemCode.face, i)) & "','" & sqlText(prodArray(itemCode.eye, i)) & "'," & inputInvoice & ",'" & sqlText(choiceNum) & "','" & sqlText(prodArray(itemCode.serialNum, i)) & "','release')"
                                Else
                                    ' An existing row keeps its customer fields; only the count,
                                    ' shipment, invoice, packing, serial and state columns change.
                                    DBCmd = "UPDATE " & applyOrderDB & " SET Shipment_Date = '" & nowDate & "', Item_Count = '" & sqlText(prodArray(itemCode.count, i)) & "', Invoice_Number = " & inputInvoice & ", Packing_Code='" & sqlText(choiceNum) & "',Serial_Number='" & sqlText(prodArray(itemCode.serialNum, i)) & "',release_state='release' WHERE Order_Code = '" & sqlText(orderCode) & "' AND Item_Code = '" & sqlText(prodArray(itemCode.code, i)) & "'"
                                End If
                                If DBCommand(DBCmd) = False Then
                                    errorOut("데이터오류")
                                    errorGen("세트 코드에 대한 데이터를 저장하는 도중 오류가 발생하였습니다.")
                                    Return False
                                End If
                            Next i
                            ' The PK rows are removed only after every component row has been
                            ' written, and the result of this call becomes orderSave's result.
                            If setCodeDelete() = True Then
                                Return True
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    End If
                    ' Without set codes and without login, only existing rows are updated, matched
                    ' on Order_Code and Item_Code. An item that has no row gets no insert here.
                    For i As Integer = 0 To prodArray.GetLength(1) - 1

                        DBCmd = "UPDATE " & applyOrderDB & " SET Shipment_Date = '" & nowDate & "', Invoice_Number = " & inputInvoice & ", Packing_Code='" & sqlText(choiceNum) & "',Serial_Number='" & sqlText(prodArray(itemCode.serialNum, i)) & "',release_state='release' WHERE Order_Code = '" & sqlText(orderCode) & "' AND Item_Code = '" & sqlText(prodArray(itemCode.code, i)) & "'"

                        If DBCommand(DBCmd) = False Then
                            errorOut("등록오류")
                            errorGen("전표 데이터 등록 도중 오류가 발생하였습니다.")
                            Return False
                        End If
                    Next i
                End If
            End If
            ' Also reached when modeSwitch is True, in which case no statement was run.
            Return True
        Catch ex As Exception
            errorOut("등록오류")
            errorGen("오류가 발생하였습니다. ::" & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Nothing becomes an empty string.
    ''' </summary>
    Private Function sqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return String.Empty
        End If
        ' The value is escaped so it can sit inside the single-quoted SQL literals that every
        ' caller builds.
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function

    '세트 코드 입고 후 삭제 함수
    Private Function setCodeDelete() As Boolean
        ' Any Item_Code starting with PK matches, so every such row under this order is deleted in
        ' one statement.
        DBCmd = "DELETE FROM " & applyOrderDB & " WHERE Order_Code = '" & sqlText(orderCode) & "' AND Item_Code LIKE 'PK%'"
        If DBCommand(DBCmd) = True Then
            Return True
        Else
            errorOut("삭제오류")
            errorGen("세트 코드 삭제 도중 오류가 발생하였습니다.")
            Return False
        End If
    End Function
    '세트 코드 입고 전 구매고객 데이터를 입력하는 기능(전표번호에 따른 구매고객 데이터 추출)
    Private Function setCodeInsert() As Boolean

        ' Clears the slots up to defaultList.refer so that values from a previous order cannot
        ' leak into the next insert.
        For i As Integer = 0 To defaultList.refer
            defaultData(i) = String.Empty
        Next i
        ' GROUP BY Order_Code collapses the order to one row of thirteen columns. Value i of that
        ' row fills defaultData(i), so this column order must match the defaultList order used by
        ' the INSERT in orderSave.
        DBCmd = "SELECT DATE,Account_Code,Account_Name,Charge_Code,Warehouse,Orderer_Code,Orderer_Name,Country,Receiver_Name,Phone_Number,ZipCode,Address,Refer FROM " & applyOrderDB & " WHERE Order_Code = '" & sqlText(orderCode) & "' GROUP BY Order_Code"
        If DBQueryReader(DBCmd) = False Then
            errorOut("등록오류")
            errorGen("구매 고객 기본 데이터를 불러오는 도중 오류가 발생하였습니다.")
            Return False
        Else
            ' sqlDataQuery holds the values read by DBQueryReader. Any value beyond
            ' defaultList.refer would go past the slots cleared above.
            For i As Integer = 0 To sqlDataQuery.Length - 1
                ' A value of "0" is stored as SQL NULL; other values are quoted and escaped so
                ' they can be spliced directly.
                If sqlDataQuery(i) = "0" Then
                    defaultData(i) = "NULL"
                Else
                    defaultData(i) = "'" & sqlText(sqlDataQuery(i)) & "'"
                End If
            Next i
            Return True
        End If

    End Function
    'mes에 데이터를 등록하는 기능
    Private Function mesDataReg() As Boolean
        ' Returns True on the first item for which apiRequest_PUT answers "-1", and False once
        ' every item has been sent. PUTs already made are not undone.
        Dim putContent As String
        Dim apiResult As String
        ' With set codes, the apiArray entries filled by apiItemReg are sent; otherwise each
        ' prodArray column is sent with its own type, count, serial and id.
        If setCodeUse = True Then
            For i As Integer = 0 To apiArray.GetLength(1) - 1
                ' Type 0 entries carry serial numbers. For example, count 2 with serial "S1/S2",
                ' when invoiceCode is the text NULL, gives
                ' {"expectedOutCount":2,"serialNumber":"S1/S2"}. The count is inserted without
                ' quotes.
                If apiArray(itemCode.type, i) = 0 Then
                    ' invoiceNumber is left out only when invoiceCode holds the text "NULL"; any
                    ' other value, including an empty one, is sent.
                    If invoiceCode = "NULL" Then
                        putContent = "{""expectedOutCount"":" & apiArray(itemCode.count, i) & "," & """serialNumber"":""" & apiArray(itemCode.serialNum, i) & """}"
                    Else
                        putContent = "{""expectedOutCount"":" & apiArray(itemCode.count, i) & "," & """serialNumber"":""" & apiArray(itemCode.serialNum, i) & """,""invoiceNumber"":""" & invoiceCode & """}"
                    End If
                Else
                    If invoiceCode = "NULL" Then
                        putContent = "{""expectedOutCount"":" & apiArray(itemCode.count, i) & "}"
                    Else
                        putContent = "{""expectedOutCount"":" & apiArray(itemCode.count, i) & ",""invoiceNumber"":""" & invoiceCode & """}"
                    End If
                End If
                ' The item id selects the MES entry. Only the answer "-1" is treated as an error;
                ' any other result string counts as success.
                apiResult = apiRequest_PUT(putContent, apiArray(itemCode.id, i))
                If apiResult = "-1" Then
                    errorOut("MES오류")
                    errorGen("MES에 해당 데이터가 존재하지 않습니다. 확인하여 주십시오.")
                    Return True
                End If
            Next i
        Else
            For i As Integer = 0 To prodArray.GetLength(1) - 1
                If prodArray(itemCode.type, i) = 0 Then
                    If invoiceCode = "NULL" Then
                        putContent = "{""expectedOutCount"":" & prodArray(itemCode.count, i) & "," & """serialNumber"":""" & prodArray(itemCode.serialNum, i) & """}"
                    Else
                        putContent = "{""expectedOutCount"":" & prodArray(itemCode.count, i) & "," & """serialNumber"":""" & prodArray(itemCode.serialNum, i) & """,""invoiceNumber"":""" & invoiceCode & """}"
                    End If
                Else
                    If invoiceCode = "NULL" Then
                        putContent = "{""expectedOutCount"":" & prodArray(itemCode.count, i) & "}"
                    Else
                        putContent = "{""expectedOutCount"":" & prodArray(itemCode.count, i) & ",""invoiceNumber"":""" & invoiceCode & """}"
                    End If
                End If
                ' Same body rules as the set-code branch, applied to prodArray column i.
                apiResult = apiRequest_PUT(putContent, prodArray(itemCode.id, i))
                If apiResult = "-1" Then
                    errorOut("MES오류")
                    errorGen("MES에 해당 데이터가 존재하지 않습니다. 확인하여 주십시오.")
                    Return True
                End If
            Next i
        End If
        Return False
    End Function
    '단일 시리얼 번호를 저장하는 기능
    Private Function apiItemReg(ByVal serStr As String, ByVal chkNum As Short, ByVal apiNum As Short) As String
        ' Copies the '/'-separated serials of prodArray column chkNum into apiArray column apiNum,
        ' taking as many segments as that entry's count. It returns the unconsumed text, or "FAIL"
        ' on an exception. For example, with serStr "A/B/C" and a count of 2, A and B are appended
        ' and "C" is returned. With a count of 3, the last pass appends the whole remainder "C".
        ' With a count of 4, the fourth pass finds no slash and fails. Non-type-0 items are
        ' returned unchanged.
        Try
            If prodArray(itemCode.type, chkNum) = 0 Then
                ' UBound of the split equals the number of slashes, so "A/B/C" gives 2.
                Dim setNum As Short = UBound(Split(serStr, "/", -1), 1)
                apiArray(itemCode.type, apiNum) = 0
                ' Setting the type to 0 above makes mesDataReg send serialNumber for this entry.
                ' The count value sets how many segments are taken.
                For i As Double = 0 To apiArray(itemCode.count, apiNum) - 1
                    If i = setNum Then
                        If apiArray(itemCode.serialNum, apiNum) = String.Empty Then
                            apiArray(itemCode.serialNum, apiNum) = serStr
                        Else
                            apiArray(itemCode.serialNum, apiNum) = apiArray(itemCode.serialNum, apiNum) & "/" & serStr
                        End If
                    Else
                        Dim chkSet As String
                        ' Takes the text before the first slash. With no slash left, Mid receives
                        ' a length of -1 and throws, and the Catch turns this into "FAIL".
                        chkSet = Mid(serStr, 1, InStr(serStr, "/") - 1)
                        ' Drops the consumed segment and its slash, keeping the rest for the next
                        ' pass.
                        serStr = Mid(serStr, InStr(serStr, "/") + 1, serStr.Length)
                        If apiArray(itemCode.serialNum, apiNum) = String.Empty Then
                            apiArray(itemCode.serialNum, apiNum) = chkSet
                        Else
                            apiArray(itemCode.serialNum, apiNum) = apiArray(itemCode.serialNum, apiNum) & "/" & chkSet
                        End If
                    End If
                Next i
            End If
            If serStr = String.Empty Then
                Return String.Empty
            Else
                Return serStr
            End If
        Catch ex As Exception
            errorOut("세트오류")
            errorGen("오류 발생!! :: " & ex.Message)
            Return "FAIL"
        End Try
    End Function

#Region "백업 함수"
    ''' <summary>
    ''' Single-item form of mesDataReg for prodArray column num. It builds the same JSON bodies and
    ''' follows the same rule: True means MES answered "-1".
    ''' </summary>
    Private Function mesDataReg(ByVal num As Short) As Boolean
        Dim putContent As String
        Dim apiResult As String
        If prodArray(itemCode.type, num) = 0 Then
            If invoiceCode = "NULL" Then
                putContent = "{""expectedOutCount"":" & prodArray(itemCode.count, num) & "," & """serialNumber"":""" & prodArray(itemCode.serialNum, num) & """}"
            Else
                putContent = "{""expectedOutCount"":" & prodArray(itemCode.count, num) & "," & """serialNumber"":""" & prodArray(itemCode.serialNum, num) & """,""invoiceNumber"":""" & invoiceCode & """}"
            End If
        Else
            If invoiceCode = "NULL" Then
                putContent = "{""expectedOutCount"":" & prodArray(itemCode.count, num) & "}"
            Else
                putContent = "{""expectedOutCount"":" & prodArray(itemCode.count, num) & ",""invoiceNumber"":""" & invoiceCode & """}"
            End If
        End If
        apiResult = apiRequest_PUT(putContent, prodArray(itemCode.id, num))
        If apiResult = "-1" Then
            errorOut("MES오류")
            errorGen("MES에 해당 데이터가 존재하지 않습니다. 확인하여 주십시오.")
            Return True
        Else
            Return False
        End If
    End Function
#End Region

    'DB에서 패킹번호 존재 확인 기능 
    Private Function dbPackNumCompare(ByVal choiceNum As String) As Boolean
        ' Returns True to block registration when choiceNum already appears as a PackingCode in
        ' applySalesDB. Val turns the count text into a number, for example "2" into 2.
        DBCmd = "SELECT COUNT(PackingCode) FROM " & applySalesDB & " WHERE PackingCode = '" & sqlText(choiceNum) & "'"
        ' A failed query ("False") is refused like a duplicate.
        Dim DBResult As String = DBQueryScalar(DBCmd)
        If DBResult = "False" Or Val(DBResult) > 0 Then
            errorOut("등록오류")
            errorGen("중복된 패킹 코드가 존재합니다.")
            Return True
        Else
            Return False
        End If
    End Function

    'DB에 패킹번호 및 연동 주문번호 등록 기능
    Private Function dbPackNumReg(ByVal choiceNum As String) As Boolean
        ' rdbMode2 records the target weight weightSum and links SaveOrderName through
        ' ConnectPack; the other mode records only the measured weightResult. Both weights are
        ' written as quoted text.
        If rdbMode2.Checked = True Then
            DBCmd = "INSERT INTO " & applySalesDB & "(PackingCode,TargetWeight,ConnectPack) " &
"VALUE('" & sqlText(choiceNum) & "','" & weightSum & "','" & sqlText(SaveOrderName) & "')"
        Else
            DBCmd = "INSERT INTO " & applySalesDB & "(PackingCode,Weight) " &
"VALUE('" & sqlText(choiceNum) & "','" & weightResult & "')"
        End If
        If DBCommand(DBCmd) = False Then
            errorOut("등록오류")
            errorGen("패킹 데이터를 입력하는 과정에서 오류가 발생하였습니다.")
            Return False
        Else
            Return True
        End If
    End Function

    '패킹 압축 진행 시 DB에 데이터를 등록하는 기능
    Private Function dbRegist(ByVal choiceNum As String) As Boolean
        ' Inserts one packing row into applyPackDB (date, 24-hour time, worker, weight), then one
        ' history row per prodArray column into applyHistoryDB. If a history insert fails, the
        ' packing row and any earlier history rows are not removed here.
        Try
            Dim nowDate As String = Format(Now, "yyyy") & "-" & Format(Now, "MM") & "-" & Format(Now, "dd")
            Dim nowTime As String = Format(Now, "HH") & ":" & Format(Now, "mm") & ":" & Format(Now, "ss")
            DBCmd = "INSERT INTO " & applyPackDB &
            "(PackingCode,PackingDate,PackingTime,Worker,Weight) " &
            "VALUE('" & sqlText(choiceNum) & "','" & nowDate & "','" & nowTime & "','" & sqlText(useUserID) & "','" & weightResult & "')"
            If DBCommand(DBCmd) = False Then
                errorOut("등록오류")
                errorGen("초반 데이터를 등록하는 과정에서 오류가 발생하였습니다.")
                Return False
            End If

            ' One history row per scanned item, keeping the full '/'-joined serial text of that
            ' item.
            For i As Integer = 0 To prodArray.GetLength(1) - 1
                DBCmd = "INSERT INTO " & applyHistoryDB &
"(PackingCode,ItemCode,ItemCount,SerialNumber) " &
"VALUE('" & sqlText(choiceNum) & "','" & sqlText(prodArray(itemCode.code, i)) & "','" & sqlText(prodArray(itemCode.count, i)) & "','" & sqlText(prodArray(itemCode.serialNum, i)) & "')"
                If DBCommand(DBCmd) = False Then
                    errorOut("등록오류")
                    errorGen("데이터 내역을 등록하는 과정에서 오류가 발생하였습니다.")
                    Return False
                End If
            Next i

            ' The form shows the packing code only after every insert has succeeded.
            txbPacking.Text = choiceNum
            txbPacking.BackColor = Color.Moccasin
            Return True
        Catch ex As Exception
            errorOut("등록오류")
            errorGen("데이터를 등록하는 과정에서 오류가 발생하였습니다." & vbNewLine & ex.Message)
            Return False
        End Try
    End Function


#Region "data return"
    '패킹번호 설정하는 기능
    Private Function packingCode_Choice() As String
        ' Splits every scanned serial on '/' and keeps the numeric segment with the smallest Val
        ' value. Ties keep the earlier segment, and the original text is kept, so leading zeros
        ' survive. For example, "0012/0007" and "0030" give "0007". That segment is returned only
        ' if its length equals prodCodeLength; otherwise orderCode is returned, and "False" on an
        ' exception.
        Try
            Dim firstNum As String = Nothing
            Dim choiceNum As String = Nothing
            For i As Integer = 0 To prodArray.GetLength(1) - 1
                Dim serialText As String = prodArray(itemCode.serialNum, i)
                If serialText <> Nothing Then
                    ' The inner loop runs once per segment (slash count plus one) and consumes one
                    ' segment each pass.
                    Dim setNum As Short = UBound(Split(serialText, "/", -1), 1)
                    For s As Integer = 0 To setNum
                        If setNum = 0 Then
                            choiceNum = serialText
                        Else
                            ' The last segment has no slash left, so the whole remainder is used.
                            If InStr(serialText, "/") > 0 Then
                                choiceNum = Mid(serialText, 1, InStr(serialText, "/") - 1)
                                serialText = Mid(serialText, InStr(serialText, "/") + 1, serialText.Length)
                            Else
                                choiceNum = serialText
                            End If
                        End If
                        ' Non-numeric segments never become a candidate, so a serial made only of
                        ' text leaves firstNum untouched.
                        If firstNum <> Nothing Then
                            If IsNumeric(choiceNum) = True Then
                                If Val(firstNum) > Val(choiceNum) Then
                                    firstNum = choiceNum
                                End If
                            End If
                        Else
                            If IsNumeric(choiceNum) = True Then
                                firstNum = choiceNum
                            End If
                        End If
                    Next s
                End If
            Next i
            ' With no numeric segment at all, the order code serves as the packing code.
            If firstNum = Nothing Then
                Return orderCode
            End If
            ' A candidate of the wrong length is not used; the order code is returned instead of
            ' trying the next smallest value.
            If firstNum.Length = prodCodeLength Then
                Return firstNum
            Else
                Return orderCode
            End If
        Catch ex As Exception
            errorOut("등록오류")
            errorGen("패킹 번호를 선정하는 과정에서 문제가 발생하였습니다." & vbNewLine & ex.Message)
            Return "False"
        End Try
    End Function

    '선택한 묶음 상품에 대한 구성품 리스트를 추출하는 기능
    Private Function comCodeSearch() As String
        Try
            Dim comList As String = Nothing
            ' Joins every component ItemCode stored for the scanned barcode into one '/'-separated
            ' string. It returns "False" when the read fails, and Nothing when sqlDataQuery is
            ' empty.
            DBCmd = "SELECT ItemCode FROM " & applyClistDB & " WHERE Barcode = '" & sqlText(playCode) & "'"
            If DBQueryReader(DBCmd) = False Then
                errorOut("등록오류")
                errorGen("해당 품목에 대한 데이터가 존재하지 않습니다. 바코드를 확인하여 주십시오.")
                Return "False"
            Else
                ' Values are appended in the order they were read, for example "C1", "C2" giving
                ' "C1/C2".
                For i As Integer = 0 To sqlDataQuery.Length - 1
                    If comList = Nothing Then
                        comList = sqlDataQuery(i)
                    Else
                        comList = comList & "/" & sqlDataQuery(i)
                    End If
                Next i
            End If
            Return comList
        Catch ex As Exception
            errorOut("등록오류")
            errorGen("제품 리스트를 설정하는 과정에서 오류가 발생하였습니다." & vbNewLine & ex.Message)
            Return "False"
        End Try
    End Function
#End Region

    '스캔한 제품의 색상을 비교하는 함수
    Private Function prodScanCompare(ByVal prodNum As Short) As Boolean
        ' True signals a mismatch: either the face or the eye value of the item differs from
        ' setFace or setEye. False requires both to match.
        If prodArray(itemCode.face, prodNum) = setFace And prodArray(itemCode.eye, prodNum) = setEye Then
            Return False
        Else
            Return True
        End If
    End Function

    '스캔하는 코드에 대한 검증 및 구분하는 기능
    Private Function codeParsing() As String
        ' Sorts playCode by length first, then by content. Long codes are orders, and their ERP or
        ' MES marker picks the result. Shorter codes are item scans, which are accepted only while
        ' orderSwitch is set. Otherwise only packKey passes. Any exception, such as a Nothing
        ' playCode, returns "-1".
        Try
            ' Codes of at least stateLength start a new order: setCodeUse is cleared here, even
            ' when MODEERROR is returned next.
            If playCode.Length >= stateLength Then
                setCodeUse = False
                ' With modeSwitch on and rdbMode2 chosen, an order scan is refused while rdbBef is
                ' checked.
                If modeSwitch = True And rdbMode2.Checked = True Then
                    If rdbBef.Checked = True Then
                        Return "MODEERROR"
                    End If
                End If
                ' The running count is reset for the new order, and again below when a packing key
                ' is scanned.
                nowFullCount = 0
                ' The ERP marker is tested first, so a code containing both markers is treated as
                ' ERP.
                If InStr(1, playCode, codeState(codeStateList.ERP)) > 0 Then
                    Return "ERPORDER"
                ElseIf InStr(1, playCode, codeState(codeStateList.MES)) > 0 Then
                    Return "MESORDER"
                Else
                    Return "NONORDER"
                End If
            Else
                If orderSwitch = True Then
                    ' An exact prodCodeLength match is tested first, so it wins even when that
                    ' length also exceeds comCodeLength.
                    If playCode.Length = prodCodeLength Then
                        Return "PRODSCAN"
                    ElseIf playCode.Length > comCodeLength Then
                        Return "COMSCAN"
                    Else
                        Return "LENGTHERROR"
                    End If
                ElseIf playCode = packKey Then
                    nowFullCount = 0
                    Return "PACKING"
                Else
                    Return "STATEERROR"
                End If
            End If
        Catch ex As Exception
            Return "-1"
        End Try
    End Function

#Region "디버그 함수"
    '데이터 확인 기능
    Private Function searchData() As Boolean
        ' Clears the setInfo slots up to prodCode, then requires serialSearch to succeed. Each
        ' serial slot that is not "NULL" must pass shotSearch (True means passed) and then
        ' typeSearch (True means failed). The first problem returns False without filling the text
        ' boxes.
        For i As Integer = 0 To setInfoList.prodCode
            setInfo(i) = Nothing
        Next i

        If serialSearch() = True Then
            For i As Integer = 0 To setInfoList.botSerial
                If setInfo(i) <> "NULL" Then
                    If shotSearch(i) = True Then
                        If typeSearch(i) = True Then
                            Return False
                        End If
                    Else
                        Return False
                    End If
                Else
                    ' A missing serial also marks the slot three positions later as "NULL", which
                    ' relies on each shot slot sitting three indices after its serial slot.
                    setInfo(i + 3) = "NULL"
                End If
            Next i
            setInfoOut()
            Return True
        End If
        Return False
    End Function
    '데이터 출력 기능
    Private Sub setInfoOut()
        ' A full set of three serials fills the M-prefixed boxes; otherwise the top, mid and
        ' bottom slots go to the C-prefixed face, eye and body boxes.
        If setInfo(setInfoList.topSerial) <> "NULL" And setInfo(setInfoList.midSerial) <> "NULL" And setInfo(setInfoList.botSerial) <> "NULL" Then
            txbMdevSN.Text = setInfo(setInfoList.topSerial)
            txbMfaceSN.Text = setInfo(setInfoList.midSerial)
            txbMeyeSN.Text = setInfo(setInfoList.botSerial)
            txbMdevShot.Text = setInfo(setInfoList.topshot)
            txbMfaceShot.Text = setInfo(setInfoList.midshot)
            txbMeyeShot.Text = setInfo(setInfoList.botshot)
            txbMmodel.Text = setInfo(setInfoList.model)
            txbMnt.Text = setInfo(setInfoList.abroad)
            txbMagent.Text = setInfo(setInfoList.agency)
        Else
            txbCfaceSN.Text = setInfo(setInfoList.topSerial)
            txbCeyeSN.Text = setInfo(setInfoList.midSerial)
            txbCbodySN.Text = setInfo(setInfoList.botSerial)
            txbCfaceShot.Text = setInfo(setInfoList.topshot)
            txbCeyeShot.Text = setInfo(setInfoList.midshot)
            txbCbodyShot.Text = setInfo(setInfoList.botshot)
            txbCmodel.Text = setInfo(setInfoList.model)
            txbCnt.Text = setInfo(setInfoList.abroad)
            txbCagent.Text = setInfo(setInfoList.agency)
        End If
    End Sub
    '데이터 비교 기능
    Private Function typeSearch(ByVal type As Short) As Boolean
        ' Looks up the serial in slot type and checks that its model, abroad and agency values
        ' agree with earlier lookups; True reports an error. For a full set, slot 0 is read from
        ' applyDivDB and the other slots from applyCartDB.
        If setInfo(setInfoList.topSerial) <> "NULL" And setInfo(setInfoList.midSerial) <> "NULL" And setInfo(setInfoList.botSerial) <> "NULL" Then
            If type = 0 Then
                DBCmd = "SELECT Model,Abroad,Agency FROM " & applyDivDB & " WHERE Product_SN = '" & sqlText(setInfo(type)) & "'"
            Else
                DBCmd = "SELECT Ct_Model,Ct_Abroad,Ct_Agency FROM " & applyCartDB & " WHERE Product_SN = '" & sqlText(setInfo(type)) & "'"
            End If
        Else
            ' For an incomplete set, TDUseCompare chooses between applyCartDB and applyNonTDDB.
            If TDUseCompare = True Then
                DBCmd = "SELECT Ct_Model,Ct_Abroad,Ct_Agency FROM " & applyCartDB & " WHERE Product_SN = '" & sqlText(setInfo(type)) & "'"
            Else
                DBCmd = "SELECT Ct_Model,Ct_Abroad,Ct_Agency FROM " & applyNonTDDB & " WHERE Product_SN = '" & sqlText(setInfo(type)) & "'"
            End If
        End If
        If DBQueryReader(DBCmd) = False Then
            errorOut("등록오류")
            errorGen("시리얼 번호 중 존재하지 않는 번호가 존재합니다. (" & setInfo(type) & ")")
            Return True
        Else
            ' Exactly three values means one row was found; any other count is reported as
            ' duplicate data.
            If sqlDataQuery.Length = 3 Then
                ' When all three fields are still Nothing, this is the first lookup, and its
                ' values become the reference for the remaining slots.
                If setInfo(setInfoList.model) = Nothing And setInfo(setInfoList.abroad) = Nothing And setInfo(setInfoList.agency) = Nothing Then
                    setInfo(setInfoList.model) = sqlDataQuery(0)
                    setInfo(setInfoList.abroad) = sqlDataQuery(1)
                    setInfo(setInfoList.agency) = sqlDataQuery(2)
                    Return False
                Else
                    ' Later slots must match all three stored values exactly; any single
                    ' difference fails the set.
                    If setInfo(setInfoList.model) = sqlDataQuery(0) And setInfo(setInfoList.abroad) = sqlDataQuery(1) And setInfo(setInfoList.agency) = sqlDataQuery(2) Then
                        Return False
                    Else
                        errorOut("등록오류")
                        errorGen("모델, 국가번호, 대리점 번호 중 하나가 일치하지 않습니다. (" & setInfo(type) & ")")
                        Return True
                    End If
                End If
            Else
                errorOut("등록오류")
                errorGen("시리얼 번호 중 중복된 데이터가 존재합니다. (" & setInfo(type) & ")")
                Return True
            End If
        End If
    End Function
#End Region
#End Region
End Class
