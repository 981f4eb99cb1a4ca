' Scale stand-in: plays the packing station's serial scale (CAS or QW) for weightForm.
' It writes the frames of the weights given to it to a serial device, normally the
' /tmp/scale-in end of the socat pty pair that scripts/scale.sh starts; the program
' opens the other end, /dev/ttyUSB7. Run it through scripts/scale.sh, which also sets the
' MONO_CONFIG that Mono's SerialPort needs to open a pty:
'   mono ScaleStub.exe DEVICE WEIGHT|- [CAS|QW] [COUNT] [INTERVAL_MS]
' WEIGHT is in grams; "-" reads one weight per line from standard input.
' Each weight is sent COUNT times (default 10) every INTERVAL_MS (default 200).
' Frames, CR LF ended (the formats weightForm.vb reads):
'   CAS  ST,GS,+ 1234.0 g   (ST stable, US unstable: the first frame of a new weight)
'   QW   W:+01234.0g
Imports System.IO.Ports

Module ScaleStub
    Sub Main(args As String())
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: ScaleStub DEVICE WEIGHT|- [CAS|QW] [COUNT] [INTERVAL_MS]")
            Environment.Exit(2)
        End If
        Dim scaleType As String = If(args.Length > 2, args(2).ToUpper(), "CAS")
        Dim count As Integer = If(args.Length > 3, CInt(args(3)), 10)
        Dim interval As Integer = If(args.Length > 4, CInt(args(4)), 200)

        Dim port As New SerialPort(args(0), If(scaleType = "QW", 4800, 9600), Parity.None, 8, StopBits.One)
        port.Encoding = System.Text.Encoding.ASCII
        port.NewLine = vbCrLf
        port.Open()
        If args(1) = "-" Then
            Dim line As String = Console.ReadLine()
            Do While line IsNot Nothing
                If line.Trim() <> "" Then sendWeight(port, CInt(line.Trim()), scaleType, count, interval)
                line = Console.ReadLine()
            Loop
        Else
            sendWeight(port, CInt(args(1)), scaleType, count, interval)
        End If
        port.Close()
    End Sub

    Sub sendWeight(port As SerialPort, weight As Integer, scaleType As String, count As Integer, interval As Integer)
        Dim sign As String = If(weight < 0, "-", "+")
        For i = 1 To count
            If scaleType = "QW" Then
                port.WriteLine("W:" & sign & Math.Abs(weight).ToString("00000.0", Globalization.CultureInfo.InvariantCulture) & "g")
            Else
                port.WriteLine(If(i = 1, "US", "ST") & ",GS," & sign & Math.Abs(weight).ToString("0.0", Globalization.CultureInfo.InvariantCulture).PadLeft(7) & " g")
            End If
            Threading.Thread.Sleep(interval)
        Next
    End Sub
End Module
