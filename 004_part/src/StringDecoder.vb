''' <summary>
''' Stand-in for the decoder of the hidden string table: it computes no key and decodes nothing.
''' The table itself is not shipped, so ResourceStrings.LookupString never reaches this.
''' </summary>
Friend Module StringDecoder

    Friend Function Decode(ByVal prefix As Byte(), ByVal data As Byte()) As Byte()
        Return data
    End Function

End Module
