using System;
using Microsoft.Win32;

public sealed class LicenseManager {
	public LicenseManager() {
	}
	
	private static string codePageStr = "2200456789JKlmNiSTBCDERFGHOXY";
	private static int keyLength = 12;

	/// <summary>
	/// Encodes a value into a key
	/// </summary>
	/// <param name="Value">Value to encode</param>
	/// <returns>encoded value</returns>
	public static string DeriveKey11(string Value) {
		string keyStr = string.Empty;
		int codeLength = keyLength;

		if (Value.Length == 12)
			keyStr = Value;
		else if (Value.Length > 12)
			keyStr = Value.Remove(12);
		else {
			int keyStrStep = 0;
			while (keyStr.Length != codeLength) {
				keyStr += Value[keyStrStep];
				keyStrStep++;
				if (keyStrStep == Value.Length)
					keyStrStep = 0;
			}
		}

		string encoded = string.Empty;
		int enscodeStep = 0;

		for (int i = 0; i < codeLength; i++) {
			enscodeStep += keyStr[i] + 11;

			while (enscodeStep >= codePageStr.Length)
				enscodeStep -= codePageStr.Length;

			encoded += codePageStr[enscodeStep];
		}

		return encoded;
	}

	/// <summary>
	/// Encodes a value into a key
	/// </summary>
	/// <param name="Value">Value to encode</param>
	/// <returns>encoded value</returns>
	public static string DeriveKey23(string Value) {
		string keyStr = string.Empty;
		int codeLength = keyLength;

		if (Value.Length == 12)
			keyStr = Value;
		else if (Value.Length > 12)
			keyStr = Value.Remove(12);
		else {
			int keyStrStep = 0;
			while (keyStr.Length != codeLength) {
				keyStr += Value[keyStrStep];
				keyStrStep++;
				if (keyStrStep == Value.Length)
					keyStrStep = 0;
			}
		}

		string encoded = string.Empty;
		int enscodeStep = 0;

		for (int i = 0; i < codeLength; i++) {
			enscodeStep += keyStr[i] + 23;

			while (enscodeStep >= codePageStr.Length)
				enscodeStep -= codePageStr.Length;

			encoded += codePageStr[enscodeStep];
		}
		return encoded;
	}

	/// <summary>
	/// Encodes a value into a key
	/// </summary>
	/// <param name="Value">Value to encode</param>
	/// <returns>encoded value</returns>
	public static string DeriveKey24(string Value) {
		string keyStr = string.Empty;
		int codeLength = keyLength;

		if (Value.Length == 12)
			keyStr = Value;
		else if (Value.Length > 12)
			keyStr = Value.Remove(12);
		else {
			int keyStrStep = 0;
			while (keyStr.Length != codeLength) {
				keyStr += Value[keyStrStep];
				keyStrStep++;
				if (keyStrStep == Value.Length)
					keyStrStep = 0;
			}
		}

		string encoded = string.Empty;
		int enscodeStep = 0;

		for (int i = 0; i < codeLength; i++) {
			enscodeStep += keyStr[i] + 24;

			while (enscodeStep >= codePageStr.Length)
				enscodeStep -= codePageStr.Length;

			encoded += codePageStr[enscodeStep];
		}

		return encoded;
	}

	/// <summary>
	/// Encodes a value into a key
	/// </summary>
	/// <param name="Value">Value to encode</param>
	/// <returns>encoded value</returns>
	public static string DeriveKey25(string Value) {
		string keyStr = string.Empty;
		int codeLength = keyLength;

		if (Value.Length == 12)
			keyStr = Value;
		else if (Value.Length > 12)
			keyStr = Value.Remove(12);
		else {
			int keyStrStep = 0;
			while (keyStr.Length != codeLength) {
				keyStr += Value[keyStrStep];
				keyStrStep++;
				if (keyStrStep == Value.Length)
					keyStrStep = 0;
			}
		}

		string encoded = string.Empty;
		int enscodeStep = 0;

		for (int i = 0; i < codeLength; i++) {
			enscodeStep += keyStr[i] + 25;

			while (enscodeStep >= codePageStr.Length)
				enscodeStep -= codePageStr.Length;

			encoded += codePageStr[enscodeStep];
		}

		return encoded;
	}

	public static bool IsRegistered() {			
		try {
			RegistryKey key = Registry.LocalMachine.OpenSubKey(Program.RegistryPath);

			if (key == null)
				return false;

			if (key.GetValue(codeSunStr) != null)
				return true;

			string codeMonString = key.GetValue(codeMoonStr).ToString();
			string codeStarString = key.GetValue(codeStarStr).ToString().ToUpper();
			return DeriveKey24(codeMonString).ToUpper() == codeStarString.ToUpper();
		}
		catch (Exception) {
			return false;
		}
	}

	/// <summary>
	/// Compares two values
	/// </summary>
	/// <param name="Value1">Value to encode and compare</param>
	/// <param name="Value2">Value to compare</param>
	/// <returns>Returns true if the encoded Value1 matches Value2</returns>
	public static bool MatchesKey(string Value1, string Value2) => DeriveKey24(Value1).ToUpper() == Value2.ToUpper();

	/// <summary>
	/// Compares two values
	/// </summary>
	/// <param name="Value1">Value to encode and compare</param>
	/// <param name="Value2">Value to compare</param>
	/// <returns>Returns true if the encoded Value1 matches Value2</returns>
	public static bool MatchesAnyKey(string Value1, string Value2) {
		if (DeriveKey11(Value1).ToUpper() == Value2.ToUpper())
			return true;

		else if (DeriveKey23(Value1).ToUpper() == Value2.ToUpper())
			return true;

		return false;
	}

	/// <summary>
	/// Compares two values
	/// </summary>
	/// <param name="Value1">Value to encode and compare</param>
	/// <param name="Value2">Value to compare</param>
	/// <returns>Returns true if the encoded Value1 matches Value2</returns>
	public static bool MatchesKeyAlt(string Value1, string Value2) => 
		DeriveKey25(Value1).ToUpper() == Value2.ToUpper();

	public static string GetStoredKey() {
		try {
			RegistryKey key = Registry.LocalMachine.OpenSubKey(Program.RegistryPath);

			if (key == null)
				return string.Empty;

			return key.GetValue(codeMoonStr).ToString();
		}
		catch (Exception) {
			return string.Empty;
		}
	}

	public static void StoreKey(string serial, string activate) {
		try {
			RegistryKey key = Registry.LocalMachine.CreateSubKey(Program.RegistryPath);
			key.SetValue(codeMoonStr, serial);
			key.SetValue(codeStarStr, activate);
		}
		catch (Exception) {
		}
	}
	
	private static string codeMoonStr = "49crn342cnqp48cqwo";
	private static string codeSunStr = StringLookup.GetString(1272066777);

	public static void MarkAsRegistered() {
		try {
			RegistryKey key = Registry.LocalMachine.CreateSubKey(Program.RegistryPath);
			key.SetValue(codeSunStr, true);
		}
		catch (Exception) {
		}
	}

	public static void ClearRegistration() {
		try {
			RegistryKey key = Registry.LocalMachine;
			key.DeleteSubKeyTree(Program.RegistryPath);
		}
		catch (Exception) {
		}
	}

	public static string GenerateKey() {
		string helpStr = HardwareInfo.GetProcessorId();
		if (helpStr.Length == 0)
			helpStr = HardwareInfo.GetBaseBoardId();

		if (helpStr.Length == 0)
			helpStr = HardwareInfo.GetManagementValue();

		if (helpStr.Length == 0)
			helpStr = HardwareInfo.GetUuid();

		if (helpStr.Length == 0)
			helpStr = "00000000-0000-0000-0000-000000000000";

		string codePageStr = "D5783-D5DH-7uuH700H-49crn342cnqp48cqwo-";
		int codeLength = keyLength;

		string keyStr = string.Empty;
		if (helpStr.Length == 12)
			keyStr = helpStr;
		else if (helpStr.Length > 12)
			keyStr = helpStr.Remove(12);
		else {
			int keyStrStep = 0;
			while (keyStr.Length != codeLength) {
				keyStr += helpStr[keyStrStep];
				keyStrStep++;
				if (keyStrStep == helpStr.Length)
					keyStrStep = 0;
			}
		}

		string encoded = string.Empty;
		int enscodeStep = 0;

		for (int i = 0; i < codeLength; i++) {
			enscodeStep += keyStr[i];

			while (enscodeStep >= codePageStr.Length)
				enscodeStep -= codePageStr.Length;

			encoded += codePageStr[enscodeStep];
		}

		return encoded;
	}
	
	private static string codeStarStr = "83487hf78yf78y32f978";
	private static string installTimeStr = StringLookup.GetString(1272066572);
	public static int GetTrialDaysLeft() {
		try {
			RegistryKey key = Registry.LocalMachine.CreateSubKey(Program.RegistryPath);
			if (key.GetValue(installTimeStr) == null) {
				key.SetValue(installTimeStr, DateTime.Now.ToFileTime());
				return 14;
			}

			long resultLong = Int64.Parse(key.GetValue(installTimeStr).ToString());
			DateTime startTime = DateTime.FromFileTime(resultLong);
			TimeSpan UsedTime = DateTime.Now - startTime;

			double DaysSpent = Math.Ceiling(UsedTime.TotalDays);
			double DaysLeftD = 15 - DaysSpent;

			if (DaysLeftD <= 0)
				return 0;

			return (int)DaysLeftD;
		}
		catch (Exception) {
			return 0;
		}
	}
}
