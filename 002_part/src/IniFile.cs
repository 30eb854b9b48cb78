/*
 * Reads and writes INI files through the Win32 private-profile calls. Every read goes through
 * ReadIniValue, where a null section or key returns the list of section or key names. Every write
 * or delete goes through WritePrivateProfileString, where a null value deletes a key and a null
 * key deletes a whole section.
 */
using System;
using System.Runtime.InteropServices;


public sealed class IniFile
{
	[DllImport("kernel32", EntryPoint = "GetPrivateProfileStringW", ExactSpelling = true, CharSet = CharSet.Unicode, SetLastError = true)]
	private static extern int GetPrivateProfileString(string section, string key, string defaultValue, [MarshalAs(UnmanagedType.VBByRefStr)] ref string buffer, int size, string fileName);

	[DllImport("kernel32", EntryPoint = "WritePrivateProfileStringW", ExactSpelling = true, CharSet = CharSet.Unicode, SetLastError = true)]
	private static extern int WritePrivateProfileString(string section, string key, string value, string fileName);


    public static void DeleteIniSection(string uFILE, string uSec)
    {
        WritePrivateProfileString(uSec, null, null, uFILE);
        return;
    }

    public static void DeleteIniKey(string uFILE, string uSec, string uKey)
    {
        WritePrivateProfileString(uSec, uKey, null, uFILE);
        return;
    }

    public static string ReadIniSections(string uFILE)
    {
        var returnValue = ReadIniValue(uFILE, null, null, string.Empty);

        return returnValue;    
    }

    public static string ReadIniKeys(string uFILE, string uSec)
    {
        var returnValue = ReadIniValue(uFILE, uSec, null, string.Empty);

        return returnValue;    
    }

    public static string ReadIniEntryFromSection(string uFILE, string uSec, string uKey)
    {
        var returnValue = ReadIniValue(uFILE, uSec, uKey, string.Empty);

        return returnValue;    
    }

    public static string ReadIniValue(string uFILE, string uSec, string uKey, string uDefault)
    {
        // The 2048-space buffer caps a result, and GetPrivateProfileString returns the count of
        // characters it copied, not counting the terminator.
        var value = new String(' ', 2048);
        int charRead = GetPrivateProfileString(uSec, uKey, uDefault, ref value, value.Length, uFILE);

        // For a stored value abc the count is 3 and Substring keeps abc; name lists keep their
        // null separators. A count of 0 gives an empty string.
        if (charRead > 0) return value.Substring(0, charRead);
        return string.Empty;
    }

    public static void WriteIniEntry(string uFILE, string uSec, string uKey, string uVal)
    {
        WritePrivateProfileString(uSec, uKey, uVal, uFILE);
        return;
    }
}
