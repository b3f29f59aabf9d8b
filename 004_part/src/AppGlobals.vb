''' <summary>
''' The author and addresses the About window shows and opens. No address is known here, so the
''' links are empty and a click on them does nothing.
''' </summary>
Friend Module AppGlobals

    Friend ReadOnly mp_author As String = AppInfo.GetCompany()
    Friend ReadOnly mp_homepage As String = String.Empty
    Friend ReadOnly UpdateUrl As String = String.Empty

End Module
