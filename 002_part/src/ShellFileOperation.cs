/*
 * Copies, moves and deletes directory contents through the shell's SHFileOperation, which can show
 * its own progress window. All four methods fill the one static FileOperationInfo, overwriting the
 * fields they use, and pass it by reference. Each returns the shell's result cast to short, where
 * 0 means success. Copy and move first create the target if needed, drop the last character of
 * either path that ends with a decoded suffix, and append a decoded pattern to the source.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using System.Windows.Forms;


public sealed class ShellFileOperation
{
	[DllImport("shell32.dll", EntryPoint = "SHFileOperationA", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
	private static extern int SHFileOperation(ref FileOperationInfo pLpFileOp);

	/// <summary>
	/// Field order and types follow the ANSI SHFILEOPSTRUCT layout that the call reads;
	/// nameMappings and progressTitle are never set here.
	/// </summary>
	private struct FileOperationInfo
	{
		public int ownerWindow;
		public int operation;
		public string sourcePath;
		public string targetPath;
		public short flags;
		public bool anyOperationsAborted;
		public int nameMappings;
		public string progressTitle;
	}
	private static FileOperationInfo shfileop;

	public static short CopyDirectory(string uSorDIR, string uDestDIR, bool uOkayMultipleDialog, bool uSilent)
	{


		// The target directory is created up front so the shell has a folder to write into.
		if (!Directory.Exists(uDestDIR))
		{
			Directory.CreateDirectory(uDestDIR);
		}

        // DoEvents lets pending window messages run before the blocking shell call.
        Application.DoEvents();

        if (uSorDIR.EndsWith(basSystem.DecodeString(-289805630)))
		{
            uSorDIR = uSorDIR.Remove(uSorDIR.Length - 1, 1);
        }
		if (uDestDIR.EndsWith(basSystem.DecodeString(-289805630)))
		{
            uDestDIR = uDestDIR.Remove(uDestDIR.Length - 1, 1);
        }
		shfileop.ownerWindow = 0;
		shfileop.operation = 2; // FO_COPY
			// Silent and non-silent mode append different decoded patterns to the source.
			if (uSilent)
			{
				shfileop.sourcePath = uSorDIR + basSystem.DecodeString(-289818007);
			}
			else
			{
				shfileop.sourcePath = uSorDIR + basSystem.DecodeString(-289818031);
			}
		shfileop.targetPath = uDestDIR;
			// A true uOkayMultipleDialog leaves out FOF_SILENT, so the shell shows its progress
			// window; false hides it.
			if (uOkayMultipleDialog)
			{
				shfileop.flags = 1040; // FOF_NOERRORUI Or FOF_NOCONFIRMATION
			}
			else
			{
				shfileop.flags = 1044; // FOF_NOERRORUI Or FOF_NOCONFIRMATION Or FOF_SILENT
			}

		int uRetVal = SHFileOperation(ref shfileop);
		return (short)uRetVal;
	}

	public static short DeleteFiles(ref string uSorDIR, bool uSilent)
	{
			// The pattern is appended to the caller's own string through ref, so repeated calls
			// with the same variable lengthen it each time. targetPath keeps whatever an earlier
			// copy or move left, and the shell ignores it for deletes.
			uSorDIR = uSorDIR + basSystem.DecodeString(-289818007);
		shfileop.ownerWindow = 0;
		shfileop.operation = 3; // FO_DELETE
		shfileop.sourcePath = uSorDIR;
			if (uSilent)
			{
				// Unlike in DeleteFilesPermanently, both branches include FOF_ALLOWUNDO, which
				// sends items to the Recycle Bin where possible.
				shfileop.flags = 1108; // FOF_NOERRORUI Or FOF_ALLOWUNDO Or FOF_NOCONFIRMATION Or FOF_SILENT
			}
			else
			{
				shfileop.flags = 1104; // FOF_NOERRORUI Or FOF_ALLOWUNDO Or FOF_NOCONFIRMATION
			}
		int uRetVal = SHFileOperation(ref shfileop);
		return (short)uRetVal;
	}


	public static short DeleteFilesPermanently(ref string uSorDIR, bool uSilent)
	{
        uSorDIR = uSorDIR + basSystem.DecodeString(-289818007);
		shfileop.ownerWindow = 0;
		shfileop.operation = 3; // FO_DELETE
		shfileop.sourcePath = uSorDIR;
			if (uSilent)
			{
				// Without FOF_ALLOWUNDO the files are removed outright.
				shfileop.flags = 1044; // FOF_NOERRORUI Or FOF_NOCONFIRMATION Or FOF_SILENT
			}
			else
			{
				shfileop.flags = 1040; // FOF_NOERRORUI Or FOF_NOCONFIRMATION
			}
		int uRetVal = SHFileOperation(ref shfileop);
		return (short)uRetVal;
	}

	public static short MoveDirectory(string uSorDIR, string uDestDIR, bool uOkayMultipleDialog, bool uSilent)
	{


		if (!Directory.Exists(uDestDIR))
		{
			Directory.CreateDirectory(uDestDIR);
		}

        Application.DoEvents();

        if (uSorDIR.EndsWith(basSystem.DecodeString(-289805630)))
		{
            uSorDIR = uSorDIR.Remove(uSorDIR.Length - 1, 1);
        }
		if (uDestDIR.EndsWith(basSystem.DecodeString(-289805630)))
		{
            uDestDIR = uDestDIR.Remove(uDestDIR.Length - 1, 1);
        }
		shfileop.ownerWindow = 0;
		shfileop.operation = 1; // FO_MOVE
			if (uSilent)
			{
				shfileop.sourcePath = uSorDIR + basSystem.DecodeString(-289818007);
			}
			else
			{
				shfileop.sourcePath = uSorDIR + basSystem.DecodeString(-289818031);
			}
		shfileop.targetPath = uDestDIR;
			if (uOkayMultipleDialog)
			{
				shfileop.flags = 1040; // FOF_NOERRORUI Or FOF_NOCONFIRMATION
			}
			else
			{
				shfileop.flags = 1044; // FOF_NOERRORUI Or FOF_NOCONFIRMATION Or FOF_SILENT
			}

		int uRetVal = SHFileOperation(ref shfileop);
		return (short)uRetVal;
	}
}
