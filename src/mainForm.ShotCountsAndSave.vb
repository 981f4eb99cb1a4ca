Imports System.Drawing
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Management
Imports Npgsql
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography


Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks that scanned row num carries the non-shot and run-shot counts expected for the
    ''' current modelNum and typeNum. A model or type with no entry returns -1.
    ''' </summary>
    Private Function nonShotFunc(ByVal num As Int16, ByVal runcount As Integer) As Integer
        Dim Nonshot As String
        Dim Runshot As String
        '진행 모드
        Select Case modelNum
            ' modelNum and typeNum are strings compared against numeric Case labels, so VB
            ' converts them before matching.
            Case 1  'MAX
                '구분
                Select Case typeNum
                    ' The run-shot value is ten times the non-shot value, so model 1 type 0
                    ' expects "6000" and "60000".
                    Case 0 '6000x10
                        Nonshot = "6000"
                        Runshot = "60000"
                    Case 1  '6000
                        Nonshot = "6000"
                        ' Assigning the integer 0 to a String gives "0", so the scanned count must
                        ' be the text "0" to match.
                        Runshot = 0
                    Case 2  '60000
                        Nonshot = 0
                        Runshot = "60000"
                    Case 3  '30000
                        Nonshot = "30000"
                        Runshot = 0
                    Case Else
                        Return -1
                End Select
            Case 2 'M3000
                '구분
                Select Case typeNum
                    Case 0 '3000x10
                        Nonshot = "3000"
                        Runshot = "30000"
                    Case 1  '3000
                        Nonshot = "3000"
                        Runshot = 0
                    Case 2  '30000
                        Nonshot = 0
                        Runshot = "30000"
                    Case 3  '20000
                        Nonshot = "20000"
                        Runshot = 0
                    Case Else
                        Return -1
                End Select
            Case 3 'Hipro
                '구분
                Select Case typeNum
                    Case 0 'Hipro
                        Nonshot = 0
                        Runshot = 0
                    Case 1  'Judy
                        Nonshot = 0
                        Runshot = 0
                    Case Else
                        Return -1
                End Select
            Case 4 'Nudge3
                '구분
                Select Case typeNum
                    Case 0 '20000x10
                        Nonshot = "20000"
                        Runshot = "200000"
                    Case 1  '20000
                        Nonshot = "20000"
                        Runshot = 0
                    Case 2  '200000
                        Nonshot = 0
                        Runshot = "200000"
                    Case 3  '30000
                        Nonshot = "30000"
                        Runshot = 0
                    Case Else
                        Return -1
                End Select
            Case 5 'Mr6000
                '구분
                Select Case typeNum
                    Case 0
                        Nonshot = 0
                        Runshot = 0
                    Case Else
                        Return -1
                End Select
            Case 6 'Mx
                '구분
                Select Case typeNum
                    Case 0  'MX네일
                        Nonshot = 0
                        Runshot = 0
                    Case 3  'Hyper
                        Nonshot = 0
                        Runshot = 0
                    Case Else
                        Return -1
                End Select
            Case Else
                Return -1
        End Select
        ' Both counts must match as exact strings, so "06000" would not equal "6000". Only a full
        ' match hands the row to runShotFunc.
        If ScanArray(scanList.faceshot, num) = Nonshot And ScanArray(scanList.eyeshot, num) = Runshot Then
            runcount = runShotFunc(num, runcount)
        End If
        Return runcount
    End Function

    ''' <summary>
    ''' runcount is passed ByVal, so the caller must keep the returned value. The result is the next
    ''' count, or -1 when the product code differs.
    ''' </summary>
    Private Function runShotFunc(ByVal num As Int16, ByVal runcount As Integer) As Integer
        If runcount = 0 Then
            ' The first match restarts scanCode and stores its product code in setInfo's prodCode slot
            ' as the reference for later rows.
            ReDim scanCode(runcount)
            setInfo(setInfoList.prodCode) = ScanArray(scanList.prodcode, num)   '제품코드
        Else
            If setInfo(setInfoList.prodCode) <> ScanArray(scanList.prodcode, num) Then    '제품코드 불일치시 종료
                errorOut("정보오류")
                errorGen("등록되어 있는 ProdCode가 서로 맞지 않습니다.")
                Return -1
            End If
            ' Preserve keeps the earlier codes. A third match with runcount 2 grows scanCode to
            ' three entries and returns 3.
            ReDim Preserve scanCode(runcount)
        End If
        scanCode(runcount) = ScanArray(scanList.itemcode, num)
        Return runcount + 1
    End Function

    ''' <summary>
    ''' Clears any earlier invoiceCode and shows yellow "registering" status until a later step
    ''' changes it.
    ''' </summary>
    Private Function scanInfoReg() As Boolean
        invoiceCode = String.Empty
        txbResult.Text = "등록중..."
        txbResult.BackColor = Color.Yellow

        Dim packingCode As String
        'AutoMode
        If rdbMode1.Checked Or (rdbMode2.Checked And rdbAuto1.Checked) Then
            packingCode = packingCode_Choice()
            ' packingCode_Choice signals failure with the string "False", not an empty value.
            If packingCode = "False" Then
                Return False
            Else
                If dbPackNumCompare(packingCode) Then
                    Return False
                End If
            End If
            'manualMode, AutoNumber
            If rdbMode1.Checked Then
                ' In mode 1 the weight and the optional invoice must both succeed before the type
                ' is registered.
                txbPacking.Text = packingCode
                '무게
                If weightRun() = False Then
                    Return False
                End If
                '인보이스
                If invDataGet() = False Then
                    Return False
                End If
                '유형
            Else
                '무게
                If weightSelect() Then    '무게측정 및 무게, 포장모드사용 및 무게변경 여부 저장
                    ' When weightSelect returns True, registration ends as a success without
                    ' dbRegType, count saving or label printing.
                    Return True
                End If
            End If
            If dbRegType(packingCode) Then
                Return False
            End If
            '수량입력
        Else
            '재포장
            packingCode = playCode
        End If
        ' The label is printed only after all counts have been saved.
        If countSaveRun(packingCode) Then
            If printPlay(packingCode) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    Private Function invDataGet() As Boolean
        ' With ckbInv unchecked there is no invoice dialog, and that counts as success.
        If ckbInv.Checked Then
            invForm.ShowDialog()
            If invForm.successSwitch Then
                Return True
            Else
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Steps run in order and stop at the first failure. Failures up to saveDBReg call
    ''' failDataReset. Later failures in the local file or logs return False without a reset.
    ''' </summary>
    Private Function countSaveRun(ByVal packingCode As String) As Boolean
        If saveNowCount() Then
            failDataReset(packingCode)
            Return False
        End If
        ' In mode 2 with auto 2 the packing-table update and serial steps are skipped.
        If rdbMode2.Checked And rdbAuto2.Checked Then
        Else
            ' ckbNEWDB selects between the new and old table routines, and each save is followed
            ' by its serial step.
            If ckbNEWDB.Checked Then
                If packingDBSave(packingCode) Then
                    failDataReset(packingCode)
                    Return False
                End If
                If packingDBSerial(packingCode) Then
                    failDataReset(packingCode)
                    Return False
                End If
            Else
                If packingDBSaveOld(packingCode) Then
                    failDataReset(packingCode)
                    Return False
                End If
                If packingDBSerialOld(packingCode) Then
                    failDataReset(packingCode)
                    Return False
                End If
            End If
        End If
        If saveDBReg() Then
            failDataReset(packingCode)
            Return False
        End If
        If saveLocalFile() Then
            Return False
        End If
        countView()
        If saveLogOrder(packingCode) Then
            Return False
        End If
        If saveLogData(packingCode) Then
            Return False
        End If
        If rdbMode2.Checked Then
            ' Reached only when every save succeeded. An autoCount of 120 becomes 119, is stored
            ' through saveConfig(saveList.lastCount), and is shown as the next packing number.
            autoCount -= 1
            saveConfig(saveList.lastCount)
            txbPacking.Text = autoCount
        End If
        Return True
    End Function
    ''' <summary>
    ''' Returns True on failure and False on success, the reverse of what a Boolean success flag
    ''' would suggest.
    ''' </summary>
    Private Function packingDBSaveOld(ByVal packingCode As String) As Boolean
        ' Column-to-index pairs are not sequential. Case_MAX_Purple uses comInCount(31),
        ' DustBagCnt uses 30 and SoothingGelCnt uses 20. Set_Cnt combines prodInCount(1) and
        ' prodInCount(2), and box_8 uses comInCount(88). Keep each pair when adding columns. In
        ' packingCode, backslashes and single quotes are doubled to keep it inside the MySQL
        ' string literal.
        DBCmd = "UPDATE " & mySQLAddress.applySalesDB & " SET Set_Cnt = '" & (mySQLAddress.prodInCount(1) + mySQLAddress.prodInCount(2)) & "',Mask5Cnt = '" & mySQLAddress.comInCount(0) & "',Mask10Cnt = '" & mySQLAddress.comInCount(1) & "',HairBandCnt = '" & mySQLAddress.comInCount(2) & "',GelCnt = '" & mySQLAddress.comInCount(3) & "',MiniGelCnt = '" & mySQLAddress.comInCount(4) & "',AmpleCnt = '" & mySQLAddress.comInCount(5) & "',CreamCnt = '" & mySQLAddress.comInCount(6) & "',UmbrellaCnt = '" & mySQLAddress.comInCount(7) & "',FenCnt = '" & mySQLAddress.comInCount(8) & "',ChargerCnt = '" & mySQLAddress.comInCount(9) & "',CableCnt = '" & mySQLAddress.comInCount(10) & "',TonerCnt = '" & mySQLAddress.comInCount(11) & "',Case_PRO_Black = '" & mySQLAddress.comInCount(12) & "',Case_PRO_Beige = '" & mySQLAddress.comInCount(13) & "',Case_PRO_Red = '" & mySQLAddress.comInCount(14) & "',Case_PRO_Pink = '" & mySQLAddress.comInCount(15) & "',Case_MAX_Black = '" & mySQLAddress.comInCount(16) & "',Case_MAX_Apr = '" & mySQLAddress.comInCount(17) & "',Case_MAX_Mint = '" & mySQLAddress.comInCount(18) & "',Case_MAX_Beige = '" & mySQLAddress.comInCount(19) & "',Case_MAX_Purple = '" & mySQLAddress.comInCount(31) & "',Case_PRO_SnakeBlakc = '" & mySQLAddress.comInCount(32) & "',DustBagCnt = '" & mySQLAddress.comInCount(30) & "',SoothingGelCnt = '" & mySQLAddress.comInCount(20) & "',Carton0_Cnt = '" & mySQLAddress.comInCount(21) & "',Carton1_Cnt = '" & mySQLAddress.comInCount(22) & "',Carton2_Cnt = '" & mySQLAddress.comInCount(23) & "',Carton3_Cnt = '" & mySQLAddress.comInCount(24) & "',Carton4_Cnt = '" & mySQLAddress.comInCount(25) & "',Carton5_Cnt = '" & mySQLAddress.comInCount(26) & "',Carton6_Cnt = '" & mySQLAddress.comInCount(27) & "',Shopbag_Cnt = '" & mySQLAddress.comInCount(28) & "',CosShopbag_Cnt = '" & mySQLAddress.comInCount(29) & "',KollagenCnt = '" & mySQLAddress.comInCount(33) & "',KollagenSetCnt = '" & mySQLAddress.comInCount(34) & "',Kollagen_PCnt = '" & mySQLAddress.comInCount(35) & "',KollagenSet_PCnt = '" & mySQLAddress.comInCount(36) & "',CleansingWaterCnt = '" & mySQLAddress.comInCount(37) & "',TonerPadCnt = '" & mySQLAddress.comInCount(38) & "',Case_MAX_SafBK_Cnt = '" & mySQLAddress.comInCount(39) & "',Hologram_1Cnt = '" & mySQLAddress.comInCount(40) & "',Hologram_3Cnt = '" & mySQLAddress.comInCount(41) & "',Hologram_5Cnt = '" & mySQLAddress.comInCount(42) & "',Case_MAX_SafPp_Cnt = '" & mySQLAddress.comInCount(43) & "',Case_MAX_Yellow = '" & mySQLAddress.comInCount(44) & "',Kollagen_Pe1Cnt = '" & mySQLAddress.comInCount(45) & "',Kollagen_Pe3Cnt = '" & mySQLAddress.comInCount(46) & "',Kollagen_Pe5Cnt = '" & mySQLAddress.comInCount(47) & "',ATCircleCaseCnt = '" & mySQLAddress.comInCount(48) & "',APSquareCaseCnt = '" & mySQLAddress.comInCount(49) & "',Case_MAX_Peach = '" & mySQLAddress.comInCount(50) & "',MasSoothingCnt = '" & mySQLAddress.comInCount(51) & "',Case_MAX_SMintCnt = '" & mySQLAddress.comInCount(52) & "',MeshPouchCnt = '" & mySQLAddress.comInCount(53) & "',FirmingAmpCnt = '" & mySQLAddress.comInCount(54) & "',HyaluronicAmpCnt = '" & mySQLAddress.comInCount(55) & "',nightshotcnt = '" & mySQLAddress.comInCount(56) & "',morningshotcnt = '" & mySQLAddress.comInCount(57) & "',casemaxwoodicnt = '" & mySQLAddress.comInCount(58) & "',Elicolltonercnt = '" & mySQLAddress.comInCount(59) & "',Elicollampcnt = '" & mySQLAddress.comInCount(60) & "',Elicollcreamcnt = '" & mySQLAddress.comInCount(61) & "',Elihyaltonercnt = '" & mySQLAddress.comInCount(62) & "',Elihyalampcnt = '" & mySQLAddress.comInCount(63) & "',Elihyalcreamcnt = '" & mySQLAddress.comInCount(64) & "',Dayshotcnt = '" & mySQLAddress.comInCount(65) & "',Beautyshopbagcnt = '" & mySQLAddress.comInCount(66) & "',Gummycnt = '" & mySQLAddress.comInCount(67) & "',stickjellycnt = '" & mySQLAddress.comInCount(68) & "',Newyearbagcnt = '" & mySQLAddress.comInCount(69) & "',Emsbeltcnt = '" & mySQLAddress.comInCount(70) & "',Beltbagcnt = '" & mySQLAddress.comInCount(71) & "',Dayshot2cnt = '" & mySQLAddress.comInCount(72) & "',Elixircnt = '" & mySQLAddress.comInCount(73) & "',Elixirpremiumcnt = '" & mySQLAddress.comInCount(74) & "',Emsbeltcontrollsetcnt = '" & mySQLAddress.comInCount(75) & "',FabricBagcnt = '" & mySQLAddress.comInCount(76) & "',Goldshopbagcnt = '" & mySQLAddress.comInCount(77) & "',MorNigshotsetcnt = '" & mySQLAddress.comInCount(78) & "',CTBoxcnt = '" & mySQLAddress.comInCount(79) & "',ElesqLiftingTonercnt = '" & mySQLAddress.comInCount(80) & "',ElesqLiftingCeamcnt = '" & mySQLAddress.comInCount(81) & "',ElesqLiftingECreamcnt = '" & mySQLAddress.comInCount(82) & "',ElesqLiftingAmpcnt = '" & mySQLAddress.comInCount(83) & "',ElesqAquaTonercnt = '" & mySQLAddress.comInCount(84) & "',ElesqAquaCeamcnt = '" & mySQLAddress.comInCount(85) & "',ElesqAquaECreamcnt = '" & mySQLAddress.comInCount(86) & "',ElesqAquaAmpcnt = '" & mySQLAddress.comInCount(87) & "',Pro_CT_FaceCnt = '" & mySQLAddress.prodInCount(3) & "',Pro_CT_EYE_Cnt = '" & mySQLAddress.prodInCount(5) & "',Pro_CT_BodyCnt = '" & mySQLAddress.prodInCount(7) & "',Lux_CT_FaceCnt = '" & mySQLAddress.prodInCount(4) & "',Lux_CT_EYE_Cnt = '" & mySQLAddress.prodInCount(6) & "',Lux_CT_BodyCnt = '" & mySQLAddress.prodInCount(8) & "',MAXIMUM_Cnt = '" & mySQLAddress.prodInCount(9) & "',Alpha_Set_Cnt = '" & mySQLAddress.prodInCount(10) & "',Alpha_Face_Cnt = '" & mySQLAddress.prodInCount(11) & "',Alpha_Eye_Cnt = '" & mySQLAddress.prodInCount(12) & "',Alpha_Body_Cnt = '" & mySQLAddress.prodInCount(13) & "',Alto_Cnt = '" & mySQLAddress.prodInCount(14) & "',Effect_Cnt = '" & mySQLAddress.prodInCount(15) & "',EffectV3_Cnt = '" & mySQLAddress.prodInCount(16) & "',box_8_BeautyRoutine_Cnt = '" & mySQLAddress.comInCount(88) & "'  WHERE PackingCode = '" & Replace(Replace(packingCode, "\", "\\"), "'", "''") & "'"
        If DBCommand(DBCmd) = False Then
            errorOut("등록오류")
            errorGen("데이터베이스에 수량 등록을 하는 과정에서 오류가 발생하였습니다.")
            Return True
        End If
        Return False
    End Function
End Class
