/*
 * Reads Environment.OSVersion and classifies it, first by platform text, then by minor number on
 * the Win32Windows branch and by major, then minor, number on the Win32NT branch.
 */
using System;

/// <summary>
/// Maps Platform plus Major/Minor/Build onto WindowsVersion. Any combination not listed below
/// falls through to Unknown.
/// </summary>
public sealed class WindowsVersionHelper
{
  public static WindowsVersion GetWindowsVersion()
  {
    OperatingSystem osVersion = Environment.OSVersion;
    string text = osVersion.Platform.ToString();
    if (text == null)
      return WindowsVersion.Unknown;
    if (text == "Win32Windows")
    {
      switch (osVersion.Version.Minor)
      {
        case 0:
          return WindowsVersion.Windows95;
        case 10:
          // Only build 2222 with minor 10 counts as 98 SE; any other build of minor 10 is plain
          // 98.
          if (osVersion.Version.Build.ToString() == "2222")
            return WindowsVersion.Windows98SE;
          return WindowsVersion.Windows98;
        case 90:
          return WindowsVersion.WindowsMe;
        default:
          return WindowsVersion.Unknown;
      }
    }
    if (text == "Win32NT")
    {
      switch (osVersion.Version.Major)
      {
        case 3:
          return WindowsVersion.WindowsNT351;
        case 4:
          return WindowsVersion.WindowsNT40;
        case 5:
          switch (osVersion.Version.Minor)
          {
            case 0:
              return WindowsVersion.Windows2000;
            case 1:
              return WindowsVersion.WindowsXP;
            case 2:
              return WindowsVersion.WindowsServer2003;
          }
          break;
        // Every major-6 release maps to Vista whatever its minor; major 7 or higher, or a 5.x
        // minor above 2, falls to Unknown.
        case 6:
          return WindowsVersion.WindowsVista;
      }
    }
    return WindowsVersion.Unknown;
  }
}
