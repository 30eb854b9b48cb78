/*
 * Turns byte counts into display text and looks up a drive's free space or total size by its name,
 * returning empty text when no drive matches.
 */
using System;
using System.IO;
using System.Management;
using Microsoft.Win32;

public sealed class DriveSpaceFormatter
{
    /* GB */
    public static string FormatGigabytes(long Bytes)
    {
        // Divides by 1024³ as a double, so 5368709120 bytes gives 5 before the shared format
        // string renders it.
        return string.Format(StringDecoder.ResolveString(-1624134065), (Bytes / (1024.0 * 1024.0 * 1024.0)));
    }

    public static string FormatMegabytes(long Bytes)
    {
        // Uses the same format string as FormatGigabytes but divides by 1024², so 1572864 bytes
        // gives 1.5.
        return string.Format(StringDecoder.ResolveString(-1624134065), (Bytes / (1024.0 * 1024.0)));
    }

    public static string FreeSpaceText(string DriveName)
    {
        string retStr = string.Empty;
        DriveInfo[] info = DriveInfo.GetDrives();

        for (int i = 0; i < info.Length; i++)
        {
            DriveInfo di = info[i];

            // Both names are lowercased before comparing, so "c:\" matches a drive named "C:\".
            // The first match ends the loop.
            if (di.Name.ToLower() == DriveName.ToLower())
            {
                retStr = FormatGigabytes(di.TotalFreeSpace);
                break;
            }
        }

        return retStr;
    }

    public static string TotalSizeText(string DriveName)
    {
        string retStr = string.Empty;
        DriveInfo[] info = DriveInfo.GetDrives();

        for (int i = 0; i < info.Length; i++)
        {
            DriveInfo di = info[i];

            if (di.Name.ToLower() == DriveName.ToLower())
            {
                retStr = FormatGigabytes(di.TotalSize);
                break;
            }
        }
        return retStr;
    }
}
