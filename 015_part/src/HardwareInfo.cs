using System;
using System.Management;

/// <summary>
/// Hardware ids for LicenseManager.GenerateKey, read through WMI; each answers "" when WMI has no
/// value or fails, as under Mono.
/// </summary>
public static class HardwareInfo
{
	public static string GetProcessorId() => Query("Win32_Processor", "ProcessorId");

	public static string GetBaseBoardId() => Query("Win32_BaseBoard", "SerialNumber");

	public static string GetManagementValue() => Query("Win32_BIOS", "SerialNumber");

	public static string GetUuid() => Query("Win32_ComputerSystemProduct", "UUID");

	private static string Query(string wmiClass, string property)
	{
		try
		{
			using (var searcher = new ManagementObjectSearcher("SELECT " + property + " FROM " + wmiClass))
			{
				foreach (ManagementBaseObject item in searcher.Get())
				{
					object value = item[property];
					if (value != null)
						return value.ToString().Trim();
				}
			}
		}
		catch (Exception)
		{
		}
		return string.Empty;
	}
}
