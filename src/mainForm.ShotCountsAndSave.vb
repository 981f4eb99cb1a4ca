' Checks scanned rows against the shot counts expected for the selected model and type, collects
' their item codes, and runs the registration of one packing: choosing or reusing a packing code,
' weighing, invoice entry, saving counts to the databases, local file and logs, then printing.
' nonShotFunc and runShotFunc share scanCode and setInfo's product code slot. runcount is passed
' in by value and the updated count is returned, so rows accumulate only if each result is fed
' into the next call. The helpers called by scanInfoReg and countSaveRun return True on failure,
' and both methods stop at the first helper that does, returning False themselves.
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
    ''' Picks the faceshot and eyeshot values a row must carry for the current modelNum and typeNum,
    ''' then hands a matching row to runShotFunc. An unknown model or type returns -1 before any row
    ''' is compared. An integer 0 assigned to these String variables becomes "0", so modelNum 1 with
    ''' typeNum 2 accepts a row only when its faceshot is "0" and its eyeshot is "60000". A row that
    ''' does not match returns runcount unchanged.
    ''' </summary>
    Private Function nonShotFunc(ByVal num As Int16, ByVal runcount As Integer) As Integer
        Dim Nonshot As String
        Dim Runshot As String
        '진행 모드
        Select Case modelNum
            Case 1  'MAX
                '구분
                Select Case typeNum
                    Case 0 '6000x10
                        Nonshot = "6000"
                        Runshot = "60000"
                    Case 1  '6000
                        Nonshot = "6000"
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
            ' Every Hipro, Mr6000 and Mx type listed here expects "0" in both fields. A type not
            ' listed for its model, such as typeNum 1 under Mx, returns -1.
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
        ' A mismatch on either field leaves the row out. If runShotFunc returns -1 on a product
        ' code conflict, that -1 is passed straight back.
        If ScanArray(scanList.faceshot, num) = Nonshot And ScanArray(scanList.eyeshot, num) = Runshot Then
            runcount = runShotFunc(num, runcount)
        End If
        Return runcount
    End Function

    ''' <summary>
    ''' Appends the row's item code to scanCode at index runcount and returns the next count, so
    ''' three accepted rows fill scanCode(0) to scanCode(2) and return 3. Every row after the first
    ''' must carry the same product code as the first. Otherwise an error is shown and -1 is
    ''' returned without touching scanCode.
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
            ' ReDim Preserve grows the array by one while keeping the item codes already
            ' collected. A plain ReDim here would wipe them.
            ReDim Preserve scanCode(runcount)
        End If
        ' The item code is stored only after the product code check has passed.
        scanCode(runcount) = ScanArray(scanList.itemcode, num)
        Return runcount + 1
    End Function

    ''' <summary>
    ''' Registers one packing. With rdbMode1, or with rdbMode2 and rdbAuto1 together, a new packing
    ''' code is chosen and checked against the database before weighing. Otherwise the existing
    ''' playCode is reused, and weighing, invoice entry and type registration are skipped. Counts
    ''' are saved and the label printed only after all earlier steps pass.
    ''' </summary>
    Private Function scanInfoReg() As Boolean
        ' invoiceCode is cleared first so that a value from an earlier packing is not carried into
        ' this registration.
        invoiceCode = String.Empty
        txbResult.Text = "등록중..."
        txbResult.BackColor = Color.Yellow

        Dim packingCode As String
        'AutoMode
        If rdbMode1.Checked Or (rdbMode2.Checked And rdbAuto1.Checked) Then
            packingCode = packingCode_Choice()
            ' packingCode_Choice signals failure with the literal string "False" rather than a
            ' Boolean, so a packing code equal to that text would also be treated as failure.
            If packingCode = "False" Then
                Return False
            Else
                ' A True from dbPackNumCompare stops registration, following the same
                ' True-means-failure rule as the save helpers.
                If dbPackNumCompare(packingCode) Then
                    Return False
                End If
            End If
            'manualMode, AutoNumber
            If rdbMode1.Checked Then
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
                    Return True
                End If
            End If
            ' A True from dbRegType means failure, so registration stops before any counts are
            ' saved.
            If dbRegType(packingCode) Then
                Return False
            End If
            '수량입력
        Else
            '재포장
            packingCode = playCode
        End If
        ' Printing happens only after countSaveRun has finished every save. A print failure still
        ' returns False, even though the counts are already stored.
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

    ''' <summary>
    ''' When ckbInv is unchecked, the invoice step is skipped and counts as success. Otherwise the
    ''' modal invForm decides the result through its successSwitch, which is read after ShowDialog
    ''' returns.
    ''' </summary>
    Private Function invDataGet() As Boolean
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
    ''' Runs the saves in a fixed order and stops at the first failure. A failure up to and
    ''' including saveDBReg calls failDataReset with the packing code before returning False. A
    ''' failure of the local file save or either log save returns False without that reset.
    ''' </summary>
    Private Function countSaveRun(ByVal packingCode As String) As Boolean
        If saveNowCount() Then
            failDataReset(packingCode)
            Return False
        End If
        ' With rdbMode2 and rdbAuto2, the packing tables are not written. Only the count, DB
        ' registration, file and log saves run, and the empty Then branch is what skips the
        ' packing writers.
        If rdbMode2.Checked And rdbAuto2.Checked Then
        Else
            ' ckbNEWDB selects which pair of packing writers runs. Each pair saves the counts
            ' first and then the serials, and a failed count save prevents the serial save.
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
        ' countView runs after the local file save and before the log saves, so the displayed
        ' counts update even if logging then fails.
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
    ''' Writes the current product and component counts into the applySalesDB row whose PackingCode
    ''' matches. Each count is built from prodInCount or comInCount and sent as a quoted text value.
    ''' The method returns True when DBCommand reports failure, after showing the error, and False
    ''' on success, which is the result countSaveRun checks.
    ''' </summary>
    Private Function packingDBSaveOld(ByVal packingCode As String) As Boolean
        ' The columns are not in comDB order, and Set_Cnt combines the proset and luxset counts.
        ' In packingCode, backslashes and single quotes are doubled to keep it inside the MySQL
        ' string literal.
        DBCmd = "UPDATE " & mySQLAddress.applySalesDB & " SET Set_Cnt = '" & (mySQLAddress.prodInCount(prodDB.proset) + mySQLAddress.prodInCount(prodDB.luxset)) & "',Mask5Cnt = '" & mySQLAddress.comInCount(comDB.mask5) & "',Mask10Cnt = '" & mySQLAddress.comInCount(comDB.mask10) & "',HairBandCnt = '" & mySQLAddress.comInCount(comDB.hairband) & "',GelCnt = '" & mySQLAddress.comInCount(comDB.gel) & "',MiniGelCnt = '" & mySQLAddress.comInCount(comDB.minigel) & "',AmpleCnt = '" & mySQLAddress.comInCount(comDB.ample) & "',CreamCnt = '" & mySQLAddress.comInCount(comDB.cream) & "',UmbrellaCnt = '" & mySQLAddress.comInCount(comDB.umb) & "',FenCnt = '" & mySQLAddress.comInCount(comDB.fen) & "',ChargerCnt = '" & mySQLAddress.comInCount(comDB.charger) & "',CableCnt = '" & mySQLAddress.comInCount(comDB.cable) & "',TonerCnt = '" & mySQLAddress.comInCount(comDB.toner) & "',Case_PRO_Black = '" & mySQLAddress.comInCount(comDB.problack) & "',Case_PRO_Beige = '" & mySQLAddress.comInCount(comDB.probeige) & "',Case_PRO_Red = '" & mySQLAddress.comInCount(comDB.prored) & "',Case_PRO_Pink = '" & mySQLAddress.comInCount(comDB.propink) & "',Case_MAX_Black = '" & mySQLAddress.comInCount(comDB.maxblack) & "',Case_MAX_Apr = '" & mySQLAddress.comInCount(comDB.maxapr) & "',Case_MAX_Mint = '" & mySQLAddress.comInCount(comDB.maxmint) & "',Case_MAX_Beige = '" & mySQLAddress.comInCount(comDB.maxbeige) & "',Case_MAX_Purple = '" & mySQLAddress.comInCount(comDB.maxPurple) & "',Case_PRO_SnakeBlakc = '" & mySQLAddress.comInCount(comDB.proSnakeBlack) & "',DustBagCnt = '" & mySQLAddress.comInCount(comDB.dustbag) & "',SoothingGelCnt = '" & mySQLAddress.comInCount(comDB.soothing) & "',Carton0_Cnt = '" & mySQLAddress.comInCount(comDB.car0) & "',Carton1_Cnt = '" & mySQLAddress.comInCount(comDB.car1) & "',Carton2_Cnt = '" & mySQLAddress.comInCount(comDB.car2) & "',Carton3_Cnt = '" & mySQLAddress.comInCount(comDB.car3) & "',Carton4_Cnt = '" & mySQLAddress.comInCount(comDB.car4) & "',Carton5_Cnt = '" & mySQLAddress.comInCount(comDB.car5) & "',Carton6_Cnt = '" & mySQLAddress.comInCount(comDB.car6) & "',Shopbag_Cnt = '" & mySQLAddress.comInCount(comDB.bag) & "',CosShopbag_Cnt = '" & mySQLAddress.comInCount(comDB.cosbag) & "',KollagenCnt = '" & mySQLAddress.comInCount(comDB.kollagen) & "',KollagenSetCnt = '" & mySQLAddress.comInCount(comDB.kollagenset) & "',Kollagen_PCnt = '" & mySQLAddress.comInCount(comDB.kollagen_P) & "',KollagenSet_PCnt = '" & mySQLAddress.comInCount(comDB.kollagenset_P) & "',CleansingWaterCnt = '" & mySQLAddress.comInCount(comDB.cleansingWater) & "',TonerPadCnt = '" & mySQLAddress.comInCount(comDB.tonerPad) & "',Case_MAX_SafBK_Cnt = '" & mySQLAddress.comInCount(comDB.maxSaffianoBK) & "',Hologram_1Cnt = '" & mySQLAddress.comInCount(comDB.hologram1) & "',Hologram_3Cnt = '" & mySQLAddress.comInCount(comDB.hologram3) & "',Hologram_5Cnt = '" & mySQLAddress.comInCount(comDB.hologram5) & "',Case_MAX_SafPp_Cnt = '" & mySQLAddress.comInCount(comDB.caseSaffianoPp) & "',Case_MAX_Yellow = '" & mySQLAddress.comInCount(comDB.maxYellow) & "',Kollagen_Pe1Cnt = '" & mySQLAddress.comInCount(comDB.Kollagen_Pe1) & "',Kollagen_Pe3Cnt = '" & mySQLAddress.comInCount(comDB.Kollagen_Pe3) & "',Kollagen_Pe5Cnt = '" & mySQLAddress.comInCount(comDB.Kollagen_Pe5) & "',ATCircleCaseCnt = '" & mySQLAddress.comInCount(comDB.ATCircleCase) & "',APSquareCaseCnt = '" & mySQLAddress.comInCount(comDB.APSquareCase) & "',Case_MAX_Peach = '" & mySQLAddress.comInCount(comDB.maxPeach) & "',MasSoothingCnt = '" & mySQLAddress.comInCount(comDB.massageSoothing) & "',Case_MAX_SMintCnt = '" & mySQLAddress.comInCount(comDB.maxSMint) & "',MeshPouchCnt = '" & mySQLAddress.comInCount(comDB.meshpouch) & "',FirmingAmpCnt = '" & mySQLAddress.comInCount(comDB.firmingAmp) & "',HyaluronicAmpCnt = '" & mySQLAddress.comInCount(comDB.hyaluronicAmp) & "',nightshotcnt = '" & mySQLAddress.comInCount(comDB.nightshot) & "',morningshotcnt = '" & mySQLAddress.comInCount(comDB.morningshot) & "',casemaxwoodicnt = '" & mySQLAddress.comInCount(comDB.casemaxwoodi) & "',Elicolltonercnt = '" & mySQLAddress.comInCount(comDB.Elicolltoner) & "',Elicollampcnt = '" & mySQLAddress.comInCount(comDB.Elicollamp) & "',Elicollcreamcnt = '" & mySQLAddress.comInCount(comDB.Elicollcream) & "',Elihyaltonercnt = '" & mySQLAddress.comInCount(comDB.Elihyaltoner) & "',Elihyalampcnt = '" & mySQLAddress.comInCount(comDB.Elihyalamp) & "',Elihyalcreamcnt = '" & mySQLAddress.comInCount(comDB.Elihyalcream) & "',Dayshotcnt = '" & mySQLAddress.comInCount(comDB.Dayshot) & "',Beautyshopbagcnt = '" & mySQLAddress.comInCount(comDB.Beautyshopbag) & "',Gummycnt = '" & mySQLAddress.comInCount(comDB.Gummy) & "',stickjellycnt = '" & mySQLAddress.comInCount(comDB.Stickjelly) & "',Newyearbagcnt = '" & mySQLAddress.comInCount(comDB.Newyearbag) & "',Emsbeltcnt = '" & mySQLAddress.comInCount(comDB.Emsbelt) & "',Beltbagcnt = '" & mySQLAddress.comInCount(comDB.Beltbag) & "',Dayshot2cnt = '" & mySQLAddress.comInCount(comDB.Dayshot2) & "',Elixircnt = '" & mySQLAddress.comInCount(comDB.Elixir) & "',Elixirpremiumcnt = '" & mySQLAddress.comInCount(comDB.Elixirpremium) & "',Emsbeltcontrollsetcnt = '" & mySQLAddress.comInCount(comDB.Emsbeltcontrollset) & "',FabricBagcnt = '" & mySQLAddress.comInCount(comDB.FabricBag) & "',Goldshopbagcnt = '" & mySQLAddress.comInCount(comDB.Goldshopbag) & "',MorNigshotsetcnt = '" & mySQLAddress.comInCount(comDB.MorNigshotset) & "',CTBoxcnt = '" & mySQLAddress.comInCount(comDB.CTBox) & "',ElesqLiftingTonercnt = '" & mySQLAddress.comInCount(comDB.ElesqLiftingToner) & "',ElesqLiftingCeamcnt = '" & mySQLAddress.comInCount(comDB.ElesqLiftingCeam) & "',ElesqLiftingECreamcnt = '" & mySQLAddress.comInCount(comDB.ElesqLiftingECream) & "',ElesqLiftingAmpcnt = '" & mySQLAddress.comInCount(comDB.ElesqLiftingAmp) & "',ElesqAquaTonercnt = '" & mySQLAddress.comInCount(comDB.ElesqAquaToner) & "',ElesqAquaCeamcnt = '" & mySQLAddress.comInCount(comDB.ElesqAquaCeam) & "',ElesqAquaECreamcnt = '" & mySQLAddress.comInCount(comDB.ElesqAquaECream) & "',ElesqAquaAmpcnt = '" & mySQLAddress.comInCount(comDB.ElesqAquaAmp) & "',Pro_CT_FaceCnt = '" & mySQLAddress.prodInCount(prodDB.proface) & "',Pro_CT_EYE_Cnt = '" & mySQLAddress.prodInCount(prodDB.proeye) & "',Pro_CT_BodyCnt = '" & mySQLAddress.prodInCount(prodDB.probody) & "',Lux_CT_FaceCnt = '" & mySQLAddress.prodInCount(prodDB.luxface) & "',Lux_CT_EYE_Cnt = '" & mySQLAddress.prodInCount(prodDB.luxeye) & "',Lux_CT_BodyCnt = '" & mySQLAddress.prodInCount(prodDB.luxbody) & "',MAXIMUM_Cnt = '" & mySQLAddress.prodInCount(prodDB.maximum) & "',Alpha_Set_Cnt = '" & mySQLAddress.prodInCount(prodDB.alphaSet) & "',Alpha_Face_Cnt = '" & mySQLAddress.prodInCount(prodDB.alphaFace) & "',Alpha_Eye_Cnt = '" & mySQLAddress.prodInCount(prodDB.alphaEye) & "',Alpha_Body_Cnt = '" & mySQLAddress.prodInCount(prodDB.alphaBody) & "',Alto_Cnt = '" & mySQLAddress.prodInCount(prodDB.alto) & "',Effect_Cnt = '" & mySQLAddress.prodInCount(prodDB.effect) & "',EffectV3_Cnt = '" & mySQLAddress.prodInCount(prodDB.effectv3) & "',box_8_BeautyRoutine_Cnt = '" & mySQLAddress.comInCount(comDB.Box_8_BeautyRoutine) & "'  WHERE PackingCode = '" & Replace(Replace(packingCode, "\", "\\"), "'", "''") & "'"
        ' The error messages are raised here, so the caller only has to reset the data and return
        ' False.
        If DBCommand(DBCmd) = False Then
            errorOut("등록오류")
            errorGen("데이터베이스에 수량 등록을 하는 과정에서 오류가 발생하였습니다.")
            Return True
        End If
        Return False
    End Function
End Class
