''' <summary>
''' One drive letter and the DOS device path that QueryDosDevice returned for it.
''' </summary>
Public NotInheritable Class DriveEntry

    Private ReadOnly driveLetter As String
    Private ReadOnly pi_Device As String

    ' The buffer is the one QueryDosDevice filled: the device path ends at the first NUL.
    Public Sub New(ByVal driveLetter As String, ByVal deviceBuffer As String)
        Me.driveLetter = driveLetter
        Dim nul As Integer = deviceBuffer.IndexOf(ControlChars.NullChar)
        pi_Device = If(nul >= 0, deviceBuffer.Substring(0, nul), deviceBuffer.TrimEnd())
    End Sub

    Public ReadOnly Property Device() As String
        Get
            Return pi_Device
        End Get
    End Property

    ' "C:\dir\file" becomes "\Device\HarddiskVolume1\dir\file"; a path on another drive gives "".
    Public Function ReplaceDosPath(ByVal path As String) As String
        If Not path.StartsWith(driveLetter, StringComparison.OrdinalIgnoreCase) Then Return String.Empty
        Return pi_Device + path.Substring(driveLetter.Length)
    End Function

End Class
