''' <summary>
''' Stand-in for the seed of the hidden string table's key: it computes no key.
''' </summary>
Friend Module AssemblyGuard

    Friend Function ComputeSeed() As Long
        Return 0
    End Function

End Module
