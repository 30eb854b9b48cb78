/*
 * Runs a WMI query and returns, as a string, the first non-null value of one property across the
 * results. No match or any exception gives an empty string.
 */
using System.Management;

public sealed class WmiReader
{
    public static string ReadHardwareId()
    {
        try
        {
            ManagementObjectSearcher searcher = new ManagementObjectSearcher(Resources.gc(1128518197));
            foreach (ManagementObject o in searcher.Get())
            {
                if (o[Resources.gc(1128518155)] != null)
                {
                    return o[Resources.gc(1128518155)].ToString();
                }
            }
        }
        catch { }
        return string.Empty;
    }
}
