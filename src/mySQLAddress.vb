''' <summary>
''' Holds the schema.table names, per-product and per-component counters and column names that the
''' whole process shares for packing records. Each table target is a public field that starts as a
''' copy of a main or test constant, and any code may reassign it. The counter arrays are indexed
''' directly by prodDB and comDB values, and countCommand puts products in slots 0 to 16 and
''' components after them. packingCountset fills per-set quantities and product serials,
''' countCommandFunc loads one of three column-name sets and countDBCommand loads the serial column
''' names; until those two run, their arrays hold Nothing.
''' </summary>
Module mySQLAddress
    ''' <summary>
    ''' Each constant is a "schema.table" name. Pairs map the same table to a main schema and a test
    ''' schema.
    ''' </summary>
    Private Const mainOrderDB As String = "telranorOrderDB.telranorOrderTbl"
    ''' <summary>
    ''' The order pair is the only one whose two names sit in schemas used by no other constant
    ''' here. Both keep the same table name after the dot, so assigning one or the other to
    ''' applyOrderDB changes only which schema order queries address.
    ''' </summary>
    Private Const testOrderDB As String = "telranorOrderTestDB.telranorOrderTbl"
    ''' <summary>
    ''' From this pair on, main names share one schema and test names share another, and within each
    ''' pair the part after the dot is identical. So moving an apply field from its main constant to
    ''' its test constant changes only the schema, not the table it names.
    ''' </summary>
    Private Const mainSalesDB As String = "telranorTesterDB.telranorSalesPackingTbl"
    Private Const testSalesDB As String = "telranorTesterServerDB.telranorSalesPackingTbl"
    Private Const mainCountDB As String = "telranorTesterDB.telranorPackingCount"
    Private Const testCountDB As String = "telranorTesterServerDB.telranorPackingCount"
    Private Const mainCartDB As String = "telranorTesterDB.telranorCartridgeTbl"
    Private Const testCartDB As String = "telranorTesterServerDB.telranorCartridgeTbl"
    Private Const mainProdDB As String = "telranorTesterDB.telranorProductTbl"
    Private Const testProdDB As String = "telranorTesterServerDB.telranorProductTbl"
    Private Const mainDivDB As String = "telranorTesterDB.telranorDeviceTbl"
    Private Const testDivDB As String = "telranorTesterServerDB.telranorDeviceTbl"
    Private Const mainPlistDB As String = "telranorTesterDB.telranorProdList"
    Private Const testPlistDB As String = "telranorTesterServerDB.telranorProdList"
    Private Const mainClistDB As String = "telranorTesterDB.telranorComponentTbl"
    Private Const testClistDB As String = "telranorTesterServerDB.telranorComponentTbl"
    Private Const mainPackEvent As String = "telranorTesterDB.telranorPackEvent"
    Private Const testPackEvent As String = "telranorTesterServerDB.telranorPackEvent"
    ''' <summary>
    ''' mainPKCodeDB has no test constant beside it, so applyPKCodeDB starts here and no constant in
    ''' this module offers a test table to move it to.
    ''' </summary>
    Private Const mainPKCodeDB As String = "telranorTesterDB.telranorPKCodeTbl"
    ''' <summary>
    ''' testHistoryDB and testPackDB have no main counterparts, so applyHistoryDB and applyPackDB
    ''' can only start at these test-schema names.
    ''' </summary>
    Private Const testHistoryDB As String = "telranorTesterServerDB.telranorPackHistoryTbl"
    ''' <summary>
    ''' The _New suffix makes this a different table from both sales constants above, even though it
    ''' shares its schema with testSalesDB.
    ''' </summary>
    Private Const testPackDB As String = "telranorTesterServerDB.telranorSalesPackingTbl_New"
    ''' <summary>
    ''' Visual Basic identifiers ignore case, so MainNonTDDB and TestNonTDDB can be referred to
    ''' under any spelling; the capital first letter has no effect on how they are used.
    ''' </summary>
    Private Const MainNonTDDB As String = "telranorTesterDB.telranorNonTDTbl"
    Private Const TestNonTDDB As String = "telranorTesterServerDB.telranorNonTDTbl"

    ''' <summary>
    ''' These are mutable module fields, so one value per process is shared by every caller. They
    ''' start at the main or test constants above, and any code that swaps them changes the target
    ''' table for all later queries.
    ''' </summary>
    Public applyOrderDB As String = mainOrderDB
    ''' <summary>
    ''' The constants are Private, so code outside this module cannot refer to them by name. Moving
    ''' one of these fields between main and test from elsewhere means assigning a string directly,
    ''' and the field takes any string it is given.
    ''' </summary>
    Public applySalesDB As String = mainSalesDB
    ''' <summary>
    ''' applySalesDB starts at the main sales table, while applyPackDB, which names the _New sales
    ''' table, starts in the test schema. The two fields therefore point at different schemas from
    ''' the start, and changing one does not move the other.
    ''' </summary>
    Public applyCountDB As String = mainCountDB
    Public applyCartDB As String = mainCartDB
    Public applyProdDB As String = mainProdDB
    Public applyDivDB As String = mainDivDB
    Public applyPlistDB As String = mainPlistDB
    Public applyClistDB As String = mainClistDB
    Public applyPackEvent As String = mainPackEvent
    Public applyPKCodeDB As String = mainPKCodeDB
    Public applyNonTDDB As String = MainNonTDDB
    ''' <summary>
    ''' Unlike the fields above it, applyPackDB and applyHistoryDB start at test-schema names, so
    ''' anything built from them addresses the test schema from the first use unless the field is
    ''' reassigned.
    ''' </summary>
    Public applyPackDB As String = testPackDB
    Public applyHistoryDB As String = testHistoryDB

    ''' <summary>
    ''' An upper bound of 16 gives 17 slots, indexed directly by prodDB values 0 to 16. Slot 0 is
    ''' prodDB.packingCount, the overall count, not a product.
    ''' </summary>
    Public prodDBCount(16) As Integer   '제품별 총수량
    ''' <summary>
    ''' Its Length of 17 is the first term of the countCommand size and also the offset
    ''' countCommandFunc adds to every comDB value. Changing this bound therefore moves every
    ''' component name to a new slot. packingCountset writes only slots 1 to 16 here.
    ''' </summary>
    Public prodInCount(16) As Integer   '제품별 포장 1Set당 수량
    Public prodComCount(16) As Integer  '제품별 포장 완료 수량
    ''' <summary>
    ''' packingCountset sets the serials of products 1 to 16, updateDBSerial turns them into SQL
    ''' values in place and clearNowCount empties every slot. Slot 0 stays Nothing.
    ''' </summary>
    Public prodInSerial(16) As String       '제품별 생산중인 시리얼
    ''' <summary>
    ''' countDBCommand fills slots 1 to 16 with serial column names. Slot 0 stays Nothing.
    ''' </summary>
    Public prodPackCommand(16) As String    '제품별 마지막 시리얼넘버 커맨드
    ''' <summary>
    ''' An upper bound of 88 gives 89 slots, indexed directly by comDB values 0 to 88. A comDB
    ''' member added past 88 needs this bound, and those of comInCount and comComCount, raised to
    ''' match, or indexing with it throws IndexOutOfRangeException.
    ''' </summary>
    Public comDBCount(88) As Integer 'component DB 총수량
    ''' <summary>
    ''' packingCountset writes this array for codes 0 to 88. Its Length, 89, is the second term of
    ''' the countCommand size, so countCommand grows with it without any edit to that declaration.
    ''' </summary>
    Public comInCount(88) As Integer 'component DB 구성수량
    Public comComCount(88) As Integer 'component DB 포장완료수량
    ''' <summary>
    ''' The size is derived from the two arrays above: upper bound 17 + 89 - 1 = 105, so 106 slots.
    ''' Products use slots 0 to 16 and components use 17 + comDB value, e.g. mask5 -&gt; 17,
    ''' Box_8_BeautyRoutine -&gt; 17 + 88 = 105. Module field initializers run in declaration order,
    ''' so this line must stay after prodInCount and comInCount, or their Length would be read from
    ''' Nothing.
    ''' </summary>
    Public countCommand(prodInCount.Length + comInCount.Length - 1) As String       '제품 카운트 커맨드

    ''' <summary>
    ''' Selects which array set packingCountset writes. Only 0 selects products; every other value
    ''' is handled as a component.
    ''' </summary>
    Public Enum dbCode
        ''' <summary>
        ''' packingCountset tests only equality with prodDBcode, so a dbType of 0 takes the product
        ''' branch, while 1, 2 or -1 all take the component branch.
        ''' </summary>
        prodDBcode = 0
        ''' <summary>
        ''' comDBcode is never compared directly; the component branch is reached because dbType is
        ''' not 0, whatever its value.
        ''' </summary>
        comDBcode = 1
    End Enum

    ''' <summary>
    ''' Member values are used as array indices in prodInCount, prodInSerial, prodPackCommand and
    ''' countCommand. Renumbering a member moves its data to a different slot, and the values must
    ''' stay within 0 to 16.
    ''' </summary>
    Public Enum prodDB
        ''' <summary>
        ''' packingCount shares index 0 with the product arrays, so countCommand(0) names the
        ''' overall count column while real products start at index 1.
        ''' </summary>
        packingCount = 0
        ''' <summary>
        ''' proset = 1 is the lowest product code packingCountset accepts. Codes 1 to 16 each own
        ''' one slot, at the same index, in prodInCount, prodInSerial, prodPackCommand and
        ''' countCommand.
        ''' </summary>
        proset = 1
        luxset = 2
        proface = 3
        luxface = 4
        proeye = 5
        luxeye = 6
        probody = 7
        luxbody = 8
        ''' <summary>
        ''' maximum is an ordinary product code with value 9, not a bound; the product arrays end at
        ''' effectv3 (16).
        ''' </summary>
        maximum = 9
        alphaSet = 10
        alphaFace = 11
        alphaEye = 12
        alphaBody = 13
        alto = 14
        effect = 15
        ''' <summary>
        ''' effectv3 = 16 is the top index the (16) bounds allow. A 17th product would need every
        ''' (16) bound raised, and prodInCount.Length would become 18, shifting every component slot
        ''' in countCommand by one, e.g. mask5 from 17 to 18.
        ''' </summary>
        effectv3 = 16
    End Enum
    ''' <summary>
    ''' Member values are used as array indices in the com* arrays and, offset by 17, in
    ''' countCommand. They run without gaps from 0 to 88, which the array bounds rely on.
    ''' </summary>
    Public Enum comDB
        ''' <summary>
        ''' mask5 = 0 is comInCount slot 0 but countCommand slot 17, because countCommandFunc adds
        ''' prodInCount.Length (17) to every comDB value.
        ''' </summary>
        mask5 = 0
        mask10 = 1
        hairband = 2
        gel = 3
        minigel = 4
        ample = 5
        cream = 6
        umb = 7
        fen = 8
        charger = 9
        cable = 10
        toner = 11
        problack = 12
        probeige = 13
        prored = 14
        propink = 15
        maxblack = 16
        maxapr = 17
        maxmint = 18
        maxbeige = 19
        soothing = 20
        car0 = 21
        car1 = 22
        car2 = 23
        car3 = 24
        car4 = 25
        car5 = 26
        car6 = 27
        bag = 28
        cosbag = 29
        dustbag = 30
        maxPurple = 31
        proSnakeBlack = 32
        kollagen = 33
        kollagenset = 34
        kollagen_P = 35
        kollagenset_P = 36
        cleansingWater = 37
        tonerPad = 38
        maxSaffianoBK = 39
        hologram1 = 40
        hologram3 = 41
        hologram5 = 42
        caseSaffianoPp = 43
        maxYellow = 44
        Kollagen_Pe1 = 45
        Kollagen_Pe3 = 46
        Kollagen_Pe5 = 47
        ATCircleCase = 48
        APSquareCase = 49
        maxPeach = 50
        massageSoothing = 51
        maxSMint = 52
        meshpouch = 53
        firmingAmp = 54
        hyaluronicAmp = 55
        nightshot = 56
        morningshot = 57
        casemaxwoodi = 58
        Elicolltoner = 59
        Elicollamp = 60
        Elicollcream = 61
        Elihyaltoner = 62
        Elihyalamp = 63
        Elihyalcream = 64
        Dayshot = 65
        Beautyshopbag = 66
        Gummy = 67
        Stickjelly = 68
        Newyearbag = 69
        Emsbelt = 70
        Beltbag = 71
        Dayshot2 = 72
        Elixir = 73
        Elixirpremium = 74
        Emsbeltcontrollset = 75
        FabricBag = 76
        Goldshopbag = 77
        MorNigshotset = 78
        CTBox = 79
        ElesqLiftingToner = 80
        ElesqLiftingCeam = 81
        ElesqLiftingECream = 82
        ElesqLiftingAmp = 83
        ElesqAquaToner = 84
        ElesqAquaCeam = 85
        ElesqAquaECream = 86
        ElesqAquaAmp = 87
        ''' <summary>
        ''' Box_8_BeautyRoutine = 88 is the last index the (88) bounds allow. A member 89 needs
        ''' comDBCount, comInCount and comComCount raised to 89, a new Case in packingCountset and a
        ''' name in each of the three countCommandFunc branches. countCommand then grows to 107
        ''' slots without further edits.
        ''' </summary>
        Box_8_BeautyRoutine = 88

    End Enum

    ''' <summary>
    ''' Picks which set of column names countCommandFunc writes into countCommand. All three sets
    ''' use the same slot layout, so code that reads countCommand by index works unchanged in any
    ''' mode.
    ''' </summary>
    Public Enum countSaveList
        normal = 0
        ''' <summary>
        ''' In both prefixed sets slot 0 is not formed by adding the prefix to PackingCount; it gets
        ''' a name of its own, AutoPackCnt or AutoWeightCnt, while slots 1 to 105 take the prefix.
        ''' </summary>
        autopack = 1
        ''' <summary>
        ''' Adding a fourth mode needs a new Case in countCommandFunc that writes all 106 slots. A
        ''' branch that wrote fewer would leave the previous mode's names in the slots it missed,
        ''' mixing two sets.
        ''' </summary>
        autoWeight = 2
    End Enum

    ''' <summary>
    ''' Stores the per-set quantity for one product or component, and the in-progress serial for a
    ''' product. It returns True when the code is rejected and False when a slot was written. With
    ''' no As clause, the result comes back as an Object holding a Boolean.
    ''' </summary>
    Public Function packingCountset(dbType As Short, prodCode As Short, ckCount As Short, serial As String)
        ' Any dbType other than prodDBcode falls through to the component branch. An unexpected
        ' dbType value is therefore not rejected; its prodCode is looked up in comDB.
        If dbType = dbCode.prodDBcode Then
            ' Only product codes 1 to 16 are accepted. Code 0 (packingCount) and anything outside
            ' 0 to 16 reach Case Else, so the overall-count slot cannot be set here.
            Select Case prodCode
                Case prodDB.proset
                    ' ckCount is a Short, widened to Integer on store. No range check is made, so
                    ' zero or negative counts are stored as given.
                    prodInCount(prodDB.proset) = ckCount
                    ' The serial is stored without any check, so Nothing or an empty string
                    ' replaces the previous serial for this product.
                    prodInSerial(prodDB.proset) = serial
                ' Each Case writes the index it matched, so the slot always equals prodCode. For
                ' example, prodCode 2 writes prodInCount(2) and prodInSerial(2) and leaves the
                ' other 15 product slots unchanged.
                Case prodDB.luxset
                    prodInCount(prodDB.luxset) = ckCount
                    prodInSerial(prodDB.luxset) = serial
                Case prodDB.proface
                    prodInCount(prodDB.proface) = ckCount
                    prodInSerial(prodDB.proface) = serial
                Case prodDB.luxface
                    prodInCount(prodDB.luxface) = ckCount
                    prodInSerial(prodDB.luxface) = serial
                Case prodDB.proeye
                    prodInCount(prodDB.proeye) = ckCount
                    prodInSerial(prodDB.proeye) = serial
                Case prodDB.luxeye
                    prodInCount(prodDB.luxeye) = ckCount
                    prodInSerial(prodDB.luxeye) = serial
                Case prodDB.probody
                    prodInCount(prodDB.probody) = ckCount
                    prodInSerial(prodDB.probody) = serial
                Case prodDB.luxbody
                    prodInCount(prodDB.luxbody) = ckCount
                    prodInSerial(prodDB.luxbody) = serial
                Case prodDB.maximum
                    prodInCount(prodDB.maximum) = ckCount
                    prodInSerial(prodDB.maximum) = serial
                Case prodDB.alphaSet
                    prodInCount(prodDB.alphaSet) = ckCount
                    prodInSerial(prodDB.alphaSet) = serial
                Case prodDB.alphaFace
                    prodInCount(prodDB.alphaFace) = ckCount
                    prodInSerial(prodDB.alphaFace) = serial
                Case prodDB.alphaEye
                    prodInCount(prodDB.alphaEye) = ckCount
                    prodInSerial(prodDB.alphaEye) = serial
                Case prodDB.alphaBody
                    prodInCount(prodDB.alphaBody) = ckCount
                    prodInSerial(prodDB.alphaBody) = serial
                Case prodDB.alto
                    prodInCount(prodDB.alto) = ckCount
                    prodInSerial(prodDB.alto) = serial
                Case prodDB.effect
                    prodInCount(prodDB.effect) = ckCount
                    prodInSerial(prodDB.effect) = serial
                ' effectv3 (16) is the highest accepted code, so a prodCode of 17 or -1 reaches
                ' Case Else before any array is indexed and cannot raise IndexOutOfRangeException
                ' here.
                Case prodDB.effectv3
                    prodInCount(prodDB.effectv3) = ckCount
                    prodInSerial(prodDB.effectv3) = serial
                ' A modal message box blocks the calling thread until it is dismissed, and only
                ' then is True returned. No array is touched, so the previous count and serial for
                ' every slot remain.
                Case Else
                    ' MsgBox with vbCritical shows the critical-stop icon and an OK button. Both
                    ' branches show this same text, so the message alone does not say whether a
                    ' product or a component code was rejected.
                    MsgBox("잘못된 데이터가 개입되었습니다", vbCritical)
                    ' The result is the only sign of rejection other than the message box;
                    ' returning here also skips the closing Return False.
                    Return True
            End Select
        Else
            ' Only comInCount is written in this branch. The serial argument is ignored and
            ' prodInSerial is left unchanged.
            Select Case prodCode
                ' In this branch prodCode is matched against comDB values, so the same number
                ' means a different item than in the product branch. prodCode 5 here writes
                ' comInCount(5) and touches no product slot.
                Case comDB.mask5
                    ' Because ckCount is a Short, a caller value above 32767 cannot reach this
                    ' store: its narrowing to Short fails at the call, either at compile time or
                    ' with an overflow at run time, before the function runs.
                    comInCount(comDB.mask5) = ckCount
                Case comDB.mask10
                    comInCount(comDB.mask10) = ckCount
                Case comDB.hairband
                    comInCount(comDB.hairband) = ckCount
                Case comDB.gel
                    comInCount(comDB.gel) = ckCount
                Case comDB.minigel
                    comInCount(comDB.minigel) = ckCount
                Case comDB.ample
                    comInCount(comDB.ample) = ckCount
                Case comDB.cream
                    comInCount(comDB.cream) = ckCount
                Case comDB.umb
                    comInCount(comDB.umb) = ckCount
                Case comDB.fen
                    comInCount(comDB.fen) = ckCount
                Case comDB.charger
                    comInCount(comDB.charger) = ckCount
                Case comDB.cable
                    comInCount(comDB.cable) = ckCount
                Case comDB.toner
                    comInCount(comDB.toner) = ckCount
                Case comDB.problack
                    comInCount(comDB.problack) = ckCount
                Case comDB.probeige
                    comInCount(comDB.probeige) = ckCount
                Case comDB.prored
                    comInCount(comDB.prored) = ckCount
                Case comDB.propink
                    comInCount(comDB.propink) = ckCount
                Case comDB.maxblack
                    comInCount(comDB.maxblack) = ckCount
                Case comDB.maxapr
                    comInCount(comDB.maxapr) = ckCount
                Case comDB.maxmint
                    comInCount(comDB.maxmint) = ckCount
                Case comDB.maxbeige
                    comInCount(comDB.maxbeige) = ckCount
                ' Select Case matches by value, so case order does not follow enum order.
                ' maxPurple (31) can sit here without affecting which slot is written.
                Case comDB.maxPurple
                    comInCount(comDB.maxPurple) = ckCount
                Case comDB.soothing
                    comInCount(comDB.soothing) = ckCount
                Case comDB.car0
                    comInCount(comDB.car0) = ckCount
                Case comDB.car1
                    comInCount(comDB.car1) = ckCount
                Case comDB.car2
                    comInCount(comDB.car2) = ckCount
                Case comDB.car3
                    comInCount(comDB.car3) = ckCount
                Case comDB.car4
                    comInCount(comDB.car4) = ckCount
                Case comDB.car5
                    comInCount(comDB.car5) = ckCount
                Case comDB.car6
                    comInCount(comDB.car6) = ckCount
                Case comDB.bag
                    comInCount(comDB.bag) = ckCount
                Case comDB.cosbag
                    comInCount(comDB.cosbag) = ckCount
                Case comDB.dustbag
                    comInCount(comDB.dustbag) = ckCount
                ' proSnakeBlack (32) follows dustbag (30), and maxPurple (31) was matched earlier,
                ' so every value from 0 to 88 still has exactly one Case in this Select.
                Case comDB.proSnakeBlack
                    comInCount(comDB.proSnakeBlack) = ckCount
                Case comDB.kollagen
                    comInCount(comDB.kollagen) = ckCount
                Case comDB.kollagenset
                    comInCount(comDB.kollagenset) = ckCount
                Case comDB.kollagen_P
                    comInCount(comDB.kollagen_P) = ckCount
                Case comDB.kollagenset_P
                    comInCount(comDB.kollagenset_P) = ckCount
                Case comDB.cleansingWater
                    comInCount(comDB.cleansingWater) = ckCount
                Case comDB.tonerPad
                    comInCount(comDB.tonerPad) = ckCount
                Case comDB.maxSaffianoBK
                    comInCount(comDB.maxSaffianoBK) = ckCount
                Case comDB.hologram1
                    comInCount(comDB.hologram1) = ckCount
                Case comDB.hologram3
                    comInCount(comDB.hologram3) = ckCount
                Case comDB.hologram5
                    comInCount(comDB.hologram5) = ckCount
                Case comDB.caseSaffianoPp
                    comInCount(comDB.caseSaffianoPp) = ckCount
                Case comDB.maxYellow
                    comInCount(comDB.maxYellow) = ckCount
                Case comDB.Kollagen_Pe1
                    comInCount(comDB.Kollagen_Pe1) = ckCount
                Case comDB.Kollagen_Pe3
                    comInCount(comDB.Kollagen_Pe3) = ckCount
                Case comDB.Kollagen_Pe5
                    comInCount(comDB.Kollagen_Pe5) = ckCount
                Case comDB.ATCircleCase
                    comInCount(comDB.ATCircleCase) = ckCount
                Case comDB.APSquareCase
                    comInCount(comDB.APSquareCase) = ckCount
                Case comDB.maxPeach
                    comInCount(comDB.maxPeach) = ckCount
                Case comDB.massageSoothing
                    comInCount(comDB.massageSoothing) = ckCount
                Case comDB.maxSMint
                    comInCount(comDB.maxSMint) = ckCount
                Case comDB.meshpouch
                    comInCount(comDB.meshpouch) = ckCount
                Case comDB.firmingAmp
                    comInCount(comDB.firmingAmp) = ckCount
                Case comDB.hyaluronicAmp
                    comInCount(comDB.hyaluronicAmp) = ckCount
                Case comDB.nightshot
                    comInCount(comDB.nightshot) = ckCount
                Case comDB.morningshot
                    comInCount(comDB.morningshot) = ckCount
                Case comDB.casemaxwoodi
                    comInCount(comDB.casemaxwoodi) = ckCount
                Case comDB.Elicolltoner
                    comInCount(comDB.Elicolltoner) = ckCount
                Case comDB.Elicollamp
                    comInCount(comDB.Elicollamp) = ckCount
                Case comDB.Elicollcream
                    comInCount(comDB.Elicollcream) = ckCount
                Case comDB.Elihyaltoner
                    comInCount(comDB.Elihyaltoner) = ckCount
                Case comDB.Elihyalamp
                    comInCount(comDB.Elihyalamp) = ckCount
                Case comDB.Elihyalcream
                    comInCount(comDB.Elihyalcream) = ckCount
                Case comDB.Dayshot
                    comInCount(comDB.Dayshot) = ckCount
                Case comDB.Beautyshopbag
                    comInCount(comDB.Beautyshopbag) = ckCount
                Case comDB.Gummy
                    comInCount(comDB.Gummy) = ckCount
                Case comDB.Stickjelly
                    comInCount(comDB.Stickjelly) = ckCount
                Case comDB.Newyearbag
                    comInCount(comDB.Newyearbag) = ckCount
                Case comDB.Emsbelt
                    comInCount(comDB.Emsbelt) = ckCount
                Case comDB.Beltbag
                    comInCount(comDB.Beltbag) = ckCount
                Case comDB.Dayshot2
                    comInCount(comDB.Dayshot2) = ckCount
                Case comDB.Elixir
                    comInCount(comDB.Elixir) = ckCount
                Case comDB.Elixirpremium
                    comInCount(comDB.Elixirpremium) = ckCount
                Case comDB.Emsbeltcontrollset
                    comInCount(comDB.Emsbeltcontrollset) = ckCount
                Case comDB.FabricBag
                    comInCount(comDB.FabricBag) = ckCount
                Case comDB.Goldshopbag
                    comInCount(comDB.Goldshopbag) = ckCount
                Case comDB.MorNigshotset
                    comInCount(comDB.MorNigshotset) = ckCount
                Case comDB.CTBox
                    comInCount(comDB.CTBox) = ckCount
                Case comDB.ElesqLiftingToner
                    comInCount(comDB.ElesqLiftingToner) = ckCount
                Case comDB.ElesqLiftingCeam
                    comInCount(comDB.ElesqLiftingCeam) = ckCount
                Case comDB.ElesqLiftingECream
                    comInCount(comDB.ElesqLiftingECream) = ckCount
                Case comDB.ElesqLiftingAmp
                    comInCount(comDB.ElesqLiftingAmp) = ckCount
                Case comDB.ElesqAquaToner
                    comInCount(comDB.ElesqAquaToner) = ckCount
                Case comDB.ElesqAquaCeam
                    comInCount(comDB.ElesqAquaCeam) = ckCount
                Case comDB.ElesqAquaECream
                    comInCount(comDB.ElesqAquaECream) = ckCount
                Case comDB.ElesqAquaAmp
                    comInCount(comDB.ElesqAquaAmp) = ckCount
                Case comDB.Box_8_BeautyRoutine
                    ' Box_8_BeautyRoutine (88) is the highest accepted component code, so 89 or
                    ' any negative prodCode reaches Case Else and comInCount is never indexed out
                    ' of range here.
                    comInCount(comDB.Box_8_BeautyRoutine) = ckCount
                ' An unknown component code writes no slot and leaves every stored quantity as it
                ' was.
                Case Else
                    MsgBox("잘못된 데이터가 개입되었습니다", vbCritical)
                    ' As in the product branch, this exits before Return False, so a True result
                    ' always means no slot was written.
                    Return True

            End Select
        End If
        ' Reached only after exactly one slot was written in one of the branches.
        Return False
    End Function

    ''' <summary>
    ''' Writes the database column name for every one of the 106 countCommand slots, in one of three
    ''' naming sets. Calling it again with another mode overwrites all slots. A saveType outside 0
    ''' to 2 matches no case and leaves the previous names in place. Until the first call with a
    ''' valid mode, every slot holds Nothing.
    ''' </summary>
    Public Sub countCommandFunc(saveType As Short)
        ' saveType is compared with countSaveList values. Each branch writes 17 product slots (0
        ' to 16) and 89 component slots (17 to 105), 106 in all, so after any valid call no slot
        ' is Nothing.
        Select Case saveType
            Case countSaveList.normal
                ' Slot 0 holds the column for the overall packing count in this mode.
                countCommand(prodDB.packingCount) = "PackingCount"
                ' Product slots 1 to 16 line up with the same prodDB indices used by prodInCount
                ' and prodPackCommand.
                countCommand(prodDB.proset) = "ProSetCnt"
                ' Product slots take the prodDB value with no offset, so slot k here pairs with
                ' prodInCount(k) and prodPackCommand(k); luxset writes slot 2.
                countCommand(prodDB.luxset) = "LuxSetCnt"
                countCommand(prodDB.proface) = "ProFaceCnt"
                countCommand(prodDB.luxface) = "LuxFaceCnt"
                countCommand(prodDB.proeye) = "ProEyeCnt"
                countCommand(prodDB.luxeye) = "LuxEyeCnt"
                countCommand(prodDB.probody) = "ProBodyCnt"
                countCommand(prodDB.luxbody) = "LuxBodyCnt"
                countCommand(prodDB.maximum) = "MAXIMUMCnt"
                countCommand(prodDB.alphaSet) = "AlphaSetCnt"
                countCommand(prodDB.alphaFace) = "AlphaFaceCnt"
                countCommand(prodDB.alphaEye) = "AlphaEyeCnt"
                countCommand(prodDB.alphaBody) = "AlphaBodyCnt"
                countCommand(prodDB.alto) = "AltoCnt"
                countCommand(prodDB.effect) = "EffectCnt"
                countCommand(prodDB.effectv3) = "EffectV3Cnt"
                ' Component names sit after the 17 product slots. prodInCount.Length is 17, so
                ' mask5 (0) goes to slot 17.
                countCommand(prodInCount.Length + comDB.mask5) = "Mask5Cnt"
                ' Reading prodInCount.Length on each line ties the offset to that array's real
                ' size, so changing prodInCount's bound moves all component slots without editing
                ' these lines; mask10 (1) lands at 18.
                countCommand(prodInCount.Length + comDB.mask10) = "Mask10Cnt"
                countCommand(prodInCount.Length + comDB.hairband) = "HairBandCnt"
                countCommand(prodInCount.Length + comDB.gel) = "GelCnt"
                countCommand(prodInCount.Length + comDB.minigel) = "MiniGel"
                countCommand(prodInCount.Length + comDB.ample) = "AmpleCnt"
                countCommand(prodInCount.Length + comDB.cream) = "CreamCnt"
                countCommand(prodInCount.Length + comDB.umb) = "UmbrellaCnt"
                countCommand(prodInCount.Length + comDB.fen) = "FenCnt"
                countCommand(prodInCount.Length + comDB.charger) = "ChargerCnt"
                countCommand(prodInCount.Length + comDB.cable) = "CableCnt"
                countCommand(prodInCount.Length + comDB.toner) = "TonerCnt"
                ' The case colour columns use a Case prefix and no Cnt suffix, unlike most names
                ' here, so no column name can be derived from its enum member. Each is spelled out
                ' and must match its column exactly.
                countCommand(prodInCount.Length + comDB.problack) = "CasePROBlack"
                countCommand(prodInCount.Length + comDB.probeige) = "CasePROBeige"
                countCommand(prodInCount.Length + comDB.prored) = "CasePRORed"
                countCommand(prodInCount.Length + comDB.propink) = "CasePROPink"
                countCommand(prodInCount.Length + comDB.maxblack) = "CaseMAXBlack"
                countCommand(prodInCount.Length + comDB.maxapr) = "CaseMAXApr"
                countCommand(prodInCount.Length + comDB.maxmint) = "CaseMAXMint"
                countCommand(prodInCount.Length + comDB.maxbeige) = "CaseMAXBeige"
                ' maxPurple is written at 17 + 31 = 48 and proSnakeBlack at 17 + 32 = 49, although
                ' their lines come before soothing at 17 + 20 = 37. Each slot is computed from the
                ' enum value, so the order of these lines does not matter.
                countCommand(prodInCount.Length + comDB.maxPurple) = "CaseMAXPurple"
                countCommand(prodInCount.Length + comDB.proSnakeBlack) = "CasePROSnakeBlack"
                countCommand(prodInCount.Length + comDB.soothing) = "SoothingGelCnt"
                ' Carton0Cnt to Carton6Cnt fill slots 38 to 44 in one unbroken run, matching car0
                ' to car6 at values 21 to 27.
                countCommand(prodInCount.Length + comDB.car0) = "Carton0Cnt"
                countCommand(prodInCount.Length + comDB.car1) = "Carton1Cnt"
                countCommand(prodInCount.Length + comDB.car2) = "Carton2Cnt"
                countCommand(prodInCount.Length + comDB.car3) = "Carton3Cnt"
                countCommand(prodInCount.Length + comDB.car4) = "Carton4Cnt"
                countCommand(prodInCount.Length + comDB.car5) = "Carton5Cnt"
                countCommand(prodInCount.Length + comDB.car6) = "Carton6Cnt"
                countCommand(prodInCount.Length + comDB.bag) = "BagCnt"
                countCommand(prodInCount.Length + comDB.cosbag) = "CosBagCnt"
                countCommand(prodInCount.Length + comDB.dustbag) = "DustBagCnt"
                countCommand(prodInCount.Length + comDB.kollagen) = "KollagenCnt"
                countCommand(prodInCount.Length + comDB.kollagenset) = "KollagenSetCnt"
                countCommand(prodInCount.Length + comDB.kollagen_P) = "Kollagen_PCnt"
                countCommand(prodInCount.Length + comDB.kollagenset_P) = "KollagenSet_PCnt"
                countCommand(prodInCount.Length + comDB.cleansingWater) = "CleansingWaterCnt"
                countCommand(prodInCount.Length + comDB.tonerPad) = "TonerPadCnt"
                countCommand(prodInCount.Length + comDB.maxSaffianoBK) = "CaseMaxSafBK"
                ' The digits in the hologram names are not their values: hologram1, hologram3 and
                ' hologram5 are 40, 41 and 42, so they fill slots 57, 58 and 59.
                countCommand(prodInCount.Length + comDB.hologram1) = "Hologram_1Cnt"
                countCommand(prodInCount.Length + comDB.hologram3) = "Hologram_3Cnt"
                countCommand(prodInCount.Length + comDB.hologram5) = "Hologram_5Cnt"
                countCommand(prodInCount.Length + comDB.caseSaffianoPp) = "CaseMaxSafPp"
                countCommand(prodInCount.Length + comDB.maxYellow) = "CaseMaxYellow"
                countCommand(prodInCount.Length + comDB.Kollagen_Pe1) = "Kollagen_Pe1Cnt"
                countCommand(prodInCount.Length + comDB.Kollagen_Pe3) = "Kollagen_Pe3Cnt"
                countCommand(prodInCount.Length + comDB.Kollagen_Pe5) = "Kollagen_Pe5Cnt"
                countCommand(prodInCount.Length + comDB.ATCircleCase) = "ATCircleCaseCnt"
                countCommand(prodInCount.Length + comDB.APSquareCase) = "APSquareCaseCnt"
                countCommand(prodInCount.Length + comDB.maxPeach) = "CaseMAXPeach"
                countCommand(prodInCount.Length + comDB.massageSoothing) = "MasSoothingCnt"
                countCommand(prodInCount.Length + comDB.maxSMint) = "CaseMAXSMint"
                countCommand(prodInCount.Length + comDB.meshpouch) = "MeshPouchCnt"
                countCommand(prodInCount.Length + comDB.firmingAmp) = "FirmingAmpCnt"
                countCommand(prodInCount.Length + comDB.hyaluronicAmp) = "HyaluronicAmpCnt"
                countCommand(prodInCount.Length + comDB.nightshot) = "nightshotcnt"
                countCommand(prodInCount.Length + comDB.morningshot) = "morningshotcnt"
                countCommand(prodInCount.Length + comDB.casemaxwoodi) = "casemaxwoodicnt"
                countCommand(prodInCount.Length + comDB.Elicolltoner) = "Elicolltonercnt"
                countCommand(prodInCount.Length + comDB.Elicollamp) = "Elicollampcnt"
                countCommand(prodInCount.Length + comDB.Elicollcream) = "Elicollcreamcnt"
                countCommand(prodInCount.Length + comDB.Elihyaltoner) = "Elihyaltonercnt"
                countCommand(prodInCount.Length + comDB.Elihyalamp) = "Elihyalampcnt"
                countCommand(prodInCount.Length + comDB.Elihyalcream) = "Elihyalcreamcnt"
                countCommand(prodInCount.Length + comDB.Dayshot) = "Dayshotcnt"
                countCommand(prodInCount.Length + comDB.Beautyshopbag) = "Beautyshopbagcnt"
                countCommand(prodInCount.Length + comDB.Gummy) = "Gummycnt"
                countCommand(prodInCount.Length + comDB.Stickjelly) = "Stickjellycnt"
                countCommand(prodInCount.Length + comDB.Newyearbag) = "Newyearbagcnt"
                countCommand(prodInCount.Length + comDB.Emsbelt) = "Emsbeltcnt"
                countCommand(prodInCount.Length + comDB.Beltbag) = "Beltbagcnt"
                ' Dayshot2 (72) lands at 17 + 72 = 89, seven slots after Dayshot at 82, because
                ' other members sit between them in comDB.
                countCommand(prodInCount.Length + comDB.Dayshot2) = "Dayshot2cnt"
                countCommand(prodInCount.Length + comDB.Elixir) = "Elixircnt"
                countCommand(prodInCount.Length + comDB.Elixirpremium) = "Elixirpremiumcnt"
                countCommand(prodInCount.Length + comDB.Emsbeltcontrollset) = "Emsbeltcontrollsetcnt"
                countCommand(prodInCount.Length + comDB.FabricBag) = "FabricBagcnt"
                countCommand(prodInCount.Length + comDB.Goldshopbag) = "Goldshopbagcnt"
                countCommand(prodInCount.Length + comDB.MorNigshotset) = "MorNigshotsetcnt"
                ' CTBox (79) is written at 96, and the nine members from ElesqLiftingToner (80) to
                ' Box_8_BeautyRoutine (88) fill the last slots, 97 to 105, in order.
                countCommand(prodInCount.Length + comDB.CTBox) = "CTBoxcnt"
                countCommand(prodInCount.Length + comDB.ElesqLiftingToner) = "ElesqLiftingTonercnt"
                countCommand(prodInCount.Length + comDB.ElesqLiftingCeam) = "ElesqLiftingCeamcnt"
                countCommand(prodInCount.Length + comDB.ElesqLiftingECream) = "ElesqLiftingECreamcnt"
                countCommand(prodInCount.Length + comDB.ElesqLiftingAmp) = "ElesqLiftingAmpcnt"
                countCommand(prodInCount.Length + comDB.ElesqAquaToner) = "ElesqAquaTonercnt"
                countCommand(prodInCount.Length + comDB.ElesqAquaCeam) = "ElesqAquaCeamcnt"
                countCommand(prodInCount.Length + comDB.ElesqAquaECream) = "ElesqAquaECreamcnt"
                countCommand(prodInCount.Length + comDB.ElesqAquaAmp) = "ElesqAquaAmpcnt"
                ' This last write fills slot 105, the upper bound of countCommand. A comDB member
                ' past 88 added without a matching line here would leave its slot Nothing in
                ' normal mode.
                countCommand(prodInCount.Length + comDB.Box_8_BeautyRoutine) = "Box_8_BeautyRoutinecnt"
            ' This set uses the overall column AutoPackCnt, and the product and component columns
            ' carry an AP prefix. APSquareCase already begins with AP, which gives
            ' APAPSquareCaseCnt.
            Case countSaveList.autopack
                ' Slot 0 holds the overall auto-pack counter column, matching the normal-mode
                ' layout.
                countCommand(prodDB.packingCount) = "AutoPackCnt"
                ' From here every one of the 106 slots is written again, so switching from normal
                ' to autopack leaves no normal-mode name behind; for example, slot 1 changes from
                ' ProSetCnt to APProSetCnt.
                countCommand(prodDB.proset) = "APProSetCnt"
                countCommand(prodDB.luxset) = "APLuxSetCnt"
                countCommand(prodDB.proface) = "APProFaceCnt"
                countCommand(prodDB.luxface) = "APLuxFaceCnt"
                countCommand(prodDB.proeye) = "APProEyeCnt"
                countCommand(prodDB.luxeye) = "APLuxEyeCnt"
                countCommand(prodDB.probody) = "APProBodyCnt"
                countCommand(prodDB.luxbody) = "APLuxBodyCnt"
                countCommand(prodDB.maximum) = "APMAXIMUMCnt"
                countCommand(prodDB.alphaSet) = "APAlphaSetCnt"
                countCommand(prodDB.alphaFace) = "APAlphaFaceCnt"
                countCommand(prodDB.alphaEye) = "APAlphaEyeCnt"
                countCommand(prodDB.alphaBody) = "APAlphaBodyCnt"
                countCommand(prodDB.alto) = "APAltoCnt"
                countCommand(prodDB.effect) = "APEffectCnt"
                countCommand(prodDB.effectv3) = "APEffectV3Cnt"
                ' The same 17 + comDB offset as in the normal set, so a component's slot does not
                ' depend on the mode.
                countCommand(prodInCount.Length + comDB.mask5) = "APMask5Cnt"
                countCommand(prodInCount.Length + comDB.mask10) = "APMask10Cnt"
                countCommand(prodInCount.Length + comDB.hairband) = "APHairBandCnt"
                countCommand(prodInCount.Length + comDB.gel) = "APGelCnt"
                countCommand(prodInCount.Length + comDB.minigel) = "APMiniGel"
                countCommand(prodInCount.Length + comDB.ample) = "APAmpleCnt"
                countCommand(prodInCount.Length + comDB.cream) = "APCreamCnt"
                countCommand(prodInCount.Length + comDB.umb) = "APUmbrellaCnt"
                countCommand(prodInCount.Length + comDB.fen) = "APFenCnt"
                countCommand(prodInCount.Length + comDB.charger) = "APChargerCnt"
                countCommand(prodInCount.Length + comDB.cable) = "APCableCnt"
                countCommand(prodInCount.Length + comDB.toner) = "APTonerCnt"
                countCommand(prodInCount.Length + comDB.problack) = "APCasePROBlack"
                countCommand(prodInCount.Length + comDB.probeige) = "APCasePROBeige"
                countCommand(prodInCount.Length + comDB.prored) = "APCasePRORed"
                countCommand(prodInCount.Length + comDB.propink) = "APCasePROPink"
                countCommand(prodInCount.Length + comDB.maxblack) = "APCaseMAXBlack"
                countCommand(prodInCount.Length + comDB.maxapr) = "APCaseMAXApr"
                countCommand(prodInCount.Length + comDB.maxmint) = "APCaseMAXMint"
                countCommand(prodInCount.Length + comDB.maxbeige) = "APCaseMAXBeige"
                ' As in the normal set, these two lines write slots 48 and 49 and the soothing
                ' line writes 37, whatever the line order.
                countCommand(prodInCount.Length + comDB.maxPurple) = "APCaseMAXPurple"
                countCommand(prodInCount.Length + comDB.proSnakeBlack) = "APCasePROSnakeBlack"
                countCommand(prodInCount.Length + comDB.soothing) = "APSoothingGelCnt"
                countCommand(prodInCount.Length + comDB.car0) = "APCarton0Cnt"
                countCommand(prodInCount.Length + comDB.car1) = "APCarton1Cnt"
                countCommand(prodInCount.Length + comDB.car2) = "APCarton2Cnt"
                countCommand(prodInCount.Length + comDB.car3) = "APCarton3Cnt"
                countCommand(prodInCount.Length + comDB.car4) = "APCarton4Cnt"
                countCommand(prodInCount.Length + comDB.car5) = "APCarton5Cnt"
                countCommand(prodInCount.Length + comDB.car6) = "APCarton6Cnt"
                countCommand(prodInCount.Length + comDB.bag) = "APBagCnt"
                countCommand(prodInCount.Length + comDB.cosbag) = "APCosBagCnt"
                countCommand(prodInCount.Length + comDB.dustbag) = "APDustBagCnt"
                countCommand(prodInCount.Length + comDB.kollagen) = "APKollagenCnt"
                countCommand(prodInCount.Length + comDB.kollagenset) = "APKollagenSetCnt"
                countCommand(prodInCount.Length + comDB.kollagen_P) = "APKollagen_PCnt"
                countCommand(prodInCount.Length + comDB.kollagenset_P) = "APKollagenSet_PCnt"
                countCommand(prodInCount.Length + comDB.cleansingWater) = "APCleansingWaterCnt"
                countCommand(prodInCount.Length + comDB.tonerPad) = "APTonerPadCnt"
                countCommand(prodInCount.Length + comDB.maxSaffianoBK) = "APCaseMaxSafBK"
                countCommand(prodInCount.Length + comDB.hologram1) = "APHologram_1Cnt"
                countCommand(prodInCount.Length + comDB.hologram3) = "APHologram_3Cnt"
                countCommand(prodInCount.Length + comDB.hologram5) = "APHologram_5Cnt"
                countCommand(prodInCount.Length + comDB.caseSaffianoPp) = "APCaseMaxSafPp"
                countCommand(prodInCount.Length + comDB.maxYellow) = "APCaseMaxYellow"
                countCommand(prodInCount.Length + comDB.Kollagen_Pe1) = "APKollagen_Pe1Cnt"
                countCommand(prodInCount.Length + comDB.Kollagen_Pe3) = "APKollagen_Pe3Cnt"
                countCommand(prodInCount.Length + comDB.Kollagen_Pe5) = "APKollagen_Pe5Cnt"
                countCommand(prodInCount.Length + comDB.ATCircleCase) = "APATCircleCaseCnt"
                countCommand(prodInCount.Length + comDB.APSquareCase) = "APAPSquareCaseCnt"
                countCommand(prodInCount.Length + comDB.maxPeach) = "APCaseMAXPeach"
                countCommand(prodInCount.Length + comDB.massageSoothing) = "APMasSoothingCnt"
                countCommand(prodInCount.Length + comDB.maxSMint) = "APCaseMAXSMint"
                countCommand(prodInCount.Length + comDB.meshpouch) = "APMeshPouchCnt"
                countCommand(prodInCount.Length + comDB.firmingAmp) = "APFirmingAmpCnt"
                countCommand(prodInCount.Length + comDB.hyaluronicAmp) = "APHyaluronicAmpCnt"
                countCommand(prodInCount.Length + comDB.nightshot) = "APnightshotcnt"
                countCommand(prodInCount.Length + comDB.morningshot) = "APmorningshotcnt"
                countCommand(prodInCount.Length + comDB.casemaxwoodi) = "APcasemaxwoodicnt"
                countCommand(prodInCount.Length + comDB.Elicolltoner) = "APElicolltonercnt"
                countCommand(prodInCount.Length + comDB.Elicollamp) = "APElicollampcnt"
                countCommand(prodInCount.Length + comDB.Elicollcream) = "APElicollcreamcnt"
                countCommand(prodInCount.Length + comDB.Elihyaltoner) = "APElihyaltonercnt"
                countCommand(prodInCount.Length + comDB.Elihyalamp) = "APElihyalampcnt"
                countCommand(prodInCount.Length + comDB.Elihyalcream) = "APElihyalcreamcnt"
                countCommand(prodInCount.Length + comDB.Dayshot) = "APDayshotcnt"
                countCommand(prodInCount.Length + comDB.Beautyshopbag) = "APBeautyshopbagcnt"
                countCommand(prodInCount.Length + comDB.Gummy) = "APGummycnt"
                countCommand(prodInCount.Length + comDB.Stickjelly) = "APStickjellycnt"
                countCommand(prodInCount.Length + comDB.Newyearbag) = "APNewyearbagcnt"
                countCommand(prodInCount.Length + comDB.Emsbelt) = "APEmsbeltcnt"
                countCommand(prodInCount.Length + comDB.Beltbag) = "APBeltbagcnt"
                countCommand(prodInCount.Length + comDB.Dayshot2) = "APDayshot2cnt"
                countCommand(prodInCount.Length + comDB.Elixir) = "APElixircnt"
                countCommand(prodInCount.Length + comDB.Elixirpremium) = "APElixirpremiumcnt"
                countCommand(prodInCount.Length + comDB.Emsbeltcontrollset) = "APEmsbeltcontrollsetcnt"
                countCommand(prodInCount.Length + comDB.FabricBag) = "APFabricBagcnt"
                countCommand(prodInCount.Length + comDB.Goldshopbag) = "APGoldshopbagcnt"
                countCommand(prodInCount.Length + comDB.MorNigshotset) = "APMorNigshotsetcnt"
                countCommand(prodInCount.Length + comDB.CTBox) = "APCTBoxcnt"
                countCommand(prodInCount.Length + comDB.ElesqLiftingToner) = "APElesqLiftingTonercnt"
                countCommand(prodInCount.Length + comDB.ElesqLiftingCeam) = "APElesqLiftingCeamcnt"
                countCommand(prodInCount.Length + comDB.ElesqLiftingECream) = "APElesqLiftingECreamcnt"
                countCommand(prodInCount.Length + comDB.ElesqLiftingAmp) = "APElesqLiftingAmpcnt"
                countCommand(prodInCount.Length + comDB.ElesqAquaToner) = "APElesqAquaTonercnt"
                countCommand(prodInCount.Length + comDB.ElesqAquaCeam) = "APElesqAquaCeamcnt"
                countCommand(prodInCount.Length + comDB.ElesqAquaECream) = "APElesqAquaECreamcnt"
                countCommand(prodInCount.Length + comDB.ElesqAquaAmp) = "APElesqAquaAmpcnt"
                countCommand(prodInCount.Length + comDB.Box_8_BeautyRoutine) = "APBox_8_BeautyRoutinecnt"
            ' This set uses the overall column AutoWeightCnt, and the product and component
            ' columns carry an AW prefix. The slot positions match the other two modes.
            Case countSaveList.autoWeight
                ' Slot 0 holds the overall auto-weigh counter column.
                countCommand(prodDB.packingCount) = "AutoWeightCnt"
                ' As with autopack, slots 0 to 105 are all overwritten here, so a change from
                ' either other mode is complete once this branch ends; slot 17, for instance,
                ' becomes AWMask5Cnt.
                countCommand(prodDB.proset) = "AWProSetCnt"
                countCommand(prodDB.luxset) = "AWLuxSetCnt"
                countCommand(prodDB.proface) = "AWProFaceCnt"
                countCommand(prodDB.luxface) = "AWLuxFaceCnt"
                countCommand(prodDB.proeye) = "AWProEyeCnt"
                countCommand(prodDB.luxeye) = "AWLuxEyeCnt"
                countCommand(prodDB.probody) = "AWProBodyCnt"
                countCommand(prodDB.luxbody) = "AWLuxBodyCnt"
                countCommand(prodDB.maximum) = "AWMAXIMUMCnt"
                countCommand(prodDB.alphaSet) = "AWAlphaSetCnt"
                countCommand(prodDB.alphaFace) = "AWAlphaFaceCnt"
                countCommand(prodDB.alphaEye) = "AWAlphaEyeCnt"
                countCommand(prodDB.alphaBody) = "AWAlphaBodyCnt"
                countCommand(prodDB.alto) = "AWAltoCnt"
                countCommand(prodDB.effect) = "AWEffectCnt"
                countCommand(prodDB.effectv3) = "AWEffectV3Cnt"
                ' The same 17 + comDB offset as in the other modes.
                countCommand(prodInCount.Length + comDB.mask5) = "AWMask5Cnt"
                countCommand(prodInCount.Length + comDB.mask10) = "AWMask10Cnt"
                countCommand(prodInCount.Length + comDB.hairband) = "AWHairBandCnt"
                countCommand(prodInCount.Length + comDB.gel) = "AWGelCnt"
                countCommand(prodInCount.Length + comDB.minigel) = "AWMiniGel"
                countCommand(prodInCount.Length + comDB.ample) = "AWAmpleCnt"
                countCommand(prodInCount.Length + comDB.cream) = "AWCreamCnt"
                countCommand(prodInCount.Length + comDB.umb) = "AWUmbrellaCnt"
                countCommand(prodInCount.Length + comDB.fen) = "AWFenCnt"
                countCommand(prodInCount.Length + comDB.charger) = "AWChargerCnt"
                countCommand(prodInCount.Length + comDB.cable) = "AWCableCnt"
                countCommand(prodInCount.Length + comDB.toner) = "AWTonerCnt"
                countCommand(prodInCount.Length + comDB.problack) = "AWCasePROBlack"
                countCommand(prodInCount.Length + comDB.probeige) = "AWCasePROBeige"
                countCommand(prodInCount.Length + comDB.prored) = "AWCasePRORed"
                countCommand(prodInCount.Length + comDB.propink) = "AWCasePROPink"
                countCommand(prodInCount.Length + comDB.maxblack) = "AWCaseMAXBlack"
                countCommand(prodInCount.Length + comDB.maxapr) = "AWCaseMAXApr"
                countCommand(prodInCount.Length + comDB.maxmint) = "AWCaseMAXMint"
                countCommand(prodInCount.Length + comDB.maxbeige) = "AWCaseMAXBeige"
                countCommand(prodInCount.Length + comDB.maxPurple) = "AWCaseMAXPurple"
                countCommand(prodInCount.Length + comDB.proSnakeBlack) = "AWCasePROSnakeBlack"
                countCommand(prodInCount.Length + comDB.soothing) = "AWSoothingGelCnt"
                countCommand(prodInCount.Length + comDB.car0) = "AWCarton0Cnt"
                countCommand(prodInCount.Length + comDB.car1) = "AWCarton1Cnt"
                countCommand(prodInCount.Length + comDB.car2) = "AWCarton2Cnt"
                countCommand(prodInCount.Length + comDB.car3) = "AWCarton3Cnt"
                countCommand(prodInCount.Length + comDB.car4) = "AWCarton4Cnt"
                countCommand(prodInCount.Length + comDB.car5) = "AWCarton5Cnt"
                countCommand(prodInCount.Length + comDB.car6) = "AWCarton6Cnt"
                countCommand(prodInCount.Length + comDB.bag) = "AWBagCnt"
                countCommand(prodInCount.Length + comDB.cosbag) = "AWCosBagCnt"
                countCommand(prodInCount.Length + comDB.dustbag) = "AWDustBagCnt"
                countCommand(prodInCount.Length + comDB.kollagen) = "AWKollagenCnt"
                countCommand(prodInCount.Length + comDB.kollagenset) = "AWKollagenSetCnt"
                countCommand(prodInCount.Length + comDB.kollagen_P) = "AWKollagen_PCnt"
                countCommand(prodInCount.Length + comDB.kollagenset_P) = "AWKollagenSet_PCnt"
                countCommand(prodInCount.Length + comDB.cleansingWater) = "AWCleansingWaterCnt"
                countCommand(prodInCount.Length + comDB.tonerPad) = "AWTonerPadCnt"
                countCommand(prodInCount.Length + comDB.maxSaffianoBK) = "AWCaseMaxSafBK"
                countCommand(prodInCount.Length + comDB.hologram1) = "AWHologram_1Cnt"
                countCommand(prodInCount.Length + comDB.hologram3) = "AWHologram_3Cnt"
                countCommand(prodInCount.Length + comDB.hologram5) = "AWHologram_5Cnt"
                countCommand(prodInCount.Length + comDB.caseSaffianoPp) = "AWCaseMaxSafPp"
                countCommand(prodInCount.Length + comDB.maxYellow) = "AWCaseMaxYellow"
                countCommand(prodInCount.Length + comDB.Kollagen_Pe1) = "AWKollagen_Pe1Cnt"
                countCommand(prodInCount.Length + comDB.Kollagen_Pe3) = "AWKollagen_Pe3Cnt"
                countCommand(prodInCount.Length + comDB.Kollagen_Pe5) = "AWKollagen_Pe5Cnt"
                countCommand(prodInCount.Length + comDB.ATCircleCase) = "AWATCircleCaseCnt"
                countCommand(prodInCount.Length + comDB.APSquareCase) = "AWAPSquareCaseCnt"
                countCommand(prodInCount.Length + comDB.maxPeach) = "AWCaseMAXPeach"
                countCommand(prodInCount.Length + comDB.massageSoothing) = "AWMasSoothingCnt"
                countCommand(prodInCount.Length + comDB.maxSMint) = "AWCaseMAXSMint"
                countCommand(prodInCount.Length + comDB.meshpouch) = "AWMeshPouchCnt"
                countCommand(prodInCount.Length + comDB.firmingAmp) = "AWFirmingAmpCnt"
                countCommand(prodInCount.Length + comDB.hyaluronicAmp) = "AWHyaluronicAmpCnt"
                countCommand(prodInCount.Length + comDB.nightshot) = "AWnightshotcnt"
                countCommand(prodInCount.Length + comDB.morningshot) = "AWmorningshotcnt"
                countCommand(prodInCount.Length + comDB.casemaxwoodi) = "AWcasemaxwoodicnt"
                countCommand(prodInCount.Length + comDB.Elicolltoner) = "AWElicolltonercnt"
                countCommand(prodInCount.Length + comDB.Elicollamp) = "AWElicollampcnt"
                countCommand(prodInCount.Length + comDB.Elicollcream) = "AWElicollcreamcnt"
                countCommand(prodInCount.Length + comDB.Elihyaltoner) = "AWElihyaltonercnt"
                countCommand(prodInCount.Length + comDB.Elihyalamp) = "AWElihyalampcnt"
                countCommand(prodInCount.Length + comDB.Elihyalcream) = "AWElihyalcreamcnt"
                countCommand(prodInCount.Length + comDB.Dayshot) = "AWDayshotcnt"
                countCommand(prodInCount.Length + comDB.Beautyshopbag) = "AWBeautyshopbagcnt"
                countCommand(prodInCount.Length + comDB.Gummy) = "AWGummycnt"
                countCommand(prodInCount.Length + comDB.Stickjelly) = "AWStickjellycnt"
                countCommand(prodInCount.Length + comDB.Newyearbag) = "AWNewyearbagcnt"
                countCommand(prodInCount.Length + comDB.Emsbelt) = "AWEmsbeltcnt"
                countCommand(prodInCount.Length + comDB.Beltbag) = "AWBeltbagcnt"
                countCommand(prodInCount.Length + comDB.Dayshot2) = "AWDayshot2cnt"
                countCommand(prodInCount.Length + comDB.Elixir) = "AWElixircnt"
                countCommand(prodInCount.Length + comDB.Elixirpremium) = "AWElixirpremiumcnt"
                countCommand(prodInCount.Length + comDB.Emsbeltcontrollset) = "AWEmsbeltcontrollsetcnt"
                countCommand(prodInCount.Length + comDB.FabricBag) = "AWFabricBagcnt"
                countCommand(prodInCount.Length + comDB.Goldshopbag) = "AWGoldshopbagcnt"
                countCommand(prodInCount.Length + comDB.MorNigshotset) = "AWMorNigshotsetcnt"
                countCommand(prodInCount.Length + comDB.CTBox) = "AWCTBoxcnt"
                countCommand(prodInCount.Length + comDB.ElesqLiftingToner) = "AWElesqLiftingTonercnt"
                countCommand(prodInCount.Length + comDB.ElesqLiftingCeam) = "AWElesqLiftingCeamcnt"
                countCommand(prodInCount.Length + comDB.ElesqLiftingECream) = "AWElesqLiftingECreamcnt"
                countCommand(prodInCount.Length + comDB.ElesqLiftingAmp) = "AWElesqLiftingAmpcnt"
                countCommand(prodInCount.Length + comDB.ElesqAquaToner) = "AWElesqAquaTonercnt"
                countCommand(prodInCount.Length + comDB.ElesqAquaCeam) = "AWElesqAquaCeamcnt"
                countCommand(prodInCount.Length + comDB.ElesqAquaECream) = "AWElesqAquaECreamcnt"
                countCommand(prodInCount.Length + comDB.ElesqAquaAmp) = "AWElesqAquaAmpcnt"
                countCommand(prodInCount.Length + comDB.Box_8_BeautyRoutine) = "AWBox_8_BeautyRoutinecnt"
        End Select

    End Sub

    ''' <summary>
    ''' Fills the serial column name for product slots 1 to 16. The names are the same for all three
    ''' countSaveList modes, so this does not need rerunning when the mode changes. Slot 0 is left
    ''' as Nothing because packingCount has no serial.
    ''' </summary>
    Public Sub countDBCommand()
        ' Serial column names do not follow one pattern: compare ProSetSerial, MAXIMUM_SN and
        ' Alpha_Set_Serial. Each must match its table column exactly.
        prodPackCommand(prodDB.proset) = "ProSetSerial"
        ' prodPackCommand is indexed by prodDB value like prodInSerial, so prodPackCommand(k)
        ' names the column and prodInSerial(k) holds the serial for the same product. For k = 9,
        ' MAXIMUM_SN pairs with the serial stored for maximum.
        prodPackCommand(prodDB.luxset) = "LuxSetSerial"
        prodPackCommand(prodDB.proface) = "ProFaceSerial"
        prodPackCommand(prodDB.luxface) = "LuxFaceSerial"
        prodPackCommand(prodDB.proeye) = "ProEyeSerial"
        prodPackCommand(prodDB.luxeye) = "LuxEyeSerial"
        prodPackCommand(prodDB.probody) = "ProBodySerial"
        prodPackCommand(prodDB.luxbody) = "LuxBodySerial"
        prodPackCommand(prodDB.maximum) = "MAXIMUM_SN"
        prodPackCommand(prodDB.alphaSet) = "Alpha_Set_Serial"
        prodPackCommand(prodDB.alphaFace) = "Alpha_Face_Serial"
        prodPackCommand(prodDB.alphaEye) = "Alpha_Eye_Serial"
        prodPackCommand(prodDB.alphaBody) = "Alpha_Body_Serial"
        prodPackCommand(prodDB.alto) = "Alto_Serial"
        prodPackCommand(prodDB.effect) = "Effect_Serial"
        ' Calling this Sub again writes the same 16 strings, so repeated calls leave the array
        ' unchanged.
        prodPackCommand(prodDB.effectv3) = "EffectV3_Serial"
    End Sub

End Module
