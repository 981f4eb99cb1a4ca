''' <summary>Order slips, scans, registration, packing events and the limit count.</summary>
Public Class OrderTests
    Private Const Slip As String = "OS261216-00001"

    Public Sub New()
        Db.Reset()
        Ui.Mode1()
        ' Lays the screen out for slip scanning, which every test here starts with.
        Ui.Layout(slip:=True)
    End Sub

    Private Function listed(row As Integer) As String
        Return Main.pnProdList.Controls("txbProdName" & row)?.Text
    End Function

    Private Function lastMessage() As String
        Return If(Messages.Count = 0, "", Messages.Last())
    End Function

    <Fact>
    Public Sub LoadsTheSlipFromTheOrderTableAndRefusesBadCodes()
        Db.OrderRow(Slip, "ITEM-F1", 2, 6000, 0)
        Db.OrderRow(Slip, "ITEM-GEL", 1, 0, 0)
        ' This slip is already in the "release" state, so scanning it shows the release status.
        Db.OrderRow("OS261216-00002", "ITEM-F1", 1, 6000, 0, "release")
        ' A code containing an apostrophe; it must still load.
        Db.OrderRow("OS261216-O'0003", "ITEM-GEL", 1, 0, 0)

        Ui.Expect("읽기완료", Ui.Scan(Slip))
        Assert.Equal("ITEM-F1", listed(0))
        Assert.Equal("ITEM-GEL", listed(1))

        ' A blank scan is refused with a prompt to enter a barcode.
        Ui.Expect("등록오류", Ui.Scan(" "))
        Assert.Contains("바코드를 입력", lastMessage())
        ' A code with another prefix gets its own status; an unknown number is reported as not
        ' found.
        Ui.Expect("ERP 불량", Ui.Scan("ERP261216-00001"))
        Ui.Expect("등록오류", Ui.Scan("OS261216-99999"))
        Assert.Contains("데이터가 존재하지 않습니다", lastMessage())
        Ui.Expect("출고완료", Ui.Scan("OS261216-00002"))
        Ui.Expect("읽기완료", Ui.Scan("OS261216-O'0003"))
        ' Loading the apostrophe slip replaces the list, so its single item is now row 0.
        Assert.Equal("ITEM-GEL", listed(0))
    End Sub

    <Fact>
    Public Sub CountsGoodSerialsAndPartsAndRefusesTheOthers()
        Db.OrderRow(Slip, "ITEM-F1", 2, 6000, 0)
        Db.OrderRow(Slip, "ITEM-GEL", 1, 0, 0)
        Db.Cart("110000000001", 6000)
        Db.Cart("110000000002", 6000)
        ' This serial's second Cart value differs from the others. Its scan is refused as not in
        ' the packing list.
        Db.Cart("120000000003", 60000)
        ' Gives the second serial an existing packing row, so its scan is refused as already
        ' packed.
        Db.Exec("INSERT INTO telranorTesterDB.telranorSalesPackingTbl (PackingCode,Pro_Face_Serial) VALUES ('110000000002','110000000002')")
        ' The slip load is not checked here; the test above covers it.
        Ui.Scan(Slip)

        Ui.Expect("확인 완료", Ui.Scan("110000000001"))
        Assert.Equal("1", Main.pnProdList.Controls("txbProdCountC0").Text)
        ' Scanning the counted serial again gives the duplicate status without counting it twice.
        Ui.Expect("중복스캔", Ui.Scan("110000000001"))
        Ui.Expect("등록오류", Ui.Scan("110000000002"))
        Assert.Contains("이미 포장된 제품", lastMessage())
        ' An unknown leading digit is refused for its model number.
        Ui.Expect("등록오류", Ui.Scan("910000000001"))
        Assert.Contains("모델 번호", lastMessage())
        Ui.Expect("등록오류", Ui.Scan("120000000003"))
        Assert.Contains("포장 목록에 없는 제품", lastMessage())
        ' The part barcode counts against row 1, the gel.
        Ui.Expect("확인 완료", Ui.Scan("88000000001"))
        Assert.Equal("1", Main.pnProdList.Controls("txbProdCountC1").Text)
    End Sub

    <Fact>
    Public Sub RegistersTheFinishedPackingWithItsInvoice()
        Db.OrderRow(Slip, "ITEM-F1", 1, 6000, 0)
        Db.OrderRow(Slip, "ITEM-GEL", 1, 0, 0)
        Db.Cart("110004000001", 6000)
        Ui.Scan(Slip)
        Ui.Expect("확인 완료", Ui.Scan("110004000001"))
        Ui.Expect("확인 완료", Ui.Scan("88000000001"))
        ' Answers invForm by typing the invoice and clicking OK. Find with True also searches
        ' nested containers.
        Ui.Run(Sub() Main.btnStart.PerformClick(),
               Function(f)
                   If f.Name <> "invForm" Then Return False
                   f.Controls.Find("txbInv", True)(0).Text = "INV-7"
                   CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                   Return True
               End Function)

        Ui.Expect("등록완료", Main.txbResult.Text)
        Assert.Equal("110004000001", Db.Scalar("SELECT Pro_Face_Serial FROM telranorTesterDB.telranorSalesPackingTbl WHERE PackingCode = '110004000001'"))
        ' The gel scan is stored as GelCnt 1 on the face serial's packing row.
        Assert.Equal(1, CInt(Db.Scalar("SELECT GelCnt FROM telranorTesterDB.telranorSalesPackingTbl WHERE PackingCode = '110004000001'")))
        ' Both order rows are released with the invoice.
        Assert.Equal(2L, CLng(Db.Scalar("SELECT COUNT(*) FROM telranorOrderDB.telranorOrderTbl WHERE Order_Code = @p0 AND release_state = 'release' AND Invoice_Number = 'INV-7'", Slip)))
        Dim today As String = Format(Now, "yyyy-MM-dd")
        ' The fresh database makes this the day's first packing, so the count is 1.
        Assert.Equal(1, CInt(Db.Scalar("SELECT PackingCount FROM telranorTesterDB.telranorPackingCount WHERE DATETIME = @p0", today)))
        ' The monthly count file is named yyyy_MM.csv.
        Assert.Contains(today, IO.File.ReadAllText(IO.Path.Combine(BaseDir, "PackingCount", Format(Now, "yyyy_MM") & ".csv")))
        ' Year, Month and Day are not zero-padded, so month 3 day 5 gives a name ending in
        ' "-3-5.csv".
        Dim logName As String = Year(Now) & "-" & Month(Now) & "-" & Microsoft.VisualBasic.Day(Now) & ".csv"
        Assert.Contains("INV-7", IO.File.ReadAllText(IO.Path.Combine(BaseDir, "LogDataOrder", logName)))
        Assert.Contains("110004000001", IO.File.ReadAllText(IO.Path.Combine(BaseDir, "LogDataPack", logName)))
    End Sub

    <Fact>
    Public Sub PacksTheChosenPackingEvent()
        Db.Exec("INSERT INTO telranorTesterDB.telranorPackEvent (EventName,ItemCode,ItemCount,LimitCount) VALUES ('EV1','ITEM-F1',1,5)")
        Db.Cart("110005000001", 6000)
        ' Saves the options with rdbNew chosen. The layout without a slip then lets the packing
        ' combo load the event.
        Ui.Options(Sub() Main.rdbNew.PerformClick())
        Ui.Layout(slip:=False)
        ' Choosing EV1 lists its item by name rather than by code.
        Ui.Run(Sub() Main.cboPacking.SelectedItem = "EV1")
        Assert.Equal("페이스", listed(0))

        Ui.Expect("확인 완료", Ui.Scan("110005000001"))
        ' No form handler is given, and registration still completes for the event.
        Ui.Run(Sub() Main.btnStart.PerformClick())
        Ui.Expect("등록완료", Main.txbResult.Text)
        Assert.Equal(1L, CLng(Db.Scalar("SELECT COUNT(*) FROM telranorTesterDB.telranorSalesPackingTbl WHERE PackingCode = '110005000001' AND Pro_Face_Serial = '110005000001'")))
    End Sub

    <Fact>
    Public Sub LimitCountCountsDownAndADuplicateIsCleared()
        Db.Exec("INSERT INTO telranorTesterDB.telranorPackEvent (EventName,ItemCode,ItemCount,LimitCount) VALUES ('EV1','ITEM-F1',1,5)")
        Db.Cart("110006000001", 6000)
        Ui.Options(Sub()
                       Main.rdbMode2.Checked = True
                       Main.rdbAuto1.Checked = True
                       Main.rdbBef.PerformClick()
                   End Sub)
        ' The limit is set to 3 here instead of the event's 5; one registration brings it to 2.
        Ui.Run(Sub()
                   Main.cboPacking.SelectedItem = "EV1"
                   Ui.Raise(Main.lbPacking, "OnDoubleClick")
                   Main.txbPacking.Text = "3"
                   Ui.Raise(Main.lbPacking, "OnDoubleClick")
               End Sub)
        Ui.Expect("확인 완료", Ui.Scan("110006000001"))
        Ui.Run(Sub() Main.btnStart.PerformClick())
        Ui.Expect("등록완료", Main.txbResult.Text)
        Assert.Equal("2", Main.txbPacking.Text)
        ' CountBackUp.ini holds the same count as plain text.
        Assert.Equal("2", IO.File.ReadAllText(IO.Path.Combine(BaseDir, "Config", "CountBackUp.ini")))

        Dim asked As Boolean = False
        ' Scanning a registered serial asks about duplicate data. Answering OK deletes its packing
        ' row and the scan then counts normally.
        Ui.Expect("확인 완료", Ui.Scan("110006000001", Function(f)
                                                           If Not DialogText(f).Contains("중복된 데이터") Then Return False
                                                           asked = True
                                                           f.DialogResult = DialogResult.OK
                                                           Return True
                                                       End Function))
        Assert.True(asked)
        Assert.Equal(0L, CLng(Db.Scalar("SELECT COUNT(*) FROM telranorTesterDB.telranorSalesPackingTbl WHERE PackingCode = '110006000001'")))
        ' Every constructor in the class also calls Ui.Mode1.
        Ui.Mode1()
    End Sub
End Class
