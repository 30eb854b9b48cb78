/*
 * Holds ShortcutItem objects in an ArrayList and returns them typed. Sort calls ArrayList.Sort, so
 * the items must be comparable with each other.
 */
using System;
using System.Collections;

public sealed class ScanTargetList: IEnumerable
{
	private ArrayList arrayList = new ArrayList();

	public ScanTargetList()
	{}

	public void Add(ShortcutItem shortcutItem)
	{
		this.arrayList.Add(shortcutItem);
	}

	public int GetCount()
	{
		return this.arrayList.Count;
	}

	public void Sort()
	{
		this.arrayList.Sort();
	}

	public ShortcutItem this[int index]
	{
		get
		{
			return (ShortcutItem)this.arrayList[index];
		}
	}

	public IEnumerator GetEnumerator()
	{
		return this.arrayList.GetEnumerator();
	}
}
