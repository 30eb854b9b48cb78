/*
 * Removes every selected row, then selects and scrolls to the row now at the first removed
 * position, or to the first row when that position equals the new count, and focuses the list.
 */
using System;
using System.Windows.Forms;

public sealed class ListViewItemRemover
{
  public static void RemoveSelectedItems(ListView listView)
  {
    if (listView.SelectedItems.Count <= 0)
      return;
    int firstIndex = listView.SelectedItems[0].Index;
    foreach (ListViewItem listViewItem in listView.SelectedItems)
      listViewItem.Remove();
    if (listView.Items.Count > 0)
    {
      if (firstIndex != listView.Items.Count)
      {
        listView.Items[firstIndex].EnsureVisible();
        listView.Items[firstIndex].Selected = true;
      }
      else
      {
        listView.Items[0].EnsureVisible();
        listView.Items[0].Selected = true;
      }
    }
    listView.Focus();
  }
}
