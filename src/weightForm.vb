''' <summary>
''' The scale dialog. openSerial opens cmdSerialPort (CAS and auto, 9600 8N1) or QWSerialPort (QW,
''' 4800 8N1 ASCII). While shown, readTimer reads the open one on the UI thread and shows each
''' reading beside the target mainForm.weightSum and its range, weightSum - txbWeightMinus to
''' weightSum + txbWeightPlus.
''' Frames, one a line ended by CR LF, weights in grams (a decimal part is rounded off):
'''   CAS and auto (cmdSerialPort): "ST,GS,+ 1234.0 g"  ST stable, US unstable; GS gross; the
'''                                 signed value after the second comma, then the unit.
'''   QW (QWSerialPort):            "W:+01234.0g"       the signed value after "W:", then the unit.
''' A reading is steady when the same value comes in 3 frames in a row (CAS: stable frames).
''' Auto (rdbWeightAuto, with weightStart set by weightRun): the dialog closes with
''' DialogResult.OK once a steady reading is in range, leaving it in weightResult. CAS and QW:
''' btnConfirm leaves the last reading in weightResult and the verdict in weightOkNg (True when in
''' range), which weightRun reads. btnCancel leaves weightOkNg False (DialogResult.Cancel).
''' </summary>
Public Class weightForm
    Private Const steadyFrames As Integer = 3
    Private readBuffer As String
    Private lastWeight As Integer
    Private steadyCount As Integer
    Private hasReading As Boolean

    ' The default instance is shown again for every weighing, so each showing starts afresh.
    Private Sub weightForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            mainForm.weightOkNg = False
            readBuffer = ""
            lastWeight = 0
            steadyCount = 0
            hasReading = False
            txbTarget.Text = mainForm.weightSum
            txbRange.Text = weightMin() & " ~ " & weightMax()
            txbWeight.Text = ""
            txbWeight.BackColor = SystemColors.Control
            lbState.Text = "측정 대기"
            ' Frames that came while the dialog was closed are old readings.
            If openPort() IsNot Nothing Then openPort().DiscardInBuffer()
            readTimer.Enabled = True
        Else
            readTimer.Enabled = False
            mainForm.weightStart = False
        End If
    End Sub

    Private Function openPort() As System.IO.Ports.SerialPort
        If QWSerialPort.IsOpen Then Return QWSerialPort
        If cmdSerialPort.IsOpen Then Return cmdSerialPort
        Return Nothing
    End Function

    Private Function weightMin() As Integer
        Return mainForm.weightSum - CInt(Val(mainForm.txbWeightMinus.Text))
    End Function

    Private Function weightMax() As Integer
        Return mainForm.weightSum + CInt(Val(mainForm.txbWeightPlus.Text))
    End Function

    Private Sub readTimer_Tick(sender As Object, e As EventArgs) Handles readTimer.Tick
        Dim port As System.IO.Ports.SerialPort = openPort()
        If port Is Nothing Then Exit Sub
        Try
            ' Under Mono, ReadExisting with nothing received waits for data, so it is only called
            ' when bytes are there.
            If port.BytesToRead = 0 Then Exit Sub
            readBuffer &= port.ReadExisting()
        Catch ex As Exception
            lbState.Text = "통신오류"
            Exit Sub
        End Try
        Do While readBuffer.Contains(vbLf) And readTimer.Enabled
            Dim frame As String = readBuffer.Substring(0, readBuffer.IndexOf(vbLf)).Trim()
            readBuffer = readBuffer.Substring(readBuffer.IndexOf(vbLf) + 1)
            frameRead(frame, port Is QWSerialPort)
        Loop
    End Sub

    Private Sub frameRead(frame As String, qw As Boolean)
        Dim stable As Boolean = True
        Dim value As String
        If qw Then
            If Not frame.StartsWith("W:") Then Exit Sub
            value = frame.Substring(2)
        Else
            Dim parts As String() = frame.Split(","c)
            If parts.Length < 3 Then Exit Sub
            stable = (parts(0) = "ST")
            value = parts(2)
        End If
        ' Val skips the spaces and stops at the unit.
        Dim weight As Integer = CInt(Val(value))

        If Not stable Then
            steadyCount = 0
        ElseIf weight = lastWeight Then
            steadyCount += 1
        Else
            steadyCount = 1
        End If
        lastWeight = weight
        hasReading = True

        Dim inRange As Boolean = weight >= weightMin() And weight <= weightMax()
        txbWeight.Text = weight
        txbWeight.BackColor = If(inRange, Color.Lime, Color.Red)
        lbState.Text = If(steadyCount >= steadyFrames, "안정", "측정중")

        If mainForm.rdbWeightAuto.Checked And mainForm.weightStart And inRange And steadyCount >= steadyFrames Then
            mainForm.weightResult = weight
            mainForm.weightOkNg = True
            readTimer.Enabled = False
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub btnConfirm_Click(sender As Object, e As EventArgs) Handles btnConfirm.Click
        mainForm.weightResult = lastWeight
        mainForm.weightOkNg = hasReading And lastWeight >= weightMin() And lastWeight <= weightMax()
        Me.DialogResult = If(mainForm.weightOkNg, DialogResult.OK, DialogResult.Cancel)
    End Sub
End Class
