''' <summary>Mode 2 mass logistics and the weighing process.</summary>
Public Class MassTests
    ''' <summary>
    ''' Slip code for both tests. Each test gets a fresh instance, so the constructor rebuilds this
    ''' slip's rows before every test.
    ''' </summary>
    Private Const Slip As String = "OS261216-00010"

    Public Sub New()
        ' Db.Reset must come first so the order and PK code rows below go into a fresh state,
        ' whatever an earlier test left behind.
        Db.Reset()
        'a set order of two sets, each one face cartridge and one gel
        Db.OrderRow(Slip, "PK-SET1", 1, 0, 0)
        ' The second identical row makes the slip ask for two sets, which is why the first scan
        ' expects a request of "2".
        Db.OrderRow(Slip, "PK-SET1", 1, 0, 0)
        ' Splits PK-SET1 into one ITEM-F1 and one ITEM-GEL per set.
        Db.Exec("INSERT INTO telranorTesterDB.telranorPKCodeTbl (PKCode,ProdCode,ProdCount) VALUES ('PK-SET1','ITEM-F1',1),('PK-SET1','ITEM-GEL',1)")
    End Sub

    <Fact>
    Public Sub RegistersEachFullSetAndEndsTheBatch()
        Db.Cart("110007000001", 6000)
        Db.Cart("110007000002", 6000)
        ' This serial's prefix and its second Cart value differ from the two above, and its scan
        ' below is expected to be refused rather than registered.
        Db.Cart("120007000003", 60000)
        Ui.Options(Sub()
                       Main.rdbMode2.Checked = True
                       Main.rdbAuto1.Checked = True
                       Main.rdbNew.PerformClick()
                   End Sub)
        Try
            Ui.Expect("읽기완료", Ui.Scan(Slip))
            ' After the slip is loaded, request, work and left-over read 2, 0 and 2.
            Assert.Equal({"2", "0", "2"}, {Main.txbRequest.Text, Main.txbWork.Text, Main.txbLeftOver.Text})

            Ui.Expect("등록완료", Ui.Scan("110007000001"))
            ' Each registered serial moves one set from left-over to work: 2 becomes 1 left.
            Assert.Equal({"1", "1"}, {Main.txbWork.Text, Main.txbLeftOver.Text})
            ' Registration stores the slip code in ConnectPack of the serial's packing row.
            Assert.Equal(Slip, Db.Scalar("SELECT ConnectPack FROM telranorTesterDB.telranorSalesPackingTbl WHERE PackingCode = '110007000001'"))

            Ui.Expect("등록오류", Ui.Scan("120007000003"))
            Ui.Expect("등록완료", Ui.Scan("110007000002"))
            ' The second set brings left-over to 0. A further scan of the first serial then gets a
            ' different status, because the batch has ended.
            Assert.Equal({"2", "0"}, {Main.txbWork.Text, Main.txbLeftOver.Text})
            Ui.Expect("데이터없음", Ui.Scan("110007000001"))
        Finally
            ' Runs in Finally so a failed assertion still returns the shared Main form to mode 1.
            Ui.Mode1()
        End Try
    End Sub
    <Fact>
    Public Sub WeighsARegisteredSetOnceOnTheScale()
        Db.Cart("110008000001", 6000)
        ' The set is already registered with TargetWeight 200, so this test only weighs it. The
        ' scale script is started with 200 as well.
        Db.Exec("INSERT INTO telranorTesterDB.telranorSalesPackingTbl (PackingCode,TargetWeight,ConnectPack,Pro_Face_Serial) VALUES ('110008000001',200,@p0,'110008000001')", Slip)
        Ui.Options(Sub()
                       Main.rdbMode2.Checked = True
                       Main.rdbAuto2.Checked = True
                       Main.ckbWeight.Checked = True
                       Main.rdbNew.PerformClick()
                       Main.cmdSerial.PerformClick()
                       Main.cboComPort.SelectedItem = "/dev/ttyUSB7"
                       Main.cmdSerial.PerformClick()
                   End Sub)
        Try
            Ui.Expect("읽기완료", Ui.Scan(Slip))
            ' The scale process lives only around the weighing scan and is killed inside the
            ' Using, before the stored weight is checked.
            Using scale = Process.Start(New ProcessStartInfo("bash", "scripts/scale.sh 200 CAS 40 100") With {
                    .WorkingDirectory = RepoDir, .UseShellExecute = False})
                Dim clock As Stopwatch = Stopwatch.StartNew()
                ' The handler claims only weightForm, and only within 30 seconds of the clock
                ' starting; after that it returns False for every form.
                Ui.Expect("등록완료", Ui.Scan("110008000001", Function(f) f.Name = "weightForm" AndAlso clock.Elapsed.TotalSeconds < 30))
                scale.Kill()
            End Using
            ' The stored Weight must equal the 200 handed to the scale script.
            Assert.Equal(200, CInt(Db.Scalar("SELECT Weight FROM telranorTesterDB.telranorSalesPackingTbl WHERE PackingCode = '110008000001'")))
            ' A second scan of the weighed serial gets a different status than registration, so
            ' the set is weighed only once.
            Ui.Expect("측정완료", Ui.Scan("110008000001"))
            Ui.Expect("패킹없음", Ui.Scan("110008000002"))
        Finally
            ' Undoes weighing, mode 2 and auto 2, so later tests start from mode 1 with weighing
            ' off.
            Ui.Options(Sub()
                           Main.ckbWeight.Checked = False
                           Main.rdbMode1.Checked = True
                           Main.rdbAuto1.Checked = True
                           Main.rdbNew.PerformClick()
                       End Sub)
        End Try
    End Sub
End Class
