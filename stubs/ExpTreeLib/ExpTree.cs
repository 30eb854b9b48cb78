// Stand-in for the third-party ExpTreeLib.ExpTree control (a shell-namespace folder tree built on
// COM, which Mono lacks). It shows the file system's folders with System.IO instead, starting at
// the user's home folder; a folder's subfolders are read when it is first expanded.
using System;
using System.IO;
using System.Windows.Forms;

namespace ExpTreeLib
{
	public class ExpTree : TreeView
	{
		public ExpTree()
		{
			string home = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile);
			Nodes.Add(NewNode(new DirectoryInfo(home)));
		}

		static TreeNode NewNode(DirectoryInfo dir)
		{
			TreeNode node = new TreeNode(dir.Name == "" ? dir.FullName : dir.Name);
			node.Tag = dir;
			node.Nodes.Add(new TreeNode()); // placeholder until the folder is expanded
			return node;
		}

		protected override void OnBeforeExpand(TreeViewCancelEventArgs e)
		{
			DirectoryInfo dir = e.Node.Tag as DirectoryInfo;
			if (dir != null && e.Node.Nodes.Count == 1 && e.Node.Nodes[0].Tag == null)
			{
				e.Node.Nodes.Clear();
				try
				{
					foreach (DirectoryInfo sub in dir.GetDirectories())
						e.Node.Nodes.Add(NewNode(sub));
				}
				catch (UnauthorizedAccessException) { }
				catch (IOException) { }
			}
			base.OnBeforeExpand(e);
		}
	}
}
