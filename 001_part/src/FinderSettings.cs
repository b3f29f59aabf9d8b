using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;

namespace DuplicateFilesFinder
{
    /// <summary>
    /// What happens to the duplicates the user deletes.
    /// </summary>
    public enum DupDeleteType
    {
        Delete,
        RecycleBin,
        MoveToFolder
    }

    /// <summary>
    /// All files, or only the files whose extension is in the filter list.
    /// </summary>
    public enum ScanMode
    {
        ScanAllFiles,
        ScanOnlyUserDefindFiles
    }

    /// <summary>
    /// The drives or folders a search walks, in the order they were added.
    /// </summary>
    public sealed class SelectedDrives : IEnumerable<DriveSelection>
    {
        private readonly List<DriveSelection> items = new List<DriveSelection>();

        public int Count
        {
            get { return items.Count; }
        }

        public void Clear()
        {
            items.Clear();
        }

        public void Add(DriveSelection item)
        {
            items.Add(item);
        }

        /// <summary>
        /// Paths compare without regard to case, as drive and folder names do on Windows, so "c:\"
        /// stored by a search matches "C:\" in the drive list.
        /// </summary>
        public bool Contains(string path)
        {
            return items.Exists(item => string.Equals(item.Path, path, StringComparison.OrdinalIgnoreCase));
        }

        public SelectedDrives Clone()
        {
            SelectedDrives copy = new SelectedDrives();
            copy.items.AddRange(items);
            return copy;
        }

        public IEnumerator<DriveSelection> GetEnumerator()
        {
            return items.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return items.GetEnumerator();
        }
    }
}

/// <summary>
/// One drive or folder to search.
/// </summary>
public sealed class DriveSelection
{
    public string Path;

    public DriveSelection(string path)
    {
        Path = path;
    }
}

/// <summary>
/// The program's settings: one object, reached as FinderSettings.Instance and as
/// FileHelper.SettingInfo.
/// </summary>
public sealed class FinderSettings
{
    public static FinderSettings Instance = new FinderSettings();

    public DuplicateFilesFinder.SelectedDrives Drives = new DuplicateFilesFinder.SelectedDrives();
    public DuplicateFilesFinder.DupDeleteType DeleteType = DuplicateFilesFinder.DupDeleteType.Delete;
    /// <summary>The folder that deleted duplicates are moved to.</summary>
    public string MoveFolder = string.Empty;
    public DuplicateFilesFinder.ScanMode FilterMode = DuplicateFilesFinder.ScanMode.ScanAllFiles;
    /// <summary>Extensions written as "*.ext", lower case.</summary>
    public List<string> MyFilesFilterCol = new List<string>();
    /// <summary>Folders the scan skips, as full paths.</summary>
    public List<string> IgnorePathsCol = new List<string>();
}

/// <summary>
/// Reads and writes the settings file: one "Name=value" line per value, lists as repeated names.
/// </summary>
public static class FileHelper
{
    public static string SettingFile = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "DuplicateFilesFinder"), "Settings.txt");

    public static FinderSettings SettingInfo
    {
        get { return FinderSettings.Instance; }
    }

    public static void SaveSettingFile()
    {
        FinderSettings settings = FinderSettings.Instance;
        Directory.CreateDirectory(Path.GetDirectoryName(SettingFile));
        using (StreamWriter writer = new StreamWriter(SettingFile))
        {
            writer.WriteLine("DeleteType=" + settings.DeleteType);
            writer.WriteLine("MoveFolder=" + settings.MoveFolder);
            writer.WriteLine("FilterMode=" + settings.FilterMode);
            foreach (DriveSelection drive in settings.Drives)
            {
                writer.WriteLine("Drive=" + drive.Path);
            }
            foreach (string filter in settings.MyFilesFilterCol)
            {
                writer.WriteLine("Filter=" + filter);
            }
            foreach (string path in settings.IgnorePathsCol)
            {
                writer.WriteLine("Ignore=" + path);
            }
        }
    }

    /// <summary>
    /// Replaces the settings with those in the file. Without a file the defaults stay.
    /// </summary>
    public static void LoadSettingFile()
    {
        if (!File.Exists(SettingFile))
        {
            return;
        }
        FinderSettings settings = new FinderSettings();
        foreach (string line in File.ReadAllLines(SettingFile))
        {
            int split = line.IndexOf('=');
            if (split < 0)
            {
                continue;
            }
            string value = line.Substring(split + 1);
            switch (line.Substring(0, split))
            {
                case "DeleteType":
                    settings.DeleteType = (DuplicateFilesFinder.DupDeleteType)Enum.Parse(typeof(DuplicateFilesFinder.DupDeleteType), value);
                    break;
                case "MoveFolder":
                    settings.MoveFolder = value;
                    break;
                case "FilterMode":
                    settings.FilterMode = (DuplicateFilesFinder.ScanMode)Enum.Parse(typeof(DuplicateFilesFinder.ScanMode), value);
                    break;
                case "Drive":
                    settings.Drives.Add(new DriveSelection(value));
                    break;
                case "Filter":
                    settings.MyFilesFilterCol.Add(value);
                    break;
                case "Ignore":
                    settings.IgnorePathsCol.Add(value);
                    break;
            }
        }
        FinderSettings.Instance = settings;
    }
}
