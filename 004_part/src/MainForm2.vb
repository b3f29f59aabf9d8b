Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.Windows.Forms

Public NotInheritable Class MainForm2

#Region " Variables "

    ''' <summary>
    ''' Shared, so every MainForm2 instance sees the same MainForm reference.
    ''' </summary>
    Public Shared _sharedContext As MainForm

#End Region

#Region " Constructor "

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.InitializeUIElements()
    End Sub

#End Region

    Private Sub InitializeUIElements()
        Me.Text = AppInfo.GetTitle()
    End Sub

End Class
