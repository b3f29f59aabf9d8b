using System.Collections.Generic;

/// <summary>
/// The files one scan collected. After SortDupFileItems, files with equal hashes sit next to each
/// other.
/// </summary>
public sealed class ProcessFiles
{
    private readonly List<FileEntry> items = new List<FileEntry>();

    public void AddDupFileItem(FileEntry item)
    {
        items.Add(item);
    }

    public void SortDupFileItems()
    {
        items.Sort();
    }

    public int GetDupFileItemCount()
    {
        return items.Count;
    }

    public FileEntry GetDupFileItem(int index)
    {
        return items[index];
    }
}
