''' <summary>The program's start (mainForm's Load).</summary>
Public Class StartTests
    <Fact>
    Public Sub StartReadsTheSettingsThePackingEventsAndTodaysTotals()
        Db.Reset()
        'EV-X's item is in neither item table, so the join leaves it out
        Db.Exec("INSERT INTO telranorTesterDB.telranorPackEvent (EventName,ItemCode,ItemCount,LimitCount) " &
                "VALUES ('EV-A','ITEM-F1',1,5),('EV-A','ITEM-GEL',1,5),('EV-B','ITEM-E1',2,5),('EV-X','NO-ITEM',1,5)")
        ' Today's row holds 7 in its first count column and 0 in the other 105, matching the
        ' header's 106 columns, so txbCount is expected to show 7.
        Dim totals As String = Format(Now, "yyyy-MM-dd") & ",7" & String.Concat(Enumerable.Repeat(",0", 105))
        IO.Directory.CreateDirectory(IO.Path.Combine(BaseDir, "PackingCount"))
        IO.File.WriteAllText(IO.Path.Combine(BaseDir, "PackingCount", Format(Now, "yyyy_MM") & ".csv"),
                             "TestDate" & String.Concat(Enumerable.Repeat(",Packing_Count", 106)) & vbCrLf & totals & vbCrLf, Text.Encoding.UTF8)

        Ui.Start()
        ' The form already loaded in Start, so OnLoad is raised again on the UI thread to read the
        ' data inserted above.
        Ui.Run(Sub() Ui.Raise(Main, "OnLoad"))

        ' EV-A has two rows but is expected once.
        Assert.Equal({"EV-A", "EV-B"}, Main.cboPacking.Items.Cast(Of String)())
        ' "01" is the PC number field that Ui.Start writes to DivideConfig.ini.
        Assert.Equal("01", Main.txbPCNum.Text)
        Assert.Equal("7", Main.txbCount.Text)
    End Sub
End Class
