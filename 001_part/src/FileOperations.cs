using System;
using System.Runtime.InteropServices;

/// <summary>
/// Deletes, recycles and moves files through the shell (shell32 SHFileOperation). Each call returns
/// the shell's result: 0 means done.
/// </summary>
public static class FileOperations
{
    private const uint FO_MOVE = 1;
    private const uint FO_DELETE = 3;
    private const ushort FOF_SILENT = 0x0004;
    private const ushort FOF_RENAMEONCOLLISION = 0x0008;
    private const ushort FOF_NOCONFIRMATION = 0x0010;
    private const ushort FOF_ALLOWUNDO = 0x0040;
    private const ushort FOF_NOERRORUI = 0x0400;

    [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
    private struct SHFILEOPSTRUCT
    {
        public IntPtr hwnd;
        public uint wFunc;
        public string pFrom;
        public string pTo;
        public ushort fFlags;
        public bool fAnyOperationsAborted;
        public IntPtr hNameMappings;
        public string lpszProgressTitle;
    }

    [DllImport("shell32.dll", CharSet = CharSet.Unicode)]
    private static extern int SHFileOperation(ref SHFILEOPSTRUCT lpFileOp);

    /// <summary>
    /// The shell reads lists of paths, each ended by a null and the list by a second one. Without
    /// showProgress the shell works silently; it never asks and shows no error box.
    /// </summary>
    private static int Run(uint operation, string path, string folder, ushort flags, bool showProgress)
    {
        SHFILEOPSTRUCT op = new SHFILEOPSTRUCT();
        op.wFunc = operation;
        op.pFrom = path + "\0";
        op.pTo = folder == null ? null : folder + "\0";
        op.fFlags = (ushort)(flags | FOF_NOCONFIRMATION | FOF_NOERRORUI | (showProgress ? 0 : FOF_SILENT));
        return SHFileOperation(ref op);
    }

    public static int DeleteFile(ref string path, bool showProgress)
    {
        return Run(FO_DELETE, path, null, 0, showProgress);
    }

    public static int RecycleFile(ref string path, bool showProgress)
    {
        return Run(FO_DELETE, path, null, FOF_ALLOWUNDO, showProgress);
    }

    /// <summary>
    /// Moves the file into folder. With renameOnCollision a file of the same name already there is
    /// kept and the moved one gets a new name.
    /// </summary>
    public static int MoveFile(string path, string folder, bool showProgress, bool renameOnCollision)
    {
        return Run(FO_MOVE, path, folder, renameOnCollision ? FOF_RENAMEONCOLLISION : (ushort)0, showProgress);
    }
}

/// <summary>
/// Shell commands the program runs.
/// </summary>
public static class SystemCommands
{
    private const uint SHERB_NOCONFIRMATION = 0x1;
    private const uint SHERB_NOPROGRESSUI = 0x2;
    private const uint SHERB_NOSOUND = 0x4;

    [DllImport("shell32.dll", CharSet = CharSet.Unicode)]
    private static extern int SHEmptyRecycleBin(IntPtr hwnd, string pszRootPath, uint dwFlags);

    /// <summary>
    /// Empties the recycle bin of every drive, without asking.
    /// </summary>
    public static int EmptyRecycleBin()
    {
        return SHEmptyRecycleBin(IntPtr.Zero, null, SHERB_NOCONFIRMATION | SHERB_NOPROGRESSUI | SHERB_NOSOUND);
    }
}
