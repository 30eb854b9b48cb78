/*
 * Untyped, append-only collection that reports its count and enumerates entries in the order they
 * were added.
 */
using System.Collections;

public sealed class EntryList : IEnumerable
{
    private ArrayList entries = new ArrayList();
    public void Add(object entry)
    {
        entries.Add(entry);
    }

    public int Count
    {
        get { return entries.Count; }
    }

    public IEnumerator GetEnumerator()
    {
        return entries.GetEnumerator();
    }
}
