Imports System.IO

''' <summary>
''' The program's icons and images. The art is not shipped: each is a blank (transparent) placeholder.
''' </summary>
Friend Module AppResources

    ''' <summary>
    ''' Every getter builds a new blank icon or bitmap on each call; the getters differ only in
    ''' size, 32 or 16 pixels.
    ''' </summary>
    Friend Function AppIcon() As Icon
        Return BlankIcon(32)
    End Function
    Friend Function MainIcon() As Icon
        Return BlankIcon(32)
    End Function
    Friend Function CurrentUninstallerIcon() As Icon
        Return BlankIcon(32)
    End Function
    Friend Function UninstallIcon() As Icon
        Return BlankIcon(16)
    End Function
    Friend Function RefreshIcon() As Icon
        Return BlankIcon(16)
    End Function
    Friend Function ExportIcon() As Icon
        Return BlankIcon(16)
    End Function
    Friend Function ImportIcon() As Icon
        Return BlankIcon(16)
    End Function
    Friend Function AboutIcon() As Icon
        Return BlankIcon(16)
    End Function
    Friend Function ExitIcon() As Icon
        Return BlankIcon(16)
    End Function
    Friend Function FileFinderDirectoryIcon() As Icon
        Return BlankIcon(16)
    End Function
    Friend Function FileFinderFileIcon() As Icon
        Return BlankIcon(16)
    End Function
    Friend Function RegistryIcon() As Icon
        Return BlankIcon(16)
    End Function
    Friend Function TaskManagerIcon() As Icon
        Return BlankIcon(16)
    End Function
    Friend Function SmallDefaultImage() As Image
        Return BlankIcon(16).ToBitmap()
    End Function
    Friend Function LargeDefaultImage() As Image
        Return BlankIcon(32).ToBitmap()
    End Function

    ''' <summary>
    ''' A transparent square icon of the given size: one 32-bit image in the .ico layout.
    ''' </summary>
    Private Function BlankIcon(ByVal size As Integer) As Icon
        ' Each mask row holds one bit per pixel, padded to a 4-byte boundary: size 16 gives
        ' (16+31)\32*4 = 4 bytes, and size 32 also gives 4.
        Dim maskRow As Integer = ((size + 31) \ 32) * 4
        ' The image is the 40-byte bitmap header, 4 bytes per pixel and the mask; for size 16 that
        ' is 40 + 1024 + 64 = 1128 bytes.
        Dim imageBytes As Integer = 40 + size * size * 4 + maskRow * size
        Dim stream As New MemoryStream()
        Dim w As New BinaryWriter(stream)
        ' Icon header: reserved 0, type 1 (icon) and one image.
        w.Write(0S) : w.Write(1S) : w.Write(1S)
        w.Write(CByte(size)) : w.Write(CByte(size)) : w.Write(CByte(0)) : w.Write(CByte(0))
        ' The directory entry ends with the image's size and offset; 22 is the 6-byte header plus
        ' this 16-byte entry, which is where the bitmap header starts.
        w.Write(1S) : w.Write(32S) : w.Write(imageBytes) : w.Write(22)
        ' The bitmap height is doubled because the .ico layout counts the colour image and the
        ' mask together.
        w.Write(40) : w.Write(size) : w.Write(size * 2) : w.Write(1S) : w.Write(32S)
        w.Write(0) : w.Write(size * size * 4 + maskRow * size) : w.Write(0) : w.Write(0) : w.Write(0) : w.Write(0)
        ' All-zero bytes give every pixel alpha 0 and a clear mask, so the icon is fully
        ' transparent.
        w.Write(New Byte(size * size * 4 + maskRow * size - 1) {})
        w.Flush()
        ' The stream must be rewound because the Icon constructor reads from its current position.
        stream.Position = 0
        Return New Icon(stream)
    End Function

End Module
