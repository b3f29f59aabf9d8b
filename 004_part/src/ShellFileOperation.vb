' Copies, moves, deletes and recycles files through the shell's SHFileOperation. Every call fills
' one shared ShellOperationInfo structure and returns the shell's result code as a Short, where 0
' means success. Copy and move create the target folder first and strip one trailing character
' matching a looked-up separator from both paths. They then append one of two looked-up patterns
' to the source path, chosen by includeAll.
Imports System.IO

Public NotInheritable Class ShellFileOperation

#Region " Variables "

    ''' <summary>
    ''' One structure is shared by every call. Fields a call does not set keep the values of the
    ''' previous call, so a delete still carries the TargetPath of an earlier copy.
    ''' </summary>
    Private Shared _operation As ShellOperationInfo

    Private Declare Function SHFileOperation Lib "shell32.dll" Alias "SHFileOperationA" (ByRef lpFileOp As ShellOperationInfo) As Integer

#End Region

#Region " Methods "

    ''' <summary>
    ''' Function code 2 is FO_COPY. Returns the shell result narrowed to Short.
    ''' </summary>
    Public Shared Function CopyDirectory(ByVal sourcePath As String, ByVal targetPath As String, ByVal showProgress As Boolean, ByVal includeAll As Boolean) As Short
        ' The target folder is created up front, so the shell never needs to ask whether to create
        ' it.
        If Not Directory.Exists(targetPath) Then
            Directory.CreateDirectory(targetPath)
        End If
        Application.DoEvents()
        ' Only one character is removed, so a path ending in two separators keeps one of them.
        If sourcePath.EndsWith(ResourceStrings.LookupString(892937726)) Then
            sourcePath = sourcePath.Remove(sourcePath.Length - 1, 1)
        End If
        If targetPath.EndsWith(ResourceStrings.LookupString(892937726)) Then
            targetPath = targetPath.Remove(targetPath.Length - 1, 1)
        End If
        _operation.Aborted = True
        _operation.[Function] = 2
        If includeAll Then
            _operation.SourcePath = sourcePath & ResourceStrings.LookupString(892938899)
        Else
            _operation.SourcePath = sourcePath & ResourceStrings.LookupString(892938891)
        End If
        _operation.TargetPath = targetPath
        If showProgress Then
            ' 1040 is 0x410, FOF_NOERRORUI plus FOF_NOCONFIRMATION. The other value, 1044, also
            ' adds FOF_SILENT (0x4) to hide the progress window.
            _operation.Flags = 1040
        Else
            _operation.Flags = 1044
        End If
        Return CShort(SHFileOperation(_operation))
    End Function

    ''' <summary>
    ''' path is passed ByRef, so the caller's variable comes back with the looked-up suffix
    ''' appended. Function code 3 is FO_DELETE.
    ''' </summary>
    Public Shared Function DeleteFile(ByRef path As String, ByVal showProgress As Boolean) As Short
        path = path & ResourceStrings.LookupString(892938899)
        _operation.Aborted = True
        _operation.[Function] = 3
        _operation.SourcePath = path
        If showProgress Then
            _operation.Flags = 1104
        Else
            ' These are the same flag values RecycleFile uses.
            _operation.Flags = 1108
        End If
        Return CShort(SHFileOperation(_operation))
    End Function

    ''' <summary>
    ''' Like DeleteFile, it changes the caller's path variable through ByRef.
    ''' </summary>
    Public Shared Function RecycleFile(ByRef path As String, ByVal showProgress As Boolean) As Short
        path = path & ResourceStrings.LookupString(892938899)
        _operation.Aborted = True
        _operation.[Function] = 3
        _operation.SourcePath = path
        ' 1104 and 1108 add FOF_ALLOWUNDO (0x40), which sends the file to the recycle bin.
        If showProgress Then
            _operation.Flags = 1104
        Else
            _operation.Flags = 1108
        End If
        Return CShort(SHFileOperation(_operation))
    End Function

    ''' <summary>
    ''' Runs the same steps as CopyDirectory, except that function code 1 is FO_MOVE.
    ''' </summary>
    Public Shared Function MoveDirectory(ByVal sourcePath As String, ByVal targetPath As String, ByVal showProgress As Boolean, ByVal includeAll As Boolean) As Short
        If Not Directory.Exists(targetPath) Then
            Directory.CreateDirectory(targetPath)
        End If
        Application.DoEvents()
        If sourcePath.EndsWith(ResourceStrings.LookupString(892937726)) Then
            sourcePath = sourcePath.Remove(sourcePath.Length - 1, 1)
        End If
        If targetPath.EndsWith(ResourceStrings.LookupString(892937726)) Then
            targetPath = targetPath.Remove(targetPath.Length - 1, 1)
        End If
        _operation.Aborted = True
        _operation.[Function] = 1
        If includeAll Then
            _operation.SourcePath = sourcePath & ResourceStrings.LookupString(892938899)
        Else
            _operation.SourcePath = sourcePath & ResourceStrings.LookupString(892938891)
        End If
        _operation.TargetPath = targetPath
        If showProgress Then
            _operation.Flags = 1040
        Else
            _operation.Flags = 1044
        End If
        Return CShort(SHFileOperation(_operation))
    End Function

#End Region

#Region " Structures "

    ''' <summary>
    ''' Field order follows the shell's SHFILEOPSTRUCT. Handles are 32-bit Integers, and the string
    ''' fields are marshalled as ANSI for SHFileOperationA.
    ''' </summary>
    Private Structure ShellOperationInfo
        Dim Owner As Integer
        Dim [Function] As Integer
        Dim SourcePath As String
        Dim TargetPath As String
        ''' <summary>
        ''' This field is a Short because the native flags field is 16 bits wide.
        ''' </summary>
        Dim Flags As Short
        ''' <summary>
        ''' This field receives whether any part of the operation was aborted. The methods set it to
        ''' True before each call.
        ''' </summary>
        Dim Aborted As Boolean
        Dim NameMappings As Integer
        Dim ProgressTitle As String
    End Structure

#End Region

End Class
