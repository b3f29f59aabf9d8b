/*
 * One scanned file's display data and content hash; entries compare by Hash alone, so sorting puts
 * equal hashes next to each other.
 */
using System.Windows.Forms;
using System;
using System.Security.Cryptography;
using System.Drawing;
using System.Management;

public sealed class FileEntry : IComparable
{
	public Icon FileIcon;
	public Color RowColor;
	public string FileName;
	public string FullPath;
	public string SizeText;
	public string LastWriteText;

	public string Hash;

	public FileEntry() { }
	public int CompareTo(object obj)
	{
		FileEntry myDer = (FileEntry)obj;
		return this.Hash.CompareTo(myDer.Hash); 
	}
}
