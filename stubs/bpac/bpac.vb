' Stand-in for the label printer SDK b-PAC (COM library bpac, Windows only). It prints to this
' machine's CUPS queues with `lp -o raw`.
' Label file (the path given to Open): a text file (UTF-8), one label object name a line, e.g.
'     barcode
'     serial
' A printed label is that file's objects in order, one "name=text" a line, e.g. "barcode=S123".
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.IO
Imports System.Text

Public Enum PrintOptionConstants
    bpoDefault = 0
End Enum

Public Class LabelObject
    Public Property Text As String = ""
End Class

Public Class Document
    Private objectNames As New List(Of String)
    Private objects As New Dictionary(Of String, LabelObject)
    Private printerName As String
    Private jobName As String
    Private job As StringBuilder

    ' Reads the label's object names; False when the file can't be read.
    Public Function Open(ByVal labelFile As String) As Boolean
        Try
            For Each line As String In File.ReadAllLines(labelFile)
                If line.Trim() <> "" AndAlso Not objects.ContainsKey(line.Trim()) Then
                    objectNames.Add(line.Trim())
                    objects.Add(line.Trim(), New LabelObject())
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ' False when the spooler has no such queue.
    Public Function SetPrinter(ByVal printer As String, ByVal fastMode As Boolean) As Boolean
        If Spool("lpstat", "-p " & printer, "") Then
            printerName = printer
            Return True
        End If
        Return False
    End Function

    ' Nothing for a name the label does not have.
    Public Function GetObject(ByVal name As String) As LabelObject
        If objects.ContainsKey(name) Then
            Return objects(name)
        End If
        Return Nothing
    End Function

    Public Function StartPrint(ByVal docName As String, ByVal options As PrintOptionConstants) As Boolean
        jobName = docName
        job = New StringBuilder()
        Return True
    End Function

    ' Adds copies of the label, with its objects' current texts, to the job.
    Public Function PrintOut(ByVal copies As Integer, ByVal options As PrintOptionConstants) As Boolean
        For i = 1 To copies
            For Each name As String In objectNames
                job.Append(name & "=" & objects(name).Text & vbLf)
            Next
        Next
        Return True
    End Function

    ' Sends the job to the printer as one raw print job; True when lp accepted it.
    Public Function EndPrint() As Boolean
        Dim title As String = ""
        If jobName <> "" Then title = " -t """ & jobName & """"
        Dim sent As Boolean = Spool("lp", "-d " & printerName & " -o raw" & title, job.ToString())
        job = Nothing
        Return sent
    End Function

    Public Sub Close()
        objectNames.Clear()
        objects.Clear()
        printerName = Nothing
    End Sub

    ' Runs a CUPS command with text on its standard input; True when it exits 0.
    Private Function Spool(ByVal command As String, ByVal args As String, ByVal input As String) As Boolean
        Dim psi As New ProcessStartInfo(command, args)
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        psi.RedirectStandardOutput = True
        Using p As Process = Process.Start(psi)
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(input)
            p.StandardInput.BaseStream.Write(bytes, 0, bytes.Length)
            p.StandardInput.Close()
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return p.ExitCode = 0
        End Using
    End Function
End Class
