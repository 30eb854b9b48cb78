/*
 * Derives registration keys from a name by mapping it through a fixed alphabet, and keeps
 * registration and trial state under the HKLM subkey named by AppLinks.fo. The four DeriveKey
 * methods share one algorithm and differ only in the offset added per character, so one name
 * yields four distinct keys. The Verify methods and IsRegistrationValid compare a derived key with
 * a supplied or stored one, ignoring case. StoreKeyInfo, MarkRegistered and RemoveRegistration
 * write or delete the values those checks read.
 */
using Microsoft.Win32;
using System;

public sealed class EnvironmentGuard
{
    /// <summary>
    /// Output characters come only from this alphabet, and every derived key is keyLength
    /// characters long.
    /// </summary>
    private static string keyAlphabet = Resources.gc(1128518421);
    private static int keyLength = 12;

    /// <summary>
    /// Brings the name to exactly keyLength characters, then emits one alphabet character per
    /// position from a running index: each character code plus 11 is added to the index, which
    /// wraps by repeated subtraction, so each output character depends on all earlier ones.
    /// </summary>
    public static string DeriveKeyPrimary(string input)
    {
        string padded = string.Empty;
        if (input.Length == keyLength)
        {
            padded = input;
        }
        else if (input.Length > keyLength)
        {
            padded = input.Remove(keyLength);
        }
        else
        {
            // Shorter names repeat cyclically, e.g. "abc" becomes "abcabcabcabc". An empty name
            // throws IndexOutOfRangeException on input[0], and a null name throws at input.Length.
            int index = 0;
            while (padded.Length != keyLength)
            {
                padded += input[index];
                index++;
                if (index == input.Length)
                {
                    index = 0;
                }
            }
        }
        string result = string.Empty;
        int position = 0;
        for (int i = 0; i < keyLength; i++)
        {
            // Example: 'a' (code 97) adds 108 at the first step. The index is never reset, so the
            // same letter later in the name maps to a different character.
            position += padded[i] + 11;
            while (position >= keyAlphabet.Length)
            {
                position -= keyAlphabet.Length;
            }
            result += keyAlphabet[position];
        }
        return result;
    }

    /// <summary>
    /// Same algorithm with an offset of 23.
    /// </summary>
    public static string DeriveKeySecondary(string input)
    {
        string padded = string.Empty;
        if (input.Length == keyLength)
        {
            padded = input;
        }
        else if (input.Length > keyLength)
        {
            padded = input.Remove(keyLength);
        }
        else
        {
            int index = 0;
            while (padded.Length != keyLength)
            {
                padded += input[index];
                index++;
                if (index == input.Length)
                {
                    index = 0;
                }
            }
        }
        string result = string.Empty;
        int position = 0;
        for (int i = 0; i < keyLength; i++)
        {
            position += padded[i] + 23;
            while (position >= keyAlphabet.Length)
            {
                position -= keyAlphabet.Length;
            }
            result += keyAlphabet[position];
        }
        return result;
    }

    /// <summary>
    /// Same algorithm with an offset of 24; IsRegistrationValid checks this key.
    /// </summary>
    public static string DeriveKeyTertiary(string input)
    {
        string padded = string.Empty;
        if (input.Length == keyLength)
        {
            padded = input;
        }
        else if (input.Length > keyLength)
        {
            padded = input.Remove(keyLength);
        }
        else
        {
            int index = 0;
            while (padded.Length != keyLength)
            {
                padded += input[index];
                index++;
                if (index == input.Length)
                {
                    index = 0;
                }
            }
        }
        string result = string.Empty;
        int position = 0;
        for (int i = 0; i < keyLength; i++)
        {
            position += padded[i] + 24;
            while (position >= keyAlphabet.Length)
            {
                position -= keyAlphabet.Length;
            }
            result += keyAlphabet[position];
        }
        return result;
    }

    /// <summary>
    /// Same algorithm with an offset of 25.
    /// </summary>
    public static string DeriveKeyQuaternary(string input)
    {
        string padded = string.Empty;
        if (input.Length == keyLength)
        {
            padded = input;
        }
        else if (input.Length > keyLength)
        {
            padded = input.Remove(keyLength);
        }
        else
        {
            int index = 0;
            while (padded.Length != keyLength)
            {
                padded += input[index];
                index++;
                if (index == input.Length)
                {
                    index = 0;
                }
            }
        }
        string result = string.Empty;
        int position = 0;
        for (int i = 0; i < keyLength; i++)
        {
            position += padded[i] + 25;
            while (position >= keyAlphabet.Length)
            {
                position -= keyAlphabet.Length;
            }
            result += keyAlphabet[position];
        }
        return result;
    }

    /// <summary>
    /// Returns true once the marker written by MarkRegistered exists, whatever it holds. Otherwise
    /// it recomputes the tertiary key from the stored name and compares it with the stored key. A
    /// missing subkey gives false, and a missing name or key value makes ToString throw, which the
    /// catch turns into false.
    /// </summary>
    public static bool IsRegistrationValid()
    {
        try
        {
            RegistryKey root = Registry.LocalMachine;
            RegistryKey instance = root.OpenSubKey(AppLinks.fo);
            if (instance == null)
            {
                return false;
            }
            if (instance.GetValue(Resources.gc(1128518342)) != null)
            {
                return true;
            }
            string name = instance.GetValue(Resources.gc(1128518350)).ToString();
            string key = instance.GetValue(Resources.gc(1128518463)).ToString().ToUpper();
            return DeriveKeyTertiary(name).ToUpper() == key.ToUpper();
        }
        catch (Exception)
        {
            return false;
        }
    }

    public static bool VerifyTertiaryKey(string name, string key)
    {
        return DeriveKeyTertiary(name).ToUpper() == key.ToUpper();
    }
    /// <summary>
    /// Accepts a key from either the primary or the secondary derivation; tertiary and quaternary
    /// keys fail here.
    /// </summary>
    public static bool VerifyAnyKey(string name, string key)
    {
        if (DeriveKeyPrimary(name).ToUpper() == key.ToUpper())
        {
            return true;
        }
        if (DeriveKeySecondary(name).ToUpper() == key.ToUpper())
        {
            return true;
        }
        return false;
    }
    public static bool VerifyQuaternaryKey(string name, string key)
    {
        return DeriveKeyQuaternary(name).ToUpper() == key.ToUpper();
    }

    /// <summary>
    /// Returns the value StoreKeyInfo writes from its name argument, not the key; a missing subkey
    /// or any exception gives an empty string.
    /// </summary>
    public static string GetStoredKey()
    {
        try
        {
            RegistryKey root = Registry.LocalMachine;
            RegistryKey instance = root.OpenSubKey(AppLinks.fo);
            if (instance == null)
            {
                return string.Empty;
            }
            return instance.GetValue(Resources.gc(1128518350)).ToString();
        }
        catch (Exception)
        {
            return string.Empty;
        }
    }

    /// <summary>
    /// Creates the subkey if needed; any failure, such as no write access to HKLM, is swallowed, so
    /// callers cannot tell nothing was saved.
    /// </summary>
    public static void StoreKeyInfo(string name, string key)
    {
        try
        {
            RegistryKey root = Registry.LocalMachine;
            RegistryKey instance = root.CreateSubKey(AppLinks.fo);
            instance.SetValue(Resources.gc(1128518350), name);
            instance.SetValue(Resources.gc(1128518463), key);
        }
        catch (Exception)
        {
        }
    }

    /// <summary>
    /// Once this marker exists, IsRegistrationValid no longer compares name and key.
    /// </summary>
    public static void MarkRegistered()
    {
        try
        {
            RegistryKey root = Registry.LocalMachine;
            RegistryKey instance = root.CreateSubKey(AppLinks.fo);
            instance.SetValue(Resources.gc(1128518342), true);
        }
        catch (Exception)
        {
        }
    }

    /// <summary>
    /// Deletes the whole subkey, trial start time included, so the next GetTrialDaysLeft call
    /// starts a new 14-day count.
    /// </summary>
    public static void RemoveRegistration()
    {
        try
        {
            RegistryKey root = Registry.LocalMachine;
            root.DeleteSubKeyTree(AppLinks.fo);
        }
        catch (Exception)
        {
        }
    }

    /// <summary>
    /// The first call stores the current time as a FILETIME and returns 14. Later calls round
    /// elapsed days up and subtract from 15: 0.5 days gives 15 - 1 = 14, 13.2 days gives 1, past 14
    /// days gives 0. An unparsable stored value also gives 0 through the catch.
    /// </summary>
    public static int GetTrialDaysLeft()
    {
        try
        {
            RegistryKey root = Registry.LocalMachine;
            RegistryKey instance = root.CreateSubKey(AppLinks.fo);
            if (instance.GetValue(Resources.gc(1128518445)) == null)
            {
                instance.SetValue(Resources.gc(1128518445), DateTime.Now.ToFileTime());
                return 14;
            }
            long fileTime = long.Parse(instance.GetValue(Resources.gc(1128518445)).ToString());
            DateTime installed = DateTime.FromFileTime(fileTime);
            TimeSpan elapsed = DateTime.Now - installed;
            double daysUsed = Math.Ceiling(elapsed.TotalDays);
            double daysLeft = 15d - daysUsed;
            if (daysLeft <= 0)
            {
                return 0;
            }
            return (int)daysLeft;
        }
        catch (Exception)
        {
            return 0;
        }
    }
}
