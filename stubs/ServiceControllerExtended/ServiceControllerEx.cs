// Stand-in for ServiceControllerExtended.ServiceControllerEx, which reads and changes a Windows service's
// start mode through WMI (not here). The start type is the service's Start value under
// HKLM\SYSTEM\CurrentControlSet\Services\<name>, as Windows keeps it: 0 Boot, 1 System, 2 Automatic,
// 3 Manual, 4 Disabled. Not derived from ServiceController, whose constructor throws on Mono.
using System;
using Microsoft.Win32;

namespace ServiceControllerExtended
{
    public class ServiceControllerEx
    {
        private static readonly string[] StartModes = { "Boot", "System", "Automatic", "Manual", "Disabled" };
        private readonly string keyPath;

        public ServiceControllerEx(string serviceName)
        {
            keyPath = @"SYSTEM\CurrentControlSet\Services\" + serviceName;
        }

        /// <summary>
        /// The start mode's name; "" when the service or its Start value is missing. Setting a name
        /// that is not a start mode changes nothing, as the WMI call refuses it.
        /// </summary>
        public string StartupType
        {
            get
            {
                using (RegistryKey key = Registry.LocalMachine.OpenSubKey(keyPath))
                {
                    object start = key?.GetValue("Start");
                    return start is int mode && mode >= 0 && mode < StartModes.Length ? StartModes[mode] : string.Empty;
                }
            }
            set
            {
                int mode = Array.IndexOf(StartModes, value);
                if (mode < 0)
                {
                    return;
                }
                using (RegistryKey key = Registry.LocalMachine.CreateSubKey(keyPath))
                {
                    key.SetValue("Start", mode, RegistryValueKind.DWord);
                }
            }
        }
    }
}
