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

    /// <summary>
    /// Held for the process's life, so the named mutex stays while this copy runs.
    /// </summary>
    static Mutex instanceMutex;

    public static bool IsFirstInstance()
    {
        bool createdNew;
        // The mutex name ends with the process name, so a copy of the executable under another
        // name gets its own mutex.
        instanceMutex = new Mutex(false, StringDecoder.ResolveString(-1624134054) + GetProcessName(), out createdNew);

        // The result is createdNew: true only when no copy held the named mutex yet.
        if (createdNew == true)
        {
            return true;
        }
        else
        {
            return false;
        }
    }
}
