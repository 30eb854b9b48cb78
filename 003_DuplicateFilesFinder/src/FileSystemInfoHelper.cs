/*
 * Static helpers that read timestamps, sizes and attributes of files and folders and hash file
 * contents, returning display strings or flags. Most calls build a fresh DirectoryInfo or FileInfo
 * and store it in a shared static field, overwriting what the previous call left there; no method
 * reads that field before assigning it. Attribute tests search the attribute enum's text for a
 * substring rather than testing flag bits.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

public sealed class FileSystemInfoHelper
{
  private static DirectoryInfo directoryInfo;
  private static FileInfo fileInfo;

  public static string GetDirectoryLastAccessTime(string path)
  {
    FileSystemInfoHelper.directoryInfo = new DirectoryInfo(path);
    // ToString uses the current culture's date and time format, so the returned text differs by
    // locale.
    return FileSystemInfoHelper.directoryInfo.LastAccessTime.ToString();
  }

  public static string GetDirectoryLastWriteTime(string path)
  {
    FileSystemInfoHelper.directoryInfo = new DirectoryInfo(path);
    return FileSystemInfoHelper.directoryInfo.LastWriteTime.ToString();
  }

  public static string GetFileLastAccessTime(string path)
  {
    FileSystemInfoHelper.fileInfo = new FileInfo(path);
    return FileSystemInfoHelper.fileInfo.LastAccessTime.ToString();
  }

  public static string GetFileLastWriteTime(string path)
  {
    FileSystemInfoHelper.fileInfo = new FileInfo(path);
    return FileSystemInfoHelper.fileInfo.LastWriteTime.ToString();
  }

  public static string GetFileSize(string path)
  {
    FileSystemInfoHelper.fileInfo = new FileInfo(path);
    // N0 adds group separators and no decimals, e.g. 1234567 gives "1,234,567 bytes" under an
    // English culture.
    return string.Format("{0:N0} bytes", FileSystemInfoHelper.fileInfo.Length);
  }

  public static bool IsDirectoryHidden(string path)
  {
    FileSystemInfoHelper.directoryInfo = new DirectoryInfo(path);
    // The enum's text lists every set flag name, comma separated, and this checks it for the
    // substring.
    if (FileSystemInfoHelper.directoryInfo.Attributes.ToString().IndexOf("y") != -1)
      return true;
    return false;
  }

  public static bool IsDirectorySystem(string path)
  {
    FileSystemInfoHelper.directoryInfo = new DirectoryInfo(path);
    if (FileSystemInfoHelper.directoryInfo.Attributes.ToString().IndexOf("y") != -1)
      return true;
    return false;
  }

  public static bool IsFileSystem(string path)
  {
    if (File.GetAttributes(path).ToString().IndexOf("y") != -1)
      return true;
    return false;
  }

  public static bool IsSystemFileName(string path)
  {
    string name = Path.GetFileNameWithoutExtension(path);
    // Compares the name without extension exactly and case-sensitively, so "Thumbs.db" matches but
    // "thumbs.db" does not.
    return name == "Thumbs" | name == "uu" | name == "vv" | name == "ww" | name == "xx";
  }

  public static bool IsExcludedFolder(string path)
  {
    NameFilter firstFilter = new NameFilter("yy", true);
    NameFilter secondFilter = new NameFilter("zz", true);
    // Both filters see the lower-cased folder name, and a match on either returns false before any
    // attributes are read.
    bool firstMatch = firstFilter.IsMatch(Path.GetFileName(path).ToLower());
    bool secondMatch = secondFilter.IsMatch(Path.GetFileName(path).ToLower());
    if (firstMatch || secondMatch)
      return false;
    FileSystemInfoHelper.directoryInfo = new DirectoryInfo(path);
    if (FileSystemInfoHelper.directoryInfo.Attributes.ToString().IndexOf("y") == -1)
      return false;
    return true;
  }

  public static bool IsFileHidden(string path)
  {
    if (File.GetAttributes(path).ToString().IndexOf("y") == -1)
      return false;
    return true;
  }

  public static string ComputeFileHash(string fileName)
  {
    byte[] hash;
    try
    {
      using (MD5CryptoServiceProvider cryptoServiceProvider = new MD5CryptoServiceProvider())
      {
        using (FileStream inputStream = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read, 8192))
        {
          cryptoServiceProvider.ComputeHash(inputStream);
          hash = cryptoServiceProvider.Hash;
        }
      }
      StringBuilder stringBuilder = new StringBuilder();
      foreach (byte num in hash)
        stringBuilder.Append(string.Format("{0:X2}", num));
      return stringBuilder.ToString();
    }
    catch
    {
    }
    // Any failure, such as a missing or locked file, yields an empty string instead of an
    // exception, so callers must treat empty as no hash.
    return string.Empty;
  }
}
