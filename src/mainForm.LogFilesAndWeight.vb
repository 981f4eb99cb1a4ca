' Records each finished packing in two CSV files, checks the package weight, and registers the
' packing in the database, undoing partial writes when registration fails. saveNowCount zeroes the
' per-packing arrays prodInCount, prodInSerial and comInCount, sends every prodArray item to the
' database and bumps the packing counter. saveLogData turns those arrays into one row of a daily
' log through logDataSet. saveLocalFile adds them into the running totals prodComCount and
' comComCount through saveLocalCount and rewrites today's row of a monthly file. Most Boolean
' functions here return True on failure, but weightRun returns True when packing may proceed.
Imports System.Data.SqlClient
Imports Npgsql
Imports System.IO

Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one row per packing to the day's log file: time, packing code, then the fields from
    ''' logDataSet. Returns False on success and True after reporting an error through
    ''' errorOut/errorGen.
    ''' </summary>
    Private Function saveLogData(packingCode As String) As Boolean
        Try
            Dim logFilePath As String
            Dim logFileName As String
            Dim localAllData As String

            ' Parts are not zero-padded, so month 3, day 5 gives a name ending "-3-5". This
            ' differs from the padded "MM"/"dd" form used by saveLocalFile, so the two files use
            ' different date styles.
            Dim logDateNow As String = Year(Now) & "-" & Month(Now) & "-" & Microsoft.VisualBasic.Day(Now)
            ' Time is unpadded too, so 9:05:07 is written as "9:5:7".
            Dim logTimeNow As String = Microsoft.VisualBasic.Hour(Now) & ":" & Minute(Now) & ":" & Second(Now)

            ' Header columns must follow logDataSet's output order: one Packing_Count column, then
            ' 16 count/serial pairs for product indices 1–16, then the component counts.
            Dim logTitle As String =
                "PackingTime,PackingCode,Packing_Count," _
                & "PRO_SET,PRO_SET_Serial,LUX_SET,LUX_SET_Serial,PRO_FACE,PRO_FACE_Serial,LUX_FACE,LUX_FACE_Serial," _
                & "PRO_EYE,PRO_EYE_Serial,LUX_EYE,LUX_EYE_Serial,PRO_BODY,PRO_BODY_Serial,LUX_BODY,LUX_BODY_Serial," _
                & "MAXIMUM,MAXIMUM_Serial,ALPHA_SET_Cnt,ALPHA_SET_Serial,ALPHA_FACE_Cnt,ALPHA_FACE_Serial," _
                & "ALPHA_EYE_Cnt,ALPHA_EYE_Serial,ALPHA_Body_Cnt,ALPHA_Body_Serial,ALTO_Cnt,ALTO_Serial,Effect_Cnt,Effect_Serial," _
                & "EffectV3_Cnt,EffectV3_Serial," _
                & "아쿠아 마스크,리프팅 마스크,헤어밴드,블루밍_젤,미니젤,앰플,크림,우산,손풍기,충전기,충전_케이블," _
                & "토너,가죽케이스(P_Black),가죽케이스(P_Beige),가죽케이스(P_Red),가죽케이스(P_Pink)," _
                & "가죽케이스(M_Black),가죽케이스(M_Apr),가죽케이스(M_Mint),가죽케이스(M_Beige),수딩젤," _
                & "카톤박스_0호,카톤박스_1호,카톤박스_2호,카톤박스_3호,카톤박스_4호,카톤박스_5호,카톤박스_6호," _
                & "쇼핑백,코스메틱_쇼핑백,더스트백," _
                & "가죽케이스(M_Purple),가죽케이스(P_SnakeBlack),콜라겐단품,콜라겐세트,콜라겐_퍼플_단품,콜라겐_퍼플_세트," _
                & "클렌징워터,토너패드,MAX_사피아노블랙,홀로그램_1매,홀로그램_3매,홀로그램_5매,MAX_사피아노퍼플,가죽케이스(M_Yellow),콜라겐_젤(Pe_1),콜라겐_젤(Pe_3),콜라겐_젤(Pe_5)," _
                & "AT_Circle_Case,AP_Square_Case,가죽케이스(M_Peach),마사지수딩젤,MAX_샤인민트,MeshPouch,Firming_Ampoule,Hyaluronic_Ampoule,모닝샷,나이트샷,우디,신년쇼핑백,데이샷14키트," _
                & "신년쇼핑백,EMS벨트,핏업벨트 쇼핑백," _
                & "데이샷(14개입) 6, 엘릭시르 마스크 10, 엘릭시르 프리미엄 1세트,EMS벨트 controll 세트," _
                & " 듀얼소닉 쇼핑백(부직포) 대, 골드 쇼퍼백 소 ," _
                & " 택배박스_8호_뷰티루틴합포용_490*265*340"

            ' Folder under the application base directory; dirUse creates it on first use.
            logFilePath = AppDomain.CurrentDomain.BaseDirectory & "\LogDataPack"
            dirUse(logFilePath)

            logFileName = logFilePath & "\" & logDateNow & ".csv"

            ' logDataSet signals failure with the literal "FAIL" rather than an exception.
            Dim logDataStr As String = logDataSet()

            ' On bad data nothing is written and the caller gets True (failure).
            If logDataStr = "FAIL" Then
                errorOut("저장오류")
                errorGen("LogDataPacking에 저장할 데이터가 잘못되었습니다.")
                saveLogData = True
                Exit Function
            End If
            logDataStr = logTimeNow & "," & packingCode & "," & logDataStr

            ' The whole file is read and rewritten rather than appended. A file that exists but is
            ' empty or only a CRLF gets the header first, so each file carries the header once at
            ' its top.
            If File.Exists(logFileName) = True Then
                localAllData = File.ReadAllText(logFileName, System.Text.Encoding.UTF8)
                If localAllData = vbCrLf Or localAllData = Nothing Or localAllData = "" Then
                    localAllData = logTitle & vbCrLf & logDataStr & vbCrLf
                Else
                    localAllData = localAllData & logDataStr & vbCrLf
                End If
            Else
                localAllData = logTitle & vbCrLf & logDataStr & vbCrLf
            End If

            ' Written as UTF-8, matching the read above, so the Korean header text round-trips.
            File.WriteAllText(logFileName, localAllData, System.Text.Encoding.UTF8)
            saveLogData = False
        Catch e As Exception
            errorOut("등록오류")
            errorGen("LogData Packing save fail!" & e.Message)
            saveLogData = True
        End Try
    End Function

    ''' <summary>
    ''' Joins the current packing counters into one comma-separated string. Index 0 contributes only
    ''' its count, and indices 1–16 each add count then serial, giving "c0,c1,s1,c2,s2,…,c16,s16".
    ''' The 89 component counts follow. Any exception, such as an index past an array's end, returns
    ''' "FAIL".
    ''' </summary>
    Private Function logDataSet() As String
        Try
            Dim localDataSet As String = Nothing
            For logCnt = 0 To 16 Step 1
                localDataSet = appendField(localDataSet, prodInCount(logCnt))
                ' Index 0 is the packing counter and has no serial column, matching the single
                ' Packing_Count header column.
                If logCnt <> 0 Then
                    localDataSet = appendField(localDataSet, prodInSerial(logCnt))
                End If
            Next
            For logCnt = 0 To 88 Step 1
                localDataSet = appendField(localDataSet, comInCount(logCnt))
            Next
            logDataSet = localDataSet
        Catch e As Exception
            errorOut("등록오류")
            errorGen("LogData를 정리하는 도중 오류가 발생하였습니다.")
            logDataSet = "FAIL"
        End Try
    End Function

    ''' <summary>
    ''' Keeps a monthly file (year_MM.csv) with one row per day holding cumulative totals. Each call
    ''' replaces today's row instead of adding another. Returns True on failure.
    ''' </summary>
    Private Function saveLocalFile() As Boolean
        Try
            Dim localDataFileName As String
            Dim localDateYear As String
            Dim localDateMonth As String
            Dim localDateDay As String
            Dim localDateAll As String
            Dim localData As String
            Dim localAllData As String

            ' Unlike the log header, there are no serial columns: date, packing count, 16 product
            ' totals, then component totals, in saveLocalCount's order.
            Dim localDataTitle As String =
                "TestDate,Packing_Count,PRO_SET,LUX_SET,PRO_FACE," _
                & "LUX_FACE,PRO_EYE,LUX_EYE,PRO_BODY,LUX_BODY,MAXIMUM,ALPHA_SET,ALPHA_FACE,ALPHA_EYE,ALPHA_BODY,ALTO,Effect,EffectV3," _
                & "엘릭시르 아쿠아 하이알 마스크," _
                & "엘릭시르 리프팅 콜라겐 마스크," _
                & "[사은품] 벨크로 헤어밴드 [Gray]," _
                & "[사은품] 벨크로 헤어밴드 [Beige]," _
                & "DUALSONIC Blooming Moisture Gel," _
                & "블루밍젤 트래블 젤키트 (30ml * 5EA) [블루밍젤 트래블 젤키트 (30ml * 5EA)]," _
                & "DUALSONIC Skin Cell Elixir Ampoule," _
                & "DUALSONIC Skin Cell Elixir Cream," _
                & "[사은품] 우산," _
                & "[사은품] 손풍기," _
                & "국내 충전기," _
                & "미국 충전기(adapter 어댑터)," _
                & "중국 충전기(adapter 어댑터)," _
                & "Micro B-Type 충전기 Assy," _
                & "C-Type 충전기 Assy [C-Type 충전 케이블용 세트]," _
                & "DUALSONIC Skin Elixir Toner," _
                & "프로페셔널 가죽케이스 블랙 [DUALSONIC 블랙 가죽 케이스 세트]," _
                & "프로페셔널 가죽케이스 블랙 [듀얼소닉 블랙 가죽케이스 합포장용, 포장박스 제외]," _
                & "듀얼소닉 프로 베이지 가죽케이스 합포장용,듀얼소닉 프로 베이직 가죽케이스 단품용," _
                & "프로페셔널 가죽케이스 레드 [DUALSONIC 레드 가죽 케이스 세트]," _
                & "프로페셔널 가죽케이스 레드 [듀얼소닉 레드 가죽케이스 합포장용, 포장박스 제외]," _
                & "듀얼소닉 가죽케이스 핫핑크 [프로페셔널 가죽케이스 핫핑크]," _
                & "듀얼소닉 핫핑크 가죽케이스 합포장용," _
                & "맥시멈 가죽케이스 블랙 [맥시멈 가죽케이스 블랙]," _
                & "맥시멈 가죽케이스 합포장용," _
                & "맥시멈 가죽케이스 살구(연핑크) [맥시멈 가죽케이스 연한핑크]," _
                & "맥시멈 가죽케이스 연분홍 합포장용," _
                & "맥시멈 가죽케이스 민트 합포장," _
                & "맥시멈 가죽케이스 베이직 단품," _
                & "맥시멈 가죽케이스 베이지 [맥시멈 베이지가죽케이스]," _
                & "DUALSONIC Soothing Moisture Gel Pack [듀얼소닉 수딩 모이스춰 젤 팩(DUALSONIC Soothing Moisture Gel Pack), 150ml]," _
                & "AS, 카트리지, 충전기, 거치대 포장박스(0호) [260*125*97, 4면인쇄, 취급주이 미표시]," _
                & "젤 3개 포장박스 (1호) [220*150*100, Type A, SK K K, B골]," _
                & "가죽케이스 박스 (2호) [270*180*170 Type A, SK K K, A골]," _
                & "단품 1SET 박스 (3호) [305*255*185 (BA골)]," _
                & "제품+사은품, 젤 10개 박스 (4호) [400*250*220 sk s s s k BA골]," _
                & "제품 +가죽케이스, 앰플or젤키트 포장박스 (5호) [400*250*300 sk s s s k BA골]," _
                & "제품 6Set 포장박스 (6호)," _
                & "DUALSONIC 쇼핑백,DUALSONIC 코스메틱 전용쇼핑백 [코스메틱 전용쇼핑백],DUALSONIC DUST BAG 1BOX [DUALSONIC MAXIMUM 파우치 케이스 세트],맥시멈 퍼플 가죽 케이스," _
                & "맥시멈 퍼플가죽케이스 [개별포장 코드],맥시멈 퍼플가죽케이스 [합포장 코드]," _
                & "듀얼소닉 뱀피 가죽케이스 [블랙 10번(뱀피)],콜레겐 젤 [콜레겐 젤],콜라겐 젤 1Set [실르브상자1/게토바시1/콜라겐 젤5],콜라겐젤_퍼플 단품 [콜라겐젤 단품]," _
                & "콜라겐젤_퍼플 셋트 [콜라겐젤 셋트],엘릭시르 클렌징워터 500mL [엘릭시르 클렌징워터 500mL],스킨셀 엘릭시르 토너패드 200ml [스킨셀 엘릭시르 토너패드 200ml]," _
                & "맥시멈 사피아노블랙 가죽케이스 [맥시멈 사피아노블랙 가죽케이스],퍼플 콜라겐젤 세트 (홀로그램) 단품 150ml [퍼플 콜라겐젤 세트 (홀로그램) 단품 150ml]," _
                & "퍼플 콜라겐젤 세트 (홀로그램) 3ea 150ml [퍼플 콜라겐젤 세트 (홀로그램) 3ea 150ml]," _
                & "퍼플 콜라겐젤 세트 (홀로그램) 5ea 150ml [퍼플 콜라겐젤 세트 (홀로그램) 5ea 150ml]," _
                & "맥시멈 퍼플 사피아노 가죽케이스 [맥시멈 퍼플 사피아노 가죽케이스],맥시멈 옐로우 가죽케이스 [맥시멈 옐로우 가죽케이스],콜라겐젤 피치 Ver 1.0 단품 [콜라겐젤 피치 Ver1.0 단품]," _
                & "콜라겐젤 피치 Ver 1.0 3EA 세트 [콜라겐젤 피치 Ver 1.0 3EA 세트],콜라겐젤 피치 Ver 1.0 5EA 세트 [콜라겐젤 피치 Ver 1.0 5EA 세트],알토 퍼플 원형 가죽케이스," _
                & "알파 사각 퍼플 가죽케이스,맥시멈 피치 가죽케이스,수딩마사지젤 150mg [수딩마사지젤 150mg],맥시멈 샤인민트 가죽케이스," _
                & "[사은품] 듀얼소닉 매쉬파우치 3종세트," _
                & "듀얼소닉 탄력앰플 50ml," _
                & "듀얼소닉 하이알 앰플 50ml [SSE9002-001GW-01]," _
                & "[BR] NIGHT SHOT (14BOTTLES)," _
                & "NIGHT SHOT GIFT KIT (2BOTTLE)," _
                & "[BR] NIGHT SHOT(14) 6*1," _
                & "[BR] MORNING SHOT (14BOTTLES)," _
                & "MORNING SHOT GIFT KIT (2BOTTLE)," _
                & "[BR] MORNING SHOT(14) 6*1," _
                & "맥시멈 우디가죽케이스," _
                & "엘릭시르 콜라겐 토너," _
                & "엘릭시르 콜라겐 앰플," _
                & "엘릭시르 콜라겐 크림," _
                & "엘릭시르 하이알 토너," _
                & "엘릭시르 하이알 앰플," _
                & "엘릭시르 하이알 크림," _
                & "DAY SHOT 14 KIT," _
                & "[BR] DAY SHOT GIFT KIT (2 BOTTLES)," _
                & "뷰티루틴 쇼핑백," _
                & "구미 젤리 (10 BAG)," _
                & "스틱 젤리," _
                & "신년 쇼핑백," _
                & "EMS BELT_MINT," _
                & "EMS BELT_PEACH," _
                & "EMS BELT_PURPLE," _
                & "EMS BELT_Lemon," _
                & "EMS Belt_Pink," _
                & "핏업벨트 쇼핑백," _
                & "데이샷(14개입) 6개," _
                & "엘릭시르 마스크 10개," _
                & "엘릭시르 아쿠아 하이알 프리미엄 1세트," _
                & "EMS BELT_PEACH_controller set," _
                & "DUALSONIC 쇼핑백(부직포+금박코팅) 大," _
                & "골드 쇼퍼백(28.4*28.4*12) 小," _
                & "[BR] MORNING SHOT(14) 6*1 + NIGHT SHOT(14) 6*1," _
                & "C/T 택배박스(560*400*420)," _
                & "Elesq Lifting Control Toner 110ml," _
                & "Elesq Lifting Control Ceam 50ml," _
                & "Elesq Lifting Control Eye Cream 20ml," _
                & "Elesq Lifting Control Capsule Ampoule(5ea)," _
                & "Elesq Aqua Balancing Toner 110ml," _
                & "Elesq Aqua Balancing Ceam 50ml," _
                & "Elesq Aqua Balancing Eye Serum 20ml," _
                & "Elesq Aqua Balancing Capsule Ampoule(5ea),택배박스_8호_뷰티루틴합포용_490*265*340"
            localDataFileName = AppDomain.CurrentDomain.BaseDirectory & "\PackingCount"

            dirUse(localDataFileName)

            ' The padded date (month 3, day 5 gives "-03-05") both labels the row and is the key
            ' searched for when replacing today's row.
            localDateYear = Year(Now)
            localDateMonth = Format(Now, "MM")
            localDateDay = Format(Now, "dd")
            localDateAll = localDateYear & "-" & localDateMonth & "-" & localDateDay

            localDataFileName = localDataFileName & "\" & localDateYear & "_" & localDateMonth & ".csv"
            ' saveLocalCount adds the current packing into the running totals before the file is
            ' written. If the write later fails, the totals stay increased, and a second call for
            ' the same packing counts it twice.
            localData = saveLocalCount()

            ' "N" is saveLocalCount's failure marker; nothing is written in that case.
            If localData = "N" Then
                errorOut("저장오류")
                errorGen("로컬 세이브 데이터를 처리하는 도중 오류가 발생하였습니다.")
                saveLocalFile = True
                Exit Function
            End If
            localData = localDateAll & "," & localData

            If File.Exists(localDataFileName) = True Then
                localAllData = File.ReadAllText(localDataFileName, System.Text.Encoding.UTF8)
                If localAllData = vbCrLf Or localAllData = Nothing Or localAllData = "" Then
                    localAllData = localDataTitle & vbCrLf & localData & vbCrLf
                Else
                    ' Split yields more than one piece only when today's date already occurs in
                    ' the file. The text is then cut just before its first occurrence and the
                    ' fresh row appended. Rows go in date order, so the old today row is the last
                    ' one. Example: header, a row for day 04, a row for day 05; saving on day 05
                    ' keeps header and day 04, then adds the new day 05 row.
                    If UBound(Split(localAllData, localDateAll)) > 0 Then
                        localAllData = Mid(localAllData, 1, InStr(localAllData, localDateAll) - 1)
                        localAllData = localAllData & localData & vbCrLf
                    Else
                        localAllData = localAllData & localData & vbCrLf
                    End If
                End If
            Else
                localAllData = localDataTitle & vbCrLf & localData & vbCrLf
            End If

            File.WriteAllText(localDataFileName, localAllData, System.Text.Encoding.UTF8)

            saveLocalFile = False
        Catch e As Exception
            errorOut("저장오류")
            errorGen("Local Count save fail!" & Err.Description)
            saveLocalFile = True
        End Try
    End Function

    ''' <summary>
    ''' Adds each current count into its running total and returns the totals joined by commas: 17
    ''' product totals, then 89 component totals. Any exception returns "N". Because the totals are
    ''' changed in place, each call counts the current packing again.
    ''' </summary>
    Private Function saveLocalCount() As String
        Try
            Dim localDataPacking As String = Nothing
            For packingCount = 0 To 16 Step 1
                prodComCount(packingCount) += prodInCount(packingCount)
                localDataPacking = appendField(localDataPacking, prodComCount(packingCount))
            Next

            For comCount = 0 To 88 Step 1
                comComCount(comCount) += comInCount(comCount)
                localDataPacking = appendField(localDataPacking, comComCount(comCount))
            Next

            saveLocalCount = localDataPacking
        Catch
            saveLocalCount = "N"
        End Try
    End Function

    ''' <summary>
    ''' Builds comma-separated rows one field at a time: (Nothing, "3") gives "3", ("3", "7") gives
    ''' "3,7". In VB an empty string also compares equal to Nothing here. A value that itself
    ''' contains a comma would shift every later column.
    ''' </summary>
    Private Function appendField(str As String, data As String) As String
        If str = Nothing Then
            appendField = data
        Else
            appendField = str & "," & data
        End If
    End Function

    ''' <summary>
    ''' Clears the per-packing counters, then records each item column of prodArray through
    ''' packingCountset. A True from packingCountset is treated as failure: the loop stops, True is
    ''' returned, and the packing counter is not incremented. The CShort conversions are outside any
    ''' Try, so a value beyond Int16 range throws to the caller.
    ''' </summary>
    Private Function saveNowCount() As Boolean
        Dim setResult As Boolean

        ' Zeroed first so values left from the previous packing do not reach the log or monthly
        ' totals.
        clearNowCount()

        For dataCnt = 0 To prodArray.GetLength(1) - 1 Step 1
            setResult = mySQLAddress.packingCountset(CShort(prodArray(itemCode.type, dataCnt)), CShort(prodArray(itemCode.prodCode, dataCnt)), CShort(prodArray(itemCode.count, dataCnt)), prodArray(itemCode.serialNum, dataCnt))
            If setResult = True Then
                saveNowCount = True
                Exit Function
            End If
        Next

        ' The packing counter moves by one only after every item was recorded without failure.
        prodInCount(prodDB.packingCount) += 1

        saveNowCount = False
    End Function

    ''' <summary>
    ''' Resets the same index ranges, 0–16 and 0–88, that logDataSet and saveLocalCount read.
    ''' Serials become Nothing, so they appear as empty fields in the log.
    ''' </summary>
    Private Sub clearNowCount()
        For prodCnt = 0 To 16 Step 1
            prodInCount(prodCnt) = "0"
            prodInSerial(prodCnt) = Nothing
        Next

        For comCnt = 0 To 88 Step 1
            comInCount(comCnt) = "0"
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        ' Opens invForm modally; the caller waits until it closes.
        My.Forms.invForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Dir with the Directory attribute returns "" when the folder is missing. MkDir creates only
    ''' that last level, so its parent must already exist.
    ''' </summary>
    Private Sub dirUse(filePath As String)
        If Dir(filePath, FileAttribute.Directory) = "" Then
            MkDir(filePath)
        End If
    End Sub

    ''' <summary>
    ''' Returns True when packing may continue: either weighing is off, or the measured weight
    ''' matched. When weighing is off, weightResult is reset to 0 and no check is done.
    ''' </summary>
    Private Function weightRun() As Boolean
        Try
            If ckbWeight.Checked = True Then
                ' With rdbAuto2 checked, the expected weight is not recalculated, and the
                ' weightSum already held is used.
                If rdbAuto2.Checked = False Then
                    If weightSelect() = True Then
                        weightRun = False
                        Exit Function
                    End If
                End If

                ' A weightSum of -1 marks that no expected weight is available.
                If weightSum = -1 Then
                    errorOut("무게오류")
                    errorGen("무게 데이터가 존재하지 않습니다.")
                    weightRun = False
                    Exit Function
                End If

                ' In auto mode the dialog's result decides. The shared flags weightOkNg and
                ' weightStart are set before the dialog opens.
                If rdbWeightAuto.Checked = True Then
                    weightOkNg = False
                    weightStart = True
                    If My.Forms.weightForm.ShowDialog() = DialogResult.OK Then
                        weightRun = True
                        Exit Function
                    End If
                    errorOut("무게불일치")
                    weightRun = False
                    Exit Function
                End If

                ' In manual mode the dialog's return value is ignored. The outcome is read from
                ' weightOkNg, which must be set while the dialog is open.
                My.Forms.weightForm.ShowDialog()
                If weightOkNg = True Then
                    weightRun = True
                    Exit Function
                End If
                errorOut("무게오류")
                errorGen("무게 데이터가 일치하지 않습니다. 제품을 확인하여 주십시오.")
                weightRun = False
                Exit Function
            End If

            weightResult = 0
            weightRun = True
        Catch ex As Exception
            errorOut("무게오류")
            errorGen("무게 측정을 실행하는 도중 오류가 발생하였습니다" & vbCrLf & ex.Message)
            weightRun = False
        End Try
    End Function

    ''' <summary>
    ''' Computes the expected total weight as the sum of unit weight × count over the items in
    ''' prodArray. Type 0 items are looked up in the product list table, others in the component
    ''' list table. Example: 250 × 2 plus 40 × 3 gives 620. Returns True on failure.
    ''' </summary>
    Private Function weightSelect() As Boolean
        Dim weightTable As String = Nothing
        Try
            weightSum = 0
            For prodCnt = 0 To prodArray.GetLength(1) - 1 Step 1
                If prodArray(itemCode.type, prodCnt) = 0 Then
                    weightTable = mySQLAddress.applyPlistDB
                Else
                    weightTable = mySQLAddress.applyClistDB
                End If

                ' Doubling single quotes keeps an item code containing an apostrophe inside the
                ' SQL literal.
                DBCmd = "SELECT Weight FROM " & weightTable & " WHERE ItemCode = '" & Replace(prodArray(itemCode.code, prodCnt), "'", "''") & "'"
                Dim weightData As String = mySQLModule.DBQueryScalar(DBCmd)
                ' DBQueryScalar reports failure with the string "False"; one unknown item aborts
                ' the whole sum.
                If weightData = "False" Then
                    errorOut("무게오류")
                    errorGen("제품 데이터 중 무게 데이터를 알 수 없는 데이터가 존재합니다. 관리자에게 문의하여 주십시오.")
                    weightSelect = True
                    Exit Function
                End If

                ' Val gives 0 for non-numeric text. CShort rounds each item's product to the
                ' nearest integer (ties to even) and throws above 32767, which lands in the Catch.
                weightSum += CShort(Val(weightData) * Val(prodArray(itemCode.count, prodCnt)))
            Next
            weightSelect = False
        Catch ex As Exception
            errorOut("무게오류")
            errorGen("무게 데이터를 산출하는 도중 오류가 발생하였습니다." & vbCrLf & ex.Message)
            weightSelect = True
        End Try
    End Function

    ''' <summary>
    ''' Returns True when registration failed. With ckbNewSave checked, only dbRegist runs.
    ''' Otherwise the packing number is registered first, then the order. If only the order step
    ''' fails, failDataReset undoes the order and sales rows for that packing code.
    ''' </summary>
    Private Function dbRegType(choiceNum As String) As Boolean
        If ckbNewSave.Checked = True Then
            If dbRegist(choiceNum) = True Then
                dbRegType = False
            Else
                dbRegType = True
            End If
        Else
            If dbPackNumReg(choiceNum) = True Then
                If orderSave(choiceNum) = True Then
                    dbRegType = False
                Else
                    ' Runs only when the packing number was registered but orderSave failed.
                    failDataReset(choiceNum)
                    dbRegType = True
                End If
            Else
                dbRegType = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Both rollbacks run even if the first cannot delete anything; each does its own existence
    ''' check.
    ''' </summary>
    Private Sub failDataReset(packData As String)
        orderFailBack(packData)
        packFailBack(packData)
    End Sub

    ''' <summary>
    ''' Releases order rows tied to the packing code by nulling their invoice, packing code, serial
    ''' and release state. If the count query fails ("False"), it returns silently.
    ''' </summary>
    Private Sub orderFailBack(packnum As String)
        DBCmd = "SELECT COUNT(Packing_Code) FROM " & mySQLAddress.applyOrderDB & " WHERE Packing_Code = '" & Replace(packnum, "'", "''") & "'"
        Dim orderCount As String = mySQLModule.DBQueryScalar(DBCmd)
        If orderCount = "False" Then
            Exit Sub
        End If

        ' orderCount is a string; VB converts it to a number for this comparison.
        If orderCount > 0 Then
            DBCmd = "UPDATE " & mySQLAddress.applyOrderDB & " SET Invoice_Number = NULL, Packing_Code = NULL, Serial_Number = NULL, release_state = NULL WHERE Packing_Code = '" & Replace(packnum, "'", "''") & "'"
            If mySQLModule.DBCommand(DBCmd) = False Then
                MsgBox("삭제하지 못했습니다.", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the sales rows recorded under the packing code, after first counting them; a failed
    ''' count query returns silently.
    ''' </summary>
    Private Sub packFailBack(packNum As String)
        DBCmd = "SELECT COUNT(NUMBER) from " & mySQLAddress.applySalesDB & " WHERE PackingCode = '" & Replace(packNum, "'", "''") & "'"
        Dim packCount As String = mySQLModule.DBQueryScalar(DBCmd)
        If packCount = "False" Then
            Exit Sub
        End If

        If packCount > 0 Then
            DBCmd = "DELETE FROM " & mySQLAddress.applySalesDB & " WHERE PackingCode = '" & Replace(packNum, "'", "''") & "'"
            If mySQLModule.DBCommand(DBCmd) = False Then
                MsgBox("삭제하지 못했습니다.", MsgBoxStyle.Critical)
            End If
        End If
    End Sub

End Class
