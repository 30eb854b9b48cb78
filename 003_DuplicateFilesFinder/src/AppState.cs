/*
 * Keeps the program's settings in one shared AppState.Instance, which is loaded from a settings
 * file the first time the class is used and written back by Save. Loading goes through
 * BinaryFormatter with SettingsBinder, which admits only types from this assembly and a few core
 * namespaces. When no file exists, default file-type rules and skip folders are filled in instead.
 * AppState and SerializableString both control their own serialized form through ISerializable, so
 * in each class GetObjectData and the deserialization constructor must use the same keys, types
 * and set of values.
 */
using System;
using System.IO;
using System.Text;
using System.Reflection;
using System.Management;
using Microsoft.Win32;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;

/// <summary>
/// Wraps one string so that it is stored under a single fixed key rather than by field layout.
/// </summary>
[Serializable()]
public sealed class SerializableString : ISerializable
{
	public string Value;

	public SerializableString(string PathName)
	{
		Value = PathName;
	}

	/// <summary>
	/// Deserialization constructor: reads back the value GetObjectData stored under the same key,
	/// so changing either key makes files written before the change unreadable.
	/// </summary>
	public SerializableString(SerializationInfo info, StreamingContext ctxt)
	{
		this.Value = info.GetString(StringDecoder.ResolveString(-1624134847));
	}

	public void GetObjectData(SerializationInfo info, StreamingContext ctxt)
	{
		info.AddValue(StringDecoder.ResolveString(-1624134847), this.Value, typeof(string));
	}
}

[Serializable()]
public sealed class AppState : ISerializable
{
	/// <summary>
	/// The static constructor replaces this value with the loaded or defaulted state. This
	/// initializer and AppFile's run first, in textual order, before the static constructor body,
	/// so AppFile is already set when the body reads it.
	/// </summary>
	public static AppState Instance = new AppState();

	private static string AppFile = StringDecoder.ResolveString(-1624134992);

	public DuplicateFilesFinder.DupFileTypes FileTypes = new DuplicateFilesFinder.DupFileTypes();

	public DuplicateFilesFinder.DupSkipFolders SkipFolders = new DuplicateFilesFinder.DupSkipFolders();

	/// <summary>
	/// The parameterless constructor does not set this or CurrentScanMode, so both start at the
	/// enum's zero value until they are loaded or changed.
	/// </summary>
	public DuplicateFilesFinder.DupDeleteType DeleteType;

	public string DestinationFolderPath = string.Empty;

	public DuplicateFilesFinder.ScanMode CurrentScanMode;

	public DuplicateFilesFinder.SelectedDrives DrivesToScan = new DuplicateFilesFinder.SelectedDrives();

	public AppState()
	{
	}

	/// <summary>
	/// Used by BinaryFormatter to read the six values that GetObjectData writes, under the same
	/// keys. A missing key or a value of the wrong type throws, and the static constructor's catch
	/// then leaves Instance empty.
	/// </summary>
	public AppState(SerializationInfo info, StreamingContext ctxt)
	{
		FileTypes = (DuplicateFilesFinder.DupFileTypes)info.GetValue(StringDecoder.ResolveString(-1624134860), typeof(DuplicateFilesFinder.DupFileTypes));
		SkipFolders = (DuplicateFilesFinder.DupSkipFolders)info.GetValue(StringDecoder.ResolveString(-1624134877), typeof(DuplicateFilesFinder.DupSkipFolders));
		DeleteType = (DuplicateFilesFinder.DupDeleteType)info.GetValue(StringDecoder.ResolveString(-1624134900), typeof(DuplicateFilesFinder.DupDeleteType));
		DestinationFolderPath = info.GetString(StringDecoder.ResolveString(-1624134920));
		CurrentScanMode = (DuplicateFilesFinder.ScanMode)info.GetValue(StringDecoder.ResolveString(-1624134948), typeof(DuplicateFilesFinder.ScanMode));
		DrivesToScan = (DuplicateFilesFinder.SelectedDrives)info.GetValue(StringDecoder.ResolveString(-1624134961), typeof(DuplicateFilesFinder.SelectedDrives));
	}

	/// <summary>
	/// Runs once, before AppState is first used. A fresh instance is made first so that Instance is
	/// never null, even if the loading below throws.
	/// </summary>
	static AppState()
	{
		Instance = new AppState();

		// Defaults are applied only when no file exists. If the file exists but cannot be opened
		// or deserialized, the catch leaves Instance as the empty state created above, with no
		// file types or skip folders.
		if (File.Exists(AppFile) == true)
		{
			FileStream wFileStream = null;

			try
			{
				wFileStream = File.Open(AppFile, FileMode.Open);
				BinaryFormatter wBinaryFormatter = new BinaryFormatter();
				// The binder checks every type name in the stream before that type is loaded, so
				// the file can bring back only types that IsAllowed accepts.
				wBinaryFormatter.Binder = new SettingsBinder();

				Instance = (AppState)wBinaryFormatter.Deserialize(wFileStream);
			}
			catch (Exception)
			{
			}
			finally
			{
				// The stream is disposed in finally, so the file handle is released whether
				// deserialization succeeds or fails.
				if (wFileStream != null)
				{
					wFileStream.Dispose();
				}
			}
		}
		else
		{
			Instance.SetDefaultFileTypes();
			Instance.SetDefaultSkipFolders();
		}
	}

	/// <summary>
	/// Writes the six settings under fixed keys that pair with the deserialization constructor. The
	/// nested collections are serialized by their own types.
	/// </summary>
	public void GetObjectData(SerializationInfo info, StreamingContext ctxt)
	{
		info.AddValue(StringDecoder.ResolveString(-1624134860), this.FileTypes, typeof(DuplicateFilesFinder.DupFileTypes));
		info.AddValue(StringDecoder.ResolveString(-1624134877), this.SkipFolders, typeof(DuplicateFilesFinder.DupSkipFolders));
		info.AddValue(StringDecoder.ResolveString(-1624134900), this.DeleteType, typeof(DuplicateFilesFinder.DupDeleteType));
		info.AddValue(StringDecoder.ResolveString(-1624134920), this.DestinationFolderPath, typeof(string));
		info.AddValue(StringDecoder.ResolveString(-1624134948), this.CurrentScanMode, typeof(DuplicateFilesFinder.ScanMode));
		info.AddValue(StringDecoder.ResolveString(-1624134961), this.DrivesToScan, typeof(DuplicateFilesFinder.SelectedDrives));
	}

	/// <summary>
	/// Writes Instance to the settings file. Any failure is swallowed, so a caller such as
	/// Program.Main gets no sign that saving failed.
	/// </summary>
	public static void Save()
	{
		FileStream wFileStream = null;

		try
		{
			// FileMode.Create truncates an existing file before writing. If Serialize then throws,
			// the file is left incomplete, and the next start falls back to an empty Instance.
			wFileStream = File.Open(AppFile, FileMode.Create);
			BinaryFormatter wBinaryFormatter = new BinaryFormatter();

			wBinaryFormatter.Serialize(wFileStream, AppState.Instance);
		}
		catch (Exception)
		{
		}
		finally
		{
			if (wFileStream != null)
			{
				wFileStream.Dispose();
			}
		}
	}

	/// <summary>
	/// Fills FileTypes with the built-in rules, each created with its third argument true. Several
	/// rules share the same second argument.
	/// </summary>
	private void SetDefaultFileTypes()
	{
		this.FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624135021), StringDecoder.ResolveString(-1624135033), true));
		this.FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624135052), StringDecoder.ResolveString(-1624135033), true));
		this.FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624135063), StringDecoder.ResolveString(-1624135033), true));
		this.FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624135075), StringDecoder.ResolveString(-1624135033), true));
		this.FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624135087), StringDecoder.ResolveString(-1624135033), true));
		this.FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624135099), StringDecoder.ResolveString(-1624135033), true));
		this.FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624135111), StringDecoder.ResolveString(-1624135033), true));
		this.FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624135063), StringDecoder.ResolveString(-1624135033), true));
		this.FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624135123), StringDecoder.ResolveString(-1624135135), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624135164), StringDecoder.ResolveString(-1624134152), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134167), StringDecoder.ResolveString(-1624134152), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134179), StringDecoder.ResolveString(-1624134152), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134191), StringDecoder.ResolveString(-1624134152), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134203), StringDecoder.ResolveString(-1624134215), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134234), StringDecoder.ResolveString(-1624134215), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134245), StringDecoder.ResolveString(-1624134215), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134257), StringDecoder.ResolveString(-1624134215), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134269), StringDecoder.ResolveString(-1624134215), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134281), StringDecoder.ResolveString(-1624134215), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134294), StringDecoder.ResolveString(-1624134215), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134305), StringDecoder.ResolveString(-1624134215), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134317), StringDecoder.ResolveString(-1624134215), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134330), StringDecoder.ResolveString(-1624134342), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134362), StringDecoder.ResolveString(-1624134374), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134389), StringDecoder.ResolveString(-1624134401), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134423), StringDecoder.ResolveString(-1624134435), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134458), StringDecoder.ResolveString(-1624134470), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134488), StringDecoder.ResolveString(-1624134500), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134516), StringDecoder.ResolveString(-1624134528), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134550), StringDecoder.ResolveString(-1624134528), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134562), StringDecoder.ResolveString(-1624134528), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134574), StringDecoder.ResolveString(-1624134586), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134608), StringDecoder.ResolveString(-1624134620), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624134647), StringDecoder.ResolveString(-1624133635), true));
		FileTypes.Add(new FileTypeRule(StringDecoder.ResolveString(-1624133667), StringDecoder.ResolveString(-1624133679), true));
	}

	/// <summary>
	/// Fills SkipFolders with five built-in entries, each wrapped in SerializableText.
	/// </summary>
	private void SetDefaultSkipFolders()
	{
		this.SkipFolders.Add(new SerializableText(StringDecoder.ResolveString(-1624133695)));
		this.SkipFolders.Add(new SerializableText(StringDecoder.ResolveString(-1624133714)));
		SkipFolders.Add(new SerializableText(StringDecoder.ResolveString(-1624133747)));
		SkipFolders.Add(new SerializableText(StringDecoder.ResolveString(-1624133772)));
		SkipFolders.Add(new SerializableText(StringDecoder.ResolveString(-1624133791)));
	}

	/// <summary>
	/// Limits which types BinaryFormatter may create while the settings file is read.
	/// </summary>
	private sealed class SettingsBinder : SerializationBinder
	{
		public override Type BindToType(string assemblyName, string typeName)
		{
			// With throwOnError set to true, a name that cannot be resolved throws rather than
			// returning null, so IsAllowed never receives null.
			Type type = Type.GetType(typeName + ", " + assemblyName, true);

			if (IsAllowed(type) == false)
			{
				throw new SerializationException(typeName);
			}

			return type;
		}

		/// <summary>
		/// Checks a type recursively: arrays by their element type and generic types by every type
		/// argument. For example, List&lt;string&gt; comes from the core library, lives in
		/// System.Collections.Generic, and its argument string is in System, so it passes. A
		/// Dictionary whose value type is a delegate fails on that argument.
		/// </summary>
		private static bool IsAllowed(Type type)
		{
			if (type.IsArray)
			{
				return IsAllowed(type.GetElementType());
			}

			// Core-library types pass only when they are not delegates and their namespace is
			// System or begins with System.Collections, so System.IO types, for example, are
			// refused.
			if (type.Assembly == typeof(object).Assembly)
			{
				// A type declared outside any namespace has a null Namespace. It is treated as
				// empty text here, which then fails the namespace check below.
				string ns = type.Namespace ?? string.Empty;

				if (typeof(Delegate).IsAssignableFrom(type) || type.FullName == "System.DelegateSerializationHolder")
				{
					return false;
				}
				if (ns != "System" && ns.StartsWith("System.Collections") == false)
				{
					return false;
				}
			}
			else if (type.Assembly != typeof(AppState).Assembly)
			{
				// Types from any other assembly are refused; only this program's own assembly
				// passes this branch.
				return false;
			}

			foreach (Type argument in type.GetGenericArguments())
			{
				if (IsAllowed(argument) == false)
				{
					return false;
				}
			}

			return true;
		}
	}
}
