/*
 * Reads every entry of the WinINet URL cache into an EntryList and declares the WinINet imports
 * for reading and deleting entries. Enumeration uses the find-first/find-next pattern with one
 * unmanaged buffer. The buffer grows when an entry does not fit and is freed however the loop
 * ends.
 */
using System;
using System.Runtime.InteropServices;

public sealed class NativeMethods
{
    /// <summary>
    /// ERROR_NO_MORE_ITEMS, read through GetLastWin32Error because the imports set SetLastError.
    /// </summary>
    private const int ErrorNoMoreItems = 259;

    public static EntryList GetUrlCacheEntries()
    {
        EntryList entries = new EntryList();
        int size = 0;
        // Probing call with no buffer: it fails but writes the size the first entry needs into
        // size. A result of 259 here means the cache is empty.
        WinInetNative.FindFirstUrlCacheEntry(null, IntPtr.Zero, ref size);
        if (Marshal.GetLastWin32Error() == ErrorNoMoreItems)
        {
            return entries;
        }

        int bufferSize = size;
        IntPtr buffer = Marshal.AllocHGlobal(bufferSize);
        try
        {
            IntPtr findHandle = WinInetNative.FindFirstUrlCacheEntry(null, buffer, ref size);
            bool found;
            do
            {
                PrivacyCleaner.INTERNET_CACHE_ENTRY_INFO entry = (PrivacyCleaner.INTERNET_CACHE_ENTRY_INFO)Marshal.PtrToStructure(buffer, typeof(PrivacyCleaner.INTERNET_CACHE_ENTRY_INFO));
                entries.Add(entry);
                // The previous call may have overwritten size, so it is reset to the real buffer
                // capacity before each read.
                size = bufferSize;
                found = WinInetNative.FindNextUrlCacheEntry(findHandle, buffer, ref size);
                if (!found && Marshal.GetLastWin32Error() == ErrorNoMoreItems)
                {
                    break;
                }
                // When the next entry did not fit, grow the buffer to the reported size and read
                // that entry again.
                if (!found && size > bufferSize)
                {
                    bufferSize = size;
                    // ReAllocHGlobal may move the block, so buffer is reassigned and the finally
                    // frees the current one.
                    buffer = Marshal.ReAllocHGlobal(buffer, (IntPtr)bufferSize);
                    found = WinInetNative.FindNextUrlCacheEntry(findHandle, buffer, ref size);
                }
            }
            while (found);
            WinInetNative.FindCloseUrlCache(findHandle);
        }
        finally
        {
            Marshal.FreeHGlobal(buffer);
        }
        return entries;
    }
    private static class WinInetNative
    {
        [DllImport("wininet.dll", SetLastError = true, CharSet = CharSet.Auto)]
        public static extern IntPtr FindFirstUrlCacheEntry([MarshalAs(UnmanagedType.LPTStr)] string urlSearchPattern, IntPtr entryInfo, ref int entryInfoSize);
        [DllImport("wininet.dll", SetLastError = true, CharSet = CharSet.Auto)]
        public static extern bool FindNextUrlCacheEntry(IntPtr findHandle, IntPtr entryInfo, ref int entryInfoSize);
        [DllImport("wininet.dll")]
        public static extern bool FindCloseUrlCache(IntPtr findHandle);
    }
    /// <summary>
    /// Binds the ANSI entry point directly; the URL is marshalled as a by-reference VB-style
    /// string.
    /// </summary>
    [DllImport("wininet", EntryPoint = "DeleteUrlCacheEntryA", CharSet = CharSet.Ansi, SetLastError = true, ExactSpelling = true)]
    public static extern bool DeleteUrlCacheEntry([MarshalAs(UnmanagedType.VBByRefStr)] ref string urlName);
}
