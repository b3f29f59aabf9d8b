Imports System.IO

''' <summary>
''' Fills the check-list window's lists with files, one row of six cells each: name, size,
''' value (file version), folder, CRC-32, and a hidden copy of the size that restores column 1.
''' </summary>
Public NotInheritable Class ListDataLoader

    ''' <summary>
    ''' The first list gets the program's own folder, the second the working folder.
    ''' </summary>
    Public Sub LoadLists(ByVal first As ListView, ByVal second As ListView)
        LoadFolder(first, AppDomain.CurrentDomain.BaseDirectory)
        LoadFolder(second, Environment.CurrentDirectory)
    End Sub

    Private Shared Sub LoadFolder(ByVal list As ListView, ByVal folder As String)
        list.BeginUpdate()
        list.Items.Clear()
        For Each entry As FileInfo In New DirectoryInfo(folder).GetFiles()
            Dim size As String = entry.Length.ToString("N0")
            Dim crc As String = String.Empty
            Try
                crc = Force.Crc32.Crc32Algorithm.Compute(File.ReadAllBytes(entry.FullName)).ToString("X8")
            Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            End Try
            Dim value As String = FileVersionInfo.GetVersionInfo(entry.FullName).FileVersion
            list.Items.Add(New ListViewItem(New String() {entry.Name, size, If(value, ""), entry.DirectoryName, crc, size}))
        Next
        list.EndUpdate()
    End Sub

End Class
