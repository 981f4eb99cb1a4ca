Imports System.Diagnostics

''' <summary>The printer setup and the Zebra and Brother labels of a packing, on this machine's CUPS queues.</summary>
Public Class PrintTests
    Implements IDisposable
    Private Const Zebra As String = "ZDesigner_ZD421"
    Private Const Brother As String = "Brother_QL_820NWB"
    ''' <summary>
    ''' PrintConfig.ini holds "^"-separated printer settings.
    ''' </summary>
    Private ReadOnly config As String = IO.Path.Combine(BaseDir, "Config", "PrintConfig.ini")
    ''' <summary>
    ''' The file's text from the constructor, written back in Dispose.
    ''' </summary>
    Private ReadOnly saved As String

    Public Sub New()
        Db.Reset()
        ' ItemCount 2, so each pack below scans two serials.
        Db.Exec("INSERT INTO telranorTesterDB.telranorPackEvent (EventName,ItemCode,ItemCount,LimitCount) VALUES ('EV1','ITEM-F1',2,5)")
        Ui.Mode1()
        saved = IO.File.ReadAllText(config)
    End Sub

    'the print settings back, label printing off and the queues as scripts/printers.sh made them
    Public Sub Dispose() Implements IDisposable.Dispose
        ' If the options screen is open (pnMain hidden), it is closed first so the settings below
        ' apply normally.
        If Not Main.pnMain.Visible Then Ui.Run(Sub() Main.btnOption.PerformClick())
        IO.File.WriteAllText(config, saved)
        Ui.Options(Sub()
                       Main.ckbPrinter.Checked = False
                       Main.rdbNew.PerformClick()
                   End Sub)
        ' The results are not checked, so these also run when the test did not add the queue or
        ' disable it.
        cups("lpadmin", "-x Office_Laser")
        cups("cupsenable", Brother)
    End Sub

    Private Shared Function cups(command As String, args As String) As String
        ' Runs the command without a shell and returns only its standard output once it exits.
        Using p As Process = Process.Start(New ProcessStartInfo(command, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function

    'the ids of the queue's jobs ("QUEUE-ID user size date" lines)
    Private Shared Function jobIds(queue As String) As Integer()
        ' Each line starts with "QUEUE-ID". Substring drops the queue name and dash, so
        ' "Brother_QL_820NWB-42 …" gives 42. "-W all" also lists completed jobs.
        Return cups("lpstat", "-W all -o " & queue).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) CInt(l.Split(" "c)(0).Substring(queue.Length + 1))).ToArray()
    End Function

    'the data of the jobs sent since, in order (CUPS keeps each job's file in its spool)
    Private Shared Function newLabels(queue As String, before As Integer()) As String()
        ' Job ids not in before, ascending. Each is read from the spool file d plus the five-digit
        ' id, e.g. job 42 gives d00042-001.
        Return jobIds(queue).Except(before).OrderBy(Function(i) i).Select(Function(i) IO.File.ReadAllText("/var/spool/cups/d" & i.ToString("00000") & "-001")).ToArray()
    End Function

    'selects the printer list's row and double-clicks it
    Private Shared Sub pick(row As Integer)
        Ui.Run(Sub()
                   ' Clears the old selection so only this row is selected, then raises the
                   ' double-click on column 1 of the row.
                   Main.dgvPrint.ClearSelection()
                   Main.dgvPrint.Rows(row).Selected = True
                   Ui.Raise(Main.dgvPrint, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, row))
               End Sub)
    End Sub

    'label printing on with this printer, typed in the options screen
    Private Shared Sub printer(name As String, Optional label As String = "")
        ' The field values match the label file the Brother test writes. The layout without a slip
        ' then lets pack choose EV1.
        Ui.Options(Sub()
                       Main.ckbPrinter.Checked = True
                       Main.txbPrintName.Text = name
                       Main.txblabelAd.Text = label
                       Main.txbBarValue.Text = "barcode"
                       Main.txbtxtValue.Text = "serial"
                       Main.txblaBro.Text = "brother"
                       Main.txblaZeb.Text = "zdesigner"
                       Main.rdbNew.PerformClick()
                   End Sub)
        Ui.Layout(slip:=False)
    End Sub

    'packs EV1 with these serials and registers it
    Private Shared Sub pack(ParamArray serials() As String)
        Ui.Run(Sub()
                   ' Clearing first makes choosing EV1 a real change, even when it is already
                   ' selected.
                   Main.cboPacking.SelectedIndex = -1
                   Main.cboPacking.SelectedItem = "EV1"
               End Sub)
        For Each serial In serials
            ' Each serial gets its cart row just before it is scanned.
            Db.Cart(serial, 6000)
            Ui.Expect("확인 완료", Ui.Scan(serial))
        Next
        Ui.Run(Sub() Main.btnStart.PerformClick())
    End Sub

    <Fact>
    Public Sub ListsThePrintersPicksALabelPrinterAndSavesIt()
        ' Adds a third queue, which the list must show and picking must refuse as not a label
        ' printer.
        cups("lpadmin", "-p Office_Laser -E -v file:///dev/null -P /etc/cups/label-raw.ppd")
        Ui.Run(Sub() Main.btnOption.PerformClick())
        Ui.Run(Sub() Main.btnPrint.PerformClick())
        Dim names As List(Of String) = Main.dgvPrint.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToList()
        ' Lists every CUPS queue, in this order.
        Assert.Equal({Brother, "Office_Laser", Zebra}, names)

        pick(names.IndexOf(Zebra))
        ' Picking a non-label printer gives a message and keeps the Zebra name.
        pick(names.IndexOf("Office_Laser"))
        Assert.Contains("라벨 프린터가 아닙니다.", String.Join(" / ", Messages))
        Assert.Equal(Zebra, Main.txbPrintName.Text)

        Dim fields = {Main.txblabelAd, Main.txbBarValue, Main.txbtxtValue, Main.txblaBro, Main.txblaZeb}
        Ui.Run(Sub()
                   For i As Integer = 0 To 4
                       fields(i).Text = {"a.lbx", "barcode", "serial", "brother", "zdesigner"}(i)
                   Next
                   Main.rdbPaper30.Checked = True
                   Main.btnPrintSave.PerformClick()
               End Sub)
        ' Name, label file, barcode, text and the two label names, then 1 because rdbPaper30 is
        ' checked.
        Assert.Equal(Zebra & "^a.lbx^barcode^serial^brother^zdesigner^1", IO.File.ReadAllText(config))

        'typed over without saving: leaving reloads the file, and so does entering again
        Ui.Run(Sub()
                   Main.txbPrintName.Text = ""
                   Main.txblaZeb.Text = ""
                   Main.btnOption.PerformClick()
                   ' Two clicks leave and then re-enter the options screen.
                   Main.btnOption.PerformClick()
               End Sub)
        Assert.Equal({Zebra, "zdesigner"}, {Main.txbPrintName.Text, Main.txblaZeb.Text})
        ' The paper choice is reloaded from the file too.
        Assert.True(Main.rdbPaper30.Checked)
    End Sub

    <Fact>
    Public Sub PrintsAZebraLabelForEachSerialOfThePacking()
        printer(Zebra)
        ' Snapshot of existing jobs, so only this pack's labels are counted.
        Dim before As Integer() = jobIds(Zebra)
        pack("110013000001", "110013000002")
        Ui.Expect("등록완료", Main.txbResult.Text)
        Dim labels As String() = newLabels(Zebra, before)
        Assert.Equal(2, labels.Length)
        ' Labels come in job order, one per serial, each with the serial in a ^FD field.
        Assert.Contains("^FD110013000001", labels(0))
        Assert.Contains("^FD110013000002", labels(1))
    End Sub

    <Fact>
    Public Sub BrotherLabelsCarryTheSerialAndAnOfflinePrinterIsRefused()
        Dim label As String = IO.Path.Combine(BaseDir, "Config", "serial.lbx")
        ' The label file lists the two field names. Each job is expected to hold name=value lines
        ' for them.
        IO.File.WriteAllText(label, "barcode" & vbLf & "serial" & vbLf)
        printer(Brother, label)
        Dim before As Integer() = jobIds(Brother)
        pack("110013000003", "110013000004")
        Ui.Expect("등록완료", Main.txbResult.Text)
        Assert.Equal({"barcode=110013000003" & vbLf & "serial=110013000003" & vbLf, "barcode=110013000004" & vbLf & "serial=110013000004" & vbLf}, newLabels(Brother, before))

        ' With the queue disabled, registration ends in a save failure, reports a missing printer
        ' and sends no job.
        cups("cupsdisable", Brother)
        before = jobIds(Brother)
        pack("110013000005", "110013000006")
        Ui.Expect("저장실패", Main.txbResult.Text)
        Assert.Contains("프린터가 존재하지 않습니다", String.Join(" / ", Messages))
        Assert.Empty(newLabels(Brother, before))

        cups("cupsenable", Brother)
        pack("110013000007", "110013000008")
        Ui.Expect("등록완료", Main.txbResult.Text)
        ' before is still the snapshot taken while disabled. Since that pack sent nothing, the two
        ' jobs come from the last pack.
        Assert.Equal(2, newLabels(Brother, before).Length)
    End Sub
End Class
