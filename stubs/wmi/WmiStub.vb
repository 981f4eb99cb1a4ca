' Stand-in for WMI's System.Management (Windows only; Mono's copy only throws). It answers
' "SELECT * FROM Win32_Printer" in namespace root\cimv2 from this machine's CUPS spooler:
' one ManagementObject per queue with Name and WorkOffline (True when the queue does not accept
' jobs or is disabled), read from `lpstat -p` and `lpstat -a`.
Imports System.Collections.Generic
Imports System.Diagnostics

Module Lpstat
    ' Runs lpstat with the given arguments (English messages) and returns its output lines.
    Function Run(ByVal args As String) As String()
        Dim psi As New ProcessStartInfo("lpstat", args)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.EnvironmentVariables("LC_ALL") = "C"
        Using p As Process = Process.Start(psi)
            Dim output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output.Split(New Char() {ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function
End Module

Public Class ManagementScope
    Private path As String

    Public Sub New(ByVal path As String)
        Me.path = path
    End Sub

    ' Fails like WMI for a namespace other than root\cimv2, or when the spooler is not running.
    Public Sub Connect()
        If Not path.ToLower().TrimStart("\"c).EndsWith("root\cimv2") Then
            Throw New Exception("Invalid namespace: " & path)
        End If
        Dim state As String() = Run("-r")
        If state.Length = 0 OrElse Not state(0).Contains("is running") Then
            Throw New Exception("The CUPS scheduler is not running.")
        End If
    End Sub
End Class

Public Class ManagementObjectSearcher
    Private query As String

    Public Sub New(ByVal query As String)
        Me.query = query
    End Sub

    Public Function [Get]() As List(Of ManagementObject)
        If Not query.Trim().ToLower().Equals("select * from win32_printer") Then
            Throw New Exception("Invalid query: " & query)
        End If
        ' Queues not accepting jobs: "NAME not accepting requests since ...".
        Dim rejecting As New List(Of String)
        For Each line As String In Run("-a")
            If line.Contains(" not accepting requests") Then
                rejecting.Add(line.Split(" "c)(0))
            End If
        Next
        ' One "printer NAME is idle.  enabled since ..." or "printer NAME disabled since ..." a queue.
        Dim printers As New List(Of ManagementObject)
        For Each line As String In Run("-p")
            If line.StartsWith("printer ") Then
                Dim words As String() = line.Split(" "c)
                Dim printer As New ManagementObject()
                printer.Properties("Name") = words(1)
                printer.Properties("WorkOffline") = words(2) = "disabled" OrElse rejecting.Contains(words(1))
                printers.Add(printer)
            End If
        Next
        Return printers
    End Function
End Class

Public Class ManagementObject
    Friend Properties As New Dictionary(Of String, Object)

    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            Return Properties(propertyName)
        End Get
    End Property
End Class
