Imports System.Reflection

Public Class PropertiesTests

    ' A path on drive C: (this machine's one drive) gets the drive's device in place of "C:".
    <Fact>
    Public Sub ResolvePath_ReplacesTheDriveLetterAndThrowsForAPathOnNoDrive()
        Dim resolver As New DriveResolver()
        Dim resolved As String = resolver.ResolvePath("C:\dir\file.txt")
        Assert.EndsWith("\dir\file.txt", resolved)
        Assert.NotEqual("\dir\file.txt", resolved)
        Assert.False(resolved.StartsWith("C:"))

        Dim ex As Exception = Assert.Throws(Of Exception)(Function() resolver.ResolvePath("Q:\dir"))
        Assert.Contains("'Q:\dir'", ex.Message)
    End Sub

    ' The stand-in knows this machine's users as S-1-22-1-<uid>; uid 0 is root.
    <Fact>
    Public Sub ResolveAccountName_GivesDomainAndUserForAKnownSid()
        Assert.Equal("Unix User\root", SidHelper.ResolveAccountName("S-1-22-1-0"))
    End Sub

    <Fact>
    Public Sub ResolveAccountName_InvalidSidStringIsFailed()
        Assert.Equal("Failed", SidHelper.ResolveAccountName("S-1-5-x"))
    End Sub

    ' The fallback parser, used when ConvertStringSidToSid throws: authority 5 gives the zero
    ' pointer that ResolveAccountName reports as "Failed"; another revision throws.
    <Fact>
    Public Sub StringSidToSid_ZeroForAuthority5AndThrowsForOtherRevisions()
        Dim parse As MethodInfo = GetType(SidHelper).GetMethod("StringSidToSid", BindingFlags.NonPublic Or BindingFlags.Static)
        Assert.Equal(IntPtr.Zero, CType(parse.Invoke(Nothing, New Object() {"S-1-5-18"}), IntPtr))

        Dim ex As TargetInvocationException = Assert.Throws(Of TargetInvocationException)(Function() parse.Invoke(Nothing, New Object() {"S-2-5-18"}))
        Assert.Contains("revision 2", ex.InnerException.Message)
    End Sub

    ' The first call's mutex is kept, so a collection in between does not free its name.
    <Fact>
    Public Sub IsFirstInstance_TrueOnlyForTheFirstCall()
        Dim first As Boolean
        Dim t As New Threading.Thread(Sub() first = AppInfo.IsFirstInstance())
        t.Start()
        t.Join()
        Assert.True(first)
        GC.Collect()
        GC.WaitForPendingFinalizers()
        Assert.False(AppInfo.IsFirstInstance())
    End Sub

End Class
