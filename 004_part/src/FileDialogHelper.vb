' Runs an external command on a file chosen in a save or open dialog and reports the outcome on a
' status label and in message boxes. Both dialogs start in the folder last used. GetLastDirectory
' and SaveLastDirectory keep that folder under a per-user registry key built from the company and
' product names, and they swallow any registry error. After a save, the resulting file must exist
' and be larger than 30 MB before it counts as a backup and _backupSaved is set.
Imports System.IO
Imports Microsoft.Win32

Module FileDialogHelper

#Region " Variables "

    ''' <summary>
    ''' Set to True only after a save yields a file over 30 MB. Nothing in this module sets it back
    ''' to False.
    ''' </summary>
    Public _backupSaved As Boolean

#End Region

#Region " Methods "

    ''' <summary>
    ''' Does nothing if the dialog is cancelled. askToOpen chooses between offering to open the new
    ''' file and only showing the success message.
    ''' </summary>
    Public Sub SaveAndVerifyFile(ByVal dialog As SaveFileDialog, ByVal statusLabel As ToolStripStatusLabel, ByVal askToOpen As Boolean)
        With dialog
            ' The default file name puts the current time, in a looked-up format, between fixed
            ' text pieces, so each save proposes a new name.
            .FileName = ResourceStrings.LookupString(892943872) & Format(Now, ResourceStrings.LookupString(892943914)) & ResourceStrings.LookupString(892944093)
            .AddExtension = True
            .DefaultExt = ResourceStrings.LookupString(892944085)
            .Filter = ResourceStrings.LookupString(892944075)
            .InitialDirectory = GetLastDirectory()
            .OverwritePrompt = True
            .Title = ResourceStrings.LookupString(892942106)
            If .ShowDialog() = DialogResult.OK Then
                Dim fileName As String = .FileName
                ' The folder is recorded as soon as the user confirms, before the command runs, so
                ' later dialogs start there even if the command fails.
                SaveLastDirectory(Path.GetDirectoryName(fileName))
                .Dispose()
                statusLabel.Text = ResourceStrings.LookupString(892944111)
                ' DoEvents lets the status label repaint before Shell blocks the UI thread.
                Application.DoEvents()
                Try
                    ' With Wait True and a timeout of -1, Shell blocks until the started process
                    ' exits. The command is looked-up text wrapped around the chosen path.
                    Shell(ResourceStrings.LookupString(892944005) & fileName & ResourceStrings.LookupString(892944048), AppWinStyle.NormalFocus, True, -1)
                    System.Threading.Thread.Sleep(5000)
                    Dim info As New FileInfo(fileName)
                    ' Size in MB: 31,457,280 bytes gives exactly 30 and fails, and any larger file
                    ' passes. A missing file takes the error branch.
                    If info.Exists AndAlso info.Length / 1024 / 1024 > 30 Then
                        _backupSaved = True
                        statusLabel.Text = ResourceStrings.LookupString(892944040)
                        If askToOpen Then
                            If MessageBox.Show(ResourceStrings.LookupString(892928376), ResourceStrings.LookupString(892928468), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk) = DialogResult.Yes Then
                                ' Launches a looked-up program with the file path appended to a
                                ' looked-up argument prefix.
                                Process.Start(ResourceStrings.LookupString(892938395), ResourceStrings.LookupString(892939302) & fileName)
                            End If
                        Else
                            MessageBox.Show(ResourceStrings.LookupString(892944040), ResourceStrings.LookupString(892928468), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        End If
                    Else
                        MessageBox.Show(ResourceStrings.LookupString(892928455), ResourceStrings.LookupString(892928482), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try
            End If
        End With
    End Sub

    ''' <summary>
    ''' Returns True only when the dialog is confirmed and Shell returns without throwing. A
    ''' cancelled dialog or a launch error returns False.
    ''' </summary>
    Public Function OpenAndRunFile(ByVal dialog As OpenFileDialog, ByVal statusLabel As ToolStripStatusLabel) As Boolean
        Dim result As Boolean = False
        With dialog
            .Filter = ResourceStrings.LookupString(892944075)
            .Title = ResourceStrings.LookupString(892928409)
            .InitialDirectory = GetLastDirectory()
            If .ShowDialog() = DialogResult.OK Then
                Dim fileName As String = .FileName
                .Dispose()
                statusLabel.Text = ResourceStrings.LookupString(892928384)
                Application.DoEvents()
                Try
                    Shell(ResourceStrings.LookupString(892928089) & fileName & ResourceStrings.LookupString(892944048), AppWinStyle.NormalFocus, True, -1)
                    MessageBox.Show(ResourceStrings.LookupString(892928064), ResourceStrings.LookupString(892928468), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    statusLabel.Text = ResourceStrings.LookupString(892928064)
                    result = True
                Catch ex As Exception
                    MessageBox.Show(ResourceStrings.LookupString(892928019), ResourceStrings.LookupString(892928046), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                    statusLabel.Text = ResourceStrings.LookupString(892928019)
                    result = False
                End Try
                Return result
            End If
        End With
        Return result
    End Function

    Private Function GetLastDirectory() As String
        Try
            ' If the key is missing, OpenSubKey gives Nothing and GetValue throws. The error is
            ' swallowed and String.Empty is returned, so the dialog opens in its default folder.
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(ResourceStrings.LookupString(892928032) & AppRegistry.CompanyName & ResourceStrings.LookupString(892937726) & AppRegistry.ProductName)
                Return CStr(key.GetValue(ResourceStrings.LookupString(892928208), String.Empty))
            End Using
        Catch ex As Exception
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' CreateSubKey opens the key or creates it, so the first save also creates the settings key.
    ''' Errors are ignored.
    ''' </summary>
    Private Sub SaveLastDirectory(ByVal directoryPath As String)
        Try
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(ResourceStrings.LookupString(892928032) & AppRegistry.CompanyName & ResourceStrings.LookupString(892937726) & AppRegistry.ProductName)
                key.SetValue(ResourceStrings.LookupString(892928208), directoryPath)
            End Using
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Module
