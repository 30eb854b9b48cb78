/*
 * Exposes the entry assembly's file version data and the process name, and uses a named mutex to
 * check whether one already exists for this process name.
 */
using System.Diagnostics;
using System.Reflection;
using System.Text;
using System.Windows.Forms;

public sealed class ApplicationInfo
{
    public ApplicationInfo()
    {
    }
    /// <summary>
    /// Read once when the type is first used, from the entry assembly's file; all the getters share
    /// this value.
    /// </summary>
    private static System.Diagnostics.FileVersionInfo versionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetEntryAssembly().Location);
    private static System.Threading.Mutex instanceMutex;
    public static string GetCompanyName() { return versionInfo.CompanyName; }

    public static string GetProductName() { return versionInfo.ProductName; }
    public static int GetFileMajorVersion() { return versionInfo.FileMajorPart; }

    
    public static int GetFileMinorVersion() { return versionInfo.FileMinorPart; }

    public static string GetProcessName() { return System.Diagnostics.Process.GetCurrentProcess().ProcessName; }

    public static bool IsSingleInstance()
    {
        bool createdNew;
        System.Threading.Mutex mutex = new System.Threading.Mutex(false, Resources.GetString(1128518101) + GetProcessName(), out createdNew);
        if(createdNew)
        {
            // Storing the mutex keeps it referenced; the method returns false when this call
            // created it and true when it already existed.
            instanceMutex = mutex;
            return false;
        }
        else 
            return true;
    }
}
