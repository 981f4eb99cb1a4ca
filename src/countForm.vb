''' <summary>
''' Shown by btnMore after loadLocalFile has read today's totals. Lists prodComCount beside the
''' prodDB member names, then comComCount beside the comDB member names: the slots that countOut,
''' countCommandFunc and viewCountSet use.
''' </summary>
Public Class countForm

    Private Sub countForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        dgvCount.Rows.Clear()
        For i = 0 To prodComCount.Length - 1
            dgvCount.Rows.Add(CType(i, prodDB).ToString(), prodComCount(i))
        Next
        For i = 0 To comComCount.Length - 1
            dgvCount.Rows.Add(CType(i, comDB).ToString(), comComCount(i))
        Next
    End Sub
End Class
