Imports SalesPacking_MES_API_Project

''' <summary>The dialogs: the scale port, weighing, the day's counts and the invoice.</summary>
Public Class DialogTests
    Private Const Slip As String = "OS261216-00030"
    Private Const Port As String = "/dev/ttyUSB7"

    ''' <summary>
    ''' xUnit builds a new instance for every Fact, so each test starts from a reset database and
    ''' mode 1.
    ''' </summary>
    Public Sub New()
        Db.Reset()
        Ui.Mode1()
    End Sub

    Private Shared Function scaleForm() As weightForm
        ' This is the My.Forms default instance, the same weightForm the application uses, so its
        ' serial ports show what the option buttons did to them.
        Return Global.SalesPacking_MES_API_Project.My.MyProject.Forms.weightForm
    End Function

    'the scale stand-in sends 80 CAS frames of grams
    Private Shared Function weigh(grams As Integer) As Process
        Return Process.Start(New ProcessStartInfo("bash", "scripts/scale.sh " & grams & " CAS 80 100") With {
            .WorkingDirectory = RepoDir, .UseShellExecute = False})
    End Function

    Private Shared Function shown(f As Form, name As String) As String
        ' Find searches nested containers too. A missing control gives an empty array, and the (0)
        ' then throws.
        Return f.Controls.Find(name, True)(0).Text
    End Function

    Private Shared Sub click(f As Form, name As String)
        CType(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Turns weighing off, returns to mode 1 and presses rdbNew. The tests call it in Finally so
    ''' that a failed assertion still leaves the following tests without a scale.
    ''' </summary>
    Private Shared Sub weighingOff()
        Ui.Options(Sub()
                       Main.ckbWeight.Checked = False
                       Main.rdbMode1.Checked = True
                       Main.rdbNew.PerformClick()
                   End Sub)
    End Sub

    Private Shared Function salesRows(serial As String) As Long
        ' A count of 0 means the serial was never registered as a sale.
        Return CLng(Db.Scalar("SELECT COUNT(*) FROM telranorTesterDB.telranorSalesPackingTbl WHERE PackingCode = @p0", serial))
    End Function

    <Fact>
    Public Sub ConnectsTheScalePortAtEachTypesSettings()
        Try
            Ui.Run(Sub()
                       Main.btnOption.PerformClick()
                       Main.ckbWeight.Checked = True
                       Main.cmdSerial.PerformClick()
                   End Sub)
            Assert.Contains(Port, Main.cboComPort.Items.Cast(Of String))
            Ui.Run(Sub()
                       Main.cboComPort.SelectedItem = Port
                       Main.cmdSerial.PerformClick()
                   End Sub)
            Assert.StartsWith(Port, IO.File.ReadAllText(IO.Path.Combine(BaseDir, "Config", "ComportConfig.ini")))
            ' Renders both ports as "IsOpen:Name@Baud", for example "True:/dev/ttyUSB7@9600
            ' False:" while only the CAS port is open.
            Dim ports As Func(Of String) = Function() String.Join(" ", {scaleForm.cmdSerialPort, scaleForm.QWSerialPort}.Select(
                                                          Function(p) p.IsOpen & ":" & If(p.IsOpen, p.PortName & "@" & p.BaudRate, "")))
            Dim auto As String = "", qw As String = "", cas As String = ""
            Ui.Run(Sub()
                       auto = ports()
                       Main.rdbWeightQW.PerformClick()
                       qw = ports()
                       Main.rdbWeightCAS.PerformClick()
                       cas = ports()
                       Main.btnOption.PerformClick()
                   End Sub)
            ' Auto and CAS open the CAS port at 9600, and QW opens the QW port at 4800. Each time
            ' the other port must be closed. These are the baud rates ScaleStub uses for each
            ' type.
            Assert.Equal({"True:" & Port & "@9600 False:", "False: True:" & Port & "@4800", "True:" & Port & "@9600 False:"}, {auto, qw, cas})
        Finally
            weighingOff()
        End Try
    End Sub

    <Fact>
    Public Sub Weighing_PassesAReadingInRangeAndRefusesOneOutside()
        Db.Exec("INSERT INTO telranorTesterDB.telranorPackEvent (EventName,ItemCode,ItemCount,LimitCount) VALUES ('EV1','ITEM-F1',1,5)")
        Db.Cart("110030000001", 6000)
        Db.Cart("110030000002", 6000)
        'weighing on (auto) with the stand-in's port, packing events in mode 1
        Ui.Options(Sub()
                       Main.rdbAuto1.Checked = True
                       Main.rdbNew.PerformClick()
                       Main.ckbWeight.Checked = True
                       Main.cmdSerial.PerformClick()
                       Main.cboComPort.SelectedItem = Port
                       Main.cmdSerial.PerformClick()
                   End Sub)
        Try
            Ui.Layout(slip:=False)
            Ui.Run(Sub() Main.cboPacking.SelectedItem = "EV1")

            'auto: a steady 120 g (target 120 ± 50) closes the dialog by itself
            Ui.Expect("확인 완료", Ui.Scan("110030000001"))
            Using scale = weigh(120)
                ' The callback does nothing to weightForm, so only an in-range steady reading in
                ' auto mode can close it.
                Ui.Run(Sub() Main.btnStart.PerformClick(), Function(f) f.Name = "weightForm")
                scale.Kill()
            End Using
            Ui.Expect("등록완료", Main.txbResult.Text)
            Assert.Equal(120, CInt(Db.Scalar("SELECT Weight FROM telranorTesterDB.telranorSalesPackingTbl WHERE PackingCode = '110030000001'")))

            'auto: a steady 300 g leaves the dialog open; cancelled, nothing is registered
            Ui.Expect("확인 완료", Ui.Scan("110030000002"))
            Dim seen As String = ""
            Dim results As New List(Of String)
            ' txbResult ends at the final result, so every text it passes through is collected to
            ' catch the intermediate mismatch message. The handler is added and removed inside the
            ' same Run, so only texts caused by this click are seen.
            Dim watch As EventHandler = Sub() results.Add(Main.txbResult.Text)
            Using scale = weigh(300)
                Ui.Run(Sub()
                           AddHandler Main.txbResult.TextChanged, watch
                           Main.btnStart.PerformClick()
                           RemoveHandler Main.txbResult.TextChanged, watch
                       End Sub,
                       Function(f)
                           If f.Name <> "weightForm" Then Return False
                           If shown(f, "lbState") = "안정" Then
                               seen = shown(f, "txbWeight") & " " & shown(f, "txbTarget") & " " & shown(f, "txbRange")
                               f.DialogResult = DialogResult.Cancel
                           End If
                           Return True
                       End Function)
                scale.Kill()
            End Using
            ' Weight 300 against target 120, with the range 120 - 50 = 70 up to 120 + 50 = 170.
            ' The reading lies outside, so the dialog stays open.
            Assert.Equal("300 120 70 ~ 170", seen)
            Assert.Contains("무게불일치", results)
            Ui.Expect("저장실패", Main.txbResult.Text)
            Assert.Equal(0L, salesRows("110030000002"))

            'CAS: the confirm button passes an in-range reading through weightOkNg
            Ui.Options(Sub() Main.rdbWeightCAS.PerformClick())
            Ui.Run(Sub() Main.cboPacking.SelectedItem = "EV1")
            Ui.Expect("확인 완료", Ui.Scan("110030000002"))
            Using scale = weigh(150)
                Ui.Run(Sub() Main.btnStart.PerformClick(),
                       Function(f)
                           If f.Name <> "weightForm" Then Return False
                           If shown(f, "txbWeight") = "150" Then click(f, "btnConfirm")
                           Return True
                       End Function)
                scale.Kill()
            End Using
            Ui.Expect("등록완료", Main.txbResult.Text)
            Assert.Equal(150, CInt(Db.Scalar("SELECT Weight FROM telranorTesterDB.telranorSalesPackingTbl WHERE PackingCode = '110030000002'")))
        Finally
            weighingOff()
        End Try
    End Sub

    <Fact>
    Public Sub Button1ShowsTheWeightDialogWithATargetOf50()
        Dim target As String = ""
        Ui.Run(Sub() Main.Button1.PerformClick(),
               Function(f)
                   If f.Name <> "weightForm" Then Return False
                   ' The expected range 0 ~ 100 is the target 50 minus and plus 50.
                   target = shown(f, "txbTarget") & " " & shown(f, "txbRange")
                   f.DialogResult = DialogResult.Cancel
                   Return True
               End Function)
        Assert.Equal("50 0 ~ 100", target)
    End Sub

    <Fact>
    Public Sub InvoiceAndCounts_AnEmptyInvoiceIsRefusedCancelFailsTheSaveAndCountFormShowsEachTotalByItsSlot()
        ' Their barcodes are the ones scanned below, so the slip's three order rows can all be
        ' matched before saving.
        Db.Exec("INSERT INTO telranorTesterDB.telranorComponentTbl (ItemCode,ProdCode,ItemName,Barcode,Weight) VALUES ('ITEM-AMP',5,'앰플','88000000005',50),('ITEM-CTB',79,'C/T 박스','88000000079',300)")
        Db.OrderRow(Slip, "ITEM-F1", 1, 6000, 0)
        Db.OrderRow(Slip, "ITEM-AMP", 1, 0, 0)
        Db.OrderRow(Slip, "ITEM-CTB", 1, 0, 0)
        Db.Cart("110030000003", 6000)
        Ui.Layout(slip:=True)
        'countForm's rows, slot name to total
        Dim total As Func(Of Dictionary(Of String, Integer)) =
            Function()
                Dim counts As New Dictionary(Of String, Integer)
                Ui.Run(Sub() Main.btnMore.PerformClick(),
                       Function(f)
                           If f.Name <> "countForm" Then Return False
                           For Each row As DataGridViewRow In CType(f.Controls.Find("dgvCount", True)(0), DataGridView).Rows
                               counts.Add(CStr(row.Cells(0).Value), CInt(row.Cells(1).Value))
                           Next
                           f.DialogResult = DialogResult.OK
                           Return True
                       End Function)
                Return counts
            End Function
        Dim before As Dictionary(Of String, Integer) = total()
        Ui.Expect("읽기완료", Ui.Scan(Slip))
        Ui.Expect("확인 완료", Ui.Scan("110030000003"))
        Ui.Expect("확인 완료", Ui.Scan("88000000005"))
        Ui.Expect("확인 완료", Ui.Scan("88000000079"))

        Dim refusal As String = ""
        Ui.Run(Sub() Main.btnStart.PerformClick(),
               Function(f)
                   If f.Name <> "invForm" Then Return False
                   ' refusal doubles as state. The first time invForm appears it gets a blank
                   ' (spaces only) invoice, and every later appearance is cancelled.
                   If refusal = "" Then
                       f.Controls.Find("txbInv", True)(0).Text = "  "
                       click(f, "btnOK")
                       refusal = shown(f, "lbInvMsg")
                   Else
                       click(f, "btnCancel")
                   End If
                   Return True
               End Function)
        ' A whitespace-only invoice must be refused with this message while the form stays open.
        Assert.Equal("송장번호를 입력하여 주십시오.", refusal)
        Ui.Expect("저장실패", Main.txbResult.Text)
        Assert.Equal(0L, salesRows("110030000003"))
        ' A cancelled invoice must leave every count slot as it was, as well as leaving no sales
        ' row.
        Assert.Equal(before, total())

        Ui.Run(Sub() Main.btnStart.PerformClick(),
               Function(f)
                   If f.Name <> "invForm" Then Return False
                   f.Controls.Find("txbInv", True)(0).Text = "INV-30"
                   click(f, "btnOK")
                   Return True
               End Function)
        Ui.Expect("등록완료", Main.txbResult.Text)
        Dim after As Dictionary(Of String, Integer) = total()
        ' countForm shows 106 slots. After one saved packing, each of the four listed slots must
        ' be exactly one above its earlier total.
        Assert.Equal(106, after.Count)
        For Each slot In {"packingCount", "proface", "ample", "CTBox"}
            Assert.Equal(before(slot) + 1, after(slot))
        Next

        'today's row is read alone when another row follows it in the month's file
        Dim month As String = IO.Path.Combine(BaseDir, "PackingCount", Format(Now, "yyyy_MM") & ".csv")
        ' Appends a row for another day with 7 in all 106 slots to the current year_month file. If
        ' counts read anything but today's row, the 7s would change some total.
        IO.File.AppendAllText(month, "2000-01-01," & String.Join(",", Enumerable.Repeat("7", 106)) & vbCrLf)
        Assert.Equal(after, total())
        Assert.Empty(Messages)
    End Sub
End Class
