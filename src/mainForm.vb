<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' orderCode, like the other String fields here, is Nothing until assigned. Calling a String
    ''' method or reading Length on it before then throws NullReferenceException.
    ''' </summary>
    Private orderCode As String
    ''' <summary>
    ''' Public, unlike orderCode, so any code holding this form instance can read or overwrite it.
    ''' </summary>
    Public invoiceCode As String

    ''' <summary>
    ''' These four names are Const. Each use gets the literal text at compile time, so changing a
    ''' value changes every reader once rebuilt.
    ''' </summary>
    Private Const saveCountName As String = "PackingCount"
    Private Const saveLogNameOrder As String = "LogDataOrder"
    Private Const saveLogNamePack As String = "LogDataPack"
    Private Const packKey As String = "pack"

    Private DBCmd As String
    ''' <summary>
    ''' These constants are typed Short, so arithmetic between them or with other Short values stays
    ''' Short and throws OverflowException past 32,767 under Visual Basic's default overflow
    ''' checking.
    ''' </summary>
    Private Const prodCodeLength As Short = 12
    Private Const comCodeLength As Short = 8
    Private Const stateLength As Short = 14
    Private Const serialCount As Short = 3

    ''' <summary>
    ''' This array is two-dimensional, so ReDim Preserve can resize only its last dimension. Growing
    ''' the first dimension needs a new array and a copy. The same holds for apiArray, ScanArray,
    ''' eventArray and txbArrayList.
    ''' </summary>
    Public prodArray As String(,)
    Private apiArray As String(,)
    Private ScanArray As String(,)
    ''' <summary>
    ''' One-dimensional, unlike the String(,) arrays above, so ReDim Preserve can grow it. It is
    ''' Nothing until first assigned, so reading Length before then throws NullReferenceException.
    ''' </summary>
    Private scanCode As String()

    Private setFace As String
    Private setEye As String

    'PROD ROW DATA
    Private Const prodInfoStartCol As Short = 5
    Private Const prodInfoHeight As Short = 50
    Private Const locplus As Short = 10

    Private eventArray As String(,)
    Private autoUse As Integer

    ''' <summary>
    ''' Holds TextBox references only. A TextBox made at run time shows nothing until it is added to
    ''' some container's Controls collection.
    ''' </summary>
    Private txbArrayList As TextBox(,)

    Public uuidCode As String
    Private playCode As String
    Private typeNum As String
    Private modelNum As String
    Private TDUseCompare As Boolean
    ''' <summary>
    ''' Until assigned, this holds Date.MinValue, which also compares equal to Nothing.
    ''' </summary>
    Private mesDate As Date

    ''' <summary>
    ''' Integer totals throw OverflowException past 2,147,483,647 under Visual Basic's default
    ''' overflow checking rather than wrapping to negative.
    ''' </summary>
    Public weightSum As Integer
    Public weightResult As Integer

    Private modeSwitch As Boolean
    ''' <summary>
    ''' InputCnt is Long while InputCntVal is Integer. Comparing them widens InputCntVal to Long, so
    ''' InputCnt can pass 2,147,483,647 without overflow.
    ''' </summary>
    Public InputCnt As Long
    ''' <summary>
    ''' Unlike the counters that start at 0, this one starts at 10 each time a mainForm is created,
    ''' because the initializer runs with the instance constructor.
    ''' </summary>
    Public InputCntVal As Integer = 10
    Private countReset As Boolean
    Private autoCountReady As Boolean
    Private autoSuccess As Boolean
    Private autoCount As Integer
    Private printSerial As String()

    Private setCodeUse As Boolean
    Private Const setCodeSort As String = "PK"

    Public weightStart As Boolean
    Private autoWeight As Integer

    ''' <summary>
    ''' When the form is created, the Integer counters start at 0 and the Boolean switches start at
    ''' False.
    ''' </summary>
    Private RequestCount As Integer
    Private WorkCount As Integer
    Private LeftOverCount As Integer

    Private nowFullCount As Integer
    Private nowFullCountBack As Integer
    Private targetDeviceCount As Integer


    Private nowDeviceCount As Integer
    Private tgtFullCount As Integer
    Private SaveOrderName As String

    ''' <summary>
    ''' These TimeSpan fields start at TimeSpan.Zero. A difference such as EndTime minus StartTime
    ''' comes out negative if EndTime is the earlier value.
    ''' </summary>
    Private StartTime As TimeSpan
    Private EndTime As TimeSpan

    ''' <summary>
    ''' TimeSpan.Zero.ToString() gives "00:00:00". A span of 1 day 2 hours prints as "1.02:00:00",
    ''' which is longer than the hh:mm:ss form the timer labels start with.
    ''' </summary>
    Private UseTime As TimeSpan
    ''' <summary>
    ''' Averaging with Ticks \ n in 100-nanosecond ticks turns 60 s (600,000,000 ticks) over 4 items
    ''' into 150,000,000 ticks, which is 15 s. With n = 0, the integer division throws
    ''' DivideByZeroException.
    ''' </summary>
    Private AverTime As TimeSpan

    Private StartSwitch As Boolean
    Private WorkSwitch As Boolean

    'detail order에서  보낸데이터를 토대로 해당 주문서의 정보를 표시해준다.
    Private SetPKCode As String
    ''' <summary>
    ''' Nothing until assigned. For Each over it or reading Length before then throws
    ''' NullReferenceException.
    ''' </summary>
    Private SetIdCode As Integer()

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnOption = New Button()
        Me.pnMain = New Panel()
        Me.btnLoginTest = New Button()
        Me.gbMESId = New GroupBox()
        Me.lbMESid = New Label()
        Me.gbInv = New GroupBox()
        Me.ckbInv = New CheckBox()
        Me.gbAutoMode = New GroupBox()
        Me.lbAutoMode = New Label()
        Me.gbPacking = New GroupBox()
        Me.cboPacking = New ComboBox()
        Me.gbProdSN = New GroupBox()
        Me.lbProdSN = New Label()
        Me.txbProdSN = New TextBox()
        Me.btnOK = New Button()
        Me.btnChange = New Button()
        Me.btnExit = New Button()
        Me.gbProdList = New GroupBox()
        Me.lbProdName = New Label()
        Me.lbProdCountB = New Label()
        Me.lbProdCountC = New Label()
        Me.pnProdList = New Panel()
        Me.txbProdName0 = New TextBox()
        Me.txbProdCountB0 = New TextBox()
        Me.txbProdCountC0 = New TextBox()
        Me.ckb_component = New CheckBox()
        Me.ckb_cartridge = New CheckBox()
        Me.gbCount = New GroupBox()
        Me.lbCount = New Label()
        Me.txbCount = New TextBox()
        Me.gbFullCount = New GroupBox()
        Me.gbPcount = New GroupBox()
        Me.pnProSet = New Panel()
        Me.lbProSet = New Label()
        Me.txbProSet = New TextBox()
        Me.pnProFace = New Panel()
        Me.lbProFace = New Label()
        Me.txbProFace = New TextBox()
        Me.pnProEye = New Panel()
        Me.lbProEye = New Label()
        Me.txbProEye = New TextBox()
        Me.pnProBody = New Panel()
        Me.lbProBody = New Label()
        Me.txbProBody = New TextBox()
        Me.gbLcount = New GroupBox()
        Me.pnLuxSet = New Panel()
        Me.lbLuxSet = New Label()
        Me.txbLuxSet = New TextBox()
        Me.pnLuxFace = New Panel()
        Me.lbLuxFace = New Label()
        Me.txbLuxFace = New TextBox()
        Me.pnLuxEye = New Panel()
        Me.lbLuxEye = New Label()
        Me.txbLuxEye = New TextBox()
        Me.pnLuxBody = New Panel()
        Me.lbLuxBody = New Label()
        Me.txbLuxBody = New TextBox()
        Me.gbEcount = New GroupBox()
        Me.pnMAX = New Panel()
        Me.lbMAX = New Label()
        Me.txbMAX = New TextBox()
        Me.pnGel = New Panel()
        Me.lbGel = New Label()
        Me.txbGel = New TextBox()
        Me.pnAmp = New Panel()
        Me.lbAmp = New Label()
        Me.txbAmp = New TextBox()
        Me.btnMore = New Button()
        Me.pnResult = New Panel()
        Me.txbResult = New TextBox()
        Me.pnPacking = New Panel()
        Me.lbPacking = New Label()
        Me.txbPacking = New TextBox()
        Me.pnMassCount = New Panel()
        Me.lbRequest = New Label()
        Me.txbRequest = New TextBox()
        Me.lbWork = New Label()
        Me.txbWork = New TextBox()
        Me.lbLeftOver = New Label()
        Me.txbLeftOver = New TextBox()
        Me.pnTimer = New Panel()
        Me.gbTimeStart = New GroupBox()
        Me.lbTimeStart = New Label()
        Me.gbTimeEnd = New GroupBox()
        Me.lbTimeEnd = New Label()
        Me.gbTimeTotal = New GroupBox()
        Me.lbTimeTotal = New Label()
        Me.gbTimeAver = New GroupBox()
        Me.lbTimeAver = New Label()
        Me.gb_info = New GroupBox()
        Me.pn_image = New Panel()
        Me.picb_main = New PictureBox()
        Me.gbMain = New GroupBox()
        Me.lbMmodel = New Label()
        Me.txbMmodel = New TextBox()
        Me.gbSetMain = New GroupBox()
        Me.lbMserial = New Label()
        Me.lbMshot = New Label()
        Me.lbMdevice = New Label()
        Me.txbMdevSN = New TextBox()
        Me.txbMdevShot = New TextBox()
        Me.lbMface = New Label()
        Me.txbMfaceSN = New TextBox()
        Me.txbMfaceShot = New TextBox()
        Me.lbMeye = New Label()
        Me.txbMeyeSN = New TextBox()
        Me.txbMeyeShot = New TextBox()
        Me.lbMnt = New Label()
        Me.txbMnt = New TextBox()
        Me.lbMagent = New Label()
        Me.txbMagent = New TextBox()
        Me.gbCart = New GroupBox()
        Me.lbCmodel = New Label()
        Me.txbCmodel = New TextBox()
        Me.gbSetCart = New GroupBox()
        Me.lbCserial = New Label()
        Me.lbCshot = New Label()
        Me.lbCface = New Label()
        Me.txbCfaceSN = New TextBox()
        Me.txbCfaceShot = New TextBox()
        Me.lbCeye = New Label()
        Me.txbCeyeSN = New TextBox()
        Me.txbCeyeShot = New TextBox()
        Me.lbCbody = New Label()
        Me.txbCbodySN = New TextBox()
        Me.txbCbodyShot = New TextBox()
        Me.lbCnt = New Label()
        Me.txbCnt = New TextBox()
        Me.lbCagent = New Label()
        Me.txbCagent = New TextBox()
        Me.Button1 = New Button()
        Me.pnBtn = New Panel()
        Me.btnStart = New Button()
        Me.pnbotWeight = New Panel()
        Me.lbCheckWeight = New Label()
        Me.txbCheckWeight = New TextBox()
        Me.btnReset = New Button()
        Me.pnOption = New Panel()
        Me.gpbConfig = New GroupBox()
        Me.ckbWeight = New CheckBox()
        Me.chbUseBarcode = New CheckBox()
        Me.ckbPrinter = New CheckBox()
        Me.gbAPIuse = New GroupBox()
        Me.ckbAPIuse = New CheckBox()
        Me.gbDBNew = New GroupBox()
        Me.ckbNEWDB = New CheckBox()
        Me.ckbNewSave = New CheckBox()
        Me.gbSerial = New GroupBox()
        Me.lbSerial = New Label()
        Me.cboComPort = New ComboBox()
        Me.cmdSerial = New Button()
        Me.gbMode = New GroupBox()
        Me.rdbMode1 = New RadioButton()
        Me.rdbMode2 = New RadioButton()
        Me.gbAuto = New GroupBox()
        Me.rdbAuto1 = New RadioButton()
        Me.rdbAuto2 = New RadioButton()
        Me.gbMass = New GroupBox()
        Me.rdbNew = New RadioButton()
        Me.rdbBef = New RadioButton()
        Me.gbMesDb = New GroupBox()
        Me.rdbMesDbAPI = New RadioButton()
        Me.rdbMesDbPg = New RadioButton()
        Me.gbAutoCount = New GroupBox()
        Me.pnAutoCount = New Panel()
        Me.lbAutoCount = New Label()
        Me.pnAutoCount2 = New Panel()
        Me.txbAutoCount = New TextBox()
        Me.gbWeigth = New GroupBox()
        Me.rdbWeightAuto = New RadioButton()
        Me.rdbWeightCAS = New RadioButton()
        Me.rdbWeightQW = New RadioButton()
        Me.gbWeightRg = New GroupBox()
        Me.lbWeightPlus = New Label()
        Me.txbWeightPlus = New TextBox()
        Me.lbWeightRg1 = New Label()
        Me.lbWeightMinus = New Label()
        Me.txbWeightMinus = New TextBox()
        Me.lbWeightRg2 = New Label()
        Me.Panel1 = New Panel()
        Me.TextBox1 = New TextBox()
        Me.gbEventSet = New GroupBox()
        Me.gbEventReg = New GroupBox()
        Me.pnEventName1 = New Panel()
        Me.lbEventName = New Label()
        Me.pnEventName2 = New Panel()
        Me.txbEventName = New TextBox()
        Me.btnReg = New Button()
        Me.gbEvInfo = New GroupBox()
        Me.pnEvSearch = New Panel()
        Me.lbEvSearch = New Label()
        Me.pnEvSearch2 = New Panel()
        Me.txbEvSearch = New TextBox()
        Me.btnEvSearch = New Button()
        Me.pndgv = New Panel()
        Me.dgvSearch = New DataGridView()
        Me.dfCode = New DataGridViewTextBoxColumn()
        Me.dfprodCode = New DataGridViewTextBoxColumn()
        Me.dfName = New DataGridViewTextBoxColumn()
        Me.dfFace = New DataGridViewTextBoxColumn()
        Me.dfEye = New DataGridViewTextBoxColumn()
        Me.dfAuto = New DataGridViewTextBoxColumn()
        Me.pnEvName = New Panel()
        Me.lbEvName = New Label()
        Me.pnEvName2 = New Panel()
        Me.txbEvName = New TextBox()
        Me.pnEvCode = New Panel()
        Me.lbEvCode = New Label()
        Me.pnEvCode2 = New Panel()
        Me.txbEvCode = New TextBox()
        Me.pnProdCode = New Panel()
        Me.lbProdCode = New Label()
        Me.pnProdCode2 = New Panel()
        Me.txbProdCode = New TextBox()
        Me.pnEvCount = New Panel()
        Me.lbEvCount = New Label()
        Me.pnEvCount2 = New Panel()
        Me.txbEvCount = New TextBox()
        Me.pnLimit = New Panel()
        Me.lbLimit = New Label()
        Me.pnLimit2 = New Panel()
        Me.txbLimit = New TextBox()
        Me.pnEvFace = New Panel()
        Me.lbEvFace = New Label()
        Me.pnEvFace2 = New Panel()
        Me.txbEvFace = New TextBox()
        Me.pnEvEye = New Panel()
        Me.lbEvEye = New Label()
        Me.pnEvEye2 = New Panel()
        Me.txbEvEye = New TextBox()
        Me.gbEventDel = New GroupBox()
        Me.pnEventDel = New Panel()
        Me.lbEventDel = New Label()
        Me.pnEventDel2 = New Panel()
        Me.txbEventDel = New TextBox()
        Me.btnEventDel = New Button()
        Me.gbEventDel2 = New GroupBox()
        Me.pnMassTime = New Button()
        Me.btnEvAllDel = New Button()
        Me.gbEvent = New GroupBox()
        Me.dgvEvent = New DataGridView()
        Me.dfNum = New DataGridViewTextBoxColumn()
        Me.df_event_name = New DataGridViewTextBoxColumn()
        Me.df_event_code = New DataGridViewTextBoxColumn()
        Me.df_event_prod = New DataGridViewTextBoxColumn()
        Me.df_event_count = New DataGridViewTextBoxColumn()
        Me.df_event_face = New DataGridViewTextBoxColumn()
        Me.df_event_eye = New DataGridViewTextBoxColumn()
        Me.dfPRCode = New DataGridViewTextBoxColumn()
        Me.dfautoUse = New DataGridViewTextBoxColumn()
        Me.dfLimit = New DataGridViewTextBoxColumn()
        Me.btndgvReset = New Button()
        Me.gbIdentify = New GroupBox()
        Me.gbIdenERP = New GroupBox()
        Me.pnIdenERP = New Panel()
        Me.lbIdenERP = New Label()
        Me.pnIdenERP2 = New Panel()
        Me.txbIdenERP = New TextBox()
        Me.gbIdenMES = New GroupBox()
        Me.pnIdenMES = New Panel()
        Me.lbIdenMES = New Label()
        Me.pnIdenMES2 = New Panel()
        Me.txbIdenMES = New TextBox()
        Me.gbPCNum = New GroupBox()
        Me.pnPCNum = New Panel()
        Me.lbPCNum = New Label()
        Me.pnPCNum2 = New Panel()
        Me.txbPCNum = New TextBox()
        Me.gbPrint = New GroupBox()
        Me.pnPrintName = New Panel()
        Me.lbPrintName = New Label()
        Me.pnPrintName2 = New Panel()
        Me.txbPrintName = New TextBox()
        Me.pnlabelAd = New Panel()
        Me.lblabelAd = New Label()
        Me.pnlabelAd2 = New Panel()
        Me.txblabelAd = New TextBox()
        Me.btnLabelChange = New Button()
        Me.pnBarValue = New Panel()
        Me.lbBarValue = New Label()
        Me.pnBarValue2 = New Panel()
        Me.txbBarValue = New TextBox()
        Me.pntxtValue = New Panel()
        Me.lbtxtValue = New Label()
        Me.pntxtValue2 = New Panel()
        Me.txbtxtValue = New TextBox()
        Me.gblaBro = New GroupBox()
        Me.pnlaBro = New Panel()
        Me.lblaBro = New Label()
        Me.pnlaBro2 = New Panel()
        Me.txblaBro = New TextBox()
        Me.gblaZeb = New GroupBox()
        Me.pnlaZeb = New Panel()
        Me.lblaZeb = New Label()
        Me.pnlaZeb2 = New Panel()
        Me.txblaZeb = New TextBox()
        Me.gbPrintPaper = New GroupBox()
        Me.rdbPaper20 = New RadioButton()
        Me.rdbPaper30 = New RadioButton()
        Me.btnPrint = New Button()
        Me.btnPrintSave = New Button()
        Me.pnPrint = New Panel()
        Me.dgvPrint = New DataGridView()
        Me.dfPrintNum = New DataGridViewTextBoxColumn()
        Me.dfPrintName = New DataGridViewTextBoxColumn()
        Me.btnOpExit = New Button()
        Me.barTimer = New System.Windows.Forms.Timer(Me.components)
        Me.successTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnMain.SuspendLayout()
        Me.gbMESId.SuspendLayout()
        Me.gbInv.SuspendLayout()
        Me.gbAutoMode.SuspendLayout()
        Me.gbPacking.SuspendLayout()
        Me.gbProdSN.SuspendLayout()
        Me.gbProdList.SuspendLayout()
        Me.gbCount.SuspendLayout()
        Me.gbFullCount.SuspendLayout()
        Me.gbPcount.SuspendLayout()
        Me.gbLcount.SuspendLayout()
        Me.gbEcount.SuspendLayout()
        Me.pnResult.SuspendLayout()
        Me.pnPacking.SuspendLayout()
        Me.pnMassCount.SuspendLayout()
        Me.pnTimer.SuspendLayout()
        Me.gb_info.SuspendLayout()
        Me.pn_image.SuspendLayout()
        CType(Me.picb_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbMain.SuspendLayout()
        Me.gbSetMain.SuspendLayout()
        Me.gbCart.SuspendLayout()
        Me.gbSetCart.SuspendLayout()
        Me.pnBtn.SuspendLayout()
        Me.pnbotWeight.SuspendLayout()
        Me.pnOption.SuspendLayout()
        Me.gpbConfig.SuspendLayout()
        Me.gbAPIuse.SuspendLayout()
        Me.gbDBNew.SuspendLayout()
        Me.gbSerial.SuspendLayout()
        Me.gbMode.SuspendLayout()
        Me.gbAuto.SuspendLayout()
        Me.gbMass.SuspendLayout()
        Me.gbMesDb.SuspendLayout()
        Me.gbAutoCount.SuspendLayout()
        Me.gbWeigth.SuspendLayout()
        Me.gbWeightRg.SuspendLayout()
        Me.gbEventSet.SuspendLayout()
        Me.gbEventReg.SuspendLayout()
        Me.gbEvInfo.SuspendLayout()
        Me.pndgv.SuspendLayout()
        CType(Me.dgvSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbEventDel.SuspendLayout()
        Me.gbEventDel2.SuspendLayout()
        Me.gbEvent.SuspendLayout()
        CType(Me.dgvEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbIdentify.SuspendLayout()
        Me.gbIdenERP.SuspendLayout()
        Me.gbIdenMES.SuspendLayout()
        Me.gbPCNum.SuspendLayout()
        Me.gbPrint.SuspendLayout()
        Me.gblaBro.SuspendLayout()
        Me.gblaZeb.SuspendLayout()
        Me.gbPrintPaper.SuspendLayout()
        Me.pnPrint.SuspendLayout()
        CType(Me.dgvPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOption
        '
        Me.btnOption.Font = New Font("맑은 고딕", 14.0!, FontStyle.Bold)
        Me.btnOption.Location = New Point(1664, 4)
        Me.btnOption.Name = "btnOption"
        Me.btnOption.Size = New Size(120, 106)
        Me.btnOption.TabIndex = 0
        Me.btnOption.Text = "옵션"
        '
        'pnMain
        '
        Me.pnMain.Controls.AddRange(New Control() {Me.gbProdSN, Me.gbPacking, Me.btnLoginTest, Me.gbMESId, Me.gbInv, Me.gbAutoMode, Me.btnChange, Me.btnExit, Me.gbProdList, Me.gbCount, Me.gbFullCount, Me.pnResult, Me.pnPacking, Me.pnMassCount, Me.pnTimer, Me.gb_info, Me.Button1, Me.pnBtn, Me.pnbotWeight, Me.btnReset})
        Me.pnMain.Font = New Font("맑은 고딕", 14.0!, FontStyle.Bold)
        Me.pnMain.Location = New Point(0, 0)
        Me.pnMain.Name = "pnMain"
        Me.pnMain.Size = New Size(1920, 1040)
        Me.pnMain.TabIndex = 1
        '
        'btnLoginTest
        '
        Me.btnLoginTest.Location = New Point(4, 4)
        Me.btnLoginTest.Name = "btnLoginTest"
        Me.btnLoginTest.Size = New Size(105, 106)
        Me.btnLoginTest.TabIndex = 2
        Me.btnLoginTest.Text = "MES" & vbCrLf & "로그인"
        '
        'gbMESId
        '
        Me.gbMESId.Controls.Add(Me.lbMESid)
        Me.gbMESId.Location = New Point(113, 4)
        Me.gbMESId.Name = "gbMESId"
        Me.gbMESId.Size = New Size(165, 106)
        Me.gbMESId.TabIndex = 3
        Me.gbMESId.Text = "MES ID"
        '
        'lbMESid
        '
        Me.lbMESid.Location = New Point(10, 35)
        Me.lbMESid.Name = "lbMESid"
        Me.lbMESid.Size = New Size(145, 55)
        Me.lbMESid.Text = "OFF"
        Me.lbMESid.TextAlign = ContentAlignment.MiddleCenter
        '
        'gbInv
        '
        Me.gbInv.Controls.Add(Me.ckbInv)
        Me.gbInv.Location = New Point(282, 4)
        Me.gbInv.Name = "gbInv"
        Me.gbInv.Size = New Size(170, 106)
        Me.gbInv.TabIndex = 4
        Me.gbInv.Text = "송장"
        '
        'ckbInv
        '
        Me.ckbInv.AutoSize = True
        Me.ckbInv.Location = New Point(20, 48)
        Me.ckbInv.Name = "ckbInv"
        Me.ckbInv.TabIndex = 0
        Me.ckbInv.Text = "송장 입력"
        '
        'gbAutoMode
        '
        Me.gbAutoMode.Controls.Add(Me.lbAutoMode)
        Me.gbAutoMode.Location = New Point(4, 4)
        Me.gbAutoMode.Name = "gbAutoMode"
        Me.gbAutoMode.Size = New Size(448, 106)
        Me.gbAutoMode.TabIndex = 5
        Me.gbAutoMode.Text = "자동화 모드"
        Me.gbAutoMode.Visible = False
        '
        'lbAutoMode
        '
        Me.lbAutoMode.Location = New Point(10, 35)
        Me.lbAutoMode.Name = "lbAutoMode"
        Me.lbAutoMode.Size = New Size(428, 55)
        Me.lbAutoMode.Text = "제품 등록 공정"
        Me.lbAutoMode.TextAlign = ContentAlignment.MiddleCenter
        '
        'gbPacking
        '
        Me.gbPacking.Controls.Add(Me.cboPacking)
        Me.gbPacking.Location = New Point(459, 4)
        Me.gbPacking.Name = "gbPacking"
        Me.gbPacking.Size = New Size(410, 106)
        Me.gbPacking.TabIndex = 1
        Me.gbPacking.Text = "패킹 선택"
        Me.gbPacking.Visible = False
        '
        'cboPacking
        '
        Me.cboPacking.Font = New Font("맑은 고딕", 24.0!, FontStyle.Bold)
        Me.cboPacking.Location = New Point(10, 36)
        Me.cboPacking.Name = "cboPacking"
        Me.cboPacking.Size = New Size(390, 50)
        Me.cboPacking.TabIndex = 0
        '
        'gbProdSN
        '
        Me.gbProdSN.Controls.AddRange(New Control() {Me.lbProdSN, Me.txbProdSN, Me.btnOK})
        Me.gbProdSN.Location = New Point(459, 4)
        Me.gbProdSN.Name = "gbProdSN"
        Me.gbProdSN.Size = New Size(1073, 106)
        Me.gbProdSN.TabIndex = 0
        Me.gbProdSN.Text = "제품 입력"
        '
        'lbProdSN
        '
        Me.lbProdSN.Location = New Point(5, 45)
        Me.lbProdSN.Name = "lbProdSN"
        Me.lbProdSN.Size = New Size(82, 30)
        Me.lbProdSN.Text = "바코드"
        '
        'txbProdSN
        '
        Me.txbProdSN.Font = New Font("맑은 고딕", 36.0!, FontStyle.Bold)
        Me.txbProdSN.Location = New Point(90, 24)
        Me.txbProdSN.Name = "txbProdSN"
        Me.txbProdSN.Size = New Size(863, 74)
        Me.txbProdSN.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.Location = New Point(956, 29)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New Size(110, 64)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "확인"
        '
        'btnChange
        '
        Me.btnChange.Location = New Point(1538, 4)
        Me.btnChange.Name = "btnChange"
        Me.btnChange.Size = New Size(120, 106)
        Me.btnChange.TabIndex = 6
        Me.btnChange.Text = "패킹코드"
        '
        'btnExit
        '
        Me.btnExit.Location = New Point(1790, 4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New Size(106, 106)
        Me.btnExit.TabIndex = 7
        Me.btnExit.Text = "종료"
        '
        'gbProdList
        '
        Me.gbProdList.Controls.AddRange(New Control() {Me.lbProdName, Me.lbProdCountB, Me.lbProdCountC, Me.pnProdList, Me.txbProdName0, Me.txbProdCountB0, Me.txbProdCountC0, Me.ckb_component, Me.ckb_cartridge})
        Me.gbProdList.Location = New Point(4, 116)
        Me.gbProdList.Name = "gbProdList"
        Me.gbProdList.Size = New Size(980, 600)
        Me.gbProdList.TabIndex = 8
        Me.gbProdList.Text = "제품 목록"
        '
        'lbProdName
        '
        Me.lbProdName.Location = New Point(15, 25)
        Me.lbProdName.Name = "lbProdName"
        Me.lbProdName.Size = New Size(710, 32)
        Me.lbProdName.Text = "제품명"
        Me.lbProdName.TextAlign = ContentAlignment.MiddleCenter
        '
        'lbProdCountB
        '
        Me.lbProdCountB.Location = New Point(728, 25)
        Me.lbProdCountB.Name = "lbProdCountB"
        Me.lbProdCountB.Size = New Size(110, 32)
        Me.lbProdCountB.Text = "구매수량"
        Me.lbProdCountB.TextAlign = ContentAlignment.MiddleCenter
        '
        'lbProdCountC
        '
        Me.lbProdCountC.Location = New Point(838, 25)
        Me.lbProdCountC.Name = "lbProdCountC"
        Me.lbProdCountC.Size = New Size(110, 32)
        Me.lbProdCountC.Text = "스캔수량"
        Me.lbProdCountC.TextAlign = ContentAlignment.MiddleCenter
        '
        'pnProdList
        '
        Me.pnProdList.AutoScroll = True
        Me.pnProdList.BorderStyle = BorderStyle.FixedSingle
        Me.pnProdList.Location = New Point(10, 60)
        Me.pnProdList.Name = "pnProdList"
        Me.pnProdList.Size = New Size(960, 530)
        Me.pnProdList.TabIndex = 0
        '
        'txbProdName0, txbProdCountB0, txbProdCountC0, ckb_component, ckb_cartridge
        '
        Me.txbProdName0.Name = "txbProdName0"
        Me.txbProdName0.Visible = False
        Me.txbProdCountB0.Name = "txbProdCountB0"
        Me.txbProdCountB0.Visible = False
        Me.txbProdCountC0.Name = "txbProdCountC0"
        Me.txbProdCountC0.Visible = False
        Me.ckb_component.Name = "ckb_component"
        Me.ckb_component.Text = "구성품"
        Me.ckb_component.Visible = False
        Me.ckb_cartridge.Name = "ckb_cartridge"
        Me.ckb_cartridge.Text = "카트리지"
        Me.ckb_cartridge.Visible = False
        '
        'gbCount
        '
        Me.gbCount.Controls.AddRange(New Control() {Me.lbCount, Me.txbCount})
        Me.gbCount.Location = New Point(4, 722)
        Me.gbCount.Name = "gbCount"
        Me.gbCount.Size = New Size(150, 314)
        Me.gbCount.TabIndex = 9
        Me.gbCount.Text = "금일 포장"
        '
        'lbCount
        '
        Me.lbCount.Location = New Point(10, 40)
        Me.lbCount.Name = "lbCount"
        Me.lbCount.Size = New Size(130, 30)
        Me.lbCount.Text = "전체"
        Me.lbCount.TextAlign = ContentAlignment.MiddleCenter
        '
        'txbCount
        '
        Me.txbCount.Location = New Point(10, 80)
        Me.txbCount.Name = "txbCount"
        Me.txbCount.Size = New Size(130, 32)
        Me.txbCount.TabIndex = 0
        '
        'gbFullCount
        '
        Me.gbFullCount.Controls.AddRange(New Control() {Me.gbPcount, Me.gbLcount, Me.gbEcount, Me.btnMore})
        Me.gbFullCount.Location = New Point(160, 722)
        Me.gbFullCount.Name = "gbFullCount"
        Me.gbFullCount.Size = New Size(824, 314)
        Me.gbFullCount.TabIndex = 10
        Me.gbFullCount.Text = "구성별 수량"
        '
        'gbPcount
        '
        Me.gbPcount.Controls.AddRange(New Control() {Me.pnProSet, Me.pnProFace, Me.pnProEye, Me.pnProBody})
        Me.gbPcount.Location = New Point(10, 25)
        Me.gbPcount.Name = "gbPcount"
        Me.gbPcount.Size = New Size(265, 230)
        Me.gbPcount.TabIndex = 0
        Me.gbPcount.Text = "PRO"
        '
        'pnProSet
        '
        Me.pnProSet.Controls.AddRange(New Control() {Me.txbProSet, Me.lbProSet})
        Me.pnProSet.Location = New Point(10, 28)
        Me.pnProSet.Name = "pnProSet"
        Me.pnProSet.Size = New Size(245, 36)
        Me.pnProSet.TabIndex = 0
        Me.lbProSet.Dock = DockStyle.Left
        Me.lbProSet.Name = "lbProSet"
        Me.lbProSet.Size = New Size(95, 36)
        Me.lbProSet.Text = "세트"
        Me.lbProSet.TextAlign = ContentAlignment.MiddleCenter
        Me.txbProSet.Dock = DockStyle.Fill
        Me.txbProSet.Name = "txbProSet"
        Me.txbProSet.TabIndex = 0
        '
        'pnProFace
        '
        Me.pnProFace.Controls.AddRange(New Control() {Me.txbProFace, Me.lbProFace})
        Me.pnProFace.Location = New Point(10, 76)
        Me.pnProFace.Name = "pnProFace"
        Me.pnProFace.Size = New Size(245, 36)
        Me.pnProFace.TabIndex = 1
        Me.lbProFace.Dock = DockStyle.Left
        Me.lbProFace.Name = "lbProFace"
        Me.lbProFace.Size = New Size(95, 36)
        Me.lbProFace.Text = "페이스"
        Me.lbProFace.TextAlign = ContentAlignment.MiddleCenter
        Me.txbProFace.Dock = DockStyle.Fill
        Me.txbProFace.Name = "txbProFace"
        Me.txbProFace.TabIndex = 0
        '
        'pnProEye
        '
        Me.pnProEye.Controls.AddRange(New Control() {Me.txbProEye, Me.lbProEye})
        Me.pnProEye.Location = New Point(10, 124)
        Me.pnProEye.Name = "pnProEye"
        Me.pnProEye.Size = New Size(245, 36)
        Me.pnProEye.TabIndex = 2
        Me.lbProEye.Dock = DockStyle.Left
        Me.lbProEye.Name = "lbProEye"
        Me.lbProEye.Size = New Size(95, 36)
        Me.lbProEye.Text = "아이"
        Me.lbProEye.TextAlign = ContentAlignment.MiddleCenter
        Me.txbProEye.Dock = DockStyle.Fill
        Me.txbProEye.Name = "txbProEye"
        Me.txbProEye.TabIndex = 0
        '
        'pnProBody
        '
        Me.pnProBody.Controls.AddRange(New Control() {Me.txbProBody, Me.lbProBody})
        Me.pnProBody.Location = New Point(10, 172)
        Me.pnProBody.Name = "pnProBody"
        Me.pnProBody.Size = New Size(245, 36)
        Me.pnProBody.TabIndex = 3
        Me.lbProBody.Dock = DockStyle.Left
        Me.lbProBody.Name = "lbProBody"
        Me.lbProBody.Size = New Size(95, 36)
        Me.lbProBody.Text = "바디"
        Me.lbProBody.TextAlign = ContentAlignment.MiddleCenter
        Me.txbProBody.Dock = DockStyle.Fill
        Me.txbProBody.Name = "txbProBody"
        Me.txbProBody.TabIndex = 0
        '
        'gbLcount
        '
        Me.gbLcount.Controls.AddRange(New Control() {Me.pnLuxSet, Me.pnLuxFace, Me.pnLuxEye, Me.pnLuxBody})
        Me.gbLcount.Location = New Point(285, 25)
        Me.gbLcount.Name = "gbLcount"
        Me.gbLcount.Size = New Size(265, 230)
        Me.gbLcount.TabIndex = 1
        Me.gbLcount.Text = "LUX"
        '
        'pnLuxSet
        '
        Me.pnLuxSet.Controls.AddRange(New Control() {Me.txbLuxSet, Me.lbLuxSet})
        Me.pnLuxSet.Location = New Point(10, 28)
        Me.pnLuxSet.Name = "pnLuxSet"
        Me.pnLuxSet.Size = New Size(245, 36)
        Me.pnLuxSet.TabIndex = 0
        Me.lbLuxSet.Dock = DockStyle.Left
        Me.lbLuxSet.Name = "lbLuxSet"
        Me.lbLuxSet.Size = New Size(95, 36)
        Me.lbLuxSet.Text = "세트"
        Me.lbLuxSet.TextAlign = ContentAlignment.MiddleCenter
        Me.txbLuxSet.Dock = DockStyle.Fill
        Me.txbLuxSet.Name = "txbLuxSet"
        Me.txbLuxSet.TabIndex = 0
        '
        'pnLuxFace
        '
        Me.pnLuxFace.Controls.AddRange(New Control() {Me.txbLuxFace, Me.lbLuxFace})
        Me.pnLuxFace.Location = New Point(10, 76)
        Me.pnLuxFace.Name = "pnLuxFace"
        Me.pnLuxFace.Size = New Size(245, 36)
        Me.pnLuxFace.TabIndex = 1
        Me.lbLuxFace.Dock = DockStyle.Left
        Me.lbLuxFace.Name = "lbLuxFace"
        Me.lbLuxFace.Size = New Size(95, 36)
        Me.lbLuxFace.Text = "페이스"
        Me.lbLuxFace.TextAlign = ContentAlignment.MiddleCenter
        Me.txbLuxFace.Dock = DockStyle.Fill
        Me.txbLuxFace.Name = "txbLuxFace"
        Me.txbLuxFace.TabIndex = 0
        '
        'pnLuxEye
        '
        Me.pnLuxEye.Controls.AddRange(New Control() {Me.txbLuxEye, Me.lbLuxEye})
        Me.pnLuxEye.Location = New Point(10, 124)
        Me.pnLuxEye.Name = "pnLuxEye"
        Me.pnLuxEye.Size = New Size(245, 36)
        Me.pnLuxEye.TabIndex = 2
        Me.lbLuxEye.Dock = DockStyle.Left
        Me.lbLuxEye.Name = "lbLuxEye"
        Me.lbLuxEye.Size = New Size(95, 36)
        Me.lbLuxEye.Text = "아이"
        Me.lbLuxEye.TextAlign = ContentAlignment.MiddleCenter
        Me.txbLuxEye.Dock = DockStyle.Fill
        Me.txbLuxEye.Name = "txbLuxEye"
        Me.txbLuxEye.TabIndex = 0
        '
        'pnLuxBody
        '
        Me.pnLuxBody.Controls.AddRange(New Control() {Me.txbLuxBody, Me.lbLuxBody})
        Me.pnLuxBody.Location = New Point(10, 172)
        Me.pnLuxBody.Name = "pnLuxBody"
        Me.pnLuxBody.Size = New Size(245, 36)
        Me.pnLuxBody.TabIndex = 3
        Me.lbLuxBody.Dock = DockStyle.Left
        Me.lbLuxBody.Name = "lbLuxBody"
        Me.lbLuxBody.Size = New Size(95, 36)
        Me.lbLuxBody.Text = "바디"
        Me.lbLuxBody.TextAlign = ContentAlignment.MiddleCenter
        Me.txbLuxBody.Dock = DockStyle.Fill
        Me.txbLuxBody.Name = "txbLuxBody"
        Me.txbLuxBody.TabIndex = 0
        '
        'gbEcount
        '
        Me.gbEcount.Controls.AddRange(New Control() {Me.pnMAX, Me.pnGel, Me.pnAmp})
        Me.gbEcount.Location = New Point(560, 25)
        Me.gbEcount.Name = "gbEcount"
        Me.gbEcount.Size = New Size(255, 180)
        Me.gbEcount.TabIndex = 2
        Me.gbEcount.Text = "소모품"
        '
        'pnMAX
        '
        Me.pnMAX.Controls.AddRange(New Control() {Me.txbMAX, Me.lbMAX})
        Me.pnMAX.Location = New Point(10, 28)
        Me.pnMAX.Name = "pnMAX"
        Me.pnMAX.Size = New Size(235, 36)
        Me.pnMAX.TabIndex = 0
        Me.lbMAX.Dock = DockStyle.Left
        Me.lbMAX.Name = "lbMAX"
        Me.lbMAX.Size = New Size(95, 36)
        Me.lbMAX.Text = "MAX"
        Me.lbMAX.TextAlign = ContentAlignment.MiddleCenter
        Me.txbMAX.Dock = DockStyle.Fill
        Me.txbMAX.Name = "txbMAX"
        Me.txbMAX.TabIndex = 0
        '
        'pnGel
        '
        Me.pnGel.Controls.AddRange(New Control() {Me.txbGel, Me.lbGel})
        Me.pnGel.Location = New Point(10, 76)
        Me.pnGel.Name = "pnGel"
        Me.pnGel.Size = New Size(235, 36)
        Me.pnGel.TabIndex = 1
        Me.lbGel.Dock = DockStyle.Left
        Me.lbGel.Name = "lbGel"
        Me.lbGel.Size = New Size(95, 36)
        Me.lbGel.Text = "젤"
        Me.lbGel.TextAlign = ContentAlignment.MiddleCenter
        Me.txbGel.Dock = DockStyle.Fill
        Me.txbGel.Name = "txbGel"
        Me.txbGel.TabIndex = 0
        '
        'pnAmp
        '
        Me.pnAmp.Controls.AddRange(New Control() {Me.txbAmp, Me.lbAmp})
        Me.pnAmp.Location = New Point(10, 124)
        Me.pnAmp.Name = "pnAmp"
        Me.pnAmp.Size = New Size(235, 36)
        Me.pnAmp.TabIndex = 2
        Me.lbAmp.Dock = DockStyle.Left
        Me.lbAmp.Name = "lbAmp"
        Me.lbAmp.Size = New Size(95, 36)
        Me.lbAmp.Text = "앰플"
        Me.lbAmp.TextAlign = ContentAlignment.MiddleCenter
        Me.txbAmp.Dock = DockStyle.Fill
        Me.txbAmp.Name = "txbAmp"
        Me.txbAmp.TabIndex = 0
        '
        'btnMore
        '
        Me.btnMore.Location = New Point(560, 215)
        Me.btnMore.Name = "btnMore"
        Me.btnMore.Size = New Size(255, 45)
        Me.btnMore.TabIndex = 3
        Me.btnMore.Text = "더보기"
        '
        'pnResult
        '
        Me.pnResult.Controls.Add(Me.txbResult)
        Me.pnResult.Location = New Point(990, 116)
        Me.pnResult.Name = "pnResult"
        Me.pnResult.Size = New Size(906, 130)
        Me.pnResult.TabIndex = 11
        '
        'txbResult
        '
        Me.txbResult.BackColor = Color.LemonChiffon
        Me.txbResult.Font = New Font("맑은 고딕", 60.0!, FontStyle.Bold)
        Me.txbResult.Location = New Point(5, 8)
        Me.txbResult.Name = "txbResult"
        Me.txbResult.Size = New Size(896, 114)
        Me.txbResult.TabIndex = 0
        Me.txbResult.Text = "대기중"
        Me.txbResult.TextAlign = HorizontalAlignment.Center
        '
        'pnPacking
        '
        Me.pnPacking.Controls.AddRange(New Control() {Me.lbPacking, Me.txbPacking})
        Me.pnPacking.Location = New Point(990, 250)
        Me.pnPacking.Name = "pnPacking"
        Me.pnPacking.Size = New Size(906, 70)
        Me.pnPacking.TabIndex = 12
        '
        'lbPacking
        '
        Me.lbPacking.Location = New Point(5, 15)
        Me.lbPacking.Name = "lbPacking"
        Me.lbPacking.Size = New Size(160, 40)
        Me.lbPacking.Text = "출고코드"
        Me.lbPacking.TextAlign = ContentAlignment.MiddleCenter
        '
        'txbPacking
        '
        Me.txbPacking.Font = New Font("맑은 고딕", 24.0!, FontStyle.Bold)
        Me.txbPacking.Location = New Point(170, 8)
        Me.txbPacking.Name = "txbPacking"
        Me.txbPacking.Size = New Size(730, 50)
        Me.txbPacking.TabIndex = 0
        Me.txbPacking.Text = "패킹 코드"
        '
        'pnMassCount
        '
        Me.pnMassCount.Controls.AddRange(New Control() {Me.lbRequest, Me.txbRequest, Me.lbWork, Me.txbWork, Me.lbLeftOver, Me.txbLeftOver})
        Me.pnMassCount.Location = New Point(990, 324)
        Me.pnMassCount.Name = "pnMassCount"
        Me.pnMassCount.Size = New Size(906, 70)
        Me.pnMassCount.TabIndex = 13
        Me.pnMassCount.Visible = False
        '
        'lbRequest, txbRequest, lbWork, txbWork, lbLeftOver, txbLeftOver
        '
        Me.lbRequest.Location = New Point(5, 18)
        Me.lbRequest.Name = "lbRequest"
        Me.lbRequest.Size = New Size(100, 34)
        Me.lbRequest.Text = "요청"
        Me.lbRequest.TextAlign = ContentAlignment.MiddleCenter
        Me.txbRequest.Location = New Point(110, 18)
        Me.txbRequest.Name = "txbRequest"
        Me.txbRequest.Size = New Size(190, 32)
        Me.txbRequest.TabIndex = 0
        Me.lbWork.Location = New Point(310, 18)
        Me.lbWork.Name = "lbWork"
        Me.lbWork.Size = New Size(100, 34)
        Me.lbWork.Text = "작업"
        Me.lbWork.TextAlign = ContentAlignment.MiddleCenter
        Me.txbWork.Location = New Point(415, 18)
        Me.txbWork.Name = "txbWork"
        Me.txbWork.Size = New Size(190, 32)
        Me.txbWork.TabIndex = 1
        Me.lbLeftOver.Location = New Point(615, 18)
        Me.lbLeftOver.Name = "lbLeftOver"
        Me.lbLeftOver.Size = New Size(100, 34)
        Me.lbLeftOver.Text = "잔여"
        Me.lbLeftOver.TextAlign = ContentAlignment.MiddleCenter
        Me.txbLeftOver.Location = New Point(720, 18)
        Me.txbLeftOver.Name = "txbLeftOver"
        Me.txbLeftOver.Size = New Size(180, 32)
        Me.txbLeftOver.TabIndex = 2
        '
        'pnTimer
        '
        Me.pnTimer.Controls.AddRange(New Control() {Me.gbTimeStart, Me.gbTimeEnd, Me.gbTimeTotal, Me.gbTimeAver})
        Me.pnTimer.Location = New Point(990, 398)
        Me.pnTimer.Name = "pnTimer"
        Me.pnTimer.Size = New Size(906, 90)
        Me.pnTimer.TabIndex = 14
        Me.pnTimer.Visible = False
        '
        'gbTimeStart
        '
        Me.gbTimeStart.Controls.Add(Me.lbTimeStart)
        Me.gbTimeStart.Location = New Point(0, 0)
        Me.gbTimeStart.Name = "gbTimeStart"
        Me.gbTimeStart.Size = New Size(221, 88)
        Me.gbTimeStart.Text = "시작 시간"
        Me.lbTimeStart.Location = New Point(10, 30)
        Me.lbTimeStart.Name = "lbTimeStart"
        Me.lbTimeStart.Size = New Size(201, 45)
        Me.lbTimeStart.Text = "00:00:00"
        Me.lbTimeStart.TextAlign = ContentAlignment.MiddleCenter
        '
        'gbTimeEnd
        '
        Me.gbTimeEnd.Controls.Add(Me.lbTimeEnd)
        Me.gbTimeEnd.Location = New Point(228, 0)
        Me.gbTimeEnd.Name = "gbTimeEnd"
        Me.gbTimeEnd.Size = New Size(221, 88)
        Me.gbTimeEnd.Text = "종료 시간"
        Me.lbTimeEnd.Location = New Point(10, 30)
        Me.lbTimeEnd.Name = "lbTimeEnd"
        Me.lbTimeEnd.Size = New Size(201, 45)
        Me.lbTimeEnd.Text = "00:00:00"
        Me.lbTimeEnd.TextAlign = ContentAlignment.MiddleCenter
        '
        'gbTimeTotal
        '
        Me.gbTimeTotal.Controls.Add(Me.lbTimeTotal)
        Me.gbTimeTotal.Location = New Point(456, 0)
        Me.gbTimeTotal.Name = "gbTimeTotal"
        Me.gbTimeTotal.Size = New Size(221, 88)
        Me.gbTimeTotal.Text = "작업 시간"
        Me.lbTimeTotal.Location = New Point(10, 30)
        Me.lbTimeTotal.Name = "lbTimeTotal"
        Me.lbTimeTotal.Size = New Size(201, 45)
        Me.lbTimeTotal.Text = "00:00:00"
        Me.lbTimeTotal.TextAlign = ContentAlignment.MiddleCenter
        '
        'gbTimeAver
        '
        Me.gbTimeAver.Controls.Add(Me.lbTimeAver)
        Me.gbTimeAver.Location = New Point(684, 0)
        Me.gbTimeAver.Name = "gbTimeAver"
        Me.gbTimeAver.Size = New Size(221, 88)
        Me.gbTimeAver.Text = "평균 시간"
        Me.lbTimeAver.Location = New Point(10, 30)
        Me.lbTimeAver.Name = "lbTimeAver"
        Me.lbTimeAver.Size = New Size(201, 45)
        Me.lbTimeAver.Text = "00:00:00"
        Me.lbTimeAver.TextAlign = ContentAlignment.MiddleCenter
        '
        'gb_info
        '
        Me.gb_info.Controls.AddRange(New Control() {Me.pn_image, Me.gbMain, Me.gbCart})
        Me.gb_info.Location = New Point(990, 492)
        Me.gb_info.Name = "gb_info"
        Me.gb_info.Size = New Size(906, 380)
        Me.gb_info.TabIndex = 15
        Me.gb_info.Text = "제품 정보"
        '
        'pn_image
        '
        Me.pn_image.BorderStyle = BorderStyle.FixedSingle
        Me.pn_image.Controls.Add(Me.picb_main)
        Me.pn_image.Location = New Point(10, 25)
        Me.pn_image.Name = "pn_image"
        Me.pn_image.Size = New Size(170, 345)
        Me.picb_main.Dock = DockStyle.Fill
        Me.picb_main.Name = "picb_main"
        Me.picb_main.TabStop = False
        '
        'gbMain
        '
        Me.gbMain.Controls.AddRange(New Control() {Me.lbMmodel, Me.txbMmodel, Me.gbSetMain, Me.lbMnt, Me.txbMnt, Me.lbMagent, Me.txbMagent})
        Me.gbMain.Location = New Point(185, 20)
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Size = New Size(355, 355)
        Me.gbMain.TabIndex = 0
        Me.gbMain.Text = "본품"
        Me.lbMmodel.Location = New Point(10, 30)
        Me.lbMmodel.Name = "lbMmodel"
        Me.lbMmodel.Size = New Size(70, 30)
        Me.lbMmodel.Text = "모델"
        Me.txbMmodel.Location = New Point(85, 27)
        Me.txbMmodel.Name = "txbMmodel"
        Me.txbMmodel.Size = New Size(260, 32)
        Me.txbMmodel.TabIndex = 0
        Me.lbMnt.Location = New Point(10, 260)
        Me.lbMnt.Name = "lbMnt"
        Me.lbMnt.Size = New Size(70, 30)
        Me.lbMnt.Text = "국가"
        Me.txbMnt.Location = New Point(85, 257)
        Me.txbMnt.Name = "txbMnt"
        Me.txbMnt.Size = New Size(260, 32)
        Me.txbMnt.TabIndex = 2
        Me.lbMagent.Location = New Point(10, 305)
        Me.lbMagent.Name = "lbMagent"
        Me.lbMagent.Size = New Size(70, 30)
        Me.lbMagent.Text = "대리점"
        Me.txbMagent.Location = New Point(85, 302)
        Me.txbMagent.Name = "txbMagent"
        Me.txbMagent.Size = New Size(260, 32)
        Me.txbMagent.TabIndex = 3
        '
        'gbSetMain
        '
        Me.gbSetMain.Controls.AddRange(New Control() {Me.lbMserial, Me.lbMshot, Me.lbMdevice, Me.txbMdevSN, Me.txbMdevShot, Me.lbMface, Me.txbMfaceSN, Me.txbMfaceShot, Me.lbMeye, Me.txbMeyeSN, Me.txbMeyeShot})
        Me.gbSetMain.Location = New Point(5, 65)
        Me.gbSetMain.Name = "gbSetMain"
        Me.gbSetMain.Size = New Size(345, 180)
        Me.gbSetMain.TabIndex = 1
        Me.gbSetMain.Text = "구성"
        Me.lbMserial.Location = New Point(80, 22)
        Me.lbMserial.Name = "lbMserial"
        Me.lbMserial.Size = New Size(155, 28)
        Me.lbMserial.Text = "시리얼"
        Me.lbMserial.TextAlign = ContentAlignment.MiddleCenter
        Me.lbMshot.Location = New Point(240, 22)
        Me.lbMshot.Name = "lbMshot"
        Me.lbMshot.Size = New Size(95, 28)
        Me.lbMshot.Text = "샷"
        Me.lbMshot.TextAlign = ContentAlignment.MiddleCenter
        Me.lbMdevice.Location = New Point(5, 55)
        Me.lbMdevice.Name = "lbMdevice"
        Me.lbMdevice.Size = New Size(72, 30)
        Me.lbMdevice.Text = "본체"
        Me.txbMdevSN.Location = New Point(80, 52)
        Me.txbMdevSN.Name = "txbMdevSN"
        Me.txbMdevSN.Size = New Size(155, 32)
        Me.txbMdevSN.TabIndex = 0
        Me.txbMdevShot.Location = New Point(240, 52)
        Me.txbMdevShot.Name = "txbMdevShot"
        Me.txbMdevShot.Size = New Size(95, 32)
        Me.txbMdevShot.TabIndex = 1
        Me.lbMface.Location = New Point(5, 95)
        Me.lbMface.Name = "lbMface"
        Me.lbMface.Size = New Size(72, 30)
        Me.lbMface.Text = "페이스"
        Me.txbMfaceSN.Location = New Point(80, 92)
        Me.txbMfaceSN.Name = "txbMfaceSN"
        Me.txbMfaceSN.Size = New Size(155, 32)
        Me.txbMfaceSN.TabIndex = 2
        Me.txbMfaceShot.Location = New Point(240, 92)
        Me.txbMfaceShot.Name = "txbMfaceShot"
        Me.txbMfaceShot.Size = New Size(95, 32)
        Me.txbMfaceShot.TabIndex = 3
        Me.lbMeye.Location = New Point(5, 135)
        Me.lbMeye.Name = "lbMeye"
        Me.lbMeye.Size = New Size(72, 30)
        Me.lbMeye.Text = "아이"
        Me.txbMeyeSN.Location = New Point(80, 132)
        Me.txbMeyeSN.Name = "txbMeyeSN"
        Me.txbMeyeSN.Size = New Size(155, 32)
        Me.txbMeyeSN.TabIndex = 4
        Me.txbMeyeShot.Location = New Point(240, 132)
        Me.txbMeyeShot.Name = "txbMeyeShot"
        Me.txbMeyeShot.Size = New Size(95, 32)
        Me.txbMeyeShot.TabIndex = 5
        '
        'gbCart
        '
        Me.gbCart.Controls.AddRange(New Control() {Me.lbCmodel, Me.txbCmodel, Me.gbSetCart, Me.lbCnt, Me.txbCnt, Me.lbCagent, Me.txbCagent})
        Me.gbCart.Location = New Point(545, 20)
        Me.gbCart.Name = "gbCart"
        Me.gbCart.Size = New Size(355, 355)
        Me.gbCart.TabIndex = 1
        Me.gbCart.Text = "카트리지"
        Me.lbCmodel.Location = New Point(10, 30)
        Me.lbCmodel.Name = "lbCmodel"
        Me.lbCmodel.Size = New Size(70, 30)
        Me.lbCmodel.Text = "모델"
        Me.txbCmodel.Location = New Point(85, 27)
        Me.txbCmodel.Name = "txbCmodel"
        Me.txbCmodel.Size = New Size(260, 32)
        Me.txbCmodel.TabIndex = 0
        Me.lbCnt.Location = New Point(10, 260)
        Me.lbCnt.Name = "lbCnt"
        Me.lbCnt.Size = New Size(70, 30)
        Me.lbCnt.Text = "국가"
        Me.txbCnt.Location = New Point(85, 257)
        Me.txbCnt.Name = "txbCnt"
        Me.txbCnt.Size = New Size(260, 32)
        Me.txbCnt.TabIndex = 2
        Me.lbCagent.Location = New Point(10, 305)
        Me.lbCagent.Name = "lbCagent"
        Me.lbCagent.Size = New Size(70, 30)
        Me.lbCagent.Text = "대리점"
        Me.txbCagent.Location = New Point(85, 302)
        Me.txbCagent.Name = "txbCagent"
        Me.txbCagent.Size = New Size(260, 32)
        Me.txbCagent.TabIndex = 3
        '
        'gbSetCart
        '
        Me.gbSetCart.Controls.AddRange(New Control() {Me.lbCserial, Me.lbCshot, Me.lbCface, Me.txbCfaceSN, Me.txbCfaceShot, Me.lbCeye, Me.txbCeyeSN, Me.txbCeyeShot, Me.lbCbody, Me.txbCbodySN, Me.txbCbodyShot})
        Me.gbSetCart.Location = New Point(5, 65)
        Me.gbSetCart.Name = "gbSetCart"
        Me.gbSetCart.Size = New Size(345, 180)
        Me.gbSetCart.TabIndex = 1
        Me.gbSetCart.Text = "구성"
        Me.lbCserial.Location = New Point(80, 22)
        Me.lbCserial.Name = "lbCserial"
        Me.lbCserial.Size = New Size(155, 28)
        Me.lbCserial.Text = "시리얼"
        Me.lbCserial.TextAlign = ContentAlignment.MiddleCenter
        Me.lbCshot.Location = New Point(240, 22)
        Me.lbCshot.Name = "lbCshot"
        Me.lbCshot.Size = New Size(95, 28)
        Me.lbCshot.Text = "샷"
        Me.lbCshot.TextAlign = ContentAlignment.MiddleCenter
        Me.lbCface.Location = New Point(5, 55)
        Me.lbCface.Name = "lbCface"
        Me.lbCface.Size = New Size(72, 30)
        Me.lbCface.Text = "페이스"
        Me.txbCfaceSN.Location = New Point(80, 52)
        Me.txbCfaceSN.Name = "txbCfaceSN"
        Me.txbCfaceSN.Size = New Size(155, 32)
        Me.txbCfaceSN.TabIndex = 0
        Me.txbCfaceShot.Location = New Point(240, 52)
        Me.txbCfaceShot.Name = "txbCfaceShot"
        Me.txbCfaceShot.Size = New Size(95, 32)
        Me.txbCfaceShot.TabIndex = 1
        Me.lbCeye.Location = New Point(5, 95)
        Me.lbCeye.Name = "lbCeye"
        Me.lbCeye.Size = New Size(72, 30)
        Me.lbCeye.Text = "아이"
        Me.txbCeyeSN.Location = New Point(80, 92)
        Me.txbCeyeSN.Name = "txbCeyeSN"
        Me.txbCeyeSN.Size = New Size(155, 32)
        Me.txbCeyeSN.TabIndex = 2
        Me.txbCeyeShot.Location = New Point(240, 92)
        Me.txbCeyeShot.Name = "txbCeyeShot"
        Me.txbCeyeShot.Size = New Size(95, 32)
        Me.txbCeyeShot.TabIndex = 3
        Me.lbCbody.Location = New Point(5, 135)
        Me.lbCbody.Name = "lbCbody"
        Me.lbCbody.Size = New Size(72, 30)
        Me.lbCbody.Text = "바디"
        Me.txbCbodySN.Location = New Point(80, 132)
        Me.txbCbodySN.Name = "txbCbodySN"
        Me.txbCbodySN.Size = New Size(155, 32)
        Me.txbCbodySN.TabIndex = 4
        Me.txbCbodyShot.Location = New Point(240, 132)
        Me.txbCbodyShot.Name = "txbCbodyShot"
        Me.txbCbodyShot.Size = New Size(95, 32)
        Me.txbCbodyShot.TabIndex = 5
        '
        'Button1
        '
        Me.Button1.Location = New Point(1750, 878)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New Size(146, 44)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "무게 테스트"
        '
        'pnBtn
        '
        Me.pnBtn.Controls.Add(Me.btnStart)
        Me.pnBtn.Location = New Point(990, 928)
        Me.pnBtn.Name = "pnBtn"
        Me.pnBtn.Size = New Size(300, 108)
        Me.pnBtn.TabIndex = 17
        Me.btnStart.Dock = DockStyle.Fill
        Me.btnStart.Name = "btnStart"
        Me.btnStart.TabIndex = 0
        Me.btnStart.Text = "등록"
        '
        'pnbotWeight
        '
        Me.pnbotWeight.Controls.AddRange(New Control() {Me.lbCheckWeight, Me.txbCheckWeight})
        Me.pnbotWeight.Location = New Point(1294, 928)
        Me.pnbotWeight.Name = "pnbotWeight"
        Me.pnbotWeight.Size = New Size(420, 108)
        Me.pnbotWeight.TabIndex = 18
        Me.lbCheckWeight.Location = New Point(5, 38)
        Me.lbCheckWeight.Name = "lbCheckWeight"
        Me.lbCheckWeight.Size = New Size(100, 32)
        Me.lbCheckWeight.Text = "무게"
        Me.lbCheckWeight.TextAlign = ContentAlignment.MiddleCenter
        Me.txbCheckWeight.Location = New Point(110, 38)
        Me.txbCheckWeight.Name = "txbCheckWeight"
        Me.txbCheckWeight.Size = New Size(300, 32)
        Me.txbCheckWeight.TabIndex = 0
        '
        'btnReset
        '
        Me.btnReset.Location = New Point(1720, 928)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New Size(176, 108)
        Me.btnReset.TabIndex = 19
        Me.btnReset.Text = "초기화"
        '
        'pnOption
        '
        Me.pnOption.Controls.AddRange(New Control() {Me.gpbConfig, Me.gbSerial, Me.gbMode, Me.gbAuto, Me.gbMass, Me.gbMesDb, Me.gbAutoCount, Me.gbWeigth, Me.Panel1, Me.gbEventSet, Me.gbIdentify, Me.gbPrint, Me.btnOpExit})
        Me.pnOption.Font = New Font("맑은 고딕", 11.0!)
        Me.pnOption.Location = New Point(0, 0)
        Me.pnOption.Name = "pnOption"
        Me.pnOption.Size = New Size(1920, 1040)
        Me.pnOption.TabIndex = 2
        '
        'gpbConfig
        '
        Me.gpbConfig.Controls.AddRange(New Control() {Me.ckbWeight, Me.chbUseBarcode, Me.ckbPrinter, Me.gbAPIuse, Me.gbDBNew})
        Me.gpbConfig.Location = New Point(10, 10)
        Me.gpbConfig.Name = "gpbConfig"
        Me.gpbConfig.Size = New Size(450, 250)
        Me.gpbConfig.TabIndex = 0
        Me.gpbConfig.Text = "환경 설정"
        Me.ckbWeight.AutoSize = True
        Me.ckbWeight.Location = New Point(20, 30)
        Me.ckbWeight.Name = "ckbWeight"
        Me.ckbWeight.TabIndex = 0
        Me.ckbWeight.Text = "무게 측정 사용"
        Me.chbUseBarcode.AutoSize = True
        Me.chbUseBarcode.Location = New Point(20, 60)
        Me.chbUseBarcode.Name = "chbUseBarcode"
        Me.chbUseBarcode.TabIndex = 1
        Me.chbUseBarcode.Text = "바코드 자동 입력"
        Me.ckbPrinter.AutoSize = True
        Me.ckbPrinter.Location = New Point(20, 90)
        Me.ckbPrinter.Name = "ckbPrinter"
        Me.ckbPrinter.TabIndex = 2
        Me.ckbPrinter.Text = "라벨 출력 사용"
        '
        'gbAPIuse
        '
        Me.gbAPIuse.Controls.Add(Me.ckbAPIuse)
        Me.gbAPIuse.Location = New Point(10, 125)
        Me.gbAPIuse.Name = "gbAPIuse"
        Me.gbAPIuse.Size = New Size(210, 115)
        Me.gbAPIuse.TabIndex = 3
        Me.gbAPIuse.Text = "MES 연동"
        Me.ckbAPIuse.AutoSize = True
        Me.ckbAPIuse.Location = New Point(15, 30)
        Me.ckbAPIuse.Name = "ckbAPIuse"
        Me.ckbAPIuse.TabIndex = 0
        Me.ckbAPIuse.Text = "API 사용"
        '
        'gbDBNew
        '
        Me.gbDBNew.Controls.AddRange(New Control() {Me.ckbNEWDB, Me.ckbNewSave})
        Me.gbDBNew.Location = New Point(230, 125)
        Me.gbDBNew.Name = "gbDBNew"
        Me.gbDBNew.Size = New Size(210, 115)
        Me.gbDBNew.TabIndex = 4
        Me.gbDBNew.Text = "신규 DB"
        Me.ckbNEWDB.AutoSize = True
        Me.ckbNEWDB.Location = New Point(15, 30)
        Me.ckbNEWDB.Name = "ckbNEWDB"
        Me.ckbNEWDB.TabIndex = 0
        Me.ckbNEWDB.Text = "신규 DB 사용"
        Me.ckbNewSave.AutoSize = True
        Me.ckbNewSave.Location = New Point(15, 65)
        Me.ckbNewSave.Name = "ckbNewSave"
        Me.ckbNewSave.TabIndex = 1
        Me.ckbNewSave.Text = "신규 저장 사용"
        '
        'gbSerial
        '
        Me.gbSerial.Controls.AddRange(New Control() {Me.lbSerial, Me.cboComPort, Me.cmdSerial})
        Me.gbSerial.Location = New Point(10, 270)
        Me.gbSerial.Name = "gbSerial"
        Me.gbSerial.Size = New Size(450, 90)
        Me.gbSerial.TabIndex = 1
        Me.gbSerial.Text = "시리얼 포트"
        Me.lbSerial.Location = New Point(15, 40)
        Me.lbSerial.Name = "lbSerial"
        Me.lbSerial.Size = New Size(60, 25)
        Me.lbSerial.Text = "포트"
        Me.cboComPort.Location = New Point(80, 37)
        Me.cboComPort.Name = "cboComPort"
        Me.cboComPort.Size = New Size(200, 28)
        Me.cboComPort.TabIndex = 0
        Me.cmdSerial.Location = New Point(300, 30)
        Me.cmdSerial.Name = "cmdSerial"
        Me.cmdSerial.Size = New Size(130, 42)
        Me.cmdSerial.TabIndex = 1
        Me.cmdSerial.Text = "스캔"
        '
        'gbMode
        '
        Me.gbMode.Controls.AddRange(New Control() {Me.rdbMode1, Me.rdbMode2})
        Me.gbMode.Location = New Point(10, 370)
        Me.gbMode.Name = "gbMode"
        Me.gbMode.Size = New Size(220, 100)
        Me.gbMode.TabIndex = 2
        Me.gbMode.Text = "작업 모드"
        Me.rdbMode1.AutoSize = True
        Me.rdbMode1.Checked = True
        Me.rdbMode1.Location = New Point(15, 30)
        Me.rdbMode1.Name = "rdbMode1"
        Me.rdbMode1.TabIndex = 0
        Me.rdbMode1.Text = "출고 모드"
        Me.rdbMode2.AutoSize = True
        Me.rdbMode2.Location = New Point(15, 62)
        Me.rdbMode2.Name = "rdbMode2"
        Me.rdbMode2.TabIndex = 1
        Me.rdbMode2.Text = "물류 자동화"
        '
        'gbAuto
        '
        Me.gbAuto.Controls.AddRange(New Control() {Me.rdbAuto1, Me.rdbAuto2})
        Me.gbAuto.Location = New Point(240, 370)
        Me.gbAuto.Name = "gbAuto"
        Me.gbAuto.Size = New Size(220, 100)
        Me.gbAuto.TabIndex = 3
        Me.gbAuto.Text = "자동화 공정"
        Me.rdbAuto1.AutoSize = True
        Me.rdbAuto1.Checked = True
        Me.rdbAuto1.Location = New Point(15, 30)
        Me.rdbAuto1.Name = "rdbAuto1"
        Me.rdbAuto1.TabIndex = 0
        Me.rdbAuto1.Text = "제품 등록"
        Me.rdbAuto2.AutoSize = True
        Me.rdbAuto2.Location = New Point(15, 62)
        Me.rdbAuto2.Name = "rdbAuto2"
        Me.rdbAuto2.TabIndex = 1
        Me.rdbAuto2.Text = "무게 측정"
        '
        'gbMass
        '
        Me.gbMass.Controls.AddRange(New Control() {Me.rdbNew, Me.rdbBef})
        Me.gbMass.Location = New Point(10, 480)
        Me.gbMass.Name = "gbMass"
        Me.gbMass.Size = New Size(220, 100)
        Me.gbMass.TabIndex = 4
        Me.gbMass.Text = "자동화 방식"
        Me.rdbNew.AutoSize = True
        Me.rdbNew.Checked = True
        Me.rdbNew.Location = New Point(15, 30)
        Me.rdbNew.Name = "rdbNew"
        Me.rdbNew.TabIndex = 0
        Me.rdbNew.Text = "물류"
        Me.rdbBef.AutoSize = True
        Me.rdbBef.Location = New Point(15, 62)
        Me.rdbBef.Name = "rdbBef"
        Me.rdbBef.TabIndex = 1
        Me.rdbBef.Text = "패킹"
        '
        'gbMesDb
        '
        Me.gbMesDb.Controls.AddRange(New Control() {Me.rdbMesDbAPI, Me.rdbMesDbPg})
        Me.gbMesDb.Enabled = False
        Me.gbMesDb.Location = New Point(240, 480)
        Me.gbMesDb.Name = "gbMesDb"
        Me.gbMesDb.Size = New Size(220, 100)
        Me.gbMesDb.TabIndex = 5
        Me.gbMesDb.Text = "MES 데이터"
        Me.rdbMesDbAPI.AutoSize = True
        Me.rdbMesDbAPI.Checked = True
        Me.rdbMesDbAPI.Location = New Point(15, 30)
        Me.rdbMesDbAPI.Name = "rdbMesDbAPI"
        Me.rdbMesDbAPI.TabIndex = 0
        Me.rdbMesDbAPI.Text = "API"
        Me.rdbMesDbPg.AutoSize = True
        Me.rdbMesDbPg.Location = New Point(15, 62)
        Me.rdbMesDbPg.Name = "rdbMesDbPg"
        Me.rdbMesDbPg.TabIndex = 1
        Me.rdbMesDbPg.Text = "DB"
        '
        'gbAutoCount
        '
        Me.gbAutoCount.Controls.AddRange(New Control() {Me.pnAutoCount, Me.pnAutoCount2})
        Me.gbAutoCount.Location = New Point(10, 590)
        Me.gbAutoCount.Name = "gbAutoCount"
        Me.gbAutoCount.Size = New Size(450, 80)
        Me.gbAutoCount.TabIndex = 6
        Me.gbAutoCount.Text = "제한 수량"
        Me.pnAutoCount.BackColor = Color.LightSteelBlue
        Me.pnAutoCount.Controls.Add(Me.lbAutoCount)
        Me.pnAutoCount.Location = New Point(10, 32)
        Me.pnAutoCount.Name = "pnAutoCount"
        Me.pnAutoCount.Size = New Size(140, 30)
        Me.lbAutoCount.Dock = DockStyle.Fill
        Me.lbAutoCount.Name = "lbAutoCount"
        Me.lbAutoCount.Text = "수량"
        Me.lbAutoCount.TextAlign = ContentAlignment.MiddleCenter
        Me.pnAutoCount2.Controls.Add(Me.txbAutoCount)
        Me.pnAutoCount2.Location = New Point(155, 32)
        Me.pnAutoCount2.Name = "pnAutoCount2"
        Me.pnAutoCount2.Size = New Size(285, 30)
        Me.pnAutoCount2.TabIndex = 0
        Me.txbAutoCount.Dock = DockStyle.Fill
        Me.txbAutoCount.Name = "txbAutoCount"
        Me.txbAutoCount.TabIndex = 0
        '
        'gbWeigth
        '
        Me.gbWeigth.Controls.AddRange(New Control() {Me.rdbWeightAuto, Me.rdbWeightCAS, Me.rdbWeightQW, Me.gbWeightRg})
        Me.gbWeigth.Location = New Point(10, 680)
        Me.gbWeigth.Name = "gbWeigth"
        Me.gbWeigth.Size = New Size(450, 240)
        Me.gbWeigth.TabIndex = 7
        Me.gbWeigth.Text = "저울 설정"
        Me.rdbWeightAuto.AutoSize = True
        Me.rdbWeightAuto.Enabled = False
        Me.rdbWeightAuto.Location = New Point(15, 30)
        Me.rdbWeightAuto.Name = "rdbWeightAuto"
        Me.rdbWeightAuto.TabIndex = 0
        Me.rdbWeightAuto.Text = "자동"
        Me.rdbWeightCAS.AutoSize = True
        Me.rdbWeightCAS.Enabled = False
        Me.rdbWeightCAS.Location = New Point(130, 30)
        Me.rdbWeightCAS.Name = "rdbWeightCAS"
        Me.rdbWeightCAS.TabIndex = 1
        Me.rdbWeightCAS.Text = "CAS"
        Me.rdbWeightQW.AutoSize = True
        Me.rdbWeightQW.Enabled = False
        Me.rdbWeightQW.Location = New Point(245, 30)
        Me.rdbWeightQW.Name = "rdbWeightQW"
        Me.rdbWeightQW.TabIndex = 2
        Me.rdbWeightQW.Text = "QW"
        '
        'gbWeightRg
        '
        Me.gbWeightRg.Controls.AddRange(New Control() {Me.lbWeightPlus, Me.txbWeightPlus, Me.lbWeightRg1, Me.lbWeightMinus, Me.txbWeightMinus, Me.lbWeightRg2})
        Me.gbWeightRg.Location = New Point(10, 65)
        Me.gbWeightRg.Name = "gbWeightRg"
        Me.gbWeightRg.Size = New Size(430, 165)
        Me.gbWeightRg.TabIndex = 3
        Me.gbWeightRg.Text = "허용 범위"
        Me.lbWeightPlus.Location = New Point(15, 40)
        Me.lbWeightPlus.Name = "lbWeightPlus"
        Me.lbWeightPlus.Size = New Size(40, 25)
        Me.lbWeightPlus.Text = "+"
        Me.txbWeightPlus.Location = New Point(60, 37)
        Me.txbWeightPlus.Name = "txbWeightPlus"
        Me.txbWeightPlus.Size = New Size(150, 27)
        Me.txbWeightPlus.TabIndex = 0
        Me.lbWeightRg1.Location = New Point(215, 40)
        Me.lbWeightRg1.Name = "lbWeightRg1"
        Me.lbWeightRg1.Size = New Size(40, 25)
        Me.lbWeightRg1.Text = "g"
        Me.lbWeightMinus.Location = New Point(15, 90)
        Me.lbWeightMinus.Name = "lbWeightMinus"
        Me.lbWeightMinus.Size = New Size(40, 25)
        Me.lbWeightMinus.Text = "-"
        Me.txbWeightMinus.Location = New Point(60, 87)
        Me.txbWeightMinus.Name = "txbWeightMinus"
        Me.txbWeightMinus.Size = New Size(150, 27)
        Me.txbWeightMinus.TabIndex = 1
        Me.lbWeightRg2.Location = New Point(215, 90)
        Me.lbWeightRg2.Name = "lbWeightRg2"
        Me.lbWeightRg2.Size = New Size(40, 25)
        Me.lbWeightRg2.Text = "g"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Location = New Point(10, 930)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New Size(450, 40)
        Me.Panel1.Visible = False
        Me.TextBox1.Dock = DockStyle.Fill
        Me.TextBox1.Name = "TextBox1"
        '
        'gbEventSet
        '
        Me.gbEventSet.Controls.AddRange(New Control() {Me.gbEventReg, Me.gbEvInfo, Me.gbEventDel, Me.gbEventDel2, Me.gbEvent})
        Me.gbEventSet.Location = New Point(470, 10)
        Me.gbEventSet.Name = "gbEventSet"
        Me.gbEventSet.Size = New Size(710, 1020)
        Me.gbEventSet.TabIndex = 8
        Me.gbEventSet.Text = "이벤트 설정"
        '
        'gbEventReg
        '
        Me.gbEventReg.Controls.AddRange(New Control() {Me.pnEventName1, Me.pnEventName2, Me.btnReg})
        Me.gbEventReg.Location = New Point(10, 25)
        Me.gbEventReg.Name = "gbEventReg"
        Me.gbEventReg.Size = New Size(690, 80)
        Me.gbEventReg.TabIndex = 0
        Me.gbEventReg.Text = "이벤트 등록"
        Me.pnEventName1.BackColor = Color.LightSteelBlue
        Me.pnEventName1.Controls.Add(Me.lbEventName)
        Me.pnEventName1.Location = New Point(10, 32)
        Me.pnEventName1.Name = "pnEventName1"
        Me.pnEventName1.Size = New Size(120, 30)
        Me.lbEventName.Dock = DockStyle.Fill
        Me.lbEventName.Name = "lbEventName"
        Me.lbEventName.Text = "이벤트명"
        Me.lbEventName.TextAlign = ContentAlignment.MiddleCenter
        Me.pnEventName2.Controls.Add(Me.txbEventName)
        Me.pnEventName2.Location = New Point(135, 32)
        Me.pnEventName2.Name = "pnEventName2"
        Me.pnEventName2.Size = New Size(410, 30)
        Me.pnEventName2.TabIndex = 0
        Me.txbEventName.Dock = DockStyle.Fill
        Me.txbEventName.Name = "txbEventName"
        Me.txbEventName.TabIndex = 0
        Me.btnReg.Location = New Point(555, 27)
        Me.btnReg.Name = "btnReg"
        Me.btnReg.Size = New Size(125, 40)
        Me.btnReg.TabIndex = 1
        Me.btnReg.Text = "등록"
        '
        'gbEvInfo
        '
        Me.gbEvInfo.Controls.AddRange(New Control() {Me.pnEvSearch, Me.pnEvSearch2, Me.btnEvSearch, Me.pndgv, Me.pnEvName, Me.pnEvName2, Me.pnEvCode, Me.pnEvCode2, Me.pnProdCode, Me.pnProdCode2, Me.pnEvCount, Me.pnEvCount2, Me.pnLimit, Me.pnLimit2, Me.pnEvFace, Me.pnEvFace2, Me.pnEvEye, Me.pnEvEye2})
        Me.gbEvInfo.Location = New Point(10, 110)
        Me.gbEvInfo.Name = "gbEvInfo"
        Me.gbEvInfo.Size = New Size(690, 470)
        Me.gbEvInfo.TabIndex = 1
        Me.gbEvInfo.Text = "물품 정보"
        Me.pnEvSearch.BackColor = Color.LightSteelBlue
        Me.pnEvSearch.Controls.Add(Me.lbEvSearch)
        Me.pnEvSearch.Location = New Point(10, 32)
        Me.pnEvSearch.Name = "pnEvSearch"
        Me.pnEvSearch.Size = New Size(120, 30)
        Me.lbEvSearch.Dock = DockStyle.Fill
        Me.lbEvSearch.Name = "lbEvSearch"
        Me.lbEvSearch.Text = "물품 검색"
        Me.lbEvSearch.TextAlign = ContentAlignment.MiddleCenter
        Me.pnEvSearch2.Controls.Add(Me.txbEvSearch)
        Me.pnEvSearch2.Location = New Point(135, 32)
        Me.pnEvSearch2.Name = "pnEvSearch2"
        Me.pnEvSearch2.Size = New Size(410, 30)
        Me.pnEvSearch2.TabIndex = 0
        Me.txbEvSearch.Dock = DockStyle.Fill
        Me.txbEvSearch.Name = "txbEvSearch"
        Me.txbEvSearch.TabIndex = 0
        Me.btnEvSearch.Location = New Point(555, 27)
        Me.btnEvSearch.Name = "btnEvSearch"
        Me.btnEvSearch.Size = New Size(125, 40)
        Me.btnEvSearch.TabIndex = 1
        Me.btnEvSearch.Text = "검색"
        '
        'pndgv
        '
        Me.pndgv.Controls.Add(Me.dgvSearch)
        Me.pndgv.Location = New Point(10, 75)
        Me.pndgv.Name = "pndgv"
        Me.pndgv.Size = New Size(670, 200)
        Me.pndgv.TabIndex = 2
        '
        'dgvSearch
        '
        Me.dgvSearch.AllowUserToDeleteRows = False
        Me.dgvSearch.Columns.AddRange(New DataGridViewColumn() {Me.dfCode, Me.dfprodCode, Me.dfName, Me.dfFace, Me.dfEye, Me.dfAuto})
        Me.dgvSearch.Dock = DockStyle.Fill
        Me.dgvSearch.MultiSelect = False
        Me.dgvSearch.Name = "dgvSearch"
        Me.dgvSearch.ReadOnly = True
        Me.dgvSearch.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.dgvSearch.TabIndex = 0
        Me.dfCode.HeaderText = "물품코드"
        Me.dfCode.Name = "dfCode"
        Me.dfprodCode.HeaderText = "제품코드"
        Me.dfprodCode.Name = "dfprodCode"
        Me.dfName.HeaderText = "물품명"
        Me.dfName.Name = "dfName"
        Me.dfName.Width = 180
        Me.dfFace.HeaderText = "페이스샷"
        Me.dfFace.Name = "dfFace"
        Me.dfFace.Width = 80
        Me.dfEye.HeaderText = "눈가샷"
        Me.dfEye.Name = "dfEye"
        Me.dfEye.Width = 80
        Me.dfAuto.HeaderText = "자동"
        Me.dfAuto.Name = "dfAuto"
        Me.dfAuto.Width = 60
        '
        'pnEvName, pnEvCode, pnProdCode, pnEvCount, pnLimit, pnEvFace, pnEvEye
        '
        Me.pnEvName.BackColor = Color.LightSteelBlue
        Me.pnEvName.Controls.Add(Me.lbEvName)
        Me.pnEvName.Location = New Point(10, 288)
        Me.pnEvName.Name = "pnEvName"
        Me.pnEvName.Size = New Size(120, 30)
        Me.lbEvName.Dock = DockStyle.Fill
        Me.lbEvName.Name = "lbEvName"
        Me.lbEvName.Text = "물품명"
        Me.lbEvName.TextAlign = ContentAlignment.MiddleCenter
        Me.pnEvName2.Controls.Add(Me.txbEvName)
        Me.pnEvName2.Location = New Point(135, 288)
        Me.pnEvName2.Name = "pnEvName2"
        Me.pnEvName2.Size = New Size(545, 30)
        Me.pnEvName2.TabIndex = 3
        Me.txbEvName.Dock = DockStyle.Fill
        Me.txbEvName.Name = "txbEvName"
        Me.txbEvName.TabIndex = 0
        Me.pnEvCode.BackColor = Color.LightSteelBlue
        Me.pnEvCode.Controls.Add(Me.lbEvCode)
        Me.pnEvCode.Location = New Point(10, 333)
        Me.pnEvCode.Name = "pnEvCode"
        Me.pnEvCode.Size = New Size(120, 30)
        Me.lbEvCode.Dock = DockStyle.Fill
        Me.lbEvCode.Name = "lbEvCode"
        Me.lbEvCode.Text = "물품코드"
        Me.lbEvCode.TextAlign = ContentAlignment.MiddleCenter
        Me.pnEvCode2.Controls.Add(Me.txbEvCode)
        Me.pnEvCode2.Location = New Point(135, 333)
        Me.pnEvCode2.Name = "pnEvCode2"
        Me.pnEvCode2.Size = New Size(205, 30)
        Me.pnEvCode2.TabIndex = 4
        Me.txbEvCode.Dock = DockStyle.Fill
        Me.txbEvCode.Name = "txbEvCode"
        Me.txbEvCode.TabIndex = 0
        Me.pnProdCode.BackColor = Color.LightSteelBlue
        Me.pnProdCode.Controls.Add(Me.lbProdCode)
        Me.pnProdCode.Location = New Point(350, 333)
        Me.pnProdCode.Name = "pnProdCode"
        Me.pnProdCode.Size = New Size(120, 30)
        Me.lbProdCode.Dock = DockStyle.Fill
        Me.lbProdCode.Name = "lbProdCode"
        Me.lbProdCode.Text = "제품코드"
        Me.lbProdCode.TextAlign = ContentAlignment.MiddleCenter
        Me.pnProdCode2.Controls.Add(Me.txbProdCode)
        Me.pnProdCode2.Location = New Point(475, 333)
        Me.pnProdCode2.Name = "pnProdCode2"
        Me.pnProdCode2.Size = New Size(205, 30)
        Me.pnProdCode2.TabIndex = 5
        Me.txbProdCode.Dock = DockStyle.Fill
        Me.txbProdCode.Name = "txbProdCode"
        Me.txbProdCode.TabIndex = 0
        Me.pnEvCount.BackColor = Color.LightSteelBlue
        Me.pnEvCount.Controls.Add(Me.lbEvCount)
        Me.pnEvCount.Location = New Point(10, 378)
        Me.pnEvCount.Name = "pnEvCount"
        Me.pnEvCount.Size = New Size(120, 30)
        Me.lbEvCount.Dock = DockStyle.Fill
        Me.lbEvCount.Name = "lbEvCount"
        Me.lbEvCount.Text = "수량"
        Me.lbEvCount.TextAlign = ContentAlignment.MiddleCenter
        Me.pnEvCount2.Controls.Add(Me.txbEvCount)
        Me.pnEvCount2.Location = New Point(135, 378)
        Me.pnEvCount2.Name = "pnEvCount2"
        Me.pnEvCount2.Size = New Size(205, 30)
        Me.pnEvCount2.TabIndex = 6
        Me.txbEvCount.Dock = DockStyle.Fill
        Me.txbEvCount.Name = "txbEvCount"
        Me.txbEvCount.TabIndex = 0
        Me.pnLimit.BackColor = Color.LightSteelBlue
        Me.pnLimit.Controls.Add(Me.lbLimit)
        Me.pnLimit.Location = New Point(350, 378)
        Me.pnLimit.Name = "pnLimit"
        Me.pnLimit.Size = New Size(120, 30)
        Me.lbLimit.Dock = DockStyle.Fill
        Me.lbLimit.Name = "lbLimit"
        Me.lbLimit.Text = "제한수량"
        Me.lbLimit.TextAlign = ContentAlignment.MiddleCenter
        Me.pnLimit2.Controls.Add(Me.txbLimit)
        Me.pnLimit2.Location = New Point(475, 378)
        Me.pnLimit2.Name = "pnLimit2"
        Me.pnLimit2.Size = New Size(205, 30)
        Me.pnLimit2.TabIndex = 7
        Me.txbLimit.Dock = DockStyle.Fill
        Me.txbLimit.Name = "txbLimit"
        Me.txbLimit.TabIndex = 0
        Me.pnEvFace.BackColor = Color.LightSteelBlue
        Me.pnEvFace.Controls.Add(Me.lbEvFace)
        Me.pnEvFace.Location = New Point(10, 423)
        Me.pnEvFace.Name = "pnEvFace"
        Me.pnEvFace.Size = New Size(120, 30)
        Me.lbEvFace.Dock = DockStyle.Fill
        Me.lbEvFace.Name = "lbEvFace"
        Me.lbEvFace.Text = "페이스샷"
        Me.lbEvFace.TextAlign = ContentAlignment.MiddleCenter
        Me.pnEvFace2.Controls.Add(Me.txbEvFace)
        Me.pnEvFace2.Location = New Point(135, 423)
        Me.pnEvFace2.Name = "pnEvFace2"
        Me.pnEvFace2.Size = New Size(205, 30)
        Me.pnEvFace2.TabIndex = 8
        Me.txbEvFace.Dock = DockStyle.Fill
        Me.txbEvFace.Name = "txbEvFace"
        Me.txbEvFace.TabIndex = 0
        Me.pnEvEye.BackColor = Color.LightSteelBlue
        Me.pnEvEye.Controls.Add(Me.lbEvEye)
        Me.pnEvEye.Location = New Point(350, 423)
        Me.pnEvEye.Name = "pnEvEye"
        Me.pnEvEye.Size = New Size(120, 30)
        Me.lbEvEye.Dock = DockStyle.Fill
        Me.lbEvEye.Name = "lbEvEye"
        Me.lbEvEye.Text = "눈가샷"
        Me.lbEvEye.TextAlign = ContentAlignment.MiddleCenter
        Me.pnEvEye2.Controls.Add(Me.txbEvEye)
        Me.pnEvEye2.Location = New Point(475, 423)
        Me.pnEvEye2.Name = "pnEvEye2"
        Me.pnEvEye2.Size = New Size(205, 30)
        Me.pnEvEye2.TabIndex = 9
        Me.txbEvEye.Dock = DockStyle.Fill
        Me.txbEvEye.Name = "txbEvEye"
        Me.txbEvEye.TabIndex = 0
        '
        'gbEventDel
        '
        Me.gbEventDel.Controls.AddRange(New Control() {Me.pnEventDel, Me.pnEventDel2, Me.btnEventDel})
        Me.gbEventDel.Location = New Point(10, 585)
        Me.gbEventDel.Name = "gbEventDel"
        Me.gbEventDel.Size = New Size(450, 80)
        Me.gbEventDel.TabIndex = 2
        Me.gbEventDel.Text = "이벤트 삭제"
        Me.pnEventDel.BackColor = Color.LightSteelBlue
        Me.pnEventDel.Controls.Add(Me.lbEventDel)
        Me.pnEventDel.Location = New Point(10, 32)
        Me.pnEventDel.Name = "pnEventDel"
        Me.pnEventDel.Size = New Size(110, 30)
        Me.lbEventDel.Dock = DockStyle.Fill
        Me.lbEventDel.Name = "lbEventDel"
        Me.lbEventDel.Text = "이벤트명"
        Me.lbEventDel.TextAlign = ContentAlignment.MiddleCenter
        Me.pnEventDel2.Controls.Add(Me.txbEventDel)
        Me.pnEventDel2.Location = New Point(125, 32)
        Me.pnEventDel2.Name = "pnEventDel2"
        Me.pnEventDel2.Size = New Size(210, 30)
        Me.pnEventDel2.TabIndex = 0
        Me.txbEventDel.Dock = DockStyle.Fill
        Me.txbEventDel.Name = "txbEventDel"
        Me.txbEventDel.TabIndex = 0
        Me.btnEventDel.Location = New Point(345, 27)
        Me.btnEventDel.Name = "btnEventDel"
        Me.btnEventDel.Size = New Size(95, 40)
        Me.btnEventDel.TabIndex = 1
        Me.btnEventDel.Text = "삭제"
        '
        'gbEventDel2
        '
        Me.gbEventDel2.Controls.AddRange(New Control() {Me.pnMassTime, Me.btnEvAllDel})
        Me.gbEventDel2.Location = New Point(470, 585)
        Me.gbEventDel2.Name = "gbEventDel2"
        Me.gbEventDel2.Size = New Size(230, 80)
        Me.gbEventDel2.TabIndex = 3
        Me.gbEventDel2.Text = "목록 삭제"
        Me.pnMassTime.Location = New Point(10, 27)
        Me.pnMassTime.Name = "pnMassTime"
        Me.pnMassTime.Size = New Size(100, 40)
        Me.pnMassTime.TabIndex = 0
        Me.pnMassTime.Text = "선택 삭제"
        Me.btnEvAllDel.Location = New Point(120, 27)
        Me.btnEvAllDel.Name = "btnEvAllDel"
        Me.btnEvAllDel.Size = New Size(100, 40)
        Me.btnEvAllDel.TabIndex = 1
        Me.btnEvAllDel.Text = "전체 삭제"
        '
        'gbEvent
        '
        Me.gbEvent.Controls.AddRange(New Control() {Me.dgvEvent, Me.btndgvReset})
        Me.gbEvent.Location = New Point(10, 670)
        Me.gbEvent.Name = "gbEvent"
        Me.gbEvent.Size = New Size(690, 340)
        Me.gbEvent.TabIndex = 4
        Me.gbEvent.Text = "이벤트 목록"
        '
        'dgvEvent
        '
        Me.dgvEvent.AllowUserToDeleteRows = False
        Me.dgvEvent.Columns.AddRange(New DataGridViewColumn() {Me.dfNum, Me.df_event_name, Me.df_event_code, Me.df_event_prod, Me.df_event_count, Me.df_event_face, Me.df_event_eye, Me.dfPRCode, Me.dfautoUse, Me.dfLimit})
        Me.dgvEvent.Location = New Point(10, 25)
        Me.dgvEvent.MultiSelect = False
        Me.dgvEvent.Name = "dgvEvent"
        Me.dgvEvent.ReadOnly = True
        Me.dgvEvent.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.dgvEvent.Size = New Size(670, 260)
        Me.dgvEvent.TabIndex = 0
        Me.dfNum.HeaderText = "번호"
        Me.dfNum.Name = "dfNum"
        Me.dfNum.Width = 50
        Me.df_event_name.HeaderText = "이벤트명"
        Me.df_event_name.Name = "df_event_name"
        Me.df_event_code.HeaderText = "물품코드"
        Me.df_event_code.Name = "df_event_code"
        Me.df_event_prod.HeaderText = "물품명"
        Me.df_event_prod.Name = "df_event_prod"
        Me.df_event_prod.Width = 150
        Me.df_event_count.HeaderText = "수량"
        Me.df_event_count.Name = "df_event_count"
        Me.df_event_count.Width = 60
        Me.df_event_face.HeaderText = "페이스샷"
        Me.df_event_face.Name = "df_event_face"
        Me.df_event_face.Width = 80
        Me.df_event_eye.HeaderText = "눈가샷"
        Me.df_event_eye.Name = "df_event_eye"
        Me.df_event_eye.Width = 80
        Me.dfPRCode.HeaderText = "제품코드"
        Me.dfPRCode.Name = "dfPRCode"
        Me.dfautoUse.HeaderText = "자동"
        Me.dfautoUse.Name = "dfautoUse"
        Me.dfautoUse.Width = 60
        Me.dfLimit.HeaderText = "제한수량"
        Me.dfLimit.Name = "dfLimit"
        Me.dfLimit.Width = 80
        Me.btndgvReset.Location = New Point(555, 292)
        Me.btndgvReset.Name = "btndgvReset"
        Me.btndgvReset.Size = New Size(125, 40)
        Me.btndgvReset.TabIndex = 1
        Me.btndgvReset.Text = "새로고침"
        '
        'gbIdentify
        '
        Me.gbIdentify.Controls.AddRange(New Control() {Me.gbIdenERP, Me.gbIdenMES, Me.gbPCNum})
        Me.gbIdentify.Location = New Point(1190, 10)
        Me.gbIdentify.Name = "gbIdentify"
        Me.gbIdentify.Size = New Size(465, 120)
        Me.gbIdentify.TabIndex = 9
        Me.gbIdentify.Text = "식별 코드"
        Me.gbIdenERP.Controls.AddRange(New Control() {Me.pnIdenERP, Me.pnIdenERP2})
        Me.gbIdenERP.Location = New Point(10, 22)
        Me.gbIdenERP.Name = "gbIdenERP"
        Me.gbIdenERP.Size = New Size(145, 90)
        Me.gbIdenERP.TabIndex = 0
        Me.gbIdenERP.Text = "ERP"
        Me.pnIdenERP.BackColor = Color.LightSteelBlue
        Me.pnIdenERP.Controls.Add(Me.lbIdenERP)
        Me.pnIdenERP.Location = New Point(10, 24)
        Me.pnIdenERP.Name = "pnIdenERP"
        Me.pnIdenERP.Size = New Size(125, 28)
        Me.lbIdenERP.Dock = DockStyle.Fill
        Me.lbIdenERP.Name = "lbIdenERP"
        Me.lbIdenERP.Text = "ERP 코드"
        Me.lbIdenERP.TextAlign = ContentAlignment.MiddleCenter
        Me.pnIdenERP2.Controls.Add(Me.txbIdenERP)
        Me.pnIdenERP2.Location = New Point(10, 55)
        Me.pnIdenERP2.Name = "pnIdenERP2"
        Me.pnIdenERP2.Size = New Size(125, 28)
        Me.pnIdenERP2.TabIndex = 0
        Me.txbIdenERP.Dock = DockStyle.Fill
        Me.txbIdenERP.Name = "txbIdenERP"
        Me.txbIdenERP.TabIndex = 0
        Me.gbIdenMES.Controls.AddRange(New Control() {Me.pnIdenMES, Me.pnIdenMES2})
        Me.gbIdenMES.Location = New Point(160, 22)
        Me.gbIdenMES.Name = "gbIdenMES"
        Me.gbIdenMES.Size = New Size(145, 90)
        Me.gbIdenMES.TabIndex = 1
        Me.gbIdenMES.Text = "MES"
        Me.pnIdenMES.BackColor = Color.LightSteelBlue
        Me.pnIdenMES.Controls.Add(Me.lbIdenMES)
        Me.pnIdenMES.Location = New Point(10, 24)
        Me.pnIdenMES.Name = "pnIdenMES"
        Me.pnIdenMES.Size = New Size(125, 28)
        Me.lbIdenMES.Dock = DockStyle.Fill
        Me.lbIdenMES.Name = "lbIdenMES"
        Me.lbIdenMES.Text = "MES 코드"
        Me.lbIdenMES.TextAlign = ContentAlignment.MiddleCenter
        Me.pnIdenMES2.Controls.Add(Me.txbIdenMES)
        Me.pnIdenMES2.Location = New Point(10, 55)
        Me.pnIdenMES2.Name = "pnIdenMES2"
        Me.pnIdenMES2.Size = New Size(125, 28)
        Me.pnIdenMES2.TabIndex = 0
        Me.txbIdenMES.Dock = DockStyle.Fill
        Me.txbIdenMES.Name = "txbIdenMES"
        Me.txbIdenMES.TabIndex = 0
        Me.gbPCNum.Controls.AddRange(New Control() {Me.pnPCNum, Me.pnPCNum2})
        Me.gbPCNum.Location = New Point(310, 22)
        Me.gbPCNum.Name = "gbPCNum"
        Me.gbPCNum.Size = New Size(145, 90)
        Me.gbPCNum.TabIndex = 2
        Me.gbPCNum.Text = "PC"
        Me.pnPCNum.BackColor = Color.LightSteelBlue
        Me.pnPCNum.Controls.Add(Me.lbPCNum)
        Me.pnPCNum.Location = New Point(10, 24)
        Me.pnPCNum.Name = "pnPCNum"
        Me.pnPCNum.Size = New Size(125, 28)
        Me.lbPCNum.Dock = DockStyle.Fill
        Me.lbPCNum.Name = "lbPCNum"
        Me.lbPCNum.Text = "PC 번호"
        Me.lbPCNum.TextAlign = ContentAlignment.MiddleCenter
        Me.pnPCNum2.Controls.Add(Me.txbPCNum)
        Me.pnPCNum2.Location = New Point(10, 55)
        Me.pnPCNum2.Name = "pnPCNum2"
        Me.pnPCNum2.Size = New Size(125, 28)
        Me.pnPCNum2.TabIndex = 0
        Me.txbPCNum.Dock = DockStyle.Fill
        Me.txbPCNum.Enabled = False
        Me.txbPCNum.Name = "txbPCNum"
        Me.txbPCNum.TabIndex = 0
        '
        'gbPrint
        '
        Me.gbPrint.Controls.AddRange(New Control() {Me.pnPrintName, Me.pnPrintName2, Me.pnlabelAd, Me.pnlabelAd2, Me.btnLabelChange, Me.pnBarValue, Me.pnBarValue2, Me.pntxtValue, Me.pntxtValue2, Me.gblaBro, Me.gblaZeb, Me.gbPrintPaper, Me.btnPrint, Me.btnPrintSave, Me.pnPrint})
        Me.gbPrint.Location = New Point(1190, 140)
        Me.gbPrint.Name = "gbPrint"
        Me.gbPrint.Size = New Size(700, 810)
        Me.gbPrint.TabIndex = 10
        Me.gbPrint.Text = "프린터 설정"
        Me.pnPrintName.BackColor = Color.LightSteelBlue
        Me.pnPrintName.Controls.Add(Me.lbPrintName)
        Me.pnPrintName.Location = New Point(10, 32)
        Me.pnPrintName.Name = "pnPrintName"
        Me.pnPrintName.Size = New Size(130, 30)
        Me.lbPrintName.Dock = DockStyle.Fill
        Me.lbPrintName.Name = "lbPrintName"
        Me.lbPrintName.Text = "프린터"
        Me.lbPrintName.TextAlign = ContentAlignment.MiddleCenter
        Me.pnPrintName2.Controls.Add(Me.txbPrintName)
        Me.pnPrintName2.Location = New Point(145, 32)
        Me.pnPrintName2.Name = "pnPrintName2"
        Me.pnPrintName2.Size = New Size(430, 30)
        Me.pnPrintName2.TabIndex = 0
        Me.txbPrintName.Dock = DockStyle.Fill
        Me.txbPrintName.Name = "txbPrintName"
        Me.txbPrintName.TabIndex = 0
        Me.pnlabelAd.BackColor = Color.LightSteelBlue
        Me.pnlabelAd.Controls.Add(Me.lblabelAd)
        Me.pnlabelAd.Location = New Point(10, 74)
        Me.pnlabelAd.Name = "pnlabelAd"
        Me.pnlabelAd.Size = New Size(130, 30)
        Me.lblabelAd.Dock = DockStyle.Fill
        Me.lblabelAd.Name = "lblabelAd"
        Me.lblabelAd.Text = "라벨 파일"
        Me.lblabelAd.TextAlign = ContentAlignment.MiddleCenter
        Me.pnlabelAd2.Controls.Add(Me.txblabelAd)
        Me.pnlabelAd2.Location = New Point(145, 74)
        Me.pnlabelAd2.Name = "pnlabelAd2"
        Me.pnlabelAd2.Size = New Size(430, 30)
        Me.pnlabelAd2.TabIndex = 1
        Me.txblabelAd.Dock = DockStyle.Fill
        Me.txblabelAd.Name = "txblabelAd"
        Me.txblabelAd.TabIndex = 0
        Me.btnLabelChange.Location = New Point(585, 69)
        Me.btnLabelChange.Name = "btnLabelChange"
        Me.btnLabelChange.Size = New Size(105, 40)
        Me.btnLabelChange.TabIndex = 2
        Me.btnLabelChange.Text = "파일 선택"
        Me.pnBarValue.BackColor = Color.LightSteelBlue
        Me.pnBarValue.Controls.Add(Me.lbBarValue)
        Me.pnBarValue.Location = New Point(10, 116)
        Me.pnBarValue.Name = "pnBarValue"
        Me.pnBarValue.Size = New Size(130, 30)
        Me.lbBarValue.Dock = DockStyle.Fill
        Me.lbBarValue.Name = "lbBarValue"
        Me.lbBarValue.Text = "바코드 변수"
        Me.lbBarValue.TextAlign = ContentAlignment.MiddleCenter
        Me.pnBarValue2.Controls.Add(Me.txbBarValue)
        Me.pnBarValue2.Location = New Point(145, 116)
        Me.pnBarValue2.Name = "pnBarValue2"
        Me.pnBarValue2.Size = New Size(430, 30)
        Me.pnBarValue2.TabIndex = 3
        Me.txbBarValue.Dock = DockStyle.Fill
        Me.txbBarValue.Name = "txbBarValue"
        Me.txbBarValue.TabIndex = 0
        Me.pntxtValue.BackColor = Color.LightSteelBlue
        Me.pntxtValue.Controls.Add(Me.lbtxtValue)
        Me.pntxtValue.Location = New Point(10, 158)
        Me.pntxtValue.Name = "pntxtValue"
        Me.pntxtValue.Size = New Size(130, 30)
        Me.lbtxtValue.Dock = DockStyle.Fill
        Me.lbtxtValue.Name = "lbtxtValue"
        Me.lbtxtValue.Text = "텍스트 변수"
        Me.lbtxtValue.TextAlign = ContentAlignment.MiddleCenter
        Me.pntxtValue2.Controls.Add(Me.txbtxtValue)
        Me.pntxtValue2.Location = New Point(145, 158)
        Me.pntxtValue2.Name = "pntxtValue2"
        Me.pntxtValue2.Size = New Size(430, 30)
        Me.pntxtValue2.TabIndex = 4
        Me.txbtxtValue.Dock = DockStyle.Fill
        Me.txbtxtValue.Name = "txbtxtValue"
        Me.txbtxtValue.TabIndex = 0
        '
        'gblaBro
        '
        Me.gblaBro.Controls.AddRange(New Control() {Me.pnlaBro, Me.pnlaBro2})
        Me.gblaBro.Location = New Point(10, 200)
        Me.gblaBro.Name = "gblaBro"
        Me.gblaBro.Size = New Size(230, 90)
        Me.gblaBro.TabIndex = 5
        Me.gblaBro.Text = "Brother"
        Me.pnlaBro.BackColor = Color.LightSteelBlue
        Me.pnlaBro.Controls.Add(Me.lblaBro)
        Me.pnlaBro.Location = New Point(10, 24)
        Me.pnlaBro.Name = "pnlaBro"
        Me.pnlaBro.Size = New Size(210, 28)
        Me.lblaBro.Dock = DockStyle.Fill
        Me.lblaBro.Name = "lblaBro"
        Me.lblaBro.Text = "구분 이름"
        Me.lblaBro.TextAlign = ContentAlignment.MiddleCenter
        Me.pnlaBro2.Controls.Add(Me.txblaBro)
        Me.pnlaBro2.Location = New Point(10, 55)
        Me.pnlaBro2.Name = "pnlaBro2"
        Me.pnlaBro2.Size = New Size(210, 28)
        Me.pnlaBro2.TabIndex = 0
        Me.txblaBro.Dock = DockStyle.Fill
        Me.txblaBro.Name = "txblaBro"
        Me.txblaBro.TabIndex = 0
        '
        'gblaZeb
        '
        Me.gblaZeb.Controls.AddRange(New Control() {Me.pnlaZeb, Me.pnlaZeb2})
        Me.gblaZeb.Location = New Point(250, 200)
        Me.gblaZeb.Name = "gblaZeb"
        Me.gblaZeb.Size = New Size(230, 90)
        Me.gblaZeb.TabIndex = 6
        Me.gblaZeb.Text = "Zebra"
        Me.pnlaZeb.BackColor = Color.LightSteelBlue
        Me.pnlaZeb.Controls.Add(Me.lblaZeb)
        Me.pnlaZeb.Location = New Point(10, 24)
        Me.pnlaZeb.Name = "pnlaZeb"
        Me.pnlaZeb.Size = New Size(210, 28)
        Me.lblaZeb.Dock = DockStyle.Fill
        Me.lblaZeb.Name = "lblaZeb"
        Me.lblaZeb.Text = "구분 이름"
        Me.lblaZeb.TextAlign = ContentAlignment.MiddleCenter
        Me.pnlaZeb2.Controls.Add(Me.txblaZeb)
        Me.pnlaZeb2.Location = New Point(10, 55)
        Me.pnlaZeb2.Name = "pnlaZeb2"
        Me.pnlaZeb2.Size = New Size(210, 28)
        Me.pnlaZeb2.TabIndex = 0
        Me.txblaZeb.Dock = DockStyle.Fill
        Me.txblaZeb.Name = "txblaZeb"
        Me.txblaZeb.TabIndex = 0
        '
        'gbPrintPaper
        '
        Me.gbPrintPaper.Controls.AddRange(New Control() {Me.rdbPaper20, Me.rdbPaper30})
        Me.gbPrintPaper.Location = New Point(490, 200)
        Me.gbPrintPaper.Name = "gbPrintPaper"
        Me.gbPrintPaper.Size = New Size(200, 90)
        Me.gbPrintPaper.TabIndex = 7
        Me.gbPrintPaper.Text = "용지 크기"
        Me.rdbPaper20.AutoSize = True
        Me.rdbPaper20.Checked = True
        Me.rdbPaper20.Location = New Point(15, 40)
        Me.rdbPaper20.Name = "rdbPaper20"
        Me.rdbPaper20.TabIndex = 0
        Me.rdbPaper20.Text = "20mm"
        Me.rdbPaper30.AutoSize = True
        Me.rdbPaper30.Location = New Point(115, 40)
        Me.rdbPaper30.Name = "rdbPaper30"
        Me.rdbPaper30.TabIndex = 1
        Me.rdbPaper30.Text = "30mm"
        '
        'btnPrint, btnPrintSave, pnPrint
        '
        Me.btnPrint.Location = New Point(10, 300)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New Size(150, 40)
        Me.btnPrint.TabIndex = 8
        Me.btnPrint.Text = "프린터 검색"
        Me.btnPrintSave.Location = New Point(170, 300)
        Me.btnPrintSave.Name = "btnPrintSave"
        Me.btnPrintSave.Size = New Size(150, 40)
        Me.btnPrintSave.TabIndex = 9
        Me.btnPrintSave.Text = "설정 저장"
        Me.pnPrint.Controls.Add(Me.dgvPrint)
        Me.pnPrint.Location = New Point(10, 350)
        Me.pnPrint.Name = "pnPrint"
        Me.pnPrint.Size = New Size(680, 450)
        Me.pnPrint.TabIndex = 10
        '
        'dgvPrint
        '
        Me.dgvPrint.AllowUserToAddRows = False
        Me.dgvPrint.AllowUserToDeleteRows = False
        Me.dgvPrint.Columns.AddRange(New DataGridViewColumn() {Me.dfPrintNum, Me.dfPrintName})
        Me.dgvPrint.Dock = DockStyle.Fill
        Me.dgvPrint.MultiSelect = False
        Me.dgvPrint.Name = "dgvPrint"
        Me.dgvPrint.ReadOnly = True
        Me.dgvPrint.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.dgvPrint.TabIndex = 0
        Me.dfPrintNum.HeaderText = "번호"
        Me.dfPrintNum.Name = "dfPrintNum"
        Me.dfPrintNum.Width = 60
        Me.dfPrintName.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.dfPrintName.HeaderText = "프린터명"
        Me.dfPrintName.Name = "dfPrintName"
        '
        'btnOpExit
        '
        Me.btnOpExit.Location = New Point(1750, 960)
        Me.btnOpExit.Name = "btnOpExit"
        Me.btnOpExit.Size = New Size(130, 60)
        Me.btnOpExit.TabIndex = 11
        Me.btnOpExit.Text = "닫기"
        Me.btnOpExit.Visible = False
        '
        'barTimer
        '
        Me.barTimer.Interval = 10
        '
        'successTimer
        '
        Me.successTimer.Interval = 1000
        '
        'mainForm
        '
        Me.ClientSize = New Size(1920, 1040)
        Me.Controls.Add(Me.btnOption)
        Me.Controls.Add(Me.pnMain)
        Me.Controls.Add(Me.pnOption)
        Me.Name = "mainForm"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "SalesPacking MES"
        Me.pnMain.ResumeLayout(False)
        Me.gbMESId.ResumeLayout(False)
        Me.gbInv.ResumeLayout(False)
        Me.gbInv.PerformLayout()
        Me.gbAutoMode.ResumeLayout(False)
        Me.gbPacking.ResumeLayout(False)
        Me.gbProdSN.ResumeLayout(False)
        Me.gbProdSN.PerformLayout()
        Me.gbProdList.ResumeLayout(False)
        Me.gbProdList.PerformLayout()
        Me.gbCount.ResumeLayout(False)
        Me.gbCount.PerformLayout()
        Me.gbFullCount.ResumeLayout(False)
        Me.gbPcount.ResumeLayout(False)
        Me.gbLcount.ResumeLayout(False)
        Me.gbEcount.ResumeLayout(False)
        Me.pnResult.ResumeLayout(False)
        Me.pnResult.PerformLayout()
        Me.pnPacking.ResumeLayout(False)
        Me.pnPacking.PerformLayout()
        Me.pnMassCount.ResumeLayout(False)
        Me.pnMassCount.PerformLayout()
        Me.pnTimer.ResumeLayout(False)
        Me.gb_info.ResumeLayout(False)
        Me.pn_image.ResumeLayout(False)
        CType(Me.picb_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbMain.ResumeLayout(False)
        Me.gbMain.PerformLayout()
        Me.gbSetMain.ResumeLayout(False)
        Me.gbSetMain.PerformLayout()
        Me.gbCart.ResumeLayout(False)
        Me.gbCart.PerformLayout()
        Me.gbSetCart.ResumeLayout(False)
        Me.gbSetCart.PerformLayout()
        Me.pnBtn.ResumeLayout(False)
        Me.pnbotWeight.ResumeLayout(False)
        Me.pnbotWeight.PerformLayout()
        Me.pnOption.ResumeLayout(False)
        Me.gpbConfig.ResumeLayout(False)
        Me.gpbConfig.PerformLayout()
        Me.gbAPIuse.ResumeLayout(False)
        Me.gbAPIuse.PerformLayout()
        Me.gbDBNew.ResumeLayout(False)
        Me.gbDBNew.PerformLayout()
        Me.gbSerial.ResumeLayout(False)
        Me.gbMode.ResumeLayout(False)
        Me.gbMode.PerformLayout()
        Me.gbAuto.ResumeLayout(False)
        Me.gbAuto.PerformLayout()
        Me.gbMass.ResumeLayout(False)
        Me.gbMass.PerformLayout()
        Me.gbMesDb.ResumeLayout(False)
        Me.gbMesDb.PerformLayout()
        Me.gbAutoCount.ResumeLayout(False)
        Me.gbWeigth.ResumeLayout(False)
        Me.gbWeigth.PerformLayout()
        Me.gbWeightRg.ResumeLayout(False)
        Me.gbWeightRg.PerformLayout()
        Me.gbEventSet.ResumeLayout(False)
        Me.gbEventReg.ResumeLayout(False)
        Me.gbEvInfo.ResumeLayout(False)
        Me.pndgv.ResumeLayout(False)
        CType(Me.dgvSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbEventDel.ResumeLayout(False)
        Me.gbEventDel2.ResumeLayout(False)
        Me.gbEvent.ResumeLayout(False)
        CType(Me.dgvEvent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbIdentify.ResumeLayout(False)
        Me.gbIdenERP.ResumeLayout(False)
        Me.gbIdenMES.ResumeLayout(False)
        Me.gbPCNum.ResumeLayout(False)
        Me.gbPrint.ResumeLayout(False)
        Me.gblaBro.ResumeLayout(False)
        Me.gblaZeb.ResumeLayout(False)
        Me.gbPrintPaper.ResumeLayout(False)
        Me.gbPrintPaper.PerformLayout()
        Me.pnPrint.ResumeLayout(False)
        CType(Me.dgvPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Because these controls are Friend WithEvents, a Sub with a Handles clause on one of them
    ''' follows the field. Assigning a new control detaches the handler from the old control and
    ''' attaches it to the new one.
    ''' </summary>
    Friend WithEvents gbProdSN As GroupBox
    ''' <summary>
    ''' btnOK sits at (956, 29) inside gbProdSN, to the right of txbProdSN. InitializeComponent sets
    ''' no AcceptButton on the form, so pressing Enter in txbProdSN does not click btnOK unless a
    ''' handler does so.
    ''' </summary>
    Friend WithEvents btnOK As Button
    ''' <summary>
    ''' Uses a 36-point bold font in a box 863 pixels wide. It is the largest input box on pnMain,
    ''' and its TabIndex is 0 inside gbProdSN.
    ''' </summary>
    Friend WithEvents txbProdSN As TextBox
    Friend WithEvents lbProdSN As Label
    ''' <summary>
    ''' pnMain and pnOption are both 1920x1040 at (0,0), the form's full ClientSize. The form adds
    ''' btnOption, then pnMain, then pnOption. Controls added earlier sit higher in z-order, so at
    ''' start pnMain covers pnOption completely. Showing the options needs a z-order or visibility
    ''' change.
    ''' </summary>
    Friend WithEvents pnMain As Panel
    Friend WithEvents btnExit As Button
    ''' <summary>
    ''' btnOption is added to the form itself, not to pnMain, and sits above both full-size panels.
    ''' At (1664, 4) and 120 wide, it fills the gap between btnChange (1538 to 1658) and btnExit
    ''' (from 1790) on pnMain.
    ''' </summary>
    Friend WithEvents btnOption As Button
    Friend WithEvents btnChange As Button
    Friend WithEvents gbProdList As GroupBox
    ''' <summary>
    ''' AutoScroll is on, so children placed beyond its 960x530 client area make scrollbars appear
    ''' instead of being clipped.
    ''' </summary>
    Friend WithEvents pnProdList As Panel
    ''' <summary>
    ''' txbProdName0, txbProdCountB0, txbProdCountC0, ckb_component and ckb_cartridge get only a
    ''' Name, a Text for the check boxes, and Visible = False. Without a Location they sit at (0,0)
    ''' in gbProdList at their default size, hidden.
    ''' </summary>
    Friend WithEvents txbProdName0 As TextBox
    Friend WithEvents txbProdCountC0 As TextBox
    Friend WithEvents txbProdCountB0 As TextBox
    Friend WithEvents ckb_component As CheckBox
    Friend WithEvents ckb_cartridge As CheckBox
    Friend WithEvents lbProdCountC As Label
    Friend WithEvents lbProdName As Label
    Friend WithEvents lbProdCountB As Label
    Friend WithEvents pnResult As Panel
    ''' <summary>
    ''' Starts with the text "대기중" in a 60-point font on a LemonChiffon background. Its Text stays
    ''' that until code changes it.
    ''' </summary>
    Friend WithEvents txbResult As TextBox
    ''' <summary>
    ''' Sets an 11-point font where pnMain uses 14-point bold. Children without their own Font
    ''' inherit their panel's, so the same control type renders at different sizes on the two
    ''' panels.
    ''' </summary>
    Friend WithEvents pnOption As Panel
    Friend WithEvents pnPacking As Panel
    ''' <summary>
    ''' "패킹 코드" is real Text, not a hint, so reading txbPacking.Text returns that string until
    ''' something replaces it.
    ''' </summary>
    Friend WithEvents txbPacking As TextBox
    Friend WithEvents lbPacking As Label
    Friend WithEvents gb_info As GroupBox
    Friend WithEvents pn_image As Panel
    ''' <summary>
    ''' Docked Fill inside pn_image, a 170x345 panel with a single border, so the picture box takes
    ''' the panel's whole client area.
    ''' </summary>
    Friend WithEvents picb_main As PictureBox
    Friend WithEvents gbCart As GroupBox
    Friend WithEvents txbCmodel As TextBox
    Friend WithEvents lbCmodel As Label
    Friend WithEvents gbSetCart As GroupBox
    Friend WithEvents txbCbodySN As TextBox
    Friend WithEvents lbCbody As Label
    Friend WithEvents txbCeyeSN As TextBox
    Friend WithEvents txbCfaceSN As TextBox
    Friend WithEvents txbCeyeShot As TextBox
    Friend WithEvents lbCeye As Label
    Friend WithEvents lbCserial As Label
    Friend WithEvents lbCshot As Label
    Friend WithEvents txbCfaceShot As TextBox
    Friend WithEvents lbCface As Label
    Friend WithEvents txbCbodyShot As TextBox
    Friend WithEvents txbCagent As TextBox
    Friend WithEvents txbCnt As TextBox
    Friend WithEvents lbCagent As Label
    Friend WithEvents lbCnt As Label
    Friend WithEvents gbMain As GroupBox
    Friend WithEvents txbMmodel As TextBox
    Friend WithEvents lbMmodel As Label
    Friend WithEvents gbSetMain As GroupBox
    Friend WithEvents txbMeyeSN As TextBox
    Friend WithEvents txbMfaceSN As TextBox
    Friend WithEvents txbMdevSN As TextBox
    Friend WithEvents txbMfaceShot As TextBox
    Friend WithEvents lbMdevice As Label
    Friend WithEvents lbMeye As Label
    Friend WithEvents lbMserial As Label
    Friend WithEvents lbMshot As Label
    Friend WithEvents txbMdevShot As TextBox
    Friend WithEvents lbMface As Label
    Friend WithEvents txbMeyeShot As TextBox
    Friend WithEvents txbMagent As TextBox
    Friend WithEvents txbMnt As TextBox
    Friend WithEvents lbMagent As Label
    Friend WithEvents lbMnt As Label
    ''' <summary>
    ''' TextBox1 fills Panel1, which is hidden at (10, 930) on pnOption.
    ''' </summary>
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents gbWeightRg As GroupBox
    ''' <summary>
    ''' None of its three radio buttons is Checked and all three are disabled, so no scale choice is
    ''' selected at start. Radio buttons are exclusive only within their own container, here
    ''' gbWeigth.
    ''' </summary>
    Friend WithEvents gbWeigth As GroupBox
    Friend WithEvents ckbWeight As CheckBox
    ''' <summary>
    ''' gbPacking is hidden and shares Location (459, 4) with gbProdSN, which is 1073 wide and
    ''' overlaps it entirely. gbProdSN comes first in pnMain's AddRange, so it sits above gbPacking.
    ''' Showing gbPacking alone leaves it covered while gbProdSN stays visible.
    ''' </summary>
    Friend WithEvents gbPacking As GroupBox
    Friend WithEvents cboPacking As ComboBox
    Friend WithEvents btnOpExit As Button
    Friend WithEvents gpbConfig As GroupBox
    Friend WithEvents ckbPrinter As CheckBox
    Friend WithEvents chbUseBarcode As CheckBox
    Friend WithEvents gbSerial As GroupBox
    ''' <summary>
    ''' The designer adds no items to this combo box, and its DropDownStyle stays at the default
    ''' DropDown. Its list is empty until filled, and the user can type any text.
    ''' </summary>
    Friend WithEvents cboComPort As ComboBox
    Friend WithEvents lbSerial As Label
    Friend WithEvents cmdSerial As Button
    Friend WithEvents gbEventSet As GroupBox
    Friend WithEvents gbEventDel As GroupBox
    Friend WithEvents gbEventDel2 As GroupBox
    Friend WithEvents btnEventDel As Button
    Friend WithEvents pnEventDel As Panel
    Friend WithEvents lbEventDel As Label
    Friend WithEvents pnEventDel2 As Panel
    Friend WithEvents txbEventDel As TextBox
    Friend WithEvents btnEvAllDel As Button
    ''' <summary>
    ''' pnMassTime is declared as a Button labeled "선택 삭제", placed in gbEventDel2 beside
    ''' btnEvAllDel.
    ''' </summary>
    Friend WithEvents pnMassTime As Button
    Friend WithEvents gbEventReg As GroupBox
    Friend WithEvents btnReg As Button
    Friend WithEvents pnEventName1 As Panel
    Friend WithEvents lbEventName As Label
    Friend WithEvents pnEventName2 As Panel
    Friend WithEvents txbEventName As TextBox
    Friend WithEvents gbEvent As GroupBox
    ''' <summary>
    ''' ReadOnly, full-row select and single selection. AllowUserToAddRows is left at its default of
    ''' True, so Rows.Count includes one trailing new row whose IsNewRow is True. Column indexes
    ''' follow AddRange order, for example dfautoUse at 8 and dfLimit at 9.
    ''' </summary>
    Friend WithEvents dgvEvent As DataGridView
    Friend WithEvents gbAPIuse As GroupBox
    Friend WithEvents ckbAPIuse As CheckBox
    Friend WithEvents btnReset As Button
    ''' <summary>
    ''' Docked Fill in pnBtn, so the button takes the whole 300x108 panel.
    ''' </summary>
    Friend WithEvents btnStart As Button
    Friend WithEvents gbCount As GroupBox
    Friend WithEvents txbCount As TextBox
    Friend WithEvents lbCount As Label
    Friend WithEvents gbFullCount As GroupBox
    Friend WithEvents gbLcount As GroupBox
    Friend WithEvents pnLuxSet As Panel
    Friend WithEvents txbLuxSet As TextBox
    Friend WithEvents lbLuxSet As Label
    Friend WithEvents pnLuxBody As Panel
    Friend WithEvents txbLuxBody As TextBox
    Friend WithEvents lbLuxBody As Label
    Friend WithEvents pnLuxFace As Panel
    Friend WithEvents txbLuxFace As TextBox
    Friend WithEvents lbLuxFace As Label
    Friend WithEvents pnLuxEye As Panel
    Friend WithEvents txbLuxEye As TextBox
    Friend WithEvents lbLuxEye As Label
    Friend WithEvents gbPcount As GroupBox
    Friend WithEvents pnProSet As Panel
    Friend WithEvents txbProSet As TextBox
    Friend WithEvents lbProSet As Label
    Friend WithEvents pnProBody As Panel
    Friend WithEvents txbProBody As TextBox
    Friend WithEvents lbProBody As Label
    Friend WithEvents pnProFace As Panel
    Friend WithEvents txbProFace As TextBox
    Friend WithEvents lbProFace As Label
    Friend WithEvents pnProEye As Panel
    Friend WithEvents txbProEye As TextBox
    Friend WithEvents lbProEye As Label
    Friend WithEvents btnMore As Button
    Friend WithEvents gbEcount As GroupBox
    Friend WithEvents pnMAX As Panel
    Friend WithEvents txbMAX As TextBox
    Friend WithEvents lbMAX As Label
    Friend WithEvents pnGel As Panel
    Friend WithEvents txbGel As TextBox
    Friend WithEvents lbGel As Label
    Friend WithEvents pnAmp As Panel
    Friend WithEvents txbAmp As TextBox
    Friend WithEvents lbAmp As Label
    Friend WithEvents gbIdenMES As GroupBox
    Friend WithEvents pnIdenMES As Panel
    Friend WithEvents lbIdenMES As Label
    Friend WithEvents pnIdenMES2 As Panel
    Friend WithEvents txbIdenMES As TextBox
    Friend WithEvents gbIdenERP As GroupBox
    Friend WithEvents pnIdenERP As Panel
    Friend WithEvents lbIdenERP As Label
    Friend WithEvents pnIdenERP2 As Panel
    Friend WithEvents txbIdenERP As TextBox
    ''' <summary>
    ''' Six columns, dfCode at index 0 through dfAuto at index 5. Like dgvEvent it keeps
    ''' AllowUserToAddRows at True, so its Rows also end in a new-row entry. dgvPrint turns that
    ''' off.
    ''' </summary>
    Friend WithEvents dgvSearch As DataGridView
    Friend WithEvents gbEvInfo As GroupBox
    Friend WithEvents pnEvName As Panel
    Friend WithEvents lbEvName As Label
    Friend WithEvents pnEvName2 As Panel
    Friend WithEvents txbEvName As TextBox
    Friend WithEvents pnEvCode As Panel
    Friend WithEvents lbEvCode As Label
    Friend WithEvents pnEvCode2 As Panel
    Friend WithEvents txbEvCode As TextBox
    Friend WithEvents pnEvCount As Panel
    Friend WithEvents lbEvCount As Label
    Friend WithEvents pnEvCount2 As Panel
    Friend WithEvents txbEvCount As TextBox
    Friend WithEvents pnEvEye As Panel
    Friend WithEvents lbEvEye As Label
    Friend WithEvents pnEvEye2 As Panel
    Friend WithEvents txbEvEye As TextBox
    Friend WithEvents pnEvFace As Panel
    Friend WithEvents lbEvFace As Label
    Friend WithEvents pnEvFace2 As Panel
    Friend WithEvents txbEvFace As TextBox
    Friend WithEvents btnEvSearch As Button
    Friend WithEvents pnEvSearch As Panel
    Friend WithEvents lbEvSearch As Label
    Friend WithEvents pnEvSearch2 As Panel
    Friend WithEvents txbEvSearch As TextBox
    Friend WithEvents pndgv As Panel
    Friend WithEvents gbIdentify As GroupBox
    Friend WithEvents gbPCNum As GroupBox
    Friend WithEvents pnPCNum As Panel
    Friend WithEvents lbPCNum As Label
    Friend WithEvents pnPCNum2 As Panel
    ''' <summary>
    ''' Disabled in the designer, so the user cannot edit it, though code can still set its Text.
    ''' </summary>
    Friend WithEvents txbPCNum As TextBox
    Friend WithEvents gbDBNew As GroupBox
    Friend WithEvents ckbNewSave As CheckBox
    Friend WithEvents ckbNEWDB As CheckBox
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread. Its handler can update controls
    ''' directly, but the screen does not respond while the handler runs. The same applies to
    ''' successTimer.
    ''' </summary>
    Friend WithEvents barTimer As Timer
    Friend WithEvents btnLoginTest As Button
    Friend WithEvents gbMESId As GroupBox
    ''' <summary>
    ''' Shows "OFF" until code changes it.
    ''' </summary>
    Friend WithEvents lbMESid As Label
    Friend WithEvents gbInv As GroupBox
    ''' <summary>
    ''' ckbInv and the option check boxes (ckbWeight, chbUseBarcode, ckbPrinter, ckbAPIuse,
    ''' ckbNEWDB, ckbNewSave) start unchecked, because the designer never sets Checked.
    ''' </summary>
    Friend WithEvents ckbInv As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents gbMode As GroupBox
    Friend WithEvents rdbMode2 As RadioButton
    ''' <summary>
    ''' rdbMode1, rdbAuto1, rdbNew, rdbMesDbAPI and rdbPaper20 are each the Checked button of their
    ''' group. Each pair therefore starts on its first choice.
    ''' </summary>
    Friend WithEvents rdbMode1 As RadioButton
    Friend WithEvents gbAuto As GroupBox
    Friend WithEvents rdbAuto2 As RadioButton
    Friend WithEvents rdbAuto1 As RadioButton
    Friend WithEvents gbAutoCount As GroupBox
    Friend WithEvents pnAutoCount As Panel
    Friend WithEvents lbAutoCount As Label
    Friend WithEvents pnAutoCount2 As Panel
    ''' <summary>
    ''' Text is a String. CInt on an empty or non-numeric value throws InvalidCastException, while
    ''' Integer.TryParse returns False and leaves the result at 0.
    ''' </summary>
    Friend WithEvents txbAutoCount As TextBox
    Friend WithEvents dfCode As DataGridViewTextBoxColumn
    Friend WithEvents dfprodCode As DataGridViewTextBoxColumn
    Friend WithEvents dfName As DataGridViewTextBoxColumn
    Friend WithEvents dfFace As DataGridViewTextBoxColumn
    Friend WithEvents dfEye As DataGridViewTextBoxColumn
    Friend WithEvents dfAuto As DataGridViewTextBoxColumn
    Friend WithEvents gbPrint As GroupBox
    Friend WithEvents pntxtValue2 As Panel
    Friend WithEvents txbtxtValue As TextBox
    Friend WithEvents pnBarValue2 As Panel
    Friend WithEvents txbBarValue As TextBox
    Friend WithEvents pnlabelAd2 As Panel
    Friend WithEvents txblabelAd As TextBox
    Friend WithEvents pnPrintName2 As Panel
    Friend WithEvents txbPrintName As TextBox
    Friend WithEvents pntxtValue As Panel
    Friend WithEvents lbtxtValue As Label
    Friend WithEvents pnBarValue As Panel
    Friend WithEvents lbBarValue As Label
    Friend WithEvents pnlabelAd As Panel
    Friend WithEvents lblabelAd As Label
    Friend WithEvents pnPrintName As Panel
    Friend WithEvents lbPrintName As Label
    Friend WithEvents btnPrint As Button
    Friend WithEvents pnPrint As Panel
    ''' <summary>
    ''' AllowUserToAddRows is False, so Rows.Count equals the number of rows code adds. dfPrintName
    ''' uses AutoSizeMode Fill, so it takes the width left after the 60-pixel dfPrintNum.
    ''' </summary>
    Friend WithEvents dgvPrint As DataGridView
    Friend WithEvents dfPrintNum As DataGridViewTextBoxColumn
    Friend WithEvents dfPrintName As DataGridViewTextBoxColumn
    Friend WithEvents btnPrintSave As Button
    Friend WithEvents btnLabelChange As Button
    ''' <summary>
    ''' Hidden at (4,4) and 448 wide, covering btnLoginTest, gbMESId and gbInv (x 4 to 452). It
    ''' comes after them in pnMain's AddRange, so it sits below them. Making it visible alone leaves
    ''' it behind those three.
    ''' </summary>
    Friend WithEvents gbAutoMode As GroupBox
    Friend WithEvents lbAutoMode As Label
    ''' <summary>
    ''' Interval is 1000 ms, against barTimer's 10 ms. Neither timer is enabled in the designer, so
    ''' neither raises Tick until Start is called or Enabled is set to True.
    ''' </summary>
    Friend WithEvents successTimer As Timer
    Friend WithEvents btndgvReset As Button
    Friend WithEvents pnLimit As Panel
    Friend WithEvents lbLimit As Label
    Friend WithEvents pnLimit2 As Panel
    Friend WithEvents txbLimit As TextBox
    Friend WithEvents pnProdCode As Panel
    Friend WithEvents lbProdCode As Label
    Friend WithEvents pnProdCode2 As Panel
    Friend WithEvents txbProdCode As TextBox
    Friend WithEvents dfNum As DataGridViewTextBoxColumn
    Friend WithEvents df_event_name As DataGridViewTextBoxColumn
    Friend WithEvents df_event_code As DataGridViewTextBoxColumn
    Friend WithEvents df_event_prod As DataGridViewTextBoxColumn
    Friend WithEvents df_event_count As DataGridViewTextBoxColumn
    Friend WithEvents df_event_face As DataGridViewTextBoxColumn
    Friend WithEvents df_event_eye As DataGridViewTextBoxColumn
    Friend WithEvents dfPRCode As DataGridViewTextBoxColumn
    Friend WithEvents dfautoUse As DataGridViewTextBoxColumn
    Friend WithEvents dfLimit As DataGridViewTextBoxColumn
    Friend WithEvents gblaZeb As GroupBox
    Friend WithEvents pnlaZeb As Panel
    Friend WithEvents lblaZeb As Label
    Friend WithEvents pnlaZeb2 As Panel
    Friend WithEvents txblaZeb As TextBox
    Friend WithEvents gblaBro As GroupBox
    Friend WithEvents pnlaBro As Panel
    Friend WithEvents lblaBro As Label
    Friend WithEvents pnlaBro2 As Panel
    Friend WithEvents txblaBro As TextBox
    Friend WithEvents gbPrintPaper As GroupBox
    Friend WithEvents rdbPaper20 As RadioButton
    Friend WithEvents rdbPaper30 As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents rdbWeightCAS As RadioButton
    Friend WithEvents rdbWeightAuto As RadioButton
    Friend WithEvents txbWeightMinus As TextBox
    Friend WithEvents lbWeightRg2 As Label
    Friend WithEvents lbWeightMinus As Label
    ''' <summary>
    ''' txbWeightPlus and txbWeightMinus hold text, and the "g" labels beside them suggest grams. An
    ''' empty box gives an empty String, not 0, so converting it needs the same care as
    ''' txbAutoCount.
    ''' </summary>
    Friend WithEvents txbWeightPlus As TextBox
    Friend WithEvents lbWeightRg1 As Label
    Friend WithEvents lbWeightPlus As Label
    ''' <summary>
    ''' gbMesDb is disabled in the designer, which disables both of its radio buttons while their
    ''' Checked state stays as set.
    ''' </summary>
    Friend WithEvents gbMesDb As GroupBox
    Friend WithEvents rdbMesDbPg As RadioButton
    Friend WithEvents rdbMesDbAPI As RadioButton
    Friend WithEvents gbMass As GroupBox
    Friend WithEvents rdbBef As RadioButton
    Friend WithEvents rdbNew As RadioButton
    ''' <summary>
    ''' pnMassCount and pnTimer both start hidden. They sit at y 324 and 398 on pnMain, between
    ''' pnPacking and gb_info, and leave a gap there until shown.
    ''' </summary>
    Friend WithEvents pnMassCount As Panel
    Friend WithEvents txbLeftOver As TextBox
    Friend WithEvents lbLeftOver As Label
    Friend WithEvents txbWork As TextBox
    Friend WithEvents txbRequest As TextBox
    Friend WithEvents lbWork As Label
    Friend WithEvents lbRequest As Label
    Friend WithEvents pnTimer As Panel
    Friend WithEvents gbTimeAver As GroupBox
    Friend WithEvents lbTimeAver As Label
    Friend WithEvents gbTimeTotal As GroupBox
    Friend WithEvents lbTimeTotal As Label
    Friend WithEvents gbTimeEnd As GroupBox
    Friend WithEvents lbTimeEnd As Label
    Friend WithEvents gbTimeStart As GroupBox
    ''' <summary>
    ''' "00:00:00" is also what TimeSpan.Zero.ToString() returns, so writing an unset TimeSpan field
    ''' into these labels leaves the text unchanged.
    ''' </summary>
    Friend WithEvents lbTimeStart As Label
    Friend WithEvents pnbotWeight As Panel
    Friend WithEvents pnBtn As Panel
    ''' <summary>
    ''' Sits in pnbotWeight beside the "무게" label, and starts empty because the designer sets no
    ''' Text.
    ''' </summary>
    Friend WithEvents txbCheckWeight As TextBox
    Friend WithEvents lbCheckWeight As Label
    Friend WithEvents rdbWeightQW As RadioButton
End Class
