''' <summary>
''' Example for RegistryDefrag.Properties: prints what AppInfo, DriveResolver.ResolvePath and
''' SidHelper.ResolveAccountName return. Arguments: [path] [sid]; by default the current folder
''' on drive C: and S-1-22-1-0 (the stand-in's SID for the account with uid 0).
''' </summary>
Module Program

    Sub Main(ByVal args As String())
        Dim path As String = If(args.Length > 0, args(0), "C:" & Environment.CurrentDirectory.Replace("/"c, "\"c))
        Dim sid As String = If(args.Length > 1, args(1), "S-1-22-1-0")

        Console.WriteLine("Product:        " & AppInfo.GetProduct() & " (" & AppInfo.GetCompany() & ")")
        Console.WriteLine("Version:        " & AppInfo.AppVer & " build " & AppInfo.AppBuild)
        Console.WriteLine("Process:        " & AppInfo.GetProcessName())
        Console.WriteLine("First instance: " & AppInfo.IsFirstInstance())
        Try
            Console.WriteLine("Device path:    " & New DriveResolver().ResolvePath(path))
        Catch ex As Exception
            Console.WriteLine("Device path:    " & ex.Message)
        End Try
        Console.WriteLine("Account of " & sid & ": " & SidHelper.ResolveAccountName(sid))
    End Sub

End Module
