using System.Reflection;
using System.Diagnostics;
using System.Management;
using System.Threading;
using Microsoft.Win32;

public sealed class AppInfo
{
    /// <summary>
    /// Read once, on first use, from the version resource of the entry assembly's file.
    /// </summary>
    static FileVersionInfo myFileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetEntryAssembly().Location);

    public static string GetCompanyName()
    {
        return myFileVersionInfo.CompanyName;
    }

    public static string GetProductName()
    {
        return myFileVersionInfo.ProductName;
    }

    public static int GetMajorVersion()
    {
        return myFileVersionInfo.FileMajorPart;
    }

    public static int GetMinorVersion()
    {
        return myFileVersionInfo.FileMinorPart;
    }

    public static string GetProcessName()
    {
        return Process.GetCurrentProcess().ProcessName;
    }

    public static bool IsFirstInstance()
    {
        bool createdNew;
        // The mutex name ends with the process name, so a copy of the executable under another
        // name gets its own mutex.
        Mutex m = new Mutex(false, StringDecoder.ResolveString(-1624134054) + GetProcessName(), out createdNew);

        // The result is the inverse of createdNew: true only when the named mutex already existed.
        if (createdNew == true)
        {
            return false;
        }
        else
        {
            return true;
        }
    }
}
