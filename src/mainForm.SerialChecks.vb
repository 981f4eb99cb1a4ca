' Checks the code in playCode before it is packed. The checks cover whether it is already packed
' or ordered, which product code its barcode maps to, and which scanned items match the expected
' face and eye shot counts. serialPackCompare takes the model and type from the first two
' characters of playCode and stores them in modelNum and typeNum, which the fallback in
' shotComparison reads later. Results pass through shared form fields such as DBCmd, setInfo,
' prodArray, scanCode, autoCount, setFace and setEye rather than through return values. The return
' conventions differ: serialPackCompare, serialOrderCompare and shotCompare return True on
' success, while packingSetting, comCodeCompare and shotComparison return True on failure. Every
' failure is reported through errorOut and errorGen before the method returns, except the unknown
' model/type fallback in shotComparison.
Imports MySql.Data.MySqlClient
Imports System.IO.Ports

Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when no packed record already contains playCode, or when the operator agrees to
    ''' delete the duplicate. It returns False for an unknown model or type, a failed query, or a
    ''' duplicate that was not deleted.
    ''' </summary>
    Private Function serialPackCompare() As Boolean
        ' Mid is 1-based, so playCode "13ABC" gives modelNum "1" and typeNum "3". The Select
        ' blocks below compare these strings to modelList members and to integers through implicit
        ' conversion.
        modelNum = Mid(playCode, 1, 1)
        typeNum = Mid(playCode, 2, 1)

        Dim SearchContent As String

        ' The checkbox decides where the column to search comes from: prodPackCommand, or the
        ' fixed column names in the Else branch. Both branches accept the same model/type pairs,
        ' so a new type must be added to both.
        If ckbNEWDB.Checked Then
            Select Case modelNum
                Case modelList.PRO
                    ' TDUseCompare is a shared flag left for later steps. It is True for every
                    ' model here except ALTO and unknown models.
                    TDUseCompare = True

                    Select Case typeNum
                        Case 0 '본품
                            SearchContent = prodPackCommand(prodDB.proset)
                        Case 1 '페이스플러스
                            SearchContent = prodPackCommand(prodDB.proface)
                        Case 2 '아이플러스
                            SearchContent = prodPackCommand(prodDB.proeye)
                        Case 3 '바디플러스
                            SearchContent = prodPackCommand(prodDB.probody)
                        Case Else 'ERROR
                            errorOut("등록오류")
                            errorGen("존재하지 않는 타입 번호입니다.")
                            Return False
                    End Select

                Case modelList.LUX
                    TDUseCompare = True

                    Select Case typeNum
                        Case 0 '본품숙련
                            SearchContent = prodPackCommand(prodDB.luxset)
                        Case 1 '페이스플러스숙련
                            SearchContent = prodPackCommand(prodDB.luxface)
                        Case 2 '아이플러스숙련
                            SearchContent = prodPackCommand(prodDB.luxeye)
                        Case 3 '바디플러스숙련
                            SearchContent = prodPackCommand(prodDB.luxbody)
                        Case Else 'ERROR
                            errorOut("등록오류")
                            errorGen("존재하지 않는 타입 번호입니다.")
                            Return False
                    End Select
                Case modelList.MAXIMUM
                    TDUseCompare = True

                    Select Case typeNum
                        Case 0 '맥스
                            ' MAXIMUM types 0 and 1 resolve to the same entry, so both types are
                            ' checked for duplicates in one column.
                            SearchContent = prodPackCommand(prodDB.maximum)
                        Case 1 '맥스 소트
                            SearchContent = prodPackCommand(prodDB.maximum)
                        Case Else 'ERROR
                            errorOut("등록오류")
                            errorGen("존재하지 않는 타입 번호입니다.")
                            Return False
                    End Select
                Case modelList.ALPHA
                    TDUseCompare = True

                    Select Case typeNum
                        Case 0 '얼파 셋트
                            SearchContent = prodPackCommand(prodDB.alphaSet)
                        Case 1 '얼파 페이스
                            SearchContent = prodPackCommand(prodDB.alphaFace)
                        Case 2 '얼파 아이
                            SearchContent = prodPackCommand(prodDB.alphaEye)
                        Case 3 '얼파 바디
                            SearchContent = prodPackCommand(prodDB.alphaBody)
                        Case Else 'ERROR
                            errorOut("등록오류")
                            errorGen("존재하지 않는 타입 번호입니다.")
                            Return False
                    End Select
                Case modelList.ALTO
                    TDUseCompare = False

                    Select Case typeNum
                        Case 0 '알토
                            SearchContent = prodPackCommand(prodDB.alto)
                        Case Else 'ERROR
                            errorOut("등록오류")
                            errorGen("존재하지 않는 타입 번호입니다.")
                            Return False
                    End Select

                Case modelList.EFFECT
                    TDUseCompare = True
                    Select Case typeNum
                        ' EFFECT accepts only type 0 and type 3; types 1 and 2 fall into the error
                        ' case.
                        Case 0 '이펙트
                            SearchContent = prodPackCommand(prodDB.effect)
                        Case 3 '이펙트 v3
                            SearchContent = prodPackCommand(prodDB.effectv3)
                        Case Else 'ERROR
                            errorOut("등록오류")
                            errorGen("존재하지 않는 타입 번호입니다.")
                            Return False
                    End Select

                ' An unknown model also clears TDUseCompare, so later steps do not act on the
                ' value left by a previous code.
                Case Else
                    TDUseCompare = False
                    errorOut("등록오류")
                    errorGen("존재하지 않는 모델 번호입니다.")
                    Return False
            End Select
        Else
            Select Case modelNum
                Case modelList.PRO
                    TDUseCompare = True

                    Select Case typeNum
                        Case 0 '본품+
                            SearchContent = "Main_Product_SN"
                        Case 1 '페이스플러스

                            SearchContent = "Pro_Face_Serial"

                        Case 2 '아이플러스

                            SearchContent = "Pro_Eye_Serial"

                        Case 3 '바디플러스

                            SearchContent = "Pro_Body_Serial"

                        Case Else 'ERROR
                            errorOut("등록오류")
                            errorGen("존재하지 않는 타입 번호입니다.")
                            Return False
                    End Select

                Case modelList.LUX
                    TDUseCompare = True

                    Select Case typeNum
                        Case 0 '본품
                            ' PRO and LUX type 0 both search Main_Product_SN, so their main units
                            ' share one column in this branch.
                            SearchContent = "Main_Product_SN"
                        Case 1 '페이스플러스

                            SearchContent = "Lux_Face_Serial"

                        Case 2 '아이플러스

                            SearchContent = "Lux_Eye_Serial"

                        Case 3 '바디플러스

                            SearchContent = "Lux_Body_Serial"

                        Case Else 'ERROR
                            errorOut("등록오류")
                            errorGen("존재하지 않는 타입 번호입니다.")
                            Return False
                    End Select
                Case modelList.MAXIMUM
                    TDUseCompare = True

                    Select Case typeNum
                        Case 0 '맥스
                            SearchContent = "MAXIMUM_SN"
                        Case 1 '맥스 아이
                            SearchContent = "MAXIMUM_SN"
                        Case Else 'ERROR
                            errorOut("등록오류")
                            errorGen("존재하지 않는 타입 번호입니다.")
                            Return False
                    End Select
                Case modelList.ALPHA
                    TDUseCompare = True

                    Select Case typeNum
                        Case 0 '알파 셋트
                            SearchContent = "Alpha_Set_Serial"
                        Case 1 '알파 페이스
                            SearchContent = "Alpha_Face_Serial"
                        Case 2 '알파 아이
                            SearchContent = "Alpha_Eye_Serial"
                        Case 3 '알파 바디
                            SearchContent = "Alpha_Body_Serial"
                        Case Else 'ERROR
                            errorOut("등록오류")
                            errorGen("존재하지 않는 타입 번호입니다.")
                            Return False
                    End Select
                Case modelList.ALTO
                    TDUseCompare = False

                    Select Case typeNum
                        Case 0 '알토
                            SearchContent = "Alto_Serial"
                        Case Else 'ERROR
                            errorOut("등록오류")
                            errorGen("존재하지 않는 타입 번호입니다.")
                            Return False
                    End Select
                Case modelList.EFFECT
                    TDUseCompare = True

                    Select Case typeNum

                        Case 0 '이펙트
                            SearchContent = "Effect_Serial"
                        Case 3 '이펙트v3
                            SearchContent = "EffectV3_Serial"
                        Case Else 'ERROR
                            errorOut("등록오류")
                            errorGen("존재하지 않는 타입 번호입니다.")
                            Return False
                    End Select
                Case Else
                    TDUseCompare = False
                    errorOut("등록오류")
                    errorGen("존재하지 않는 모델 번호입니다.")
                    Return False
            End Select
        End If

        '포장에 등록된지 확인
        DBCmd = "SELECT COUNT(" & SearchContent & ") FROM " & applySalesDB &
                " WHERE " & SearchContent & " LIKE '%" & Replace(playCode, "'", "''") & "%' AND PackingCode NOT LIKE 'null_%'"

        ' The query counts rows whose chosen column contains playCode anywhere, because of the
        ' wildcards on both sides. It skips rows whose PackingCode is "null" followed by at least
        ' one character, since "_" is a single-character wildcard. DBQueryScalar returns text, so
        ' the test is a string comparison: "2" > "0" passes. A "False" result means the query
        ' failed and is handled like a duplicate. The query runs a second time when the first test
        ' fails.
        If DBQueryScalar(DBCmd) > "0" Or DBQueryScalar(DBCmd) = "False" Then
            ' Deleting the duplicate is offered only in this mode combination; in every other case
            ' a duplicate is a hard error.
            If rdbMode2.Checked And rdbAuto1.Created Then
                If MsgBox("중복된 데이터가 존재합니다. 해당 바코드 데이터를 삭제하시겠습니까?",
                          MsgBoxStyle.OkCancel + MsgBoxStyle.Exclamation) = MsgBoxResult.Ok Then

                    ' Runs only after the operator confirms with OK, and receives the same
                    ' playCode that matched the existing record.
                    failDataReset(playCode)

                    ' In new-order mode the counters are rebuilt from the rows linked to
                    ' SaveOrderName, not adjusted by one.
                    If rdbNew.Checked Then
                        '작업수량, 잔여수량 카운트 업데이트
                        DBCmd = "SELECT COUNT(NUMBER) FROM " & applySalesDB &
                            " WHERE ConnectPack = '" & Replace(SaveOrderName, "'", "''") & "'"
                        Dim dbVal As String = DBQueryScalar(DBCmd)

                        If dbVal = "False" Then
                            errorOut("DB오류")
                            errorGen("작업 수량을 확인할 수 없습니다.")
                            Return False
                        End If

                        Dim updtCnt As Integer = Val(dbVal)

                        WorkUpdate(dbVal)
                        ' The remaining count is the requested total minus the recount. For
                        ' example, RequestCount 100 and dbVal "37" pass 63 to LeftOverUpdate.
                        LeftOverUpdate(RequestCount - dbVal)
                    Else
                        ' Outside new-order mode the automatic counter simply advances and is
                        ' shown in txbPacking.
                        autoCount += 1

                        txbPacking.Text = autoCount
                    End If

                    ' After the duplicate is removed, the code counts as accepted and the caller
                    ' continues with it.
                    Return True

                Else
                    errorOut("등록오류")
                    errorGen("이미 포장된 제품입니다. 번호를 확인하여 주십시오.")
                    Return False
                End If
            Else
                errorOut("등록오류")
                errorGen("이미 포장된 제품입니다. 번호를 확인하여 주십시오.")
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns True only when no order row has a Serial_Number containing playCode. A match or a
    ''' failed query ("False") returns False, using the same string comparison as the packing check.
    ''' It reports no error itself, so the caller must explain a False result.
    ''' </summary>
    Private Function serialOrderCompare() As Boolean
        DBCmd = "SELECT COUNT(Order_Code) FROM " &
                applyOrderDB & " WHERE Serial_Number like '%" & Replace(playCode, "'", "''") & "%'"

        Dim regFlag As String = DBQueryScalar(DBCmd)

        If regFlag > "0" Or regFlag = "False" Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Loads the item rows of the selected packing set from dgvEvent into prodArray. The return is
    ''' inverted: False means at least one row was loaded, and True means none matched and an error
    ''' was shown.
    ''' </summary>
    Private Function packingSetting() As Boolean
        Dim i As Integer = 0
        Dim rowFound As Boolean = False


        '해당 설정에 따른 프로딕 세팅
        Dim packingSetCode As String = cboPacking.SelectedItem

        ' The array is laid out as (field, row) because ReDim Preserve can resize only the last
        ' dimension, which lets the row count grow below.
        ReDim prodArray(9, i)

        ' The loop stops one row before the end, so the grid's last row is never read.
        For t = 0 To dgvEvent.Rows.Count - 2
            ' A row belongs to the set only when column 1 equals the selected packing code
            ' exactly.
            If dgvEvent.Rows(t).Cells(1).Value = packingSetCode Then
                ReDim Preserve prodArray(9, i)

                ' countReset makes this a one-time step: autoCount is seeded from column 9 of the
                ' first matching row, then the flag is cleared.
                If countReset Then
                    autoCount = dgvEvent.Rows(t).Cells(9).Value

                    countReset = False
                End If

                ' Columns 2 to 6 go to prodArray fields 0 to 4. Column 7 goes to the prodCode
                ' field and column 8 to the type field.
                For y = 2 To 8
                    If y = 8 Then
                        prodArray(itemCode.type, i) = dgvEvent.Rows(t).Cells(y).Value
                    ElseIf y = 7 Then
                        prodArray(itemCode.prodCode, i) = dgvEvent.Rows(t).Cells(y).Value
                    Else
                        prodArray(y - 2, i) = dgvEvent.Rows(t).Cells(y).Value

                        If y = 4 Then
                            ' Column 4 of each matching row is added to nowFullCount. Nothing here
                            ' resets it, so the total builds on whatever value it already held.
                            nowFullCount += dgvEvent.Rows(t).Cells(y).Value
                        End If
                    End If
                Next
                ' i is both the next row index and, after the loop, the number of matching rows.
                i += 1
                rowFound = True
            End If
        Next

        If rowFound Then
            Return False
        Else
            errorOut("등록오류")
            errorGen("패킹하기 위한 데이터를 불러오지 못했습니다. 설정창에서 확인하여 주십시오.")
            Return True
        End If
    End Function

    ''' <summary>
    ''' The return is inverted: False means setInfo's prodCode slot now holds the product code for
    ''' the barcode.
    ''' </summary>
    Private Function comCodeCompare() As Boolean
        Dim comCode As String = Nothing

        ' The slot is cleared first so that a failed lookup cannot leave the previous barcode's
        ' product code behind.
        setInfo(setInfoList.prodCode) = Nothing

        DBCmd = "SELECT ProdCode FROM " &
                applyClistDB & " WHERE Barcode = '" & Replace(playCode, "'", "''") & "'"
        ' The barcode must match exactly here, unlike the LIKE searches above. When DBQueryReader
        ' succeeds, the values are read from sqlDataQuery.
        If DBQueryReader(DBCmd) Then
            For q = 0 To sqlDataQuery.Length - 1
                ' In VB a string compared with Nothing using = is also equal when it is empty. An
                ' empty ProdCode therefore counts as unset and is replaced by the next value.
                If comCode = Nothing Then
                    comCode = sqlDataQuery(q)
                Else
                    ' If several rows share the barcode, they must all give the same product code.
                    ' One differing value fails the whole lookup.
                    If comCode <> sqlDataQuery(q) Then
                        errorOut("등록오류")
                        errorGen("제품 데이터가 서로 맞지 않습니다. 관리자에게 문의하여 주십시오.")

                        Return True
                    End If
                End If
            Next

            ' A successful query that yields no non-empty code is treated the same as an
            ' unregistered barcode.
            If comCode <> Nothing Then
                setInfo(setInfoList.prodCode) = comCode

                Return False
            Else
                errorOut("등록오류")
                errorGen("등록되지 않은 제품입니다. 관리자에게 제품 등록을 문의하여 주십시오.")

                Return True
            End If

        Else
            errorOut("등록오류")
            errorGen("등록되지 않은 제품입니다. 관리자에게 제품 등록을 문의하여 주십시오.")

            Return True
        End If
    End Function

    ''' <summary>
    ''' Finds the scanned items whose face and eye shot counts match the expected values, with up to
    ''' two attempts. It returns True on failure and False once scanCode holds at least one match,
    ''' which is the opposite of shotCompare.
    ''' </summary>
    Private Function shotComparison() As Boolean

        Dim i As Integer = 0
        Dim shotCheck As Boolean = False
        Dim shotNum As Short = 0

        setFace = 0
        setEye = 0
        Dim runSetFace As Integer = 0
        Dim runSetEye As Integer = 0
        ' scanCode is reset to a single empty slot. An empty first slot after the scans is taken
        ' to mean that nothing matched.
        ReDim scanCode(0)

        ' The first pass uses the shot counts stored in setInfo. If nothing matches, the second
        ' pass uses fixed defaults for the model and type.
        Do
            If shotCheck = False Then
                ' When all three serials are set, face comes from midshot and eye from botshot.
                ' Otherwise the first non-"NULL" serial decides: top gives face from topshot, mid
                ' gives eye from midshot, bot gives face from botshot. For example, top "NULL",
                ' mid set and bot "NULL" gives face 0 and eye equal to midshot.
                If setInfo(setInfoList.topSerial) <> "NULL" And'메인 제품은
                    setInfo(setInfoList.midSerial) <> "NULL" And'해당 포장 제품은
                    setInfo(setInfoList.botSerial) <> "NULL" Then'해당 세트는
                    setFace = setInfo(setInfoList.midshot)
                    setEye = setInfo(setInfoList.botshot)
                Else
                    If setInfo(setInfoList.topSerial) <> "NULL" Then'메인 제품은
                        setFace = setInfo(setInfoList.topshot)
                        setEye = "0"
                    ElseIf setInfo(setInfoList.midSerial) <> "NULL" Then'해당 포장 제품은
                        setFace = "0"
                        setEye = setInfo(setInfoList.midshot)
                    ElseIf setInfo(setInfoList.botSerial) <> "NULL" Then'해당 세트는
                        setFace = setInfo(setInfoList.botshot)
                        setEye = "0"
                    Else
                        setFace = "0"
                        setEye = "0"
                    End If
                End If
                runSetFace = setFace
                runSetEye = setEye
            Else
                ' The defaults depend on modelNum and typeNum from serialPackCompare. For example,
                ' PRO type 0 expects face 6000 and eye 60000.
                Select Case modelNum
                    Case modelList.PRO
                        Select Case typeNum
                            Case 0
                                runSetFace = 6000
                                runSetEye = 60000
                            Case 1
                                runSetFace = 6000
                                runSetEye = 0
                            Case 2
                                runSetFace = 0
                                runSetEye = 60000
                            Case 3
                                runSetFace = 30000
                                runSetEye = 0
                            Case Else
                                ' An unknown model or type ends the check as a failure without
                                ' showing an error message.
                                Return True
                        End Select
                    Case modelList.LUX
                        Select Case typeNum
                            Case 0
                                runSetFace = 3000
                                runSetEye = 30000
                            Case 1
                                runSetFace = 3000
                                runSetEye = 0
                            Case 2
                                runSetFace = 0
                                runSetEye = 30000
                            Case 3
                                runSetFace = 20000
                                runSetEye = 0
                            Case Else
                                Return True
                        End Select
                    Case modelList.MAXIMUM
                        Select Case typeNum
                            Case 0
                                runSetFace = 0
                                runSetEye = 0
                            Case 1
                                runSetFace = 0
                                runSetEye = 0
                            Case Else
                                Return True
                        End Select
                    Case modelList.ALPHA
                        Select Case typeNum
                            Case 0
                                runSetFace = 20000
                                runSetEye = 200000
                            Case 1
                                runSetFace = 20000
                                runSetEye = 0
                            Case 2
                                runSetFace = 0
                                runSetEye = 200000
                            Case 3
                                runSetFace = 30000
                                runSetEye = 0
                            Case Else
                                Return True
                        End Select

                    Case Else
                        Return True
                End Select
            End If

            ' Every ScanArray column is tested, so all matching items are passed to runShotFunc,
            ' not just the first.
            For y = 0 To ScanArray.GetLength(1) - 1
                If ScanArray(scanList.faceshot, y) = runSetFace And
                ScanArray(scanList.eyeshot, y) = runSetEye Then

                    ' runShotFunc receives the column and the running index and returns the next
                    ' index. A return of -1 is treated as a failure and ends the check at once.
                    i = runShotFunc(y, i)

                    shotCheck = True
                End If

                If i = -1 Then
                    errorOut("등록오류")
                    errorGen("샷 수 확인 중 오류가 발생하였습니다.")
                    Return True
                End If
            Next

            ' A match on the first pass skips the fallback. After the second pass shotNum reaches
            ' 2 and the loop ends either way.
            If shotCheck = True Then Exit Do

            shotCheck = True
            shotNum += 1
        Loop While shotNum < 2

        If scanCode(0) = Nothing Then
            errorOut("등록오류")
            errorGen("해당 샷 수와 맞는 제품 데이터가 존재하지 않습니다.")
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Single-pass version of the shot check. It derives the expected counts from setInfo the same
    ''' way, with no fixed fallback, and returns True on success and False on failure.
    ''' </summary>
    Private Function shotCompare() As Boolean

        Dim i As Integer = 0
        Dim shotCheck As Boolean = False

        setFace = 0
        setEye = 0

        ReDim scanCode(0)

        If setInfo(setInfoList.topSerial) <> "NULL" And'메인 제품은
            setInfo(setInfoList.midSerial) <> "NULL" And'해당 포장 제품은
            setInfo(setInfoList.botSerial) <> "NULL" Then'해당 세트는
            setFace = setInfo(setInfoList.midshot)
            setEye = setInfo(setInfoList.botshot)
        Else
            If setInfo(setInfoList.topSerial) <> "NULL" Then'메인 제품은
                setFace = setInfo(setInfoList.topshot)
                setEye = "0"
            ElseIf setInfo(setInfoList.midSerial) <> "NULL" Then'해당 포장 제품은
                setFace = "0"
                setEye = setInfo(setInfoList.midshot)
            ElseIf setInfo(setInfoList.botSerial) <> "NULL" Then'해당 세트는
                setFace = setInfo(setInfoList.botshot)
                setEye = "0"
            Else
                setFace = "0"
                setEye = "0"
            End If
        End If

        ' Each column whose face and eye counts both equal the expected values is passed to
        ' runShotFunc. Columns that do not match are skipped.
        For k = 0 To ScanArray.GetLength(1) - 1
            If ScanArray(scanList.faceshot, k) = setFace And
                ScanArray(scanList.eyeshot, k) = setEye Then

                i = runShotFunc(k, i)

            Else

            End If

            If i = -1 Then
                errorOut("등록오류")
                errorGen("샷 수 확인 중 오류가 발생하였습니다.")
                ' Failure returns False here, unlike shotComparison. Callers must not treat the
                ' two shot checks as interchangeable.
                Return False
            End If
        Next

        If scanCode(0) = Nothing Then
            errorOut("등록오류")
            errorGen("해당 샷 수와 맞는 제품 데이터가 존재하지 않습니다.")
            Return False
        End If

        Return True
    End Function
End Class
