Imports System.Windows.Forms

Public NotInheritable Class ItemListForm

#Region " Variables "

    ''' <summary>
    ''' Shared across all ItemListForm instances, like the other forms' context fields.
    ''' </summary>
    Public Shared _dialogContext As MainForm
    Private _registry As StartupRegistry

#End Region

#Region " Constructor "

    Public Sub New()

        ' This call is required by the Windows Form designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitializeUIElements()

    End Sub

#End Region
End Class
