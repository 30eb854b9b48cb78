/*
 * Runs one WMI query and returns the first non-null value of one property from its results, as
 * text. If nothing matches or any exception occurs, it returns an empty string.
 */
using System;
using System.Management;

public sealed class HardwareIdReader
{
    public static string ReadFirstHardwareId()
    {
        try
        {
            ManagementObjectSearcher mos = new ManagementObjectSearcher(StringDecoder.ResolveString(-1624133809));

            foreach (ManagementObject moinfo in mos.Get())
            {
                // Result objects lacking the value are skipped, so a later object can still supply
                // it.
                if (moinfo[StringDecoder.ResolveString(-1624133863)] != null)
                {
                    return moinfo[StringDecoder.ResolveString(-1624133863)].ToString();
                }
            }
        }
        catch
        {
        }
        return String.Empty;
    }
}
