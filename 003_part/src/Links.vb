''' <summary>
''' Holds the fixed web addresses and texts that the about window shows and opens; as public module
''' fields they can be reassigned from anywhere.
''' </summary>
Friend Module Links

    Public _homePageUrl As String = "http://www.servicetools.example/"
    Public _faqUrl As String = "http://www.servicetools.example/FAQ.aspx#FAQ_QuestionOne"
    Public _projectUrl As String = "http://www.servicetools.example/" 'Website of the software
    Public _copyrightText As String = ""
    Public _contactAddress As String = "http://www.servicetools.example/Contact.aspx?Value=SerialQ"
    Public _emptyText As String = String.Empty

End Module
