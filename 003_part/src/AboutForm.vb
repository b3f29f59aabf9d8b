''' <summary>
''' Fills the about window once, right after the designer controls exist. It sets the icon, a
''' heading built from the entry assembly's version data, the serial text and two link labels whose
''' clicks open addresses from Links. The serial box shows AppConfig.kf only when AppConfig.aw
''' returns true, and the OK button closes the window.
''' </summary>
Public NotInheritable Class AboutForm

    Public Sub New()
        InitializeComponent()
        InitializeForm()
    End Sub

    Private Sub InitializeForm()

        Me.Text = ""
        Icon = Resources2.GetMainIcon()
        SerialNumberHead.Text = VersionInfo.GetCompany() & "" & VersionInfo.GetProduct() & " " & VersionInfo.GetVersion() & ""
        SerialNumberPicture.Image = Resources2.GetMainIcon().ToBitmap()

        If AppConfig.aw() Then
            SerialNumberValue.Text = AppConfig.kf()
        Else
            SerialNumberValue.Text = ""
        End If

        ' SelectionAlignment applies only to selected text, so all of it is selected first,
        ' centred, then deselected so the box shows no highlight.
        SerialNumberValue.SelectAll()
        SerialNumberValue.SelectionAlignment = HorizontalAlignment.Center
        SerialNumberValue.Refresh()
        SerialNumberValue.DeselectAll()

        SerialNumberLink.Text = Links._copyrightText
        CreditLink.Text = Links._contactAddress

        AppSerialOkay.Select()

    End Sub

    Private Sub AboutForm_Load(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub AppSerialOkay_Click(ByVal sender As Object, ByVal e As EventArgs)
        Close()
    End Sub

    Private Sub SerialNumberLink_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        ' A failure to start the browser is swallowed, so the window stays open and unchanged.
        Try
            Process.Start(Links._projectUrl)
        Catch
        End Try
    End Sub

    Private Sub CreditLink_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        Try
            Process.Start("" & Links._contactAddress)
        Catch
        End Try
    End Sub

End Class
