''' <summary>
''' The author and addresses the About window shows and opens: the company name, and the example
''' address the About window's designer holds (UpdateUrl without its scheme, which the link adds).
''' </summary>
Friend Module AppGlobals

    Friend ReadOnly mp_author As String = AppInfo.GetCompany()
    Friend ReadOnly UpdateUrl As String = "www.product-home.example"
    Friend ReadOnly mp_homepage As String = "http://" & UpdateUrl

End Module
