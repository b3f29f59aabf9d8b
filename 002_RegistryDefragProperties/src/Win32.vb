' Wraps Windows API calls for two jobs: mapping drive-letter paths to device paths, and turning
' SID strings into account names. DriveResolver reads the logical-drive bitmask once in its
' constructor and queries each present letter's device target. It keeps those entries in letter
' order, and ResolvePath tries them in that order. SidHelper.ResolveAccountName turns a SID string
' into a native SID pointer, falling back to a hand parser when the API call throws. It then calls
' LookupAccountSid twice, first for buffer sizes and then for the names, and frees the pointer
' before returning.
Imports System
Imports System.Collections.Generic
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports Microsoft.Win32
Imports System.Windows.Forms

Public NotInheritable Class DriveResolver

#Region " API functions"

    Public Declare Function GetLogicalDrives Lib "KERNEL32.DLL" () As UInt32

    Public Declare Unicode Function QueryDosDeviceW Lib "KERNEL32.DLL" ( _
      ByVal lpDeviceName As String,
     ByVal lpTargetPath As String,
     ByVal ucchMax As Integer) As Integer

#End Region

#Region " constructor ... "

    Public Sub New()
        Dim drives As UInt32 = GetLogicalDrives()
        ' A zero mask means the API call failed, so construction throws rather than leaving an
        ' empty device list.
        If drives = 0 Then Throw New Exception("GetLogicalDrives() returned zero, failed")

        Dim i As Integer
        ' Bit i of the mask stands for letter 'A'+i; for example, a mask of 5 (binary 101) yields
        ' entries for A: and C: only.
        For i = 0 To 31
            'For each drive letter ...
            Dim mask As UInt32 = (1UI << i)
            If (mask And drives) <> 0 Then
                'The drive letter is valid ...
                Me.AddDevice(Chr(65 + i).ToString() + ":")
            End If
        Next
    End Sub

#End Region

#Region " local members ... "

    ''' <summary>
    ''' Holds one DriveEntry per present drive letter in ascending letter order, filled only by the
    ''' constructor.
    ''' </summary>
    Private devices As ArrayList = New ArrayList

    'Add this drive to the list of valid devices.
    Private Sub AddDevice(ByVal driveletter As String)
        ' The 256-character buffer is passed with its length as the maximum for the API to write
        ' the device target into; a zero return throws with the Win32 error code.
        Dim ChrBuf As String
        ChrBuf = New String(" "c, 256)

        'Execute the API call ...
        If QueryDosDeviceW(driveletter, ChrBuf, ChrBuf.Length) = 0 Then _
            Throw New Exception("QueryDosDevice failed: " + Marshal.GetLastWin32Error.ToString())

        'Add the object ...
        devices.Add(New DriveEntry(driveletter, ChrBuf))
    End Sub

#End Region

#Region " .ResolvePath()"

    'Convert non-UNC path to device-path ...
    '(This can be used for search in the Taskmanager)
    Public Function ResolvePath(ByVal localPath As String) As String
        ' Collects each tried device with its index, used only to build the exception message when
        ' no entry matches.
        Dim ret As String = String.Empty

        Dim i As Integer
        Dim current As DriveEntry
        Dim temp As String
        For i = 0 To devices.Count - 1
            current = DirectCast(devices(i), DriveEntry)
            ret += ControlChars.CrLf + i.ToString() + "," + current.Device

            ' The first entry whose ReplaceDosPath result is non-empty wins, so entries are tried
            ' in drive-letter order and the search stops at the first match.
            temp = current.ReplaceDosPath(localPath)
            If temp <> String.Empty Then _
                Return temp
        Next

        ' Reached when no entry matches, including when the device list is empty; the message
        ' carries the path and every device tried.
        Throw New Exception("failed to convert local path to UNC path: '" + localPath + "'" + ControlChars.CrLf + _
          "devices.Count: " + devices.Count.ToString + ret)
    End Function

#End Region

End Class

Public NotInheritable Class SidHelper

    ''' <summary>
    ''' Always takes eight sub-authority values whatever the count, so unused slots are passed as
    ''' zero; a zero return means failure.
    ''' </summary>
    Declare Auto Function AllocateAndInitializeSid Lib "advapi32.dll" (ByRef pIdentifierAuthority As SidAuthority, ByVal nSubAuthorityCount As Byte, ByVal nSubAuthority0 As Integer, ByVal nSubAuthority1 As Integer, ByVal nSubAuthority2 As Integer, ByVal nSubAuthority3 As Integer, ByVal nSubAuthority4 As Integer, ByVal nSubAuthority5 As Integer, ByVal nSubAuthority6 As Integer, ByVal nSubAuthority7 As Integer, ByRef pSid As IntPtr) As Integer


    <Runtime.InteropServices.DllImport("advapi32.dll", CharSet:=Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> _
    Friend Shared Function ConvertSidToStringSid( _
      ByVal pSid As IntPtr, <Runtime.InteropServices.In(), Runtime.InteropServices.Out(), Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByRef ptrSid As String) As Boolean
    End Function

    <Runtime.InteropServices.DllImport("advapi32.dll", CharSet:=Runtime.InteropServices.CharSet.Auto, SetLastError:=True)> _
    Friend Shared Function ConvertStringSidToSid( _
      <Runtime.InteropServices.In(), Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal StringSid As String, _
      ByRef ptrSid As IntPtr) As Boolean
    End Function

    Declare Auto Function LookupAccountName Lib "advapi32.dll" ( _
  ByVal lpSystemName As String, _
  ByVal lpAccountName As String, _
  ByVal psid As IntPtr, _
  ByRef cbsid As Integer, _
  ByVal domainName As StringBuilder, _
  ByRef cbdomainLength As Integer, _
  ByRef use As Integer) As Boolean

    Private Declare Auto Function LookupAccountSid Lib "advapi32.dll" ( _
      <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPTStr)> ByVal lpSystemName As String, _
      ByVal Sid As IntPtr, _
      ByVal name As StringBuilder, _
      ByRef cbName As Integer, _
      ByVal DomainName As StringBuilder, _
      ByRef cbDomainName As Integer, _
      ByRef peUse As Integer) As Boolean

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Parses a string such as "S-1-5-21-1-2-3" by hand into authority and sub-authority values and
    ''' builds a native SID from them.
    ''' </summary>
    Private Shared Function StringSidToSid(ByVal sSID As String) As IntPtr
        Dim sia As New SidAuthority
        ' Eight slots match the eight sub-authority parameters of AllocateAndInitializeSid; slots
        ' beyond the count stay zero.
        Dim subAuthorities(7) As Integer
        sia.Authority = New Byte(5) {}

        Dim st() As String = sSID.Split(New Char() {"-"c})

        ' Three fixed pieces plus one to eight sub-authorities gives 4 to 11 pieces after the
        ' split.
        If st.Length < 4 OrElse st.Length > 11 Then
            Throw New Exception("sSid is invalid")
        End If
        If st(0) <> "S" Then
            Throw New Exception("sSid is invalid")
        End If
        If st(1) <> "1" Then
            Throw New Exception("sSid is of revision " + st(1) + ". We only handle revision 1")
        End If

        Dim iSia As Long

        If st(2).StartsWith("0x") Then
            st(2).Remove(0, 2)
            iSia = Convert.ToInt64(st(2), 16)
        Else
            iSia = Convert.ToInt64(st(2), 10)
        End If

        ' For "S-1-5-21-1-2-3" the split has 7 pieces, so the count is 4.
        Dim cSubAuthorities As Byte = Convert.ToByte(st.Length - 3)

        ' Authority 5 returns a zero pointer, which makes ResolveAccountName return "Failed"
        ' without looking up the account.
        If iSia = 5 Then 'SECURITY_NT_AUTHORITY
            Return New IntPtr(0)
        End If

        'HACK to support popular SIDs that begin with big numbers
        sia.Authority(5) = CByte(iSia And &HFF)
        ' Bytes are stored most significant first: an authority of 16 sets only Authority(5) to
        ' 16, while 256 sets Authority(4) to 1.
        sia.Authority(4) = CByte((iSia And &HFF00) >> 8)
        sia.Authority(3) = CByte((iSia And &HFF0000) >> 16)
        sia.Authority(2) = CByte((iSia And &HFF000000L) >> 24)
        sia.Authority(1) = CByte((iSia And &HFF00000000L) >> 32)
        sia.Authority(0) = CByte((iSia And &HFF0000000000L) >> 40)

        Dim i As Integer
        ' Pieces after the third are read as decimal; a non-numeric piece throws a
        ' FormatException.
        For i = 0 To cSubAuthorities - 1
            subAuthorities(i) = Convert.ToInt32(st(i + 3), 10) '10 designates this as a decimal number
        Next

        Dim pSid As IntPtr = IntPtr.Zero
        If AllocateAndInitializeSid(sia, cSubAuthorities, subAuthorities(0), subAuthorities(1), subAuthorities(2), subAuthorities(3), subAuthorities(4), subAuthorities(5), subAuthorities(6), subAuthorities(7), pSid) = 0 Then
            Throw New Exception("SID structure could not be allocated")
        End If

        Dim ConvertedStringSid As String = "" 'DEBUG: just for debug
        ConvertSidToStringSid(pSid, ConvertedStringSid)

        Return pSid
    End Function

    ''' <summary>
    ''' Get NT5 Domain and UserName from SID
    ''' </summary>
    ''' <param name="strSID"> "S-1-5-21-12976823433-1731729536-813782731-500" for example. </param>
    ''' <returns>Domain\User</returns>
    ''' <remarks></remarks>
    Public Shared Function ResolveAccountName(ByVal strSID As String) As String
        Dim dwresult As Integer
        Dim sidPointer As IntPtr = IntPtr.Zero
        Dim nameLength As Integer = 0
        Dim domainLength As Integer = 0
        Dim sbName As New StringBuilder
        Dim sbDomain As New StringBuilder

        Try
            ' The hand parser runs only if this call throws; if the call returns False instead,
            ' sidPointer stays zero and the method returns "Failed".
            ConvertStringSidToSid(strSID, sidPointer)
        Catch
            sidPointer = StringSidToSid(strSID)
        End Try

        If sidPointer = IntPtr.Zero Then
            Return "Failed"
        End If

        ' The first call passes zero lengths so the API writes the needed sizes into nameLength
        ' and domainLength; its return value is ignored.
        LookupAccountSid(Nothing, sidPointer, sbName, nameLength, sbDomain, domainLength, dwresult)
        sbName = New StringBuilder(nameLength)
        sbDomain = New StringBuilder(domainLength)
        ' The second call uses buffers built with those capacities to receive the name and the
        ' domain.
        Dim Success As Boolean = LookupAccountSid(Nothing, sidPointer, sbName, nameLength, sbDomain, domainLength, dwresult)

        If Not Success Then
            dwresult = Runtime.InteropServices.Marshal.GetLastWin32Error
            If dwresult <> 1332 Then 'MSDN 1332 = "No account information is available For the sID." instead of returning errmsg Thrrow
                Runtime.InteropServices.Marshal.FreeHGlobal(sidPointer)
                Throw New Exception(New ComponentModel.Win32Exception(dwresult).Message)
            End If
        End If

        ' Reached on success or on error 1332; the pointer is freed before the result is joined as
        ' Domain\User.
        Runtime.InteropServices.Marshal.FreeHGlobal(sidPointer)

        Return sbDomain.ToString + "\" + sbName.ToString
    End Function

#Region " Security / SID structures "

    ''' <summary>
    ''' Marshalled as six inline bytes, so the array must hold exactly six elements, as
    ''' StringSidToSid allocates.
    ''' </summary>
    Public Structure SidAuthority
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=6)> _
        Public Authority() As Byte
    End Structure

#End Region

End Class
