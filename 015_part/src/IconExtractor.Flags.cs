using System;

public sealed partial class IconExtractor
{
	[Flags]
	public enum ShellInfoFlags
	{
		LargeIcon = 0x0,
		SmallIcon = 0x1,
		OpenIcon = 0x2,
		ShellIconSize = 0x4,
		UseFileAttributes = 0x10,
		Icon = 0x100,
		DisplayName = 0x200,
		TypeName = 0x400,
		Attributes = 0x800,
		IconLocation = 0x1000,
		ExeType = 0x2000,
		SysIconIndex = 0x4000,
		LinkOverlay = 0x8000,
		Selected = 0x10000
	}

	public enum IconSizeFlags
	{
		Large = ShellInfoFlags.LargeIcon,
		Small = ShellInfoFlags.SmallIcon
	}
}
