''' <summary>
''' Shows the About window, filled in from the constructor after InitializeComponent so the
''' designer's controls exist before their text is set. The icon, a name, version and build line,
''' the XML text or a fallback, and two link labels come from shared app values. Each link opens its
''' address through the shell and ignores any launch failure.
''' </summary>
Public NotInheritable Class AboutForm

#Region " Constructor "

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        InitializeUIElements()

    End Sub

#End Region

    Private Sub InitializeUIElements()
        Me.Text = "Version Upgrade"
        Icon = AppResources.MainIcon
        ' The name, version and build are joined with looked-up text pieces between them.
        Me.Label2.Text = AppInfo.AppName & ResourceStrings.LookupString(892939007) & AppInfo.AppVer & ResourceStrings.LookupString(892938994) & AppInfo.AppBuild & ResourceStrings.LookupString(892938986)
        image_rVertion.Image = AppResources.MainIcon.ToBitmap
        If XmlData.XmlExists Then
            rvert_xml.Text = XmlData.XmlText
        Else
            rvert_xml.Text = "No  XML Files"
        End If
        ' SelectAll first makes SelectionAlignment center every paragraph, and DeselectAll then
        ' clears the highlight.
        rvert_xml.SelectAll()
        rvert_xml.SelectionAlignment = HorizontalAlignment.Center
        rvert_xml.Refresh()
        rvert_xml.DeselectAll()
        AuthorLink.Text = AppGlobals.mp_author
        HomepageLink.Text = AppGlobals.UpdateUrl
        ' Focus goes to Close, so Enter closes the form.
        btnClose.Select()

    End Sub

#Region " Events "

    Private Sub AboutForm_Load(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    'Close 
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub AuthorLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Process.Start(AppGlobals.mp_homepage)
        Catch

        End Try
    End Sub
    Private Sub HomepageLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Process.Start("http://" & AppGlobals.UpdateUrl)
        Catch

        End Try
    End Sub

#End Region
End Class
