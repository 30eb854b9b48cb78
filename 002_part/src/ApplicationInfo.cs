using System.Diagnostics;
using System.Reflection;

public sealed class ApplicationInfo
{
    /// <summary>
    /// Read once when the type is first used; the versions returned here come from the entry
    /// assembly, not this library.
    /// </summary>
    static FileVersionInfo versionInfo = FileVersionInfo.GetVersionInfo(Assembly.GetEntryAssembly().Location);

    public static string GetCompanyName()
    {
        var returnValue = versionInfo.CompanyName;
        return returnValue;
    }

    public static string GetProductName()
    {
        var returnValue = versionInfo.ProductName;
        return returnValue;
    }

    public static int GetFileMajorPart()
    {
        var returnValue = versionInfo.FileMajorPart;
        return returnValue;
    }

    public static int GetFileMinorPart()
    {
        var returnValue = versionInfo.FileMinorPart;
        return returnValue;
    }

    public static string GetProcessName()
    {
        var returnValue = Process.GetCurrentProcess().ProcessName;

        return returnValue;
    }

    // Held for the life of the process, so the name stays taken after a garbage collection.
    static System.Threading.Mutex instanceMutex;

    // Detect an already running instance of our app.
    public static bool IsAnotherInstanceRunning()
    {
        bool createdNew;
        instanceMutex = new System.Threading.Mutex(false, basSystem.DecodeString(-289823489) + GetProcessName(), out createdNew);
        // createdNew true means no other copy holds the name.
        if (createdNew) return false;

        return true;
    }
}
