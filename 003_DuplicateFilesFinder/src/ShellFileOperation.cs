/*
 * Copies, moves, recycles or deletes paths through the shell's SHFileOperation, filling one static
 * ShellOperationInfo and passing it by reference. Because the struct is static, a field a method
 * does not assign keeps its value from the previous call, so TargetPath from a copy or move is
 * still set during a later delete, and overlapping calls would share one struct. Each method
 * returns the native result truncated to short.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.IO;

public sealed class ShellFileOperation
{
  private static ShellFileOperation.ShellOperationInfo fileOperation;

  [DllImport("shell32.dll", EntryPoint = "SHFileOperation", CharSet = CharSet.Auto, SetLastError = true)]
  private static extern int SHFileOperation(ref ShellFileOperation.ShellOperationInfo operationInfo);

  public static short CopyDirectory(string sourcePath, string targetPath, bool showProgress, bool singleTerminator)
  {
    if (!Directory.Exists(targetPath))
    {
      Directory.CreateDirectory(targetPath);
    }
    // Processes pending window messages before the blocking shell call.
    Application.DoEvents();
    if (sourcePath.EndsWith("\\"))
      sourcePath.Remove(sourcePath.Length - 1, 1);
    if (targetPath.EndsWith("\\"))
      targetPath.Remove(targetPath.Length - 1, 1);
    ShellFileOperation.fileOperation.AnyOperationsAborted = true;
    ShellFileOperation.fileOperation.Operation = 2;
    // SHFileOperation expects the source list to end with two null characters; singleTerminator
    // appends one, leaving the second to the terminator added when the string is marshaled.
    if (singleTerminator)
      ShellFileOperation.fileOperation.SourcePath = sourcePath + "\0";
    else
      ShellFileOperation.fileOperation.SourcePath = sourcePath + "\0\0";
    ShellFileOperation.fileOperation.TargetPath = targetPath;
    if (showProgress)
      ShellFileOperation.fileOperation.Flags = 1040;
    else
      ShellFileOperation.fileOperation.Flags = 1044;
    // A nonzero native result means failure; the cast keeps only its low 16 bits.
    return (short) ShellFileOperation.SHFileOperation(ref ShellFileOperation.fileOperation);
  }

  /// <summary>
  /// path is passed by ref and gains a trailing null, so the caller's string changes, and calling
  /// twice with the same variable appends another.
  /// </summary>
  public static short RecycleFiles(ref string path, bool showProgress)
  {
    path += "\0";
    ShellFileOperation.fileOperation.AnyOperationsAborted = true;
    ShellFileOperation.fileOperation.Operation = 3;
    ShellFileOperation.fileOperation.SourcePath = path;
    if (showProgress)
      ShellFileOperation.fileOperation.Flags = 1104;
    else
      ShellFileOperation.fileOperation.Flags = 1108;
    return (short) ShellFileOperation.SHFileOperation(ref ShellFileOperation.fileOperation);
  }

  /// <summary>
  /// Same operation and source handling as RecycleFiles, but with the flag values CopyDirectory and
  /// MoveDirectory use.
  /// </summary>
  public static short DeleteFiles(ref string path, bool showProgress)
  {
    path += "\0";
    ShellFileOperation.fileOperation.AnyOperationsAborted = true;
    ShellFileOperation.fileOperation.Operation = 3;
    ShellFileOperation.fileOperation.SourcePath = path;
    if (showProgress)
      ShellFileOperation.fileOperation.Flags = 1040;
    else
      ShellFileOperation.fileOperation.Flags = 1044;
    return (short) ShellFileOperation.SHFileOperation(ref ShellFileOperation.fileOperation);
  }

  public static short MoveDirectory(string sourcePath, string targetPath, bool showProgress, bool singleTerminator)
  {
    if (!Directory.Exists(targetPath))
    {
      Directory.CreateDirectory(targetPath);
    }
    Application.DoEvents();
    if (sourcePath.EndsWith("\\"))
      sourcePath.Remove(sourcePath.Length - 1, 1);
    if (targetPath.EndsWith("\\"))
      targetPath.Remove(targetPath.Length - 1, 1);
    ShellFileOperation.fileOperation.AnyOperationsAborted = true;
    ShellFileOperation.fileOperation.Operation = 1;
    if (singleTerminator)
      ShellFileOperation.fileOperation.SourcePath = sourcePath + "\0";
    else
      ShellFileOperation.fileOperation.SourcePath = sourcePath + "\0\0";
    ShellFileOperation.fileOperation.TargetPath = targetPath;
    if (showProgress)
      ShellFileOperation.fileOperation.Flags = 1040;
    else
      ShellFileOperation.fileOperation.Flags = 1044;
    return (short) ShellFileOperation.SHFileOperation(ref ShellFileOperation.fileOperation);
  }

  [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
  private struct ShellOperationInfo
  {
    /// <summary>
    /// Never assigned, so no owner window is passed; fields must keep this order to match the
    /// native layout.
    /// </summary>
    public int WindowHandle;
    public int Operation;
    public string SourcePath;
    public string TargetPath;
    public short Flags;
    public bool AnyOperationsAborted;
    public int NameMappings;
    public string ProgressTitle;
  }
}
