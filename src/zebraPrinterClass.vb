Imports System.Diagnostics
Imports System.Text

' Sends printer language text (ZPL) to a printer of this machine's spooler (CUPS) as a raw job.
Public Class zebraPrinterClass

    ' Runs `lp -d <printer> -o raw` with the text on its standard input. False when the job was
    ' not accepted (no such printer, printer rejecting jobs, lp missing).
    Public Shared Function SendStringToPrinter(ByVal szPrinterName As String, ByVal szString As String) As Boolean
        Try
            Dim psi As New ProcessStartInfo("lp", "-d " & szPrinterName & " -o raw")
            psi.UseShellExecute = False
            psi.RedirectStandardInput = True
            psi.RedirectStandardOutput = True
            Using p As Process = Process.Start(psi)
                Dim bytes As Byte() = Encoding.UTF8.GetBytes(szString)
                p.StandardInput.BaseStream.Write(bytes, 0, bytes.Length)
                p.StandardInput.Close()
                p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                Return p.ExitCode = 0
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
