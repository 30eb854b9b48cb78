using System;
using System.Windows.Forms;
using System.IO;
using Microsoft.Win32;
using System.Text;
using System.Collections;
using System.Data;
using System.Threading;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Management;
using System.Runtime.Serialization;
using System.Security.Cryptography;
using System.Collections.Generic;
using System.CodeDom.Compiler;
using System.Configuration;
using System.Runtime.CompilerServices;

namespace DuplicateFilesFinder
{
	public enum DupDeleteType
	{
		Recycle = 0,
		Delete = 1,
		MoveToFolder = 2
	}
	public enum ScanMode
	{
		ScanAllFiles = 0,
		ScanOnlyUserDefinedFiles = 1
	}
	[Serializable]
	public class DupFileTypes : IEnumerable, ISerializable
	{
		public DupFileTypes()
		{
		}
		public DupFileTypes(SerializationInfo info, StreamingContext ctxt)
		{
			this.list = (ArrayList)info.GetValue(StringDecoder.ResolveString(-1624136071), typeof(ArrayList));
		}
		public void GetObjectData(SerializationInfo info, StreamingContext ctxt)
		{
			info.AddValue(StringDecoder.ResolveString(-1624136071), this.list, typeof(ArrayList));
		}
		public void Add(FileTypeRule obj)
		{
			this.list.Add(obj);
		}
		public int Count
		{
			get
			{
				return this.list.Count;
			}
		}
		public FileTypeRule this[int index]
		{
			get
			{
				return (FileTypeRule)this.list[index];
			}
		}
		public bool Contains(string mask)
		{
			string text = mask.ToLower();
			foreach (FileTypeRule rule in this.list)
			{
				if (rule.isScaned && rule.path.ToLower() == text)
				{
					return true;
				}
			}
			return false;
		}
		public void Clear()
		{
			this.list.Clear();
		}
		public IEnumerator GetEnumerator()
		{
			return this.list.GetEnumerator();
		}
		private ArrayList list = new ArrayList();
	}
	[Serializable]
	public class DupSkipFolders : IEnumerable, ISerializable
	{
		public DupSkipFolders()
		{
		}
		public DupSkipFolders(SerializationInfo info, StreamingContext ctxt)
		{
			this.list = (ArrayList)info.GetValue(StringDecoder.ResolveString(-1624136071), typeof(ArrayList));
		}
		public void GetObjectData(SerializationInfo info, StreamingContext ctxt)
		{
			info.AddValue(StringDecoder.ResolveString(-1624136071), this.list, typeof(ArrayList));
		}
		public void Add(SerializableText obj)
		{
			this.list.Add(obj);
		}
		public int Count
		{
			get
			{
				return this.list.Count;
			}
		}
		public SerializableText this[int index]
		{
			get
			{
				return (SerializableText)this.list[index];
			}
		}
		public bool Contains(string name)
		{
			foreach (SerializableText folder in this.list)
			{
				if (name.ToLower() == folder.Text.ToLower())
				{
					return true;
				}
			}
			return false;
		}
		public SerializableText Find(string name)
		{
			foreach (SerializableText folder in this.list)
			{
				if (folder.Text.ToLower() == name.ToLower())
				{
					return folder;
				}
			}
			return null;
		}
		public void Clear()
		{
			this.list.Clear();
		}
		public void Remove(string name)
		{
			foreach (SerializableText folder in this.list)
			{
				if (folder.Text == name)
				{
					this.list.Remove(folder);
					break;
				}
			}
		}
		public IEnumerator GetEnumerator()
		{
			return this.list.GetEnumerator();
		}
		public DupSkipFolders Clone()
		{
			DupSkipFolders dupSkipFolders = new DupSkipFolders();
			foreach (SerializableText folder in this.list)
			{
				dupSkipFolders.Add(folder.Duplicate());
			}
			return dupSkipFolders;
		}
		private ArrayList list = new ArrayList();
	}
	[Serializable]
	public class SelectedDrives : IEnumerable, ISerializable
	{
		public SelectedDrives()
		{
		}
		public SelectedDrives(SerializationInfo info, StreamingContext ctxt)
		{
			this.list = (ArrayList)info.GetValue(StringDecoder.ResolveString(-1624136071), typeof(ArrayList));
		}
		public void GetObjectData(SerializationInfo info, StreamingContext ctxt)
		{
			info.AddValue(StringDecoder.ResolveString(-1624136071), this.list, typeof(ArrayList));
		}
		public void Add(SerializableString obj)
		{
			this.list.Add(obj);
		}
		public int Count
		{
			get
			{
				return this.list.Count;
			}
		}
		public SerializableString this[int index]
		{
			get
			{
				return (SerializableString)this.list[index];
			}
		}
		public bool Contains(string path)
		{
			foreach (SerializableString drive in this.list)
			{
				if (drive.Value.ToLower() == path.ToLower())
				{
					return true;
				}
			}
			return false;
		}
		public void Clear()
		{
			this.list.Clear();
		}
		public SelectedDrives Clone()
		{
			SelectedDrives selectedDrives = new SelectedDrives();
			foreach (SerializableString drive in this.list)
			{
				selectedDrives.Add(new SerializableString(drive.Value));
			}
			return selectedDrives;
		}
		public IEnumerator GetEnumerator()
		{
			return this.list.GetEnumerator();
		}
		private ArrayList list = new ArrayList();
	}
}
namespace Snippets.System.IO
{
	[StructLayout(LayoutKind.Sequential)]
	public class SHELLEXECUTEINFO
	{
		public int cbSize = 60;
		public int fMask;
		public int hwnd;
		public string lpVerb;
		public string lpFile;
		public string lpParameters;
		public string lpDirectory;
		public int nShow;
		public int hInstApp;
		public int lpIDList;
		public string lpClass;
		public int hkeyClass;
		public int dwHotKey;
		public int hIcon;
		public int hProcess;
	}
}
[Guid("00000114-0000-0000-C000-000000000046"), ComImport, InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
public interface IOleWindow
{
	void GetWindow(out int windowHandle);
	void ContextSensitiveHelp([In] int enterMode);
}
[Guid("EBBC7C04-315E-11D2-B62F-006097DF5BD4"), ComConversionLoss, ComImport, InterfaceType(ComInterfaceType.InterfaceIsIUnknown)]
public interface IProgressDialog
{
	void StartProgressDialog([In] int parentWindow, [In] [MarshalAs(UnmanagedType.IUnknown)] object enableModeless, [In] ProgressDialogFlags flags, [In] IntPtr reserved);
	void StopProgressDialog();
	void SetTitle([In] [MarshalAs(UnmanagedType.LPWStr)] string title);
	void SetAnimation([In] int instance, [In] int animationId);
	[PreserveSig]
	int HasUserCancelled();
	void SetProgress([In] int completed, [In] int total);
	void SetProgress64([In] [MarshalAs(UnmanagedType.Currency)] decimal completed, [In] [MarshalAs(UnmanagedType.Currency)] decimal total);
	void SetLine([In] int lineNumber, [In] [MarshalAs(UnmanagedType.LPWStr)] string text, [In] int compactPath, [In] IntPtr reserved);
	void SetCancelMsg([In] [MarshalAs(UnmanagedType.LPWStr)] string message, [In] IntPtr reserved);
	void Timer([In] ProgressTimer timerAction, [In] IntPtr reserved);
}
[Guid("F8383852-FCD3-11D1-A6B9-006097DF5BD4"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), ComImport]
public sealed class ProgressDialog : IOleWindow, IProgressDialog, IProgressSink
{
	[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
	public extern void GetWindow(out int windowHandle);
	[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
	public extern void ContextSensitiveHelp([In] int enterMode);
	[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
	public extern void StartProgressDialog([In] int parentWindow, [In] [MarshalAs(UnmanagedType.IUnknown)] object enableModeless, [In] ProgressDialogFlags flags, [In] IntPtr reserved);
	[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
	public extern void StopProgressDialog();
	[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
	public extern void SetTitle([In] [MarshalAs(UnmanagedType.LPWStr)] string title);
	[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
	public extern void SetAnimation([In] int instance, [In] int animationId);
	[PreserveSig]
	[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
	public extern int HasUserCancelled();
	[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
	public extern void SetProgress([In] int completed, [In] int total);
	[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
	public extern void SetProgress64([In] [MarshalAs(UnmanagedType.Currency)] decimal completed, [In] [MarshalAs(UnmanagedType.Currency)] decimal total);
	[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
	public extern void SetLine([In] int lineNumber, [In] [MarshalAs(UnmanagedType.LPWStr)] string text, [In] int compactPath, [In] IntPtr reserved);
	[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
	public extern void SetCancelMsg([In] [MarshalAs(UnmanagedType.LPWStr)] string message, [In] IntPtr reserved);
	[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
	public extern void Timer([In] ProgressTimer timerAction, [In] IntPtr reserved);
}
namespace DuplicateFilesFinder.Properties
{
	[CompilerGenerated]
	[GeneratedCode("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0")]
	internal sealed class Settings : ApplicationSettingsBase
	{
		public Settings()
		{
		}
		private static Settings defaultInstance = ((Settings)SettingsBase.Synchronized(new Settings()));
		public static Settings Default
		{
			get
			{
				return defaultInstance;
			}
		}
	}
}
static class StringDecoder
{
	[MethodImpl(MethodImplOptions.Synchronized)]
	public static string ResolveString(int id)
	{
		string result;
		if (!StringDecoder.cache.TryGetValue(id, out result))
		{
			if (StringDecoder.reader == null)
			{
				Assembly executingAssembly = Assembly.GetExecutingAssembly();
				Assembly callingAssembly = Assembly.GetCallingAssembly();
				StringDecoder.fallbackMode = false;
				Stream table = executingAssembly.GetManifestResourceStream("\u200B\u2000\u2007\u2004\u2009\u2001\u2006\u2006\u200A\u2007\u2007\u200B\u2004\u2003");
				// The string table is hidden and not shipped: without it every lookup answers the id's text.
				if (table == null)
				{
					return id.ToString();
				}
				StringDecoder.reader = new BinaryReader(table);
				short header = (short)(StringDecoder.reader.ReadInt16() ^ -21226);
				if (header == 0)
				{
					StringDecoder.keyLength = (short)(StringDecoder.reader.ReadInt16() ^ 7973);
				}
				else
				{
					StringDecoder.sharedKey = StringDecoder.reader.ReadBytes((int)header);
				}
				StringDecoder.publicKeyToken = callingAssembly.GetName().GetPublicKeyToken();
				if (StringDecoder.publicKeyToken != null && StringDecoder.publicKeyToken.Length == 0)
				{
					StringDecoder.publicKeyToken = null;
				}
			}
			int offset = id ^ -1624137218;
			StringDecoder.reader.BaseStream.Position = (long)offset;
			byte[] key;
			if (StringDecoder.sharedKey != null)
			{
				key = StringDecoder.sharedKey;
			}
			else
			{
				short length;
				if (StringDecoder.keyLength == -1)
				{
					length = (short)(StringDecoder.reader.ReadInt16() ^ 6568 ^ offset);
				}
				else
				{
					length = StringDecoder.keyLength;
				}
				if (length == 0)
				{
					key = null;
				}
				else
				{
					key = StringDecoder.reader.ReadBytes((int)length);
				}
			}
			int size = StringDecoder.reader.ReadInt32() ^ offset ^ 252594488;
			bool isAnsi = (size & int.MinValue) != 0;
			if (isAnsi)
			{
				size &= int.MaxValue;
			}
			byte[] bytes = ByteXorCipher.Transform(key, StringDecoder.reader.ReadBytes(size));
			if ((StringDecoder.publicKeyToken != null) != StringDecoder.fallbackMode)
			{
				for (int i = 0; i < size; i++)
				{
					byte mask = StringDecoder.publicKeyToken[i & 7];
					mask = (byte)(mask << 3 | mask >> 5);
					bytes[i] ^= mask;
				}
			}
			if (isAnsi && !StringDecoder.fallbackMode)
			{
				char[] chars = new char[size];
				for (int j = 0; j < size; j++)
				{
					chars[j] = (char)bytes[j];
				}
				result = new string(chars);
			}
			else
			{
				result = Encoding.Unicode.GetString(bytes, 0, bytes.Length);
			}
			if (StringDecoder.fallbackMode)
			{
				result = (id + size ^ 936568).ToString("X");
			}
			result = string.Intern(result);
			StringDecoder.cache.Add(id, result);
			if (StringDecoder.cache.Count == 383)
			{
				StringDecoder.reader.Close();
				StringDecoder.reader = null;
				StringDecoder.publicKeyToken = null;
				StringDecoder.sharedKey = null;
			}
		}
		return result;
	}
	private static readonly Dictionary<int, string> cache = new Dictionary<int, string>(383);
	private static BinaryReader reader;
	private static byte[] sharedKey;
	private static short keyLength;
	private static bool fallbackMode;
	private static byte[] publicKeyToken;
}
