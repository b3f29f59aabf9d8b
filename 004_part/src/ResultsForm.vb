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

#End Region

End Class
