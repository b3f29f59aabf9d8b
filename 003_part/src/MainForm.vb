Public NotInheritable Class MainForm

#Region "Fields"

    Private DataLoader As ListDataLoader

#End Region

    Public Sub New()
        InitializeComponent()
        InitializeForm()
    End Sub

    ''' <summary>
    ''' Finishes the window as the other forms' InitializeForm does, and joins the bar-code button
    ''' to the check-list window and the copyright picture to the about window.
    ''' </summary>
    Private Sub InitializeForm()
        Me.Text = ""
        Icon = Resources2.GetMainIcon()
        CopyRight.Image = Resources2.GetMainIcon().ToBitmap()
        AddHandler be_BarCode.Click, AddressOf be_BarCode_Click
        AddHandler CopyRight.Click, AddressOf CopyRight_Click
    End Sub

    Private Sub be_BarCode_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using Form As New CheckListForm()
            Form.ShowDialog(Me)
        End Using
    End Sub

    Private Sub CopyRight_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using Form As New AboutForm()
            Form.ShowDialog(Me)
        End Using
    End Sub

End Class
