/*
 * Calls the shell's SHEmptyRecycleBin with no owner window and a null root path, covering all
 * drives, and swallows any exception.
 */
using System;
using System.Runtime.InteropServices;

public sealed class RecycleBinEmptier
{
  [DllImport("Shell32.dll", CharSet = CharSet.Unicode, EntryPoint = "SHEmptyRecycleBin")]
  private static extern uint SHEmptyRecycleBin(IntPtr windowHandle, string rootPath, RecycleBinFlags flags);

  public static void EmptyRecycleBin()
  {
    try
    {
      RecycleBinEmptier.SHEmptyRecycleBin(IntPtr.Zero, null, 0);
    }
    catch
    {
    }
  }
}
