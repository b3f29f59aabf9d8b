Imports System.IO

''' <summary>
''' The program's XML file beside it (same name, extension .xml), shown in the About window.
''' </summary>
Friend Module XmlData

    Friend ReadOnly Property XmlExists() As Boolean
        Get
            Return File.Exists(XmlPath())
        End Get
    End Property

    Friend ReadOnly Property XmlText() As String
        Get
            Return File.ReadAllText(XmlPath())
        End Get
    End Property

    Private Function XmlPath() As String
        Return Path.ChangeExtension(Application.ExecutablePath, ".xml")
    End Function

End Module
