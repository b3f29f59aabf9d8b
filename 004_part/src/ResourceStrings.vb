' LookupString maps an integer id to a string kept in an embedded resource stream, and caches the
' result. The first lookup opens the stream and reads a header. It then derives a key from
' constants, AssemblyGuard.ComputeSeed and the assembly's public key token. Each lookup seeks to a
' position computed from the id and the key, reads a length, a byte block and a flag word, and
' follows redirect records. The bytes are then decoded, optionally masked and unpacked with
' DeflateBytes, and turned into text. A SyncLock serializes every lookup, because they all share
' one stream position.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Text

Friend Module ResourceStrings

  Private ReadBinaryReader As BinaryReader
  Private ReadResDefaultString As Byte()
  Private ReadResDefaultLength As Short
  Private IntegrityFlag As Integer
  Private NumberMask As Byte()
  Private NumberSalt As Integer

  ''' <summary>
  ''' The capacity matches the count of 386 at which the stream is closed.
  ''' </summary>
  Private ReadOnly ReadResCache As New Dictionary(Of Integer, String)(386)

  <MethodImpl(MethodImplOptions.NoInlining)>
  Friend Function LookupString(ByVal StrtIdentification As Integer) As String
    Dim str As String = Nothing
    Dim key As Integer
    Dim sa As Integer
    Dim localString As Byte()
    Dim b As Integer
    SyncLock ReadResCache
      ' Repeats only for a redirect record, whose flag word is -2. The id is rebuilt from the next
      ' 4 bytes and checked against the cache again.
      Do
        If ReadResCache.TryGetValue(StrtIdentification, str) Then
          Return str
        End If

        ' The first call opens the embedded string table and derives the key.
        If ReadBinaryReader Is Nothing Then
          Dim myAssembly As Assembly = Assembly.GetExecutingAssembly()
          Dim callingAssembly As Assembly = Assembly.GetCallingAssembly()
          IntegrityFlag = 1610370
          Dim rs As Stream = myAssembly.GetManifestResourceStream(ChrW(&H2001) & ChrW(&H2008) & ChrW(&H2008) & ChrW(&H2005) & ChrW(&H2006) & ChrW(&H2000) & ChrW(&H2001) & ChrW(&H2002) & ChrW(&H2004) & ChrW(&H2006) & ChrW(&H200A) & ChrW(&H2008) & ChrW(&H2005) & ChrW(&H2003))
          ' The assembly holds no string table: the id stands for its string.
          If rs Is Nothing Then Return StrtIdentification.ToString()
          Dim frameIndex As Integer = 1
          ' StackTrace(1) skips this frame, so GetFrame(0) is this method's caller. Its method and
          ' type are folded into IntegrityFlag.
          Dim trace As New StackTrace(frameIndex, False)
          IntegrityFlag = IntegrityFlag Xor (6470 Or frameIndex)
          frameIndex -= 1
          Dim frame As StackFrame = trace.GetFrame(frameIndex)
          Dim method As MethodBase = If(frame Is Nothing, Nothing, frame.GetMethod())
          IntegrityFlag = IntegrityFlag Xor (frameIndex + 128)
          Dim declaringType As Type = If(method Is Nothing, Nothing, method.DeclaringType)
          If frame Is Nothing Then
            IntegrityFlag = IntegrityFlag Xor 219315
          End If
          Dim isForeign As Boolean = declaringType Is GetType(RuntimeMethodHandle)
          IntegrityFlag = IntegrityFlag Xor 160
          If Not isForeign Then
            isForeign = declaringType Is Nothing
            If isForeign Then
              IntegrityFlag = IntegrityFlag Xor 219283
            End If
          End If
          ' trace was just created, so it is never Nothing here, and XOR 32 is applied exactly
          ' when isForeign is True.
          If isForeign = (trace IsNot Nothing) Then
            IntegrityFlag = IntegrityFlag Xor 32
          End If
          IntegrityFlag = IntegrityFlag Xor (6502 Or (frameIndex + 1))
          ' The first Int16 of the header, when not zero, is the length of a single byte block
          ' used for every entry. When it is zero, the next Int16 gives a fixed entry length, or
          ' -1 if each entry stores its own.
          ReadBinaryReader = New BinaryReader(rs)
          ' Read the default value used when no entry of its own is stored.
          Dim defaultLen As Short = ReadBinaryReader.ReadInt16() Xor 23771S
          If defaultLen = 0 Then
            ReadResDefaultLength = ReadBinaryReader.ReadInt16() Xor 25874S
          Else
            ReadResDefaultString = ReadBinaryReader.ReadBytes(defaultLen)
          End If
          callingAssembly = myAssembly
          Dim asmName As AssemblyName
          Try
            asmName = callingAssembly.GetName()
          Catch
            asmName = New AssemblyName(callingAssembly.FullName)
          End Try
          NumberMask = asmName.GetPublicKeyToken()
          ' An empty token, as an unsigned assembly gives, is treated like no token.
          If NumberMask IsNot Nothing AndAlso NumberMask.Length = 0 Then NumberMask = Nothing
          key = -1583388211
          Dim seed As Long = AssemblyGuard.ComputeSeed()
          ' Shifting left then right by 32 keeps the low 32 bits, sign-extended, so CInt cannot
          ' overflow.
          key = key Xor CInt((seed << 32) >> 32)
          key = key Xor -1586389492
          NumberSalt = key
          IntegrityFlag = (IntegrityFlag And 268435314) Xor 6788
        Else
          key = NumberSalt
        End If

        sa = StrtIdentification Xor -1474618129 Xor key
        ReadBinaryReader.BaseStream.Position = sa
        ' Begin to read the string, we start by reading a length value
        If ReadResDefaultString IsNot Nothing Then
          localString = ReadResDefaultString
        Else
          Dim localLength As Short
          If ReadResDefaultLength = -1 Then
            Dim rawLength As Integer = ReadBinaryReader.ReadInt16() Xor 31975 Xor sa
            ' Shifting left then right by 16 sign-extends the low 16 bits, so CShort cannot
            ' overflow.
            localLength = CShort((rawLength << 16) >> 16)
          Else
            localLength = ReadResDefaultLength
          End If
          If localLength = 0 Then
            localString = Nothing
          Else
            localString = ReadBinaryReader.ReadBytes(localLength)
            For z As Integer = 0 To localString.Length - 1
              ' Byte z is XORed with byte z mod 4 of NumberSalt, low byte first. For example, z =
              ' 5 uses bits 8 to 15.
              localString(z) = localString(z) Xor CByte((NumberSalt >> ((z And 3) << 3)) And &HFF)
            Next
          End If
        End If
        ' The top three bits of b are flags, and the low 29 bits are the byte count.
        b = ReadBinaryReader.ReadInt32() Xor sa Xor 1190749526 Xor key
        If b <> -2 Then
          Exit Do
        End If
        Dim lkp As Byte() = ReadBinaryReader.ReadBytes(4)
        StrtIdentification = 1190749526 Xor key
        ' The new id takes lkp bytes 1, 3, 0, 2 from high to low.
        StrtIdentification = (lkp(2) Or (CInt(lkp(3)) << 16) Or (CInt(lkp(0)) << 8) Or (CInt(lkp(1)) << 24)) Xor -StrtIdentification
      Loop

      Dim InnerFlag As Boolean = (b And Integer.MinValue) <> 0
      Dim PackedFlag As Boolean = (b And &H40000000) <> 0
      Dim NoCacheFlag As Boolean = (b And &H20000000) <> 0
      b = b And &H1FFFFFFF
      ' Key has been found, decrypt and decode the string
      Dim mbService As Byte() = StringDecoder.Decode(localString, ReadBinaryReader.ReadBytes(b))

      ' The mask is applied when exactly one of two things holds: a token is present, or
      ' IntegrityFlag differs from 1607814. Each byte is rotated left 3 bits, so &H81 becomes
      ' &H0C.
      If (NumberMask IsNot Nothing) <> (IntegrityFlag <> 1607814) Then
        For Sq As Integer = 0 To b - 1
          Dim Op As Byte = NumberMask(Sq And 7)
          Op = (Op << 3) Or (Op >> 5)
          mbService(Sq) = mbService(Sq) Xor Op
        Next
      End If

      Dim xj As Integer = IntegrityFlag - 12
      Dim originalData As Byte()
      Dim sourceDataLength As Integer
      If Not PackedFlag Then
        originalData = mbService
        sourceDataLength = b
      Else
        ' Packed data begins with its unpacked length, built from bytes 1, 0, 3, 2 from high to
        ' low. DeflateBytes then starts at offset 4.
        sourceDataLength = mbService(2) Or (CInt(mbService(0)) << 16) Or (CInt(mbService(3)) << 8) Or (CInt(mbService(1)) << 24)
        originalData = New Byte(sourceDataLength - 1) {}
        DeflateBytes(mbService, 4, originalData)
      End If
      ' This branch widens each byte to one Char. The other branch reads the bytes as UTF-16
      ' little-endian.
      If InnerFlag AndAlso xj = 1607802 Then
        Dim sCode(sourceDataLength - 1) As Char
        For z As Integer = 0 To sourceDataLength - 1
          sCode(z) = ChrW(originalData(z))
        Next
        str = New String(sCode)
      Else
        str = Encoding.Unicode.GetString(originalData, 0, originalData.Length)
      End If

      xj += (127 + (xj And 3)) << 5

      ' If xj does not reach this value, the text is replaced by a hexadecimal number computed
      ' from the id and b.
      If xj <> 1611930 Then
        str = ((StrtIdentification + b) Xor 936568 Xor (xj And 1293)).ToString("X")
      End If

      ' The key is the id after any redirects, so a redirected id is looked up again on every
      ' call. Entries with the no-cache flag are decoded every time.
      If Not NoCacheFlag Then
        str = String.Intern(str)
        ReadResCache.Add(StrtIdentification, str)

        ' Reaching 386 closes the stream and drops the mask and the default block. A later miss
        ' reopens the stream and derives the key again.
        If ReadResCache.Count = 386 Then
          ReadBinaryReader.Close()
          ReadBinaryReader = Nothing
          NumberMask = Nothing
          ReadResDefaultString = Nothing
        End If
      End If
      Return str
    End SyncLock
  End Function

  Private Sub DeflateBytes(ByVal ProfileById As Byte(), ByVal rstsx As Integer, ByVal VfAdsl As Byte())
    ' LZ77 style decompression.
    Dim Zd As Integer = 0
    ' Each flag byte governs the next eight tokens, lowest bit first. Because TL starts at 128,
    ' the first shift loads a flag byte.
    Dim Sf As Integer = 0
    Dim TL As Integer = 128
    Dim Wn As Integer = VfAdsl.Length
    Do While Zd < Wn
      TL = TL << 1
      If TL = 256 Then
        TL = 1
        Sf = ProfileById(rstsx)
        rstsx += 1
      End If
      If (Sf And TL) <> 0 Then
        ' A set bit marks a two-byte back-reference: length is (first byte >> 2) + 3, and distance
        ' is the low 10 bits of both bytes. For &H05 &H02 that gives length 4 and distance 258.
        Dim PID As Integer = (ProfileById(rstsx) >> 2) + 3
        Dim Mk As Integer = ((CInt(ProfileById(rstsx)) << 8) Or ProfileById(rstsx + 1)) And 1023
        rstsx += 2
        Dim Vc As Integer = Zd - Mk
        If Vc < 0 Then
          ' A distance that reaches before the start of the output ends decoding, and the
          ' remaining bytes stay zero.
          Exit Sub
        End If
        PID -= 1
        Do While PID >= 0 AndAlso Zd < Wn
          ' Copying one byte at a time lets a copy overlap its source, so a short pattern repeats.
          VfAdsl(Zd) = VfAdsl(Vc)
          Zd += 1
          Vc += 1
          PID -= 1
        Loop
      Else
        VfAdsl(Zd) = ProfileById(rstsx)
        Zd += 1
        rstsx += 1
      End If
    Loop
  End Sub

End Module
