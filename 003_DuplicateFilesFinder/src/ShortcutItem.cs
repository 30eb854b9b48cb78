/*
 * A plain record of display fields, ordered by SortKey through string.CompareTo; comparing throws
 * if its own SortKey is null or the other object is not a ShortcutItem.
 */
using System;
using System.Drawing;

public sealed class ShortcutItem : IComparable
{
  public Icon Icon;
  public Color Color;
  public string Label;
  public string Location;
  public string Category;
  public string Tag;
  public string SortKey;

  public int CompareTo(object obj)
  {
    ShortcutItem other = (ShortcutItem) obj;
    return this.SortKey.CompareTo(other.SortKey);
  }
}
