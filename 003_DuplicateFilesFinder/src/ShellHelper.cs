/*
 * Opens a path in Windows Explorer. It fills a SHELLEXECUTEINFO with the explore verb and a
 * show-window flag, then passes it to Shell32's ShellExecuteEx; cbSize must hold the marshalled
 * size of that structure.
 */
using System.Runtime.InteropServices;
using Snippets.System.IO;

public sealed class ShellHelper
{
	private const int SEE_MASK_IDLIST = 0x00000004;
	private const int SEE_MASK_INVOKEIDLIST = 0x0000000C;
	private const int SW_SHOW = 5;

	public ShellHelper(){ }

	[DllImport("Shell32.dll")]
	public static extern int ShellExecuteEx(SHELLEXECUTEINFO shellExecuteInfo);


	/// <summary>
	/// 開啟檔案總管.
	/// </summary>
	/// <example>
	/// <code>
	/// <![CDATA[
	/// ShellHelper.OpenPath("K:\\任我搖擺");
	/// ]]>
	/// </code>
	/// </example>
	public static void OpenPath(string file)
	{
		SHELLEXECUTEINFO shellExecuteInfo = new SHELLEXECUTEINFO();

		shellExecuteInfo.cbSize = Marshal.SizeOf(typeof(SHELLEXECUTEINFO));
		// 0x0C already contains the 0x04 bit, so the combined mask is 0x0C.
		shellExecuteInfo.fMask = SEE_MASK_INVOKEIDLIST
			| SEE_MASK_IDLIST;
		shellExecuteInfo.lpVerb = "explore";
		shellExecuteInfo.lpFile = file;
		shellExecuteInfo.nShow = SW_SHOW;
		
		ShellExecuteEx(shellExecuteInfo);

		return;
	}

}
