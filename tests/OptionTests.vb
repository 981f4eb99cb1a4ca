Imports System.Threading

''' <summary>The options screen, the packing events admin, reset and scanner input.</summary>
Public Class OptionTests
    Private Const Slip As String = "OS261216-00020"
    ''' <summary>
    ''' DivideConfig.ini holds "^"-separated fields; savedPlus reads the weight plus value from it.
    ''' </summary>
    Private ReadOnly divide As String = IO.Path.Combine(BaseDir, "Config", "DivideConfig.ini")

    Public Sub New()
        Db.Reset()
        Ui.Mode1()
    End Sub

    'types into the weight + box; the key press marks the change
    Private Shared Sub typePlus(value As String)
        Main.txbWeightPlus.Text = value
        ' The '0' key is only a trigger; the saved value is whatever Text was set to.
        Ui.Raise(Main.txbWeightPlus, "OnKeyPress", New KeyPressEventArgs("0"c))
    End Sub

    Private Function savedPlus() As String
        ' Field index 3, the fourth, is the weight plus value. Fewer than four fields would throw
        ' here.
        Return IO.File.ReadAllText(divide).Split("^"c)(3)
    End Function

    Private Function events() As String()
        ' Event names from grid column 1, without the new-row placeholder, sorted ordinally so
        ' comparisons don't depend on grid order.
        Return Main.dgvEvent.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value)).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function

    <Fact>
    Public Sub SavesTheChangedOptionsAndCancelThrowsThemAway()
        ' The value before the test is written back in Finally.
        Dim before As String = savedPlus()
        Try
            ' Ui.Options saves on leaving, so the file holds the new value at once.
            Ui.Options(Sub() typePlus("77"))
            Assert.Equal("77", savedPlus())
            ' Entering the options screen again shows the saved value.
            Ui.Run(Sub() Main.btnOption.PerformClick())
            Assert.Equal("77", Main.txbWeightPlus.Text)

            Dim asked As Boolean = False
            ' Types 88 and leaves without the Ui.Options save. The handler cancels the save
            ' question, so 77 must stay in both the file and the box.
            Ui.Run(Sub()
                       typePlus("88")
                       Main.btnOption.PerformClick()
                   End Sub,
                   Function(f)
                       ' Only the dialog asking to save is claimed; others are left unanswered by
                       ' this handler.
                       If Not DialogText(f).Contains("저장하시겠습니까") Then Return False
                       asked = True
                       f.DialogResult = DialogResult.Cancel
                       Return True
                   End Function)
            Assert.True(asked)
            Assert.Equal("77", savedPlus())
            Assert.Equal("77", Main.txbWeightPlus.Text)
        Finally
            Ui.Options(Sub() typePlus(before))
        End Try
    End Sub

    <Fact>
    Public Sub SearchesRegistersAndDeletesPackingEvents()
        ' An existing event, so both registration and deletion are checked against a non-empty
        ' list.
        Db.Exec("INSERT INTO telranorTesterDB.telranorPackEvent (EventName,ItemCode,ItemCount,LimitCount) VALUES ('EV-OLD','ITEM-E1',1,5)")
        Ui.Run(Sub() Main.btnOption.PerformClick())
        Try
            Ui.Run(Sub()
                       ' A name search puts ITEM-F1 in the first result row and fills the code and
                       ' name boxes that btnReg uses.
                       Main.txbEvSearch.Text = "페이스"
                       Main.btnEvSearch.PerformClick()
                   End Sub)
            Assert.Equal("ITEM-F1", CStr(Main.dgvSearch.Rows(0).Cells(0).Value))
            Assert.Equal({"ITEM-F1", "페이스"}, {Main.txbEvCode.Text, Main.txbEvName.Text})

            Ui.Run(Sub()
                       ' A blank event name is refused. Messages are joined because earlier runs
                       ' may have recorded more.
                       Main.txbEventName.Text = " "
                       Main.btnReg.PerformClick()
                   End Sub)
            Assert.Contains("이벤트명을 작성하여 주세요.", String.Join(" / ", Messages))
            Ui.Run(Sub()
                       Main.txbEventName.Text = "EV11"
                       Main.txbEvCount.Text = "2"
                       ' A non-numeric limit is refused before anything is written.
                       Main.txbLimit.Text = "다섯"
                       Main.btnReg.PerformClick()
                   End Sub)
            Assert.Contains("수량을 숫자로 입력하여 주세요.", String.Join(" / ", Messages))
            Ui.Run(Sub()
                       Main.txbEvCount.Text = "2"
                       Main.txbLimit.Text = "5"
                       Main.btnReg.PerformClick()
                   End Sub)
            ' The new row takes its item code from the earlier search, ITEM-F1.
            Assert.Equal(1L, CLng(Db.Scalar("SELECT COUNT(*) FROM telranorTesterDB.telranorPackEvent WHERE EventName = 'EV11' AND ItemCode = 'ITEM-F1' AND ItemCount = 2 AND LimitCount = 5")))
            Assert.Equal({"EV-OLD", "EV11"}, events())

            Ui.Run(Sub()
                       ' Deleting by typed name leaves only EV11.
                       Main.txbEventDel.Text = "EV-OLD"
                       Main.btnEventDel.PerformClick()
                   End Sub)
            Assert.Equal({"EV11"}, events())
            Ui.Run(Sub()
                       ' With a grid row selected, pnMassTime removes that event from both the
                       ' grid and the table.
                       Main.dgvEvent.Rows(0).Selected = True
                       Main.pnMassTime.PerformClick()
                   End Sub)
            Assert.Empty(events())
            Assert.Equal(0L, CLng(Db.Scalar("SELECT COUNT(*) FROM telranorTesterDB.telranorPackEvent")))
        Finally
            ' Leaves the options screen opened before Try.
            Ui.Run(Sub() Main.btnOption.PerformClick())
        End Try
    End Sub

    <Fact>
    Public Sub ResetClearsTheLoadedSlip()
        Db.OrderRow(Slip, "ITEM-F1", 1, 6000, 0)
        Db.Cart("110017000001", 6000)
        Ui.Layout(slip:=True)
        Ui.Expect("읽기완료", Ui.Scan(Slip))

        ' Reset returns to the waiting status and empties the product list. A later serial scan is
        ' refused and asks for a slip first.
        Ui.Run(Sub() Main.btnReset.PerformClick())
        Ui.Expect("대기중", Main.txbResult.Text)
        Assert.Null(Main.pnProdList.Controls("txbProdName0"))
        Ui.Expect("데이터없음", Ui.Scan("110017000001"))
        Assert.Contains("전표 데이터를 먼저", Messages.Last())
    End Sub

    <Fact>
    Public Sub ScannerInputRunsOKAfterThePause()
        ' Two pieces are ordered, so after one scan the row count reads 1.
        Db.OrderRow(Slip, "ITEM-F1", 2, 6000, 0)
        Db.Cart("110018000001", 6000)
        Ui.Layout(slip:=True)
        Ui.Expect("읽기완료", Ui.Scan(Slip))
        Try
            Ui.Run(Sub()
                       ' Characters are appended one at a time with no Enter key, the way a
                       ' scanner types.
                       Main.chbUseBarcode.Checked = True
                       For Each c As Char In "110018000001"
                           Main.txbProdSN.AppendText(c)
                       Next
                   End Sub)
            ' The sleep happens outside Ui.Run, so the form can act on the pause. The result is
            ' then read through Main.Invoke, because this thread is not the form's.
            Thread.Sleep(1500)
            Ui.Expect("확인 완료", CStr(Main.Invoke(Function() Main.txbResult.Text)))
            Assert.Equal("1", Main.pnProdList.Controls("txbProdCountC0").Text)
        Finally
            ' Unchecked in Finally so other tests don't see barcode input on.
            Ui.Run(Sub() Main.chbUseBarcode.Checked = False)
        End Try
    End Sub
End Class
