/*
 * Sorts ListView rows by the text of one column, comparing it as text, number or date.
 * DetectColumnType scans a column to choose the type, ToggleSortOrder flips direction, and
 * HandleColumnClick chains these for a header click using one comparer shared by all list views,
 * while SortByColumn keeps its own comparer fixed to numeric descending. SortDirection holds -1
 * for ascending and 1 for descending, and Compare returns or multiplies by it so one comparison
 * serves both orders. A failed cast or parse makes the pair compare equal rather than throwing.
 */
using System;
using System.Collections;
using System.Windows.Forms;
using System.Globalization;

public sealed partial class ListViewItemComparer : IComparer
{
  /// <summary>
  /// Static, so settings left by a click in one list carry into the next click in any other list.
  /// </summary>
  private static ListViewItemComparer sharedComparer;
  private ListViewItemComparer columnComparer;
  protected bool IgnoreCase = true;
  /// <summary>
  /// -1 means no column, in which case Compare returns 0 for every pair.
  /// </summary>
  protected int SortColumn = -1;
  protected ListViewItemComparer.SortDataType SortType = ListViewItemComparer.SortDataType.Text;
  /// <summary>
  /// Starts at 1 (descending), so the first ToggleSortOrder turns it to -1 and the first click
  /// sorts ascending.
  /// </summary>
  protected int SortDirection = 1;
  protected CultureInfo Culture = CultureInfo.CurrentCulture;

  public int Compare(object x, object y)
  {
    ListViewItem listViewItem1;
    ListViewItem listViewItem2;
    try
    {
      listViewItem1 = (ListViewItem) x;
      listViewItem2 = (ListViewItem) y;
    }
    catch
    {
      return 0;
    }
    string str1 = string.Empty;
    string str2 = string.Empty;
    if (this.SortColumn >= 0)
    {
      if (this.SortColumn < listViewItem1.SubItems.Count)
        str1 = listViewItem1.SubItems[this.SortColumn].Text;
      if (this.SortColumn < listViewItem2.SubItems.Count)
        str2 = listViewItem2.SubItems[this.SortColumn].Text;
      // Empty cells go before filled ones when ascending (SortDirection -1) and after them when
      // descending, whatever the SortType.
      if (str1.Length == 0)
      {
        if (str2.Length == 0)
          return 0;
        return this.SortDirection;
      }
      if (str2.Length == 0)
        return -this.SortDirection;
      switch (this.SortType)
      {
        case ListViewItemComparer.SortDataType.Text:
          if (!this.IgnoreCase)
            return -this.SortDirection * string.Compare(str1, str2, false, this.Culture);
          return -this.SortDirection * (int) this.CompareStringsCulture(str1, str2, this.Culture);
        case ListViewItemComparer.SortDataType.Number:
          double num1;
          try
          {
            num1 = double.Parse(str1);
            num1 = double.Parse(str1, this.Culture.NumberFormat);
          }
          catch
          {
            return 0;
          }
          double num2;
          try
          {
            num2 = double.Parse(str2, this.Culture.NumberFormat);
          }
          catch
          {
            return 0;
          }
          // Returns SortDirection when the first is smaller, so 2 vs 10 gives -1 when ascending (2
          // first) and 1 when descending.
          if (num1 < num2)
            return this.SortDirection;
          if (num1 > num2)
            return -this.SortDirection;
          return 0;
        case ListViewItemComparer.SortDataType.Date:
          DateTime dateTime1;
          try
          {
            dateTime1 = DateTime.Parse(str1, this.Culture.DateTimeFormat);
          }
          catch
          {
            return 0;
          }
          DateTime dateTime2;
          try
          {
            dateTime2 = DateTime.Parse(str2, this.Culture.DateTimeFormat);
          }
          catch
          {
            return 0;
          }
          return -this.SortDirection * DateTime.Compare(dateTime1, dateTime2);
      }
    }
    return 0;
  }

  public ListViewItemComparer.SortDataType DetectColumnType(ref ListView listView, int column)
  {
    if (listView == null)
      return ListViewItemComparer.SortDataType.Text;
    if (column < 0)
      return ListViewItemComparer.SortDataType.Text;
    try
    {
      int dateCount = 0;
      int numberCount = 0;
      listView.Cursor = Cursors.WaitCursor;
      // The first non-empty cell picks the candidate, number tried before date, and every later
      // non-empty cell must parse as that same type or the column is Text. For example cells "12",
      // "", "7" give Number, "12", "abc" give Text, and a lone "abc" gives Text. Empty cells and
      // rows with too few subitems are skipped.
      foreach (ListViewItem listViewItem in listView.Items)
      {
        if (column < listViewItem.SubItems.Count)
        {
          string str = listViewItem.SubItems[column].Text;
          if (str.Length > 0)
          {
            if (numberCount > 0)
            {
              try
              {
                double.Parse(str, this.Culture.NumberFormat);
                continue;
              }
              catch
              {
                return ListViewItemComparer.SortDataType.Text;
              }
            }
            else if (dateCount > 0)
            {
              try
              {
                DateTime.Parse(str, this.Culture.DateTimeFormat);
                continue;
              }
              catch
              {
                return ListViewItemComparer.SortDataType.Text;
              }
            }
            else
            {
              try
              {
                double.Parse(str, this.Culture.NumberFormat);
                ++numberCount;
              }
              catch
              {
                try
                {
                  DateTime.Parse(str, this.Culture.DateTimeFormat);
                  ++dateCount;
                }
                catch
                {
                  return ListViewItemComparer.SortDataType.Text;
                }
              }
            }
          }
        }
      }
      if (dateCount > 0)
        return ListViewItemComparer.SortDataType.Date;
      if (numberCount > 0)
        return ListViewItemComparer.SortDataType.Number;
      return ListViewItemComparer.SortDataType.Text;
    }
    finally
    {
      // Runs on every return from inside the try, including early Text returns in the loop, so the
      // wait cursor is reset.
      listView.Cursor = Cursors.Default;
    }
  }

  public SortOrder ToggleSortOrder()
  {
    // Values other than -1, 0 or 1 are left as they are and report None; otherwise the returned
    // order matches GetSortOrder after the flip.
    switch (this.SortDirection)
    {
      case -1:
        this.SortDirection = 1;
        return SortOrder.Descending;
      case 0:
        this.SortDirection = -1;
        return SortOrder.Ascending;
      case 1:
        this.SortDirection = -1;
        return SortOrder.Ascending;
      default:
        return SortOrder.None;
    }
  }

  public static void HandleColumnClick(ListView listView, ColumnClickEventArgs e)
  {
    if (ListViewItemComparer.sharedComparer == null)
    {
      ListViewItemComparer.sharedComparer = new ListViewItemComparer();
      // Clearing the sorter sends the first sort through the assignment below, which itself makes
      // the ListView sort; later clicks find a sorter set and call Sort directly.
      listView.ListViewItemSorter = null;
    }
    // An empty name resets the culture to CurrentCulture on each click.
    ListViewItemComparer.sharedComparer.SetCultureName(string.Empty);
    ListViewItemComparer.sharedComparer.SetSortColumn(e.Column);
    ListViewItemComparer.sharedComparer.SetSortType(ListViewItemComparer.sharedComparer.DetectColumnType(ref listView, e.Column));
    // With IgnoreCase false, Text columns use case-sensitive string.Compare instead of
    // CompareStringsCulture.
    ListViewItemComparer.sharedComparer.SetIgnoreCase(false);
    // Each click reverses the direction, even when the clicked column differs from the previous
    // one.
    ListViewItemComparer.sharedComparer.ToggleSortOrder();
    if (listView.ListViewItemSorter == null)
      listView.ListViewItemSorter = ListViewItemComparer.sharedComparer;
    else
      listView.Sort();
  }

  public void SortByColumn(ListView listView, int column)
  {
    // A comparer separate from the shared one, so numeric descending sorts here leave header-click
    // state untouched.
    if (this.columnComparer == null)
    {
      this.columnComparer = new ListViewItemComparer();
      listView.ListViewItemSorter = null;
    }
    this.columnComparer.SetCultureName(string.Empty);
    this.columnComparer.SetSortColumn(column);
    this.columnComparer.SetSortType(ListViewItemComparer.SortDataType.Number);
    this.columnComparer.SetIgnoreCase(false);
    this.columnComparer.SetSortOrder(SortOrder.Descending);
    if (listView.ListViewItemSorter == null)
      listView.ListViewItemSorter = this.columnComparer;
    else
      listView.Sort();
  }

  protected ListViewItemComparer.StringCompareResult CompareStrings(string first, string second)
  {
    return this.CompareStringsCulture(first, second, CultureInfo.CurrentCulture);
  }

  /// <summary>
  /// Compares one character at a time, case-insensitively. A strict prefix is Less than the longer
  /// string. For example, "ab" vs "abc" gives Less, and "abc" vs "ab" gives Greater.
  /// </summary>
  protected ListViewItemComparer.StringCompareResult CompareStringsCulture(string first, string second, CultureInfo culture)
  {
    bool ignoreCase = true;
    int length = Math.Min(first.Length, second.Length);
    int index = 0;
    while (index < length)
    {
      string firstChar = first.Substring(index, 1);
      string secondChar = second.Substring(index, 1);
      int result;
      // The sign comes from string.Compare on one-character substrings and is cast straight to the
      // enum, which Compare then multiplies as an integer.
      if ((result = string.Compare(firstChar, secondChar, ignoreCase, culture)) != 0)
        return (ListViewItemComparer.StringCompareResult) result;
      ++index;
    }
    if (second.Length > length)
      return ListViewItemComparer.StringCompareResult.Less;
    if (first.Length > length)
      return ListViewItemComparer.StringCompareResult.Greater;
    return ListViewItemComparer.StringCompareResult.Equal;
  }

  public int GetSortColumn()
  {
    return this.SortColumn;
  }

  public void SetSortColumn(int column)
  {
    this.SortColumn = column;
  }

  public ListViewItemComparer.SortDataType GetSortType()
  {
    return this.SortType;
  }

  public void SetSortType(ListViewItemComparer.SortDataType sortType)
  {
    this.SortType = sortType;
  }

  public bool GetIgnoreCase()
  {
    return this.IgnoreCase;
  }

  public void SetIgnoreCase(bool ignoreCase)
  {
    this.IgnoreCase = ignoreCase;
  }

  public string GetCultureName()
  {
    return this.Culture.Name;
  }

  public void SetCultureName(string cultureName)
  {
    // The reserved name is matched case-insensitively; any other non-empty name goes to
    // CreateSpecificCulture, which throws for names it does not recognise.
    string lower = cultureName.ToLower();
    if (lower == string.Empty)
      this.Culture = CultureInfo.CurrentCulture;
    else if (lower == "ttyy")
      this.Culture = CultureInfo.InvariantCulture;
    else
      this.Culture = CultureInfo.CreateSpecificCulture(cultureName);
  }

  /// <summary>
  /// Reads the same encoding Compare uses: -1 is Ascending, 1 Descending, anything else None.
  /// </summary>
  public SortOrder GetSortOrder()
  {
    switch (this.SortDirection)
    {
      case -1:
        return SortOrder.Ascending;
      case 1:
        return SortOrder.Descending;
      default:
        return SortOrder.None;
    }
  }

  public void SetSortOrder(SortOrder sortOrder)
  {
    // SortOrder.None leaves SortDirection unchanged.
    switch (sortOrder)
    {
      case SortOrder.Ascending:
        this.SortDirection = -1;
        break;
      case SortOrder.Descending:
        this.SortDirection = 1;
        break;
    }
  }
}
