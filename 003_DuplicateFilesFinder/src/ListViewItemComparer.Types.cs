public sealed partial class ListViewItemComparer
{
	public enum SortDataType
	{
		Text,
		Number,
		Date
	}

	public enum StringCompareResult
	{
		Less = -1,
		Equal = 0,
		Greater = 1
	}
}
