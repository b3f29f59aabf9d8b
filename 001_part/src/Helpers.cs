using System;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Security.Principal;

/// <summary>
/// Sizes as a number of gigabytes with two decimals and no unit, so the text can be parsed back
/// and two sizes compared.
/// </summary>
public static class SizeFormatter
{
    public static string Format(long bytes)
    {
        return (bytes / 1073741824.0).ToString("0.00");
    }
}

/// <summary>
/// The icon shown for a file, folder or drive.
/// </summary>
public static class IconLoader
{
    public enum IconSize
    {
        Small
    }

    public static Icon GetIcon(string path, IconSize size, string defaultIcon)
    {
        Icon icon = Directory.Exists(path) ? Resources.GetFolderIcon() : Icon.ExtractAssociatedIcon(path);
        return new Icon(icon, 16, 16);
    }
}

/// <summary>
/// Whether the program runs with administrator rights.
/// </summary>
public static class ElevationChecker
{
    public static bool IsElevated()
    {
        return new WindowsPrincipal(WindowsIdentity.GetCurrent()).IsInRole(WindowsBuiltInRole.Administrator);
    }
}

/// <summary>
/// Opens a file with the program the system associates with it.
/// </summary>
public static class FileOpener
{
    public static void Open(string path)
    {
        Process.Start(path);
    }
}

/// <summary>
/// Texts of the scan window's Pause / Continue button.
/// </summary>
public static class MyInfo
{
    public static string GetPauseInfo()
    {
        return "Pause";
    }

    public static string GetContinueInfo()
    {
        return "Continue";
    }
}

/// <summary>
/// A list of names, separated by ';', that a name is checked against. An entry "*.ext" matches
/// every name ending in ".ext".
/// </summary>
public sealed class IgonreList
{
    private readonly string[] entries;
    private readonly StringComparison comparison;

    public IgonreList(string list, bool ignoreCase)
    {
        entries = list.Split(new char[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
        comparison = ignoreCase ? StringComparison.OrdinalIgnoreCase : StringComparison.Ordinal;
    }

    public bool CheckFilesExtention(string name)
    {
        foreach (string entry in entries)
        {
            if (string.Equals(entry, name, comparison) || (entry.StartsWith("*") && name.EndsWith(entry.Substring(1), comparison)))
            {
                return true;
            }
        }
        return false;
    }
}
