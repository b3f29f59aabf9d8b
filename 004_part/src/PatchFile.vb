Imports IniParser
Imports IniParser.Model

''' <summary>
''' Reads and writes the keys of one section of an .ini file.
''' </summary>
Friend Module PatchFile

    ''' <summary>
    ''' The names of the section's keys, separated by null characters; empty when there is none.
    ''' </summary>
    Friend Function readRegKeys(ByVal fileName As String, ByVal section As String) As String
        Dim keys As KeyDataCollection = ReadIni(fileName).Sections(section)
        If keys Is Nothing Then Return String.Empty
        Dim names As New List(Of String)
        For Each entry As KeyData In keys
            names.Add(entry.KeyName)
        Next
        Return String.Join(ControlChars.NullChar, names.ToArray())
    End Function

    ''' <summary>
    ''' The value of the key in the section; empty when either is missing.
    ''' </summary>
    Friend Function readRegValues(ByVal fileName As String, ByVal section As String, ByVal keyName As String) As String
        Dim keys As KeyDataCollection = ReadIni(fileName).Sections(section)
        If keys Is Nothing OrElse Not keys.ContainsKey(keyName) Then Return String.Empty
        Return keys(keyName)
    End Function

    ''' <summary>
    ''' Writes the key's value into the section (both created when missing).
    ''' </summary>
    Friend Sub addRegValue(ByVal fileName As String, ByVal section As String, ByVal keyName As String, ByVal value As String)
        Dim data As IniData = ReadIni(fileName)
        If Not data.Sections.ContainsSection(section) Then data.Sections.AddSection(section)
        data.Sections(section)(keyName) = value
        CreateParser().WriteFile(fileName, data, System.Text.Encoding.Default)
    End Sub

    Private Function ReadIni(ByVal fileName As String) As IniData
        Return CreateParser().ReadFile(fileName, System.Text.Encoding.Default)
    End Function

    Private Function CreateParser() As FileIniDataParser
        Dim parser As New FileIniDataParser()
        parser.Parser.Configuration.AllowDuplicateKeys = True
        parser.Parser.Configuration.AllowDuplicateSections = True
        parser.Parser.Configuration.SkipInvalidLines = True
        parser.Parser.Configuration.AssigmentSpacer = String.Empty
        Return parser
    End Function

End Module
