Imports Npgsql

''' <summary>The MES login, slips loaded and registered through the MES (its API stand-in and PostgreSQL tables), the PC number lock and the approval for deleting all packing events.</summary>
Public Class MesTests
    ''' <summary>
    ''' Slip code written into order_sheets by the constructor.
    ''' </summary>
    Private Const Slip As String = "OS261216-00001"
    'set by account when a refused dialog stayed open after its message
    Private stayed As Boolean

    Public Sub New()
        Db.Reset()
        'the slip's MES order, created on its day: face and gel registered, eye canceled
        pg("TRUNCATE companies, items, order_sheets, order_details, item_outflows RESTART IDENTITY CASCADE")
        pg("INSERT INTO companies (code,name) VALUES ('C01','거래처')")
        pg("INSERT INTO order_sheets (code,partner_id,customer_id,receiver_name,receiver_phone_number,receiver_zip_code,receiver_address) " &
           "VALUES (@p0,1,'CU1','홍길동','010-1234-5678','04524','서울')", Slip)
        ' Two items are registered and one is canceled. The tests expect only the two registered
        ' names, with the third list row absent.
        For Each item In {({"ITEM-F1", "MES 페이스", "registered"}), ({"ITEM-GEL", "MES 젤", "registered"}), ({"ITEM-E1", "MES 아이", "canceled"})}
            ' Each chained insert adds the item, its order detail on sheet 1 and one outflow of
            ' count 1. So ITEM-F1 gets outflow id 1 and ITEM-GEL id 2.
            pg("WITH it AS (INSERT INTO items (code,name) VALUES (@p0,@p1) RETURNING id), " &
               "od AS (INSERT INTO order_details (order_sheet_id,item_id) SELECT 1,id FROM it RETURNING id) " &
               "INSERT INTO item_outflows (order_detail_id,expected_out_count,state,created_at) SELECT id,1,@p2,'2026-12-16 10:00' FROM od", item(0), item(1), item(2))
        Next
        Ui.Mode1()
        Ui.Layout(slip:=True)
    End Sub

    Private Shared Function pg(sql As String, ParamArray values() As Object) As Object
        Using con As New NpgsqlConnection(Configuration.ConfigurationManager.AppSettings("PgConnection"))
            con.Open()
            Using cmd As New NpgsqlCommand(sql, con)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The ?. yields Nothing when no control exists for the row, which is how tests assert that a
    ''' row is absent.
    ''' </summary>
    Private Function listed(row As Integer) As String
        Return Main.pnProdList.Controls("txbProdName" & row)?.Text
    End Function

    ''' <summary>
    ''' Returns an empty string when nothing was recorded, so Assert.Contains fails normally instead
    ''' of throwing on Last.
    ''' </summary>
    Private Function lastMessage() As String
        Return If(Messages.Count = 0, "", Messages.Last())
    End Function

    'answers loginForm with the packing account; a refused dialog is cancelled once its message is closed
    Private Function account(password As String) As Func(Of Form, Boolean)
        ' tried belongs to each returned handler. Its first call fills and submits the form; later
        ' calls only look for a recorded message.
        Dim tried As Boolean = False
        stayed = False
        Return Function(f)
                   ' Other forms are not claimed.
                   If f.Name <> "loginForm" Then Return False
                   If Not tried Then
                       tried = True
                       f.Controls("txbID").Text = "packing"
                       f.Controls("txbPW").Text = password
                       'clicked after this timer tick, so that its own message box gets answered too
                       f.BeginInvoke(New Action(AddressOf CType(f.Controls("btnOK"), Button).PerformClick))
                   ElseIf Messages.Count > 0 Then
                       ' Reached only while the dialog is still shown after its click and a
                       ' message exists, i.e. the login was refused. Cancelling closes it and
                       ' records that it stayed.
                       stayed = True
                       f.DialogResult = DialogResult.Cancel
                   End If
                   ' loginForm is claimed on every call, including calls after the click that
                   ' change nothing.
                   Return True
               End Function
    End Function

    Private Sub login()
        Ui.Run(Sub() Main.btnLoginTest.PerformClick(), account("packing"))
        ' A successful login shows the account name in lbMESid; a refused one leaves "OFF".
        Assert.Equal("packing", Main.lbMESid.Text)
    End Sub

    Private Sub logout()
        ' When logged in, the same button logs out with no dialog, so no handler is passed. It is
        ' skipped when already "OFF", since a click would then open the login form.
        If Main.lbMESid.Text <> "OFF" Then Ui.Run(Sub() Main.btnLoginTest.PerformClick())
    End Sub

    'API use and the MES data source, saved in the options
    Private Sub apiOption(use As Boolean, Optional tables As Boolean = False)
        ' ckbAPIuse is turned on before the source radio is clicked and only then set to use. The
        ' source choice is therefore always made with the box on.
        Ui.Options(Sub()
                       Main.ckbAPIuse.Checked = True
                       If tables Then Main.rdbMesDbPg.PerformClick() Else Main.rdbMesDbAPI.PerformClick()
                       Main.ckbAPIuse.Checked = use
                   End Sub)
        ' Lays the screen out again for slip scanning after the options screen has changed it.
        Ui.Layout(slip:=True)
    End Sub

    <Fact>
    Public Sub LogsInToTheMesAndOut()
        Try
            ' A wrong password is refused, the dialog is cancelled, and neither the MES id nor API
            ' use changes.
            Ui.Run(Sub() Main.btnLoginTest.PerformClick(), account("wrong"))
            Assert.True(stayed)
            Assert.Contains("MES 로그인에 실패", Messages(0))
            Assert.Equal("OFF", Main.lbMESid.Text)
            Assert.False(Main.ckbAPIuse.Checked)

            login()
            ' Logging in turns API use on and enables the MES source group.
            Assert.True(Main.ckbAPIuse.Checked)
            Assert.True(Main.gbMesDb.Enabled)

            ' A second click logs out without a message and disables both again.
            Ui.Run(Sub() Main.btnLoginTest.PerformClick())
            Assert.Empty(Messages)
            Assert.Equal("OFF", Main.lbMESid.Text)
            Assert.False(Main.ckbAPIuse.Checked)
            Assert.False(Main.gbMesDb.Enabled)
        Finally
            logout()
        End Try
    End Sub

    <Fact>
    Public Sub LoadsTheSlipThroughTheMesApiAfterLogin()
        Try
            apiOption(True)
            ' With API use on but no login, scanning the slip is refused with a request to log in.
            Ui.Expect("등록오류", Ui.Scan(Slip))
            Assert.Contains("로그인을 진행하여 주십시오.", lastMessage())

            login()
            Ui.Expect("읽기완료", Ui.Scan(Slip))
            ' The canceled ITEM-E1 is not listed, so the third row is Nothing.
            Assert.Equal({"MES 페이스", "MES 젤", Nothing}, {listed(0), listed(1), listed(2)})

            ' A code differing only in the part after the dash is not found. One differing before
            ' the dash gets the MES error status, and one with an extra digit fails the format
            ' check.
            Ui.Expect("등록오류", Ui.Scan("OS261216-00009"))
            Assert.Contains("등록된 코드 번호가 존재하지 않습니다", lastMessage())
            Ui.Expect("MES오류", Ui.Scan("OS261217-00001"))
            Ui.Expect("등록오류", Ui.Scan("OS2612160-00001"))
            Assert.Contains("MES 형식과 맞지 않는", lastMessage())
        Finally
            logout()
            apiOption(False)
        End Try
    End Sub

    <Fact>
    Public Sub LoadsTheSlipFromTheMesTables()
        Try
            apiOption(True, tables:=True)
            login()
            Ui.Expect("읽기완료", Ui.Scan(Slip))
            Assert.Equal({"MES 페이스", "MES 젤", Nothing}, {listed(0), listed(1), listed(2)})

            ' With the table source, an unknown code gives a data error status instead of the
            ' API's message.
            Ui.Expect("데이터오류", Ui.Scan("OS261216-00009"))
            Assert.Contains("데이터가 존재하지 않습니다", lastMessage())

            ' The doubled quote stores a code with one apostrophe in it. Scanning that code must
            ' still load the slip.
            pg("UPDATE order_sheets SET code = 'OS261216-O''0001'")
            Ui.Expect("읽기완료", Ui.Scan("OS261216-O'0001"))
        Finally
            logout()
            apiOption(False)
        End Try
    End Sub

    <Fact>
    Public Sub RegistersTheMesSlipAndPutsItsOutflows()
        Db.Cart("110014000001", 6000)
        Try
            login()
            Ui.Expect("읽기완료", Ui.Scan(Slip))
            ' The face serial and the part barcode fill the slip's two registered items before
            ' btnStart.
            Ui.Expect("확인 완료", Ui.Scan("110014000001"))
            Ui.Expect("확인 완료", Ui.Scan("88000000001"))
            ' btnStart opens invForm. The handler types the invoice and clicks OK; Find with True
            ' also searches nested controls.
            Ui.Run(Sub() Main.btnStart.PerformClick(),
                   Function(f)
                       If f.Name <> "invForm" Then Return False
                       f.Controls.Find("txbInv", True)(0).Text = "INV-7"
                       CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                       Return True
                   End Function)

            Ui.Expect("등록완료", Main.txbResult.Text)
            ' Outflow 1 (ITEM-F1) gets the scanned serial and the invoice; outflow 2 (the gel)
            ' gets only the invoice.
            Assert.Equal("110014000001 INV-7", pg("SELECT serial_number || ' ' || invoice_number FROM item_outflows WHERE id = 1"))
            Assert.Equal("INV-7", pg("SELECT invoice_number FROM item_outflows WHERE id = 2"))
            ' Both order rows are released with the invoice and with the receiver phone number
            ' given to the MES order sheet.
            Assert.Equal(2L, CLng(Db.Scalar("SELECT COUNT(*) FROM telranorOrderDB.telranorOrderTbl WHERE Order_Code = @p0 AND release_state = 'release' " &
                                            "AND Invoice_Number = 'INV-7' AND Phone_Number = '010-1234-5678'", Slip)))
            ' Rescanning a released slip gives the release status instead of loading it again.
            Ui.Expect("출고완료", Ui.Scan(Slip))
        Finally
            logout()
        End Try
    End Sub

    <Fact>
    Public Sub PcNumberLocksFreelyAndUnlocksOnlyWithApproval()
        ' The PC number box starts locked.
        Assert.False(Main.txbPCNum.Enabled)
        ' Unlocking asks for a login, and a wrong password keeps the box locked.
        Ui.Run(Sub() Ui.Raise(Main.lbPCNum, "OnDoubleClick"), account("wrong"))
        Assert.True(stayed)
        Assert.False(Main.txbPCNum.Enabled)

        ' The right password unlocks it but does not log in to the MES, so lbMESid stays "OFF".
        Ui.Run(Sub() Ui.Raise(Main.lbPCNum, "OnDoubleClick"), account("packing"))
        Assert.True(Main.txbPCNum.Enabled)
        Assert.Equal("OFF", Main.lbMESid.Text)

        ' Locking again needs no dialog and records no message.
        Ui.Run(Sub() Ui.Raise(Main.lbPCNum, "OnDoubleClick"))
        Assert.Empty(Messages)
        Assert.False(Main.txbPCNum.Enabled)
    End Sub

    <Fact>
    Public Sub DeletesAllPackingEventsOnlyAfterApproval()
        Db.Exec("INSERT INTO telranorTesterDB.telranorPackEvent (EventName,ItemCode,ItemCount,LimitCount) VALUES ('EV1','ITEM-F1',1,5),('EV2','ITEM-E1',1,5)")
        ' Opens options, clicks delete-all and closes options, answering the login with the given
        ' password.
        Dim deleteAll = Sub(password As String) Ui.Run(Sub()
                                                           Main.btnOption.PerformClick()
                                                           Main.btnEvAllDel.PerformClick()
                                                           Main.btnOption.PerformClick()
                                                       End Sub, account(password))
        deleteAll("wrong")
        Assert.True(stayed)
        ' After a refused login both events remain.
        Assert.Equal(2L, CLng(Db.Scalar("SELECT COUNT(*) FROM telranorTesterDB.telranorPackEvent")))

        deleteAll("packing")
        ' After approval, a confirmation is the first recorded message and both rows are gone.
        Assert.Contains("모두 삭제하시겠습니까", Messages(0))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT COUNT(*) FROM telranorTesterDB.telranorPackEvent")))
    End Sub
End Class
