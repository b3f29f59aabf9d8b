''' <summary>
''' Keeps the programs list in line with the registry.
''' </summary>
Friend Module ListRemover

    ''' <summary>
    ''' Removes every program whose registry entry (subitem 4) is gone.
    ''' </summary>
    Friend Sub Refresh_All_Programs_On_Listview(ByVal list As ListView)
        Dim programs As New StartupRegistry
        For index As Integer = list.Items.Count - 1 To 0 Step -1
            If Not programs.ProgramExists(list.Items(index).SubItems(4).Text) Then list.Items.RemoveAt(index)
        Next
    End Sub

End Module
