/*
 * Static helpers the scanner uses to read timestamps, size text, attribute flags and an MD5 hash
 * of a file's contents. The timestamp, size and folder helpers overwrite the shared static di and
 * fi fields on each call. The attribute checks turn the flags into their ToString text and search
 * it for a flag name. ComputeFileHash returns an empty string on any failure.
 */
using System.Windows.Forms;
using System;
using System.Security.Cryptography;
using System.Text;
using System.IO;
using System.Management;

public sealed class FileUtils
{
    /// <summary>
    /// Used only as a temporary inside each call; no method reads a value left by an earlier call.
    /// </summary>
    private static DirectoryInfo di = null;
    private static FileInfo fi = null;
    public FileUtils() { }
    public static string GetDirectoryLastAccessTime(string path)
    {
        di = new DirectoryInfo(path);
        return di.LastAccessTime.ToString();
    }
    public static string GetDirectoryLastWriteTime(string path)
    {
        di = new DirectoryInfo(path);
        return di.LastWriteTime.ToString();
    }

    public static string GetFileLastAccessTime(string path)
    {
        fi = new FileInfo(path);
        return fi.LastAccessTime.ToString();
    }
    public static string GetFileLastWriteTime(string path)
    {
        fi = new FileInfo(path);
        return fi.LastWriteTime.ToString();
    }
    public static string GetFileSizeText(string path)
    {
        fi = new FileInfo(path);
        // The byte count is formatted with the string AdditionalFunctions.CR returns for
        // typeof(FileUtils).
        return string.Format(AdditionalFunctions.CR(typeof(FileUtils)), fi.Length);
    }
    public static bool IsDirectoryReadOnly(string path)
    {
        di = new DirectoryInfo(path);
        // A combined value prints as comma-separated names, for example "ReadOnly, Directory", so
        // the substring search finds one flag among several.
        string Attributes = di.Attributes.ToString();
        if (Attributes.IndexOf("ReadOnly") != -1)
        {
            return true;
        }
        return false;
    }
    public static bool IsDirectoryHidden(string path)
    {
        di = new DirectoryInfo(path);
        string Attributes = di.Attributes.ToString();
        if (Attributes.IndexOf("Hidden") != -1)
        {
            return true;
        }
        return false;
    }
    public static bool IsFileHidden(string path)
    {
        string Attributes = File.GetAttributes(path).ToString();
        if (Attributes.IndexOf("Hidden") != -1)
        {
            return true;
        }
        return false;
    }
    /// <summary>
    /// True only for an exact, case-sensitive match on the name without its extension, or for
    /// "$RECYCLE.BIN" on the whole name. For example, "pagefile.sys" matches but "PAGEFILE.SYS"
    /// does not.
    /// </summary>
    public static bool IsIgnoredFileName(string path)
    {
        string sFileName = Path.GetFileNameWithoutExtension(path);
        if (sFileName == "$Extend" || Path.GetFileName(path) == "$RECYCLE.BIN" ||               
            sFileName =="$MFT"  || sFileName == "$LogFile" ||
            sFileName =="pagefile")
        {
            return true;
        }
        return false;
    }
    /// <summary>
    /// Returns false when the lowercase folder name is found by either IgonreList, and also false
    /// when the folder lacks the System attribute, so only a System folder outside both lists gives
    /// true.
    /// </summary>
    public static bool IsScannableDirectory(string path)
    {
        IgonreList emFile = new IgonreList(AdditionalFunctions.CR(typeof(IgonreList)), true);
        IgonreList emFolder = new IgonreList(AdditionalFunctions.CR(typeof(FileUtils)), true);

        bool bInEmFile = emFile.CheckFilesExtention(Path.GetFileName(path).ToLower());
        bool bInEmFolder = emFolder.CheckFilesExtention(Path.GetFileName(path).ToLower());

        if (bInEmFile || bInEmFolder)
        {
            return false;
        }

        di = new DirectoryInfo(path);
        if (di.Attributes.ToString().IndexOf("System") == -1)
        {
            return false;
        }


        return true;
    }
    public static bool IsDirectory(string path)
    {
        // File.GetAttributes also works on folders; for a missing path it throws rather than
        // returning false.
        string Attributes = File.GetAttributes(path).ToString();
        if (Attributes.IndexOf("Directory") == -1)
        {
            return false;
        }
        return true;
    }
    public static string ComputeFileHash(string rootName)
    {
        try
        {
            using (MD5CryptoServiceProvider md5 = new MD5CryptoServiceProvider())
            {
                // FileShare.Read lets others only read while the file is hashed, so a file another
                // process holds open for writing fails to open and yields an empty string.
                using (FileStream fileStream = new FileStream(rootName, FileMode.Open, FileAccess.Read, FileShare.Read, 8192))
                {
                    md5.ComputeHash(fileStream);
                    byte[] bytes = md5.Hash;
                    StringBuilder builder = new StringBuilder();
                    foreach (byte myByte in bytes)
                    {
                        // Bytes are appended in hash order, each formatted by the string
                        // AdditionalFunctions.CR returns for typeof(String).
                        builder.Append(string.Format(AdditionalFunctions.CR(typeof(String)), myByte));
                    }
                    return builder.ToString();
                }
            }
        }
        catch { }
        // An empty result means the file could not be hashed; the grouping in ScanProgressForm
        // never pairs entries whose hash is empty.
        return string.Empty;
    }
}
