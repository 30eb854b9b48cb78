/*
 * Holds CacheCategory records in insertion order. GetRecord casts by index and throws
 * ArgumentOutOfRangeException outside 0 to GetRecordCount() - 1.
 */
using System.Collections;

public sealed class Repository
{
    private ArrayList records = new ArrayList();

    public void AddRecord(CacheCategory record)
    {
        records.Add(record);
    }

    public int GetRecordCount()
    {
        return records.Count;
    }

    public CacheCategory GetRecord(int index)
    {
        return (CacheCategory)records[index];
    }

    public void Clear()
    {
        records.Clear();
    }

    public IEnumerator Enumerate()
    {
        return records.GetEnumerator();
    }
}
