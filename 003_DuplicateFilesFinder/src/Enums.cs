using System;

/// <summary>
/// SHGetFileInfo flags.
/// </summary>
[Flags]
public enum ShellIconFlags
{
	USEFILEATTRIBUTES = 0x10,
	ICON = 0x100
}

/// <summary>
/// Icon size flags that callers OR onto the SHGetFileInfo flags.
/// </summary>
[Flags]
public enum IconSizeFlags
{
	LargeIcon = 0,
	SmallIcon = 1
}

[Flags]
public enum RecycleBinFlags
{
}

public enum WindowsVersion
{
	Unknown,
	Windows95,
	Windows98,
	Windows98SE,
	WindowsMe,
	WindowsNT351,
	WindowsNT40,
	Windows2000,
	WindowsXP,
	WindowsServer2003,
	WindowsVista
}

[Flags]
public enum ProgressDialogFlags
{
}

public enum ProgressTimer
{
}

public interface IProgressSink
{
}
