''' <summary>
''' Shown by btnMore after loadLocalFile has read today's totals. Lists the count columns named
''' by the header line of this month's PackingCount file beside those totals: the first 17
''' columns after TestDate are prodComCount, the next 89 comComCount (the order saveLocalCount
''' writes them in). A header column past those has no total and is listed with none.
''' </summary>
Public Class countForm

    Private Sub countForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        dgvCount.Rows.Clear()

        Dim fileName As String = System.AppDomain.CurrentDomain.BaseDirectory & "\PackingCount\" & CStr(Year(Now)) & "_" & Format(Now, "MM") & ".csv"
        If Not System.IO.File.Exists(fileName) Then Exit Sub
        Dim title As String()
        Using reader As New System.IO.StreamReader(fileName)
            title = Split(reader.ReadLine(), ",")
        End Using
        If title(0) <> "TestDate" Then Exit Sub

        For i = 1 To title.Length - 1
            Dim cnt As Integer = i - 1
            If cnt < prodComCount.Length Then
                dgvCount.Rows.Add(title(i), prodComCount(cnt))
            ElseIf cnt < prodComCount.Length + comComCount.Length Then
                dgvCount.Rows.Add(title(i), comComCount(cnt - prodComCount.Length))
            Else
                dgvCount.Rows.Add(title(i), "")
            End If
        Next
    End Sub
End Class
