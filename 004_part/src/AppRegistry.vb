''' <summary>
''' The company and product names under which the program keeps its settings; the same as AppInfo's.
''' </summary>
Friend Module AppRegistry

    Friend ReadOnly Property CompanyName() As String
        Get
            Return AppInfo.GetCompany()
        End Get
    End Property

    Friend ReadOnly Property ProductName() As String
        Get
            Return AppInfo.GetProduct()
        End Get
    End Property

End Module
