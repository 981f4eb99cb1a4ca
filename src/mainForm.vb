<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class mainForm
    Inherits System.Windows.Forms.Form

    Private orderCode As String
    Public invoiceCode As String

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
    Private scanCode As String()

    Private setFace As String
    Private setEye As String

    'PROD ROW DATA
    Private Const prodInfoStartCol As Short = 5
    ''' <summary>
    ''' Multiplying this by a Short row count stays Short; 50 × 655 = 32,750 fits, but 50 × 656 =
    ''' 32,800 exceeds Short.MaxValue (32,767) and throws OverflowException.
    ''' </summary>
    Private Const prodInfoHeight As Short = 50
    Private Const locplus As Short = 10

    Private eventArray As String(,)
    Private autoUse As Integer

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
    ''' This counter is a Long. Assigning it to an Integer such as InputCntVal throws
    ''' OverflowException once it exceeds 2,147,483,647.
    ''' </summary>
    Public InputCnt As Long
    Public InputCntVal As Integer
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

    Private UseTime As TimeSpan
    Private AverTime As TimeSpan

    Private StartSwitch As Boolean
    Private WorkSwitch As Boolean

    'detail order에서  보낸데이터를 토대로 해당 주문서의 정보를 표시해준다.
    Private SetPKCode As String
    Private SetIdCode As Integer()

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these controls are Friend WithEvents, a Sub with a Handles clause on one of them
    ''' follows the field. Assigning a new control detaches the handler from the old control and
    ''' attaches it to the new one.
    ''' </summary>
    Friend WithEvents gbProdSN As GroupBox
    Friend WithEvents btnOK As Button
    Friend WithEvents txbProdSN As TextBox
    Friend WithEvents lbProdSN As Label
    Friend WithEvents pnMain As Panel
    Friend WithEvents btnExit As Button
    Friend WithEvents btnOption As Button
    Friend WithEvents btnChange As Button
    Friend WithEvents gbProdList As GroupBox
    Friend WithEvents pnProdList As Panel
    Friend WithEvents txbProdName0 As TextBox
    Friend WithEvents txbProdCountC0 As TextBox
    Friend WithEvents txbProdCountB0 As TextBox
    Friend WithEvents ckb_component As CheckBox
    Friend WithEvents ckb_cartridge As CheckBox
    Friend WithEvents lbProdCountC As Label
    Friend WithEvents lbProdName As Label
    Friend WithEvents lbProdCountB As Label
    Friend WithEvents pnResult As Panel
    Friend WithEvents txbResult As TextBox
    Friend WithEvents pnOption As Panel
    Friend WithEvents pnPacking As Panel
    Friend WithEvents txbPacking As TextBox
    Friend WithEvents lbPacking As Label
    Friend WithEvents gb_info As GroupBox
    Friend WithEvents pn_image As Panel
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
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents gbWeightRg As GroupBox
    Friend WithEvents gbWeigth As GroupBox
    Friend WithEvents ckbWeight As CheckBox
    Friend WithEvents gbPacking As GroupBox
    Friend WithEvents cboPacking As ComboBox
    Friend WithEvents btnOpExit As Button
    Friend WithEvents gpbConfig As GroupBox
    Friend WithEvents ckbPrinter As CheckBox
    Friend WithEvents chbUseBarcode As CheckBox
    Friend WithEvents gbSerial As GroupBox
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
    Friend WithEvents pnMassTime As Button
    Friend WithEvents gbEventReg As GroupBox
    Friend WithEvents btnReg As Button
    Friend WithEvents pnEventName1 As Panel
    Friend WithEvents lbEventName As Label
    Friend WithEvents pnEventName2 As Panel
    Friend WithEvents txbEventName As TextBox
    Friend WithEvents gbEvent As GroupBox
    Friend WithEvents dgvEvent As DataGridView
    Friend WithEvents gbAPIuse As GroupBox
    Friend WithEvents ckbAPIuse As CheckBox
    Friend WithEvents btnReset As Button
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
    Friend WithEvents lbMESid As Label
    Friend WithEvents gbInv As GroupBox
    Friend WithEvents ckbInv As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents gbMode As GroupBox
    Friend WithEvents rdbMode2 As RadioButton
    Friend WithEvents rdbMode1 As RadioButton
    Friend WithEvents gbAuto As GroupBox
    Friend WithEvents rdbAuto2 As RadioButton
    Friend WithEvents rdbAuto1 As RadioButton
    Friend WithEvents gbAutoCount As GroupBox
    Friend WithEvents pnAutoCount As Panel
    Friend WithEvents lbAutoCount As Label
    Friend WithEvents pnAutoCount2 As Panel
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
    Friend WithEvents dgvPrint As DataGridView
    Friend WithEvents dfPrintNum As DataGridViewTextBoxColumn
    Friend WithEvents dfPrintName As DataGridViewTextBoxColumn
    Friend WithEvents btnPrintSave As Button
    Friend WithEvents btnLabelChange As Button
    Friend WithEvents gbAutoMode As GroupBox
    Friend WithEvents lbAutoMode As Label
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
    Friend WithEvents txbWeightPlus As TextBox
    Friend WithEvents lbWeightRg1 As Label
    Friend WithEvents lbWeightPlus As Label
    Friend WithEvents gbMesDb As GroupBox
    Friend WithEvents rdbMesDbPg As RadioButton
    Friend WithEvents rdbMesDbAPI As RadioButton
    Friend WithEvents gbMass As GroupBox
    Friend WithEvents rdbBef As RadioButton
    Friend WithEvents rdbNew As RadioButton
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
    Friend WithEvents lbTimeStart As Label
    Friend WithEvents pnbotWeight As Panel
    Friend WithEvents pnBtn As Panel
    Friend WithEvents txbCheckWeight As TextBox
    Friend WithEvents lbCheckWeight As Label
    Friend WithEvents rdbWeightQW As RadioButton
End Class
