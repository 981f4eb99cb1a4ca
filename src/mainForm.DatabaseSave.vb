' Writes a finished packing job to the database and to a daily CSV log. Serial numbers go to the
' sales row matched by packing code, either through packingDBSerialOld, which also looks up face
' and eye serials for each main product, or through updateDBSerial and packingDBSerial. Daily
' totals follow a fixed order in saveDBReg: saveDBInsert makes sure today's row exists and loads
' it into prodDBCount and comDBCount, saveDBCount adds this package's prodInCount and comInCount,
' and saveDBUpdate writes the sums back. The methods share DBCmd, the count arrays and
' countCommand, and each Boolean function returns False when no error occurred and True after an
' error is reported through errorOut and errorGen.
Imports Newtonsoft.Json
Imports System.Reflection.Emit
Imports System.Text
Imports System.IO
Imports System.Data.SqlClient
Imports System.Management
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

#Region "데이터베이스 관련 작업들"

    'salespacking 시리얼데이터 입력 기능(이전 버전)
    Private Function packingDBSerialOld(ByVal packingCode As String) As Boolean
        Try
            Dim mainProd As String = Nothing '본체 시리얼 데이터
            Dim mainFace As String = Nothing 'face 부속품 시리얼 데이터
            Dim mainEye As String = Nothing 'eye 부속품 시리얼 데이터

            ' Comparing a string with Nothing in VB treats Nothing and an empty string alike. The
            ' Replace check also skips a serial made only of spaces, so mainProd stays Nothing
            ' when both the pro and lux slots are blank.
            If prodInSerial(prodDB.proset) <> Nothing Then
                If prodInSerial(prodDB.proset).Replace(" ", "") <> "" Then
                    mainProd = prodInSerial(prodDB.proset)
                End If
            End If
            If prodInSerial(prodDB.luxset) <> Nothing Then
                If prodInSerial(prodDB.luxset).Replace(" ", "") <> "" Then
                    ' A lux serial is appended after the pro serial with a comma, e.g. pro "P1"
                    ' and lux "L1" give "P1,L1". The loop below splits this text back into single
                    ' serials.
                    If mainProd = Nothing Then
                        mainProd = prodInSerial(prodDB.luxset)
                    Else
                        mainProd += "," & prodInSerial(prodDB.luxset)
                    End If
                End If
            End If


            If mainProd <> Nothing Then
                Dim orderSplit As String '주문데이터 시리얼 넘버 분리

                ' UBound gives the last index, not the count: "P1,L1" gives 1, so the loop runs
                ' for i = 0 and 1.
                Dim orderNumber As Short = UBound(Split(mainProd, ",")) ' 주문 제품의 종류가 몇가지인지 확인
                Dim orderData As String = mainProd '주문 데이터 저장

                For i = 0 To orderNumber

                    ' The last piece has no trailing comma, so it takes whatever remains of
                    ' orderData.
                    If i = orderNumber Then
                        orderSplit = Mid(orderData, 1, orderData.Length)
                    Else
                        ' InStr is 1-based: for "P1,L1" it returns 3, so Mid takes "P1" here and
                        ' the next line leaves "L1" for the following pass.
                        orderSplit = Mid(orderData, 1, InStr(orderData, ",") - 1)
                        orderData = Mid(orderData, InStr(orderData, ",") + 1, orderData.Length)
                    End If

                    '시리얼에 해당되는 face eye 번호값 추출 후 각 보드에 입력
                    DBCmd = "SELECT FaceCart_SN,EyeCart_SN FROM " & applyProdDB & " WHERE Product_SN = '" & sqlText(orderSplit) & "'"
                    ' Face and eye serials are added only when DBQueryReader returns True; a
                    ' failed lookup adds nothing for that product, so these lists can hold fewer
                    ' entries than mainProd.
                    If DBQueryReader(DBCmd) Then
                        ' Both lists grow together once either holds text, so an empty serial keeps
                        ' its place.
                        If mainFace <> Nothing Or mainEye <> Nothing Then
                            mainFace &= "," & sqlDataQuery(0)
                            mainEye &= "," & sqlDataQuery(1)
                        Else
                            mainFace = sqlDataQuery(0)
                            mainEye = sqlDataQuery(1)
                        End If
                    End If
                Next
            End If


            ' A missing serial becomes an empty string literal here, because sqlText turns Nothing
            ' into "". updateDBSerial writes SQL null instead.
            DBCmd = "UPDATE " & applySalesDB & " SET `Data` = NOW(), Main_Product_SN = '" & sqlText(mainProd) & "',Main_FACE_SN = '" & sqlText(mainFace) & "',Main_EYE_SN = '" & sqlText(mainEye) & "',Pro_Face_Serial = '" &
                sqlText(prodInSerial(prodDB.proface)) & "',Pro_Eye_Serial = '" & sqlText(prodInSerial(prodDB.proeye)) & "',Pro_Body_Serial = '" & sqlText(prodInSerial(prodDB.probody)) & "',Lux_Face_Serial = '" & sqlText(prodInSerial(prodDB.luxface)) & "',Lux_Eye_Serial = '" & sqlText(prodInSerial(prodDB.luxeye)) & "',Lux_Body_Serial = '" & sqlText(prodInSerial(prodDB.luxbody)) & 'pro,lux
                "',MAXIMUM_SN = '" & sqlText(prodInSerial(prodDB.maximum)) & "',Alpha_Set_Serial = '" & sqlText(prodInSerial(prodDB.alphaSet)) & "',Alpha_Face_Serial = '" & sqlText(prodInSerial(prodDB.alphaFace)) & "',Alpha_Eye_Serial = '" & sqlText(prodInSerial(prodDB.alphaEye)) & "',Alpha_Body_Serial = '" & sqlText(prodInSerial(prodDB.alphaBody)) & 'set 1 face 2 eye 3 body 4
                "',Alto_Serial = '" & sqlText(prodInSerial(prodDB.alto)) & "',Effect_Serial = '" & sqlText(prodInSerial(prodDB.effect)) & "',EffectV3_Serial = '" & sqlText(prodInSerial(prodDB.effectv3)) & "' WHERE PackingCode = '" & sqlText(packingCode) & "'"

            ' DBCommand returning True means the update ran, which maps to False, the no-error
            ' value used throughout this file.
            If DBCommand(DBCmd) Then
                Return False
            Else
                Call errorOut("등록오류")
                Call errorGen("시리얼 번호 관련 데이터베이스 저장에 실패하였습니다.")
                Return True
            End If
        Catch ex As Exception
            ' An exception raised while building the SQL or running the lookups is reported the
            ' same way and returns True.
            Call errorOut("등록오류")
            Call errorGen("오류가 발생하였습니다. :: " & ex.Message)
            Return True
        End Try
    End Function

    'salespacking 데이터 입력 기능
    Private Function packingDBSave(ByVal packingCode As String) As Boolean
        ' countCommandFunc gets the normal list here, as in the manual-mode branch of
        ' saveDBInsert, before dbCountReg walks countCommand.
        countCommandFunc(countSaveList.normal)

        ' Nothing passed as the Boolean saveType means False, so dbCountReg reads this package's
        ' prodInCount and comInCount rather than the daily totals.
        DBCmd = dbCountReg(applySalesDB, Nothing)

        ' dbCountReg signals failure with the text "FAIL" after already reporting its own error.
        If DBCmd = "FAIL" Then
            Call errorOut("등록오류")
            Call errorGen("데이터베이스 명령어를 설정하는 과정에서 오류가 발생하였습니다.")
            Return True
        Else
            ' dbCountReg builds no WHERE clause, so the row is chosen here by packing code.
            DBCmd &= " WHERE PackingCode = '" & sqlText(packingCode) & "'"

            If DBCommand(DBCmd) Then
                Return False
            Else
                Call errorOut("등록오류")
                Call errorGen("데이터베이스에 수량 등록을 하는 과정에서 오류가 발생하였습니다.")
                Return True
            End If
        End If
    End Function

    'salespacking 시리얼데이터 입력 기능
    Private Function packingDBSerial(ByVal packingCode As String) As Boolean
        ' updateDBSerial returns the SET list for every serial slot, with empty slots written as
        ' SQL null.
        DBCmd = updateDBSerial()

        If DBCmd = "FAIL" Then
            Call errorOut("등록오류")
            Call errorGen("시리얼 번호를 정리하는 과정에서 오류가 발생하였습니다.")
            Return True
        Else
            DBCmd &= " WHERE PackingCode = '" & sqlText(packingCode) & "'"

            If DBCommand(DBCmd) Then
                '입력 날짜를 넣기 위한 명령
                DBCmd = "UPDATE " & applySalesDB & " SET `Data` = NOW() WHERE packingCode = '" & sqlText(packingCode) & "'"
                ' This runs only after the serial update succeeded, so a failure here leaves the
                ' serials stored without the new date while the method still returns True.
                If DBCommand(DBCmd) Then
                    Return False
                Else
                    Call errorOut("등록오류")
                    Call errorGen("데이터베이스에 입력 날짜를 입력하는 과정에서 오류가 발생하였습니다.")
                    Return True
                End If
            Else
                Call errorOut("등록오류")
                Call errorGen("데이터베이스에 시리얼 번호를 입력하는 과정에서 오류가 발생하였습니다.")
                Return True
            End If
        End If

    End Function

    'SalesPacking 시리얼 번호 관련 command 문 작성
    Private Function updateDBSerial() As String
        Try
            ' The statement is built without a WHERE clause; packingDBSerial appends one.
            Dim getCom As String = "UPDATE " & applySalesDB & " SET "

            ' The loop walks prodDB values from proset to effectv3 in numeric order, pairing each
            ' slot with its column name in prodPackCommand.
            For i As prodDB = prodDB.proset To prodDB.effectv3 '기존 방식 동일함
                ' An empty or Nothing serial becomes the unquoted word null; any other is escaped
                ' with sqlText and wrapped in quotes. The array is rewritten in place, so
                ' afterwards it holds SQL literals instead of raw serials and a second pass would
                ' quote them again.
                If prodInSerial(i) = "" Then
                    prodInSerial(i) = "null"
                Else
                    prodInSerial(i) = "'" & sqlText(prodInSerial(i)) & "'"
                End If

                ' Every column except the last, effectv3, is followed by a comma, so the list ends
                ' without a trailing separator.
                If i <> prodDB.effectv3 Then
                    getCom &= prodPackCommand(i) & "=" & prodInSerial(i) & ", "
                Else
                    getCom &= prodPackCommand(i) & "=" & prodInSerial(i)
                End If
            Next

            Return getCom
        Catch ex As Exception
            ' No error is reported here; packingDBSerial reports the "FAIL" result.
            Return "FAIL"
        End Try
    End Function

    'salespacking 데이터 입력 및 이전 데이터 취합
    Private Function saveDBReg() As Boolean
        '취합된 데이터 중 db에 등록된 정보가 없는 경우 입력 실행
        If saveDBInsert() Then
            ' An error in saveDBInsert stops the chain here, so no counts are added or written.
            Return True
        Else
            ' Reached only after saveDBInsert loaded today's totals; saveDBCount must add this
            ' package's counts before saveDBUpdate writes them, otherwise stale or unsummed totals
            ' would be stored.
            saveDBCount()
            If saveDBUpdate() Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    'salespacking 수집 데이터 업데이트 역할
    Private Function saveDBUpdate() As Boolean
        '현재 일자 데이터 취득
        Dim todayDate As String = Format(Now, "yyyy") & "-" & Format(Now, "MM") & "-" & Format(Now, "dd")

        ' True makes dbCountReg take the summed daily totals from prodDBCount and comDBCount.
        DBCmd = dbCountReg(applyCountDB, True)

        If DBCmd = "FAIL" Then
            Call errorOut("등록오류")
            Call errorGen("데이터베이스 명령어를 설정하는 과정에서 오류가 발생하였습니다.")
            Return True
        Else
            ' dbCountReg starts at index 1 of countCommand, so the packingCount column is appended
            ' here on its own. The row is matched by today's date in zero-padded year-month-day
            ' form, the same text saveDBInsert used to find or create it.
            DBCmd = DBCmd & "," & countCommand(prodDB.packingCount) & " = '" & prodDBCount(prodDB.packingCount) & "' WHERE DATETIME = '" & todayDate & "'"

            If DBCommand(DBCmd) Then
                Return False
            Else
                Call errorOut("등록오류")
                Call errorGen("데이터베이스에 수량 등록을 하는 과정에서 오류가 발생하였습니다.")
                Return True
            End If
        End If
    End Function

    'db값에 대한 설정(공용 명령어 사용을 위하여 만들어진거라 보면된다.)
    Private Function dbCountReg(ByVal dbTable As String, ByVal saveType As Boolean) As String
        Try
            ' Builds "UPDATE table SET col = 'n', ..." from countCommand and countSet; callers
            ' append any extra column and the WHERE clause.
            Dim getCom As String = "UPDATE " & dbTable & " SET "
            Dim getComBody As String = Nothing
            Dim getNumber As Integer = 0


            ' countCommand fixes the columns and their order; each value is written as a quoted
            ' number, e.g. a count of 5 gives col = '5'.
            For i = 1 To countCommand.Length - 1

                ' Indices up to 16 are product slots and later ones component slots. countSet
                ' subtracts the product array length to find the component index, so with 17
                ' product entries i = 17 reads component index 0.
                If i > 16 Then
                    getNumber = countSet(i, saveType, False)

                    ' The first column gets no leading comma; if countCommand has a single entry,
                    ' no columns are added and only "UPDATE table SET " is returned.
                    If getComBody = Nothing Then
                        getComBody = countCommand(i) & " = '" & getNumber & "'"
                    Else
                        getComBody = getComBody & "," & countCommand(i) & " = '" & getNumber & "'"
                    End If

                Else
                    getNumber = countSet(i, saveType, True)

                    If getComBody = Nothing Then
                        getComBody = countCommand(i) & " = '" & getNumber & "'"
                    Else
                        getComBody = getComBody & "," & countCommand(i) & " = '" & getNumber & "'"
                    End If
                End If
            Next

            getComBody = getCom & getComBody

            Return getComBody
        Catch ex As Exception
            ' Reports its own error and returns the "FAIL" text that packingDBSave and
            ' saveDBUpdate check for.
            errorOut("등록오류")
            errorGen("데이터베이스에 저장할 카운트 작업이 제대로 진행되지 않았습니다.")
            Return "FAIL"
        End Try
    End Function

    'prodtype true=prod false=stock ordernumber=수량이 저장되어 있는 배열 위치 cnt
    Private Function countSet(ByVal cnt As Short, ByVal saveType As Boolean, ByVal prodType As Boolean) As Integer
        ' saveType True reads the daily totals (prodDBCount, comDBCount) and False reads this
        ' package's counts (prodInCount, comInCount). prodType False shifts cnt down by the
        ' product array length to index the component array.
        If saveType Then
            If prodType Then
                Return prodDBCount(cnt) ' Ordernumber 순번을 받아서 해당되는 순번의 Count값을 전달함
            Else
                Return comDBCount(cnt - prodDBCount.Length) ' Ordernumber 순번을 받아서 해당되는 순번의 Count값을 전달함
            End If
        Else
            If prodType Then
                Return prodInCount(cnt)
            Else
                Return comInCount(cnt - prodInCount.Length)
            End If
        End If
    End Function

    'salespacking 수집 데이터 입력
    Private Sub saveDBCount()
        'prodcase =17ea comcase = 89ea
        'camera case = pro,lux,alpha
        Dim prodloop As Integer = 0
        Dim comLoop As Integer = 0


        ' Adds this package's counts into the totals loaded by saveDBInsert, slot by slot, e.g. a
        ' total of 40 and an in-count of 2 leave 42. The fixed bounds 16 and 88 require at least
        ' 17 product and 89 component entries in both arrays.
        Do Until prodloop > 16
            prodDBCount(prodloop) += prodInCount(prodloop)
            prodloop += 1 ' 제품을 추출하여 추가
        Loop

        Do Until comLoop > 88
            comDBCount(comLoop) += comInCount(comLoop)
            comLoop += 1 ' 제품을 추출하여 추가
        Loop
    End Sub

    'salespacking 수집 데이터 입력 및 현재 해당하는 날짜의 수량 데이터
    Private Function saveDBInsert() As Boolean
        Try
            Dim conNumber As Short = 0 '값을 취합할 번호 지정

            Dim todayDate As String = Format(Now, "yyyy") & "-" & Format(Now, "MM") & "-" & Format(Now, "dd")
            ' DBQueryScalar returning the text "False" is treated as a failed query. Any other
            ' result is compared with 0 by implicit numeric conversion, so a non-numeric result
            ' throws and ends in the Catch block.
            Dim dateCheck As String = DBQueryScalar("SELECT NUMBER FROM " & applyCountDB & " WHERE DATETIME = '" & todayDate & "'") '오늘 날짜 데이터 존재 여부 확인

            If dateCheck = "False" Then
                Call errorOut("등록오류")
                Call errorGen("현재 날짜 수량을 불러올 수 없습니다.")
                Return True
            Else
                ' A result of 0 is taken as no row for today, so one is inserted with only
                ' DATETIME set, giving the SELECT below a row to read.
                If dateCheck = 0 Then '등록된 데이터가 없음을 확인
                    '데이터가 없는 경우 데이터 업로드
                    DBCmd = "INSERT INTO " & applyCountDB & "(DATETIME) VALUE ('" & todayDate & "')"

                    ' Success falls through with nothing more to do.
                    If DBCommand(DBCmd) Then
                    Else
                        Call errorOut("등록오류")
                        Call errorGen("데이터 베이스 수량 초기 입력을 진행할 수 없습니다.")
                        Return True
                    End If
                End If

                '자동 수동 여부에 따라 데이터 카운트 갱신 작업
                If rdbMode1.Checked Then
                    ' Manual mode reads the plain count columns; the other branches read the same
                    ' list with AP or AW prefixes. Column order matters because sqlDataQuery(i) is
                    ' stored in slot i, which dbCountReg later writes back under countCommand(i).
                    DBCmd = "SELECT PackingCount,ProSetCnt,LuxSetCnt,ProFaceCnt,LuxFaceCnt,ProEyeCnt,LuxEyeCnt,ProBodyCnt,LuxBodyCnt,MAXIMUMCnt,AlphaSetCnt,AlphaFaceCnt,AlphaEyeCnt,AlphaBodyCnt,AltoCnt,EffectCnt,EffectV3Cnt,Mask5Cnt,Mask10Cnt,HairBandCnt,GelCnt,MiniGel,AmpleCnt,CreamCnt,UmbrellaCnt,FenCnt,ChargerCnt,CableCnt,TonerCnt,CasePROBlack,CasePROBeige,CasePRORed,CasePROPink,CaseMAXBlack,CaseMAXApr,CaseMAXMint,CaseMAXBeige,SoothingGelCnt,Carton0Cnt,Carton1Cnt,Carton2Cnt,Carton3Cnt,Carton4Cnt,Carton5Cnt,Carton6Cnt,BagCnt,CosBagCnt,DustBagCnt,CaseMAXPurple,CasePROSnakeBlack,KollagenCnt,KollagenSetCnt,Kollagen_PCnt,KollagenSet_PCnt,CleansingWaterCnt,TonerPadCnt,CaseMaxSafBK,Hologram_1Cnt,Hologram_3Cnt,Hologram_5Cnt,CaseMaxSafPp,CaseMaxYellow,Kollagen_Pe1Cnt,Kollagen_Pe3Cnt,Kollagen_Pe5Cnt,ATCircleCaseCnt,APSquareCaseCnt,CaseMAXPeach,MasSoothingCnt,CaseMAXSMint,MeshPouchCnt,FirmingAmpCnt,HyaluronicAmpCnt,nightshotcnt,morningshotcnt,casemaxwoodicnt,Elicolltonercnt,Elicollampcnt,Elicollcreamcnt,Elihyaltonercnt,Elihyalampcnt,Elihyalcreamcnt,Dayshotcnt,Beautyshopbagcnt,Gummycnt,Stickjellycnt,Newyearbagcnt,Emsbeltcnt,Beltbagcnt,Dayshot2cnt,Elixircnt,Elixirpremiumcnt,Emsbeltcontrollsetcnt, FabricBagcnt, Goldshopbagcnt, MorNigshotsetcnt, CTBoxcnt, ElesqLiftingTonercnt, ElesqLiftingCeamcnt, ElesqLiftingECreamcnt, ElesqLiftingAmpcnt, ElesqAquaTonercnt, ElesqAquaCeamcnt, ElesqAquaECreamcnt, ElesqAquaAmpcnt, Box_8_BeautyRoutinecnt   FROM " & applyCountDB & " WHERE DATETIME = '" & todayDate & "'"
                    Call countCommandFunc(countSaveList.normal)
                Else
                    ' rdbAuto1 selects the AP columns; when neither option is checked, the AW
                    ' columns are used.
                    If rdbAuto1.Checked Then
                        DBCmd = "SELECT AutoPackCnt,APProSetCnt,APLuxSetCnt,APProFaceCnt,APLuxFaceCnt,APProEyeCnt,APLuxEyeCnt,APProBodyCnt,APLuxBodyCnt,APMAXIMUMCnt,APAlphaSetCnt,APAlphaFaceCnt,APAlphaEyeCnt,APAlphaBodyCnt,APAltoCnt,APEffectcnt,APEffectV3Cnt,APMask5Cnt,APMask10Cnt,APHairBandCnt,APGelCnt,APMiniGel,APAmpleCnt,APCreamCnt,APUmbrellaCnt,APFenCnt,APChargerCnt,APCableCnt,APTonerCnt,APCasePROBlack,APCasePROBeige,APCasePRORed,APCasePROPink,APCaseMAXBlack,APCaseMAXApr,APCaseMAXMint,APCaseMAXBeige,APSoothingGelCnt,APCarton0Cnt,APCarton1Cnt,APCarton2Cnt,APCarton3Cnt,APCarton4Cnt,APCarton5Cnt,APCarton6Cnt,APBagCnt,APCosBagCnt,APDustBagCnt,APCaseMAXPurple,APCasePROSnakeBlack,APKollagenCnt,APKollagenSetCnt,APKollagen_PCnt,APKollagenSet_PCnt,APCleansingWaterCnt,APTonerPadCnt,APCaseMaxSafBK,APHologram_1Cnt,APHologram_3Cnt,APHologram_5Cnt,APCaseMaxSafPp,APCaseMaxYellow,APKollagen_Pe1Cnt,APKollagen_Pe3Cnt,APKollagen_Pe5Cnt,APATCircleCaseCnt,APAPSquareCaseCnt,APCaseMAXPeach,APMasSoothingCnt,APCaseMAXSMint,APMeshPouchCnt,APFirmingAmpCnt,APHyaluronicAmpCnt,APnightshotcnt,APmorningshotcnt,APcasemaxwoodicnt,APElicolltonercnt,APElicollampcnt,APElicollcreamcnt,APElihyaltonercnt,APElihyalampcnt,APElihyalcreamcnt,APDayshotcnt,APBeautyshopbagcnt,APGummycnt,APStickjellycnt,APNewyearbagcnt,APEmsbeltcnt,APBeltbagcnt,APDayshot2cnt,APElixircnt,APElixirpremiumcnt, APEmsbeltcontrollsetcnt, APFabricBagcnt, APGoldshopbagcnt, APMorNigshotsetcnt, APCTBoxcnt, APElesqLiftingTonercnt, APElesqLiftingCeamcnt, APElesqLiftingECreamcnt, APElesqLiftingAmpcnt, APElesqAquaTonercnt, APElesqAquaCeamcnt, APElesqAquaECreamcnt, APElesqAquaAmpcnt, APBox_8_BeautyRoutinecnt  FROM " & applyCountDB & " WHERE DATETIME = '" & todayDate & "'"
                        Call countCommandFunc(countSaveList.autopack)
                    Else
                        DBCmd = "SELECT AutoWeightCnt,AWProSetCnt,AWLuxSetCnt,AWProFaceCnt,AWLuxFaceCnt,AWProEyeCnt,AWLuxEyeCnt,AWProBodyCnt,AWLuxBodyCnt,AWMAXIMUMCnt,AWAlphaSetCnt,AWAlphaFaceCnt,AWAlphaEyeCnt,AWAlphaBodyCnt,AWAltoCnt,AWEffectcnt,AWEffectV3Cnt,AWMask5Cnt,AWMask10Cnt,AWHairBandCnt,AWGelCnt,AWMiniGel,AWAmpleCnt,AWCreamCnt,AWUmbrellaCnt,AWFenCnt,AWChargerCnt,AWCableCnt,AWTonerCnt,AWCasePROBlack,AWCasePROBeige,AWCasePRORed,AWCasePROPink,AWCaseMAXBlack,AWCaseMAXApr,AWCaseMAXMint,AWCaseMAXBeige,AWSoothingGelCnt,AWCarton0Cnt,AWCarton1Cnt,AWCarton2Cnt,AWCarton3Cnt,AWCarton4Cnt,AWCarton5Cnt,AWCarton6Cnt,AWBagCnt,AWCosBagCnt,AWDustBagCnt,AWCaseMAXPurple,AWCasePROSnakeBlack,AWKollagenCnt,AWKollagenSetCnt,AWKollagen_PCnt,AWKollagenSet_PCnt,AWCleansingWaterCnt,AWTonerPadCnt,AWCaseMaxSafBK,AWHologram_1Cnt,AWHologram_3Cnt,AWHologram_5Cnt,AWCaseMaxSafPp,AWCaseMaxYellow,AWKollagen_Pe1Cnt,AWKollagen_Pe3Cnt,AWKollagen_Pe5Cnt,AWATCircleCaseCnt,AWAPSquareCaseCnt,AWCaseMAXPeach,AWMasSoothingCnt,AWCaseMAXSMint,AWMeshPouchCnt,AWFirmingAmpCnt,AWHyaluronicAmpCnt,AWnightshotcnt,AWmorningshotcnt,AWcasemaxwoodicnt,AWElicolltonercnt,AWElicollampcnt,AWElicollcreamcnt,AWElihyaltonercnt,AWElihyalampcnt,AWElihyalcreamcnt,AWDayshotcnt,AWBeautyshopbagcnt,AWGummycnt,AWStickjellycnt,AWNewyearbagcnt,AWEmsbeltcnt,AWBeltbagcnt,AWDayshot2cnt,AWElixircnt,AWElixirpremiumcnt, AWEmsbeltcontrollsetcnt, AWFabricBagcnt, AWGoldshopbagcnt, AWMorNigshotsetcnt, AWCTBoxcnt,AWElesqLiftingTonercnt, AWElesqLiftingCeamcnt, AWElesqLiftingECreamcnt, AWElesqLiftingAmpcnt, AWElesqAquaTonercnt, AWElesqAquaCeamcnt, AWElesqAquaECreamcnt, AWElesqAquaAmpcnt, AWBox_8_BeautyRoutinecnt  FROM " & applyCountDB & " WHERE DATETIME = '" & todayDate & "'"
                        Call countCommandFunc(countSaveList.autoWeight)
                    End If
                End If

                If DBQueryReader(DBCmd) Then
                    For i = 0 To countCommand.Length - 1
                        If i > 16 Then
                            ' Same offset countSet uses: slot i past 16 goes to comDBCount at i
                            ' minus the product array length.
                            conNumber = i - prodDBCount.Length
                            comDBCount(conNumber) = sqlDataQuery(i) '수량을 취합함
                        Else
                            ' Slots 0 to 16 land in prodDBCount, including slot 0, which
                            ' dbCountReg never writes.
                            prodDBCount(i) = sqlDataQuery(i) ' Ordernumber 순번을 받아서 해당되는 순번의 Count값을 전달함
                        End If
                    Next

                    Return False
                Else
                    Call errorOut("등록오류")
                    Call errorGen("제품 수량에 대한 데이터를 불러올 수 없습니다.")
                    Return True
                End If
            End If

        Catch ex As Exception
            ' Any exception, including a failed numeric conversion of dateCheck, is reported and
            ' returns True.
            Call errorOut("등록오류")
            Call errorGen("수량 데이터 처리 과정에서 오류가 발생하였습니다.")
            Return True
        End Try
    End Function

#End Region

#Region "파일 저장"
    '주문 및 출고DB 파일 저장
    Private Function saveLogOrder(ByVal packingCode As String) As Boolean
        Try
            ' When modeSwitch is True nothing is written and the method returns False.
            If Not modeSwitch Then
                '주문 데이터 파일 경로
                Dim dateData As String = Year(Now) & "-" & Month(Now) & "-" & Microsoft.VisualBasic.Day(Now)
                ' Like the date above, these parts are not zero-padded, unlike the yyyy-MM-dd text
                ' used for the count table.
                Dim timeData As String = Hour(Now) & ":" & Minute(Now) & ":" & Second(Now)

                Dim setPath = AppDomain.CurrentDomain.BaseDirectory & "\LogDataOrder" '저장 파일 경로
                ' One CSV file per calendar day collects all of that day's rows.
                Dim setFile As String = setPath & "\" & dateData & ".csv"
                Dim strHead As String = "Order_Code,PackingDate,PackingTime,Orderer_Name,Phone_Number,Item_Code,Item_Name,Item_Count,Apply_Face,Apply_Eye,Invoice_Number,Packing_Code,Serial_Number" '제목 데이터
                Dim strFileData As String '파일 데이터 내용

                Dim data As String

                '저장 폴더 생성
                Call dirUse(setPath)

                '주문데이터 없는 경우 발생 에러
                If orderCode = Nothing Or invoiceCode = Nothing Then
                    ' Comparing a string with Nothing also matches an empty string, so a blank
                    ' order or invoice code stops the write before any row is added.
                    Call errorOut("정보값오류")
                    Call errorGen("전표번호 혹은 송장번호의 데이터가 잘못되었습니다.")
                    Return True
                Else
                    ' Each index of prodArray's second dimension is one item and becomes one CSV
                    ' row; itemCode values index the first dimension.
                    For i = 0 To prodArray.GetLength(1) - 1
                        'API로 수신된 제품 품목에 대한 값 저장(반복적으로 파일 수신되는 값 설정)
                        data = orderCode & "," & dateData & "," & timeData & "," & apiData(apiDataList.ordererName) & "," & apiData(apiDataList.phone) & "," &
                                prodArray(itemCode.code, i) & "," & prodArray(itemCode.name, i) & "," & prodArray(itemCode.count, i) & "," & prodArray(itemCode.face, i) & "," & prodArray(itemCode.eye, i) & "," &
                                invoiceCode & "," & packingCode & "," & prodArray(itemCode.serialNum, i)
                        '전표번호,주문자,주문연락처,상품코드(소,중,대 16번제품각각),상품명,수량,

                        '파일 내 데이터 생성

                        If System.IO.File.Exists(setFile) Then '파일 존재 여부 확인
                            ' The whole file is read and rewritten for every row, so it grows by
                            ' one line per pass.
                            strFileData = System.IO.File.ReadAllText(setFile, System.Text.Encoding.UTF8) '파일 읽기

                            ' A file that is empty or holds only a line break is started over with
                            ' the header.
                            If strFileData = vbCrLf Or strFileData = Nothing Or strFileData = "" Then '빈 파일 확인
                                strFileData = strHead & vbCrLf & data & vbCrLf
                            Else
                                strFileData &= data & vbCrLf '기존 파일 내용 추가
                            End If
                        Else
                            ' A new file starts with the header line.
                            strFileData = strHead & vbCrLf & data & vbCrLf
                        End If

                        ' WriteAllText with Encoding.UTF8 writes a byte order mark at the start;
                        ' ReadAllText above recognises and drops it.
                        System.IO.File.WriteAllText(setFile, strFileData, System.Text.Encoding.UTF8) '파일 쓰기
                    Next
                End If
            End If

            Return False
        Catch ex As Exception
            ' Any IO failure, such as a file held open elsewhere, is reported with the exception
            ' text and returns True.
            Call errorOut("등록오류")
            Call errorGen("LogData Order save fail!" & ex.Message)
            Return True
        End Try
    End Function

#End Region

End Class
