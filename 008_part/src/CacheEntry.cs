using System;
using System.Runtime.InteropServices;

/// <summary>
/// The categories of the tree; the scan sorts each cache entry into one of them.
/// </summary>
public enum CacheCategory
{
	visited_urls,
	cookies,
	temp_cache_files
}

namespace PrivacyCleaner
{
	/// <summary>
	/// The WinINet cache entry layout that FindFirstUrlCacheEntry / FindNextUrlCacheEntry fill.
	/// </summary>
	[StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
	public struct INTERNET_CACHE_ENTRY_INFO
	{
		public int dwStructSize;
		public string lpszSourceUrlName;
		public string lpszLocalFileName;
		public int CacheEntryType;
		public int dwUseCount;
		public int dwHitRate;
		public int dwSizeLow;
		public int dwSizeHigh;
		public System.Runtime.InteropServices.ComTypes.FILETIME LastModifiedTime;
		public System.Runtime.InteropServices.ComTypes.FILETIME ExpireTime;
		public System.Runtime.InteropServices.ComTypes.FILETIME LastAccessTime;
		public System.Runtime.InteropServices.ComTypes.FILETIME LastSyncTime;
		public IntPtr lpHeaderInfo;
		public int dwHeaderInfoSize;
		public string lpszFileExtension;
		public int dwExemptDelta;
	}
}
