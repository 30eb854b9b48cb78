using Microsoft.Win32;

/// <summary>
/// The typed value helpers that RegistrySettings calls. Each works under RootKey, the hive the caller
/// set last, and keeps the key it opened in OpenedKey. Reading a missing key or value gives false, 0
/// or "". Writing creates the key.
/// </summary>
internal sealed partial class RegistryAccess
{
	public static RegistryKey RootKey;
	public static RegistryKey OpenedKey;

	private static object Read(string key, string name)
	{
		OpenedKey = RootKey.OpenSubKey(key);
		return OpenedKey?.GetValue(name);
	}

	private static void Write(string key, string name, object value, RegistryValueKind kind)
	{
		OpenedKey = RootKey.CreateSubKey(key);
		OpenedKey.SetValue(name, value, kind);
	}

	/// <summary>An on/off flag stored as a DWORD 1 or 0.</summary>
	public static class RegistryFlag
	{
		public static bool Value(string key, string name)
		{
			return RegistryInt.Value(key, name) != 0;
		}

		public static void Value(string key, string name, bool enabled)
		{
			RegistryInt.Value(key, name, enabled ? 1 : 0);
		}

		/// <summary>With inverted set, a stored 0 (or no value) means on, as in policy values.</summary>
		public static bool Value(bool inverted, string key, string name)
		{
			return Value(key, name) != inverted;
		}

		public static void Value(bool inverted, string key, string name, bool enabled)
		{
			Value(key, name, enabled != inverted);
		}
	}

	/// <summary>A flag stored in two values at once; it is on when both are.</summary>
	public static class RegistryMultiFlag
	{
		public static bool Value(string key, string firstName, string secondName)
		{
			return RegistryFlag.Value(key, firstName) && RegistryFlag.Value(key, secondName);
		}

		public static void Value(string key, string firstName, string secondName, bool enabled)
		{
			RegistryFlag.Value(key, firstName, enabled);
			RegistryFlag.Value(key, secondName, enabled);
		}
	}

	public static class RegistryInt
	{
		public static int Value(string key, string name)
		{
			return Read(key, name) is int value ? value : 0;
		}

		public static void Value(string key, string name, int value)
		{
			Write(key, name, value, RegistryValueKind.DWord);
		}
	}

	public static class RegistryText
	{
		public static string Value(string key, string name)
		{
			return Read(key, name) as string ?? string.Empty;
		}

		public static void Value(string key, string name, string value)
		{
			Write(key, name, value, RegistryValueKind.String);
		}
	}
}
