' Runs one ping to a host through cmd.exe and returns the text after the first colon of the third
' output line containing "time". An address holding anything besides letters, digits, dots, colons
' and hyphens is rejected with an empty string before any process starts. Output is read line by
' line from redirected standard output, and any exception or fewer than three matching lines also
' give an empty string.
Imports System.IO
Imports System.Text.RegularExpressions

Public NotInheritable Class ProcessHelper

    Public Shared Function RunCommandAndReadField(ByVal ServerAdress As String) As String

        If ServerAdress IsNot Nothing AndAlso Not Regex.IsMatch(ServerAdress, "^[A-Za-z0-9.:-]*$") Then
            Return String.Empty
        End If

        Try

            ' Disposing the process at End Using also closes its output reader, on every exit.
            Using SerialDataProcess As New Process()
                SerialDataProcess.StartInfo.UseShellExecute = False
                SerialDataProcess.StartInfo.RedirectStandardOutput = True
                SerialDataProcess.StartInfo.CreateNoWindow = True
                SerialDataProcess.StartInfo.FileName = "cmd.exe"
                SerialDataProcess.StartInfo.Arguments = "/c ping " & ServerAdress & " -n 1"
                SerialDataProcess.Start()
                Dim SerialDataReader As StreamReader = SerialDataProcess.StandardOutput
                Dim SerialDataLine As String
                Dim SerialDataReady As Byte = 0
                Do While SerialDataReader.EndOfStream = False
                    SerialDataLine = SerialDataReader.ReadLine
                    If SerialDataLine.ToLower.Contains("time") Then
                        SerialDataReady += 1
                        If SerialDataReady = 3 Then
                            ' Element 1 is the text between the first and second colons; a line
                            ' without a colon makes this index throw, which the Catch turns into
                            ' an empty string.
                            Dim SerialDataFinalResult() As String = SerialDataLine.Split(":")
                            Return SerialDataFinalResult(1)
                        End If
                    End If
                Loop
                SerialDataReader.Close()
                SerialDataProcess.Close()
            End Using
        Catch
        End Try

        Return String.Empty

    End Function

End Class
