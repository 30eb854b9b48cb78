/*
 * Reads and writes the application's per-user and machine-wide settings, most as a getter and
 * setter pair over one registry value. Most pairs first point the shared static RootKey at
 * HKEY_CURRENT_USER or HKEY_LOCAL_MACHINE. They then hand a decoded subkey and value name to
 * RegistryFlag, RegistryMultiFlag, RegistryInt or RegistryText, using the read overload for the
 * getter and the write overload for the setter. The rest go to the registry directly, or to the
 * service controller for the startup type.
 */
using System;
using System.Windows.Forms;
using System.Security.Principal;
using System.Management;
using System.Security.AccessControl;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;

internal sealed partial class RegistryAccess
{
	public sealed partial class RegistrySettings
	{
		public void WriteMachineDword(int value)
		{
			// The writable handle is kept in the shared static OpenedKey, and passing an int makes
			// SetValue store a DWORD. If the subkey is missing, OpenSubKey returns null and the
			// next line throws.
			RegistryAccess.OpenedKey = Registry.LocalMachine.OpenSubKey(basSystem.DecodeString(-289810655), true);
			RegistryAccess.OpenedKey.SetValue(basSystem.DecodeString(-289823185), value);
			return;
		}

		public bool IsUserStartupEnabled()
		{
			// Every RootKey-based accessor sets the hive again before its helper call, so none
			// depends on the hive a previous call left.
			RegistryAccess.RootKey = Registry.CurrentUser;
			return RegistryFlag.Value(basSystem.DecodeString(-289813834), basSystem.DecodeString(-289823207));
		}

		public void SetUserStartupEnabled(bool enabled)
		{
			RegistryAccess.RootKey = Registry.CurrentUser;
			RegistryFlag.Value(basSystem.DecodeString(-289813834), basSystem.DecodeString(-289823207), enabled);
			return;
		}

		public bool IsUserTaskbarShown()
		{
			RegistryAccess.RootKey = Registry.CurrentUser;
			return RegistryFlag.Value(basSystem.DecodeString(-289813834), basSystem.DecodeString(-289822977));
		}

		public void SetUserTaskbarShown(bool enabled)
		{
			RegistryAccess.RootKey = Registry.CurrentUser;
			RegistryFlag.Value(basSystem.DecodeString(-289813834), basSystem.DecodeString(-289822977), enabled);
			return;
		}

		public bool IsUserCompactMode()
		{
			RegistryAccess.RootKey = Registry.CurrentUser;
			return RegistryFlag.Value(basSystem.DecodeString(-289813834), basSystem.DecodeString(-289822998));
		}

		public void SetUserCompactMode(bool enabled)
		{
			RegistryAccess.RootKey = Registry.CurrentUser;
			RegistryFlag.Value(basSystem.DecodeString(-289813834), basSystem.DecodeString(-289822998), enabled);
			return;
		}

		public bool IsMachineUpdatesEnabled()
		{
			RegistryAccess.RootKey = Registry.LocalMachine;
			// This pair and the theme pair use the helper overload with a leading true; the other
			// flag pairs use the two-name overload.
			return RegistryFlag.Value(true, basSystem.DecodeString(-289823038), basSystem.DecodeString(-289823086));
		}

		public void SetMachineUpdatesEnabled(bool enabled)
		{
			RegistryAccess.RootKey = Registry.LocalMachine;
			RegistryFlag.Value(true, basSystem.DecodeString(-289823038), basSystem.DecodeString(-289823086), enabled);
			return;
		}

		public bool IsUserSoundEnabled()
		{
			RegistryAccess.RootKey = Registry.CurrentUser;
			return RegistryMultiFlag.Value(basSystem.DecodeString(-289815695), basSystem.DecodeString(-289815737), basSystem.DecodeString(-289815754));
		}

		public void SetUserSoundEnabled(bool enabled)
		{
			RegistryAccess.RootKey = Registry.CurrentUser;
			RegistryMultiFlag.Value(basSystem.DecodeString(-289815695), basSystem.DecodeString(-289815737), basSystem.DecodeString(-289815754), enabled);
			return;
		}

		public bool HasMachineCustomValue()
		{
			bool result;
			bool returnValue;

			try
			{
				RegistryKey machineKey = Registry.LocalMachine;
				object[] indexArguments = new object[1];
				indexArguments[0] = 0;
				// The stored value is indexed at 0 through late binding and compared to an empty
				// string, so an empty first element returns true. A missing subkey makes
				// OpenSubKey return null. That exception lands in the catch, as does a value that
				// can't be indexed, and the catch also returns true.
				if (Operators.ConditionalCompareObjectEqual(NewLateBinding.LateIndexGet(machineKey.OpenSubKey(basSystem.DecodeString(-289810655)).GetValue(basSystem.DecodeString(-289823101), string.Empty), indexArguments, null), string.Empty, false))
				{
					returnValue = true;
					return returnValue;
				}

				// A non-empty first element ends here and returns false.
				result = false;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				result = true;
				ProjectData.ClearProjectError();
				returnValue = result;
				return returnValue;
			}

			return result;
		}

		public void MigrateMachineValue(bool enabled)
		{
			if (enabled)
			{
				try
				{
					// When enabled, the multi-string value moves from its first name to a second
					// name under the same subkey: copy first, then delete the old name. If the
					// source is missing, GetValue returns the empty-string default and the cast to
					// string[] throws, so nothing is written or deleted.
					string[] storedValues = (string[])Registry.LocalMachine.OpenSubKey(basSystem.DecodeString(-289810655)).GetValue(basSystem.DecodeString(-289823101), string.Empty);
					Registry.LocalMachine.OpenSubKey(basSystem.DecodeString(-289810655), true).SetValue(basSystem.DecodeString(-289822863), storedValues);
					// DeleteValue with false does not throw when the name is already gone.
					Registry.LocalMachine.OpenSubKey(basSystem.DecodeString(-289810655), true).DeleteValue(basSystem.DecodeString(-289823101), false);
					return;
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					ProjectData.ClearProjectError();
					return;
				}
			}

			// When disabled, the same copy-then-delete runs in the other direction. Errors are
			// swallowed the same way, and an error before SetValue leaves both names untouched.
			try
			{
				string[] storedValues = (string[])Registry.LocalMachine.OpenSubKey(basSystem.DecodeString(-289810655)).GetValue(basSystem.DecodeString(-289822863), string.Empty);
				Registry.LocalMachine.OpenSubKey(basSystem.DecodeString(-289810655), true).SetValue(basSystem.DecodeString(-289823101), storedValues);
				Registry.LocalMachine.OpenSubKey(basSystem.DecodeString(-289810655), true).DeleteValue(basSystem.DecodeString(-289822863), false);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}

			return;
		}

		public bool IsMachineRunOnceEnabled()
		{
			RegistryAccess.RootKey = Registry.LocalMachine;
			return RegistryFlag.Value(basSystem.DecodeString(-289801129), basSystem.DecodeString(-289822871));
		}

		public void SetMachineRunOnceEnabled(bool enabled)
		{
			RegistryAccess.RootKey = Registry.LocalMachine;
			RegistryFlag.Value(basSystem.DecodeString(-289801129), basSystem.DecodeString(-289822871), enabled);
			return;
		}

		public bool IsMachineDisplayEnabled()
		{
			RegistryAccess.RootKey = Registry.LocalMachine;
			return RegistryMultiFlag.Value(basSystem.DecodeString(-289814811), basSystem.DecodeString(-289822921), basSystem.DecodeString(-289805354));
		}

		public void SetMachineDisplayEnabled(bool enabled)
		{
			RegistryAccess.RootKey = Registry.LocalMachine;
			RegistryMultiFlag.Value(basSystem.DecodeString(-289814811), basSystem.DecodeString(-289822921), basSystem.DecodeString(-289805354), enabled);
			return;
		}

		public int GetMachineDwordValue()
		{
			RegistryAccess.RootKey = Registry.LocalMachine;
			// This uses the same subkey as WriteMachineDword and the multi-string pair, under a
			// different value name.
			return RegistryInt.Value(basSystem.DecodeString(-289810655), basSystem.DecodeString(-289824167));
		}

		public void SetMachineDwordValue(int value)
		{
			RegistryAccess.RootKey = Registry.LocalMachine;
			RegistryInt.Value(basSystem.DecodeString(-289810655), basSystem.DecodeString(-289824167), value);
			return;
		}

		public bool IsMachineThemeEnabled()
		{
			RegistryAccess.RootKey = Registry.LocalMachine;
			return RegistryFlag.Value(true, basSystem.DecodeString(-289822940), basSystem.DecodeString(-289822748));
		}

		public void SetMachineThemeEnabled(bool enabled)
		{
			RegistryAccess.RootKey = Registry.LocalMachine;
			RegistryFlag.Value(true, basSystem.DecodeString(-289822940), basSystem.DecodeString(-289822748), enabled);
			// The setter writes a second value in the same subkey with the same state, while the
			// getter reads only the first.
			RegistryFlag.Value(true, basSystem.DecodeString(-289822940), basSystem.DecodeString(-289822784), enabled);
			return;
		}

		public bool IsUserLockEnabled()
		{
			RegistryAccess.RootKey = Registry.CurrentUser;
			return RegistryFlag.Value(basSystem.DecodeString(-289813834), basSystem.DecodeString(-289822801));
		}

		public void SetUserLockEnabled(bool enabled)
		{
			RegistryAccess.RootKey = Registry.CurrentUser;
			RegistryFlag.Value(basSystem.DecodeString(-289813834), basSystem.DecodeString(-289822801), enabled);
			return;
		}

		public bool IsServiceAutoStart()
		{
			ServiceControllerExtended.ServiceControllerEx service = new ServiceControllerExtended.ServiceControllerEx(basSystem.DecodeString(-289822841));
			// Only one decoded startup type counts as off; any other value, including unexpected
			// ones, returns true.
			if (service.StartupType == basSystem.DecodeString(-289810065))
			{
				return false;
			}

			return true;
		}

		public void SetServiceStartup(bool enabled)
		{
			ServiceControllerExtended.ServiceControllerEx service = new ServiceControllerExtended.ServiceControllerEx(basSystem.DecodeString(-289822841));
			if (enabled)
			{
				// Enabling and disabling each write one fixed decoded startup type.
				// SetServiceStartup(false) writes the very value that IsServiceAutoStart treats as
				// off.
				service.StartupType = basSystem.DecodeString(-289822838);
			}
			else
			{
				service.StartupType = basSystem.DecodeString(-289810065);
			}

			return;
		}

		public byte[] GetUserBinaryValue()
		{
			byte[] storedBytes;
			// A missing subkey throws here. A missing value makes GetValue return null, which the
			// cast passes through, so callers can get null.
			storedBytes = (byte[])Registry.CurrentUser.OpenSubKey(basSystem.DecodeString(-289813289)).GetValue(basSystem.DecodeString(-289823622));
			return storedBytes;
		}

		public void SetUserBinaryValue(byte[] value)
		{
			// Written with RegistryValueKind.Binary explicitly; this method and the getter bypass
			// RootKey and go straight to HKEY_CURRENT_USER.
			Registry.CurrentUser.OpenSubKey(basSystem.DecodeString(-289813289), true).SetValue(basSystem.DecodeString(-289823622), value, RegistryValueKind.Binary);
			return;
		}

		public string GetUserStringValue()
		{
			RegistryAccess.RootKey = Registry.CurrentUser;
			// This uses the same user subkey as the binary value, under a different value name.
			return RegistryText.Value(basSystem.DecodeString(-289813289), basSystem.DecodeString(-289823664));
		}

		public void SetUserStringValue(string value)
		{
			RegistryAccess.RootKey = Registry.CurrentUser;
			RegistryText.Value(basSystem.DecodeString(-289813289), basSystem.DecodeString(-289823664), value);
			return;
		}

		public string GetMachineStringValue()
		{
			RegistryAccess.RootKey = Registry.LocalMachine;
			return RegistryText.Value(basSystem.DecodeString(-289823691), basSystem.DecodeString(-289823714));
		}

		public void SetMachineStringValue(string value)
		{
			RegistryAccess.RootKey = Registry.LocalMachine;
			RegistryText.Value(basSystem.DecodeString(-289823691), basSystem.DecodeString(-289823714), value);
			return;
		}
	}
}
