Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Security.Permissions

Public NotInheritable Class ResultsForm

#Region " Variables "

    ''' <summary>
    ''' Shared, so all ResultsForm instances see the same MainForm reference.
    ''' </summary>
    Public Shared _resultsContext As MainForm

#End Region

#Region " Methods "

#Region " Constructor "

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        InitializeEvents()

    End Sub

#End Region

    Private Sub InitializeEvents()
        AddHandler Me.Load, AddressOf ListFolders
        AddHandler SelAllBttn.Click, Sub() CheckAll(True)
        AddHandler UnSelBttn.Click, Sub() CheckAll(False)
    End Sub

    ''' <summary>
    ''' One row per listed program whose install folder exists: name, size of the files in it and
    ''' below, folder; the status line gives the count and the total.
    ''' </summary>
    Private Sub ListFolders(ByVal sender As Object, ByVal e As EventArgs)
        Me.Text = AppInfo.GetTitle()
        Dim totalBytes As Long = 0
        For Each program As ListViewItem In _resultsContext.ItemList.Items
            Dim folder As String = program.SubItems(6).Text
            If folder.Length = 0 OrElse Not IO.Directory.Exists(folder) Then Continue For
            Dim folderBytes As Long = 0
            Try
                For Each fileName As String In IO.Directory.GetFiles(folder, "*", IO.SearchOption.AllDirectories)
                    folderBytes += New IO.FileInfo(fileName).Length
                Next
            Catch
            End Try
            totalBytes += folderBytes
            Dim row As ListViewItem = DirList.Items.Add(program.Text)
            row.SubItems.Add((folderBytes \ 1024).ToString("N0"))
            row.SubItems.Add(folder)
        Next
        FolderStatus.Text = DirList.Items.Count & " / " & (totalBytes \ 1024).ToString("N0") & " KB"
    End Sub

    Private Sub CheckAll(ByVal value As Boolean)
        For Each row As ListViewItem In DirList.Items
            row.Checked = value
        Next
    End Sub

#End Region

End Class
