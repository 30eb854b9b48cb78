/*
 * Shows a borderless launcher window with twelve clickable tiles in a scrolling two-column grid,
 * and starts an external program when a tile is clicked. Each tile is a panel holding an icon, a
 * bold title and a wrapped description. InitializeComponent builds every control and wires all
 * four parts of a tile to the same hover and click behaviour. Hover handlers recolour the tile's
 * panel from Program.HighlightColor or Program.BackgroundColor. Click handlers go through one
 * OpenPanel…Tool method per tile to StartProgram. Control names, captions, the font family,
 * resource keys and program-path suffixes all come from StringLookup.GetString by number.
 */
#region using directives
using System;
using System.ComponentModel;
using System.Drawing;
using System.Diagnostics;
using System.Windows.Forms;
#endregion

/// <summary>
/// The form keeps no state beyond its controls; nothing records which tile was last hovered or
/// launched.
/// </summary>
public sealed class LauncherForm : System.Windows.Forms.Form
{
	/// <summary>
	/// InitializeComponent does not assign this container, so it stays null unless other code sets
	/// it, and Dispose checks for that before disposing it.
	/// </summary>
	private System.ComponentModel.IContainer components;
	/// <summary>
	/// Outer 536×332 host with AutoScroll on. The lowest tile row ends at y 475 (403 + 72), past
	/// the host's 332-pixel height, so the lower rows are reached by scrolling.
	/// </summary>
	private System.Windows.Forms.Panel panel1;
	/// <summary>
	/// Each tile's fields come as a panel, two labels and a picture box, but their numbers do not
	/// match: panel7 holds label3, label4 and pictureBox7. Find a tile's parts through its
	/// Controls.Add calls, not by number.
	/// </summary>
	private System.Windows.Forms.Panel panel7;
	private System.Windows.Forms.Label label4;
	private System.Windows.Forms.PictureBox pictureBox7;
	private System.Windows.Forms.Label label3;
	private System.Windows.Forms.Panel panel3;
	private System.Windows.Forms.Label label5;
	private System.Windows.Forms.Label label6;
	private System.Windows.Forms.PictureBox pictureBox3;
	private System.Windows.Forms.Panel panel14;
	private System.Windows.Forms.Label label17;
	private System.Windows.Forms.Label label18;
	private System.Windows.Forms.PictureBox pictureBox14;
	private System.Windows.Forms.Panel panel12;
	private System.Windows.Forms.Label label13;
	private System.Windows.Forms.Label label14;
	private System.Windows.Forms.PictureBox pictureBox12;
	private System.Windows.Forms.Panel panel6;
	private System.Windows.Forms.Label label9;
	private System.Windows.Forms.Label label10;
	private System.Windows.Forms.PictureBox pictureBox6;
	private System.Windows.Forms.Panel panel17;
	private System.Windows.Forms.Label label21;
	private System.Windows.Forms.Label label22;
	private System.Windows.Forms.PictureBox pictureBox17;
	private System.Windows.Forms.Panel panel8;
	private System.Windows.Forms.Label label7;
	private System.Windows.Forms.Label label8;
	private System.Windows.Forms.PictureBox pictureBox8;
	private System.Windows.Forms.Panel panel9;
	private System.Windows.Forms.Label label15;
	private System.Windows.Forms.Label label16;
	private System.Windows.Forms.PictureBox pictureBox9;
	private System.Windows.Forms.Panel panel24;
	private System.Windows.Forms.Label label31;
	private System.Windows.Forms.Label label32;
	private System.Windows.Forms.PictureBox pictureBox24;
	private System.Windows.Forms.Panel panel16;
	private System.Windows.Forms.Label label19;
	private System.Windows.Forms.Label label20;
	private System.Windows.Forms.PictureBox pictureBox16;
	private System.Windows.Forms.Panel panel2;
	private System.Windows.Forms.Label label1;
	private System.Windows.Forms.Label label2;
	private System.Windows.Forms.PictureBox pictureBox1;
	private System.Windows.Forms.Panel panel11;
	private System.Windows.Forms.Label label11;
	private System.Windows.Forms.Label label12;
	private System.Windows.Forms.PictureBox pictureBox11;

	/// <summary>
	/// Only builds the control tree. Tiles keep the default back colour until the first hover sets
	/// one.
	/// </summary>
	public LauncherForm()
	{
		InitializeComponent();
	}

	protected override void Dispose(bool disposing)
	{
		if (disposing && components != null)
		{
			components.Dispose();
		}

		// The base call disposes the child controls in the form's Controls tree, so the panels,
		// labels and picture boxes need no disposal here.
		base.Dispose(disposing);
	}

	/// <summary>
	/// Creates every control first, then suspends layout on each panel and calls BeginInit on each
	/// picture box, so the many property assignments cost one layout pass at
	/// ResumeLayout/PerformLayout. Tiles are 236×72, in columns at x 15 and 270, with rows 78
	/// apart: 13, 91, 169, 247, 325, 403. Within a tile, the icon sits at (17,18). The title at
	/// (59,11) auto-sizes, and the fixed 165×27 description at (59,34) wraps. The form is
	/// borderless and uses Manual start position, so it opens wherever its Location is set.
	/// </summary>
	private void InitializeComponent()
	{
		var resources = new System.ComponentModel.ComponentResourceManager(typeof(LauncherForm));
		panel1 = new System.Windows.Forms.Panel();
		panel24 = new System.Windows.Forms.Panel();
		label31 = new System.Windows.Forms.Label();
		label32 = new System.Windows.Forms.Label();
		pictureBox24 = new System.Windows.Forms.PictureBox();
		panel3 = new System.Windows.Forms.Panel();
		label5 = new System.Windows.Forms.Label();
		label6 = new System.Windows.Forms.Label();
		pictureBox3 = new System.Windows.Forms.PictureBox();
		panel16 = new System.Windows.Forms.Panel();
		label19 = new System.Windows.Forms.Label();
		label20 = new System.Windows.Forms.Label();
		pictureBox16 = new System.Windows.Forms.PictureBox();
		panel9 = new System.Windows.Forms.Panel();
		label15 = new System.Windows.Forms.Label();
		label16 = new System.Windows.Forms.Label();
		pictureBox9 = new System.Windows.Forms.PictureBox();
		panel6 = new System.Windows.Forms.Panel();
		label9 = new System.Windows.Forms.Label();
		label10 = new System.Windows.Forms.Label();
		pictureBox6 = new System.Windows.Forms.PictureBox();
		panel14 = new System.Windows.Forms.Panel();
		label17 = new System.Windows.Forms.Label();
		label18 = new System.Windows.Forms.Label();
		pictureBox14 = new System.Windows.Forms.PictureBox();
		panel2 = new System.Windows.Forms.Panel();
		label1 = new System.Windows.Forms.Label();
		label2 = new System.Windows.Forms.Label();
		pictureBox1 = new System.Windows.Forms.PictureBox();
		panel12 = new System.Windows.Forms.Panel();
		label13 = new System.Windows.Forms.Label();
		label14 = new System.Windows.Forms.Label();
		pictureBox12 = new System.Windows.Forms.PictureBox();
		panel11 = new System.Windows.Forms.Panel();
		label11 = new System.Windows.Forms.Label();
		label12 = new System.Windows.Forms.Label();
		pictureBox11 = new System.Windows.Forms.PictureBox();
		panel17 = new System.Windows.Forms.Panel();
		label21 = new System.Windows.Forms.Label();
		label22 = new System.Windows.Forms.Label();
		pictureBox17 = new System.Windows.Forms.PictureBox();
		panel8 = new System.Windows.Forms.Panel();
		label7 = new System.Windows.Forms.Label();
		label8 = new System.Windows.Forms.Label();
		pictureBox8 = new System.Windows.Forms.PictureBox();
		panel7 = new System.Windows.Forms.Panel();
		label3 = new System.Windows.Forms.Label();
		label4 = new System.Windows.Forms.Label();
		pictureBox7 = new System.Windows.Forms.PictureBox();
		panel1.SuspendLayout();
		panel24.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox24)).BeginInit();
		panel3.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox3)).BeginInit();
		panel16.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox16)).BeginInit();
		panel9.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox9)).BeginInit();
		panel6.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox6)).BeginInit();
		panel14.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox14)).BeginInit();
		panel2.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox1)).BeginInit();
		panel12.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox12)).BeginInit();
		panel11.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox11)).BeginInit();
		panel17.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox17)).BeginInit();
		panel8.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox8)).BeginInit();
		panel7.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox7)).BeginInit();
		this.SuspendLayout();
		// 
		// panel1
		// 
		panel1.AutoScroll = true;
		panel1.Controls.Add(panel24);
		panel1.Controls.Add(panel3);
		panel1.Controls.Add(panel16);
		panel1.Controls.Add(panel9);
		panel1.Controls.Add(panel6);
		panel1.Controls.Add(panel14);
		panel1.Controls.Add(panel2);
		panel1.Controls.Add(panel12);
		panel1.Controls.Add(panel11);
		panel1.Controls.Add(panel17);
		panel1.Controls.Add(panel8);
		panel1.Controls.Add(panel7);
		panel1.Location = new System.Drawing.Point(1, 2);
		panel1.Name = StringLookup.GetString(1272059806);
		panel1.Size = new System.Drawing.Size(536, 332);
		panel1.TabIndex = 4;
		// 
		// panel24
		// 
		panel24.Controls.Add(label31);
		panel24.Controls.Add(label32);
		panel24.Controls.Add(pictureBox24);
		panel24.Location = new System.Drawing.Point(270, 403);
		panel24.Name = StringLookup.GetString(1272054820);
		panel24.Size = new System.Drawing.Size(236, 72);
		panel24.TabIndex = 9;
		panel24.MouseLeave += new System.EventHandler(this.panel24_MouseLeave);
		panel24.Click += new System.EventHandler(this.panel24_Click);
		panel24.MouseEnter += new System.EventHandler(this.panel24_MouseEnter);
		// 
		// label31
		// 
		label31.AutoSize = true;
		label31.Font = new System.Drawing.Font(StringLookup.GetString(1272059780), 8.5F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))), System.Drawing.GraphicsUnit.Point, ((byte)(204)));
		label31.Location = new System.Drawing.Point(59, 11);
		label31.Name = StringLookup.GetString(1272054870);
		label31.Size = new System.Drawing.Size(165, 15);
		label31.TabIndex = 2;
		label31.Text = StringLookup.GetString(1272066049);
		label31.MouseLeave += new System.EventHandler(this.label31_MouseLeave);
		label31.Click += new System.EventHandler(this.label31_Click);
		label31.MouseEnter += new System.EventHandler(this.label31_MouseEnter);
		// 
		// label32
		// 
		label32.Location = new System.Drawing.Point(59, 34);
		label32.Name = StringLookup.GetString(1272054890);
		label32.Size = new System.Drawing.Size(165, 27);
		label32.TabIndex = 1;
		label32.Text = StringLookup.GetString(1272066083);
		label32.MouseLeave += new System.EventHandler(this.label32_MouseLeave);
		label32.Click += new System.EventHandler(this.label32_Click);
		label32.MouseEnter += new System.EventHandler(this.label32_MouseEnter);
		// 
		// pictureBox24
		// 
		pictureBox24.Image = ((System.Drawing.Image)(resources.GetObject(StringLookup.GetString(1272066168))));
		pictureBox24.Location = new System.Drawing.Point(17, 18);
		pictureBox24.Name = StringLookup.GetString(1272066144);
		pictureBox24.Size = new System.Drawing.Size(32, 32);
		pictureBox24.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
		pictureBox24.TabIndex = 0;
		pictureBox24.TabStop = false;
		pictureBox24.MouseLeave += new System.EventHandler(this.pictureBox24_MouseLeave);
		pictureBox24.Click += new System.EventHandler(this.pictureBox24_Click);
		pictureBox24.MouseEnter += new System.EventHandler(this.pictureBox24_MouseEnter);
		// 
		// panel3
		// 
		panel3.Controls.Add(label5);
		panel3.Controls.Add(label6);
		panel3.Controls.Add(pictureBox3);
		panel3.Location = new System.Drawing.Point(15, 91);
		panel3.Name = StringLookup.GetString(1272059787);
		panel3.Size = new System.Drawing.Size(236, 72);
		panel3.TabIndex = 5;
		panel3.MouseLeave += new System.EventHandler(this.panel3_MouseLeave);
		panel3.Click += new System.EventHandler(this.panel3_Click);
		panel3.MouseEnter += new System.EventHandler(this.panel3_MouseEnter);
		// 
		// label5
		// 
		label5.AutoSize = true;
		label5.Font = new System.Drawing.Font(StringLookup.GetString(1272059780), 8.5F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))), System.Drawing.GraphicsUnit.Point, ((byte)(204)));
		label5.Location = new System.Drawing.Point(59, 11);
		label5.Name = StringLookup.GetString(1272059811);
		label5.Size = new System.Drawing.Size(116, 15);
		label5.TabIndex = 2;
		label5.Text = StringLookup.GetString(1272070038);
		label5.MouseLeave += new System.EventHandler(this.label5_MouseLeave);
		label5.Click += new System.EventHandler(this.label5_Click);
		label5.MouseEnter += new System.EventHandler(this.label5_MouseEnter);
		// 
		// label6
		// 
		label6.Location = new System.Drawing.Point(59, 34);
		label6.Name = StringLookup.GetString(1272059899);
		label6.Size = new System.Drawing.Size(165, 27);
		label6.TabIndex = 1;
		label6.Text = StringLookup.GetString(1272070073);
		label6.MouseLeave += new System.EventHandler(this.label6_MouseLeave);
		label6.Click += new System.EventHandler(this.label6_Click);
		label6.MouseEnter += new System.EventHandler(this.label6_MouseEnter);
		// 
		// pictureBox3
		// 
		pictureBox3.Image = ((System.Drawing.Image)(resources.GetObject(StringLookup.GetString(1272059650))));
		pictureBox3.Location = new System.Drawing.Point(17, 18);
		pictureBox3.Name = StringLookup.GetString(1272059690);
		pictureBox3.Size = new System.Drawing.Size(32, 32);
		pictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
		pictureBox3.TabIndex = 0;
		pictureBox3.TabStop = false;
		pictureBox3.MouseLeave += new System.EventHandler(this.pictureBox3_MouseLeave);
		pictureBox3.Click += new System.EventHandler(this.pictureBox3_Click);
		pictureBox3.MouseEnter += new System.EventHandler(this.pictureBox3_MouseEnter);
		// 
		// panel16
		// 
		panel16.Controls.Add(label19);
		panel16.Controls.Add(label20);
		panel16.Controls.Add(pictureBox16);
		panel16.Location = new System.Drawing.Point(15, 403);
		panel16.Name = StringLookup.GetString(1272054606);
		panel16.Size = new System.Drawing.Size(236, 72);
		panel16.TabIndex = 10;
		panel16.MouseLeave += new System.EventHandler(this.panel16_MouseLeave);
		panel16.Click += new System.EventHandler(this.panel16_Click);
		panel16.MouseEnter += new System.EventHandler(this.panel16_MouseEnter);
		// 
		// label19
		// 
		label19.AutoSize = true;
		label19.Font = new System.Drawing.Font(StringLookup.GetString(1272059780), 8.5F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))), System.Drawing.GraphicsUnit.Point, ((byte)(204)));
		label19.Location = new System.Drawing.Point(59, 11);
		label19.Name = StringLookup.GetString(1272054648);
		label19.Size = new System.Drawing.Size(99, 15);
		label19.TabIndex = 2;
		label19.Text = StringLookup.GetString(1272070102);
		label19.MouseLeave += new System.EventHandler(this.label19_MouseLeave);
		label19.Click += new System.EventHandler(this.label19_Click);
		label19.MouseEnter += new System.EventHandler(this.label19_MouseEnter);
		// 
		// label20
		// 
		label20.Location = new System.Drawing.Point(59, 34);
		label20.Name = StringLookup.GetString(1272054418);
		label20.Size = new System.Drawing.Size(165, 27);
		label20.TabIndex = 1;
		label20.Text = StringLookup.GetString(1272070085);
		label20.MouseLeave += new System.EventHandler(this.label20_MouseLeave);
		label20.Click += new System.EventHandler(this.label20_Click);
		label20.MouseEnter += new System.EventHandler(this.label20_MouseEnter);
		// 
		// pictureBox16
		// 
		pictureBox16.Image = ((System.Drawing.Image)(resources.GetObject(StringLookup.GetString(1272069891))));
		pictureBox16.Location = new System.Drawing.Point(17, 18);
		pictureBox16.Name = StringLookup.GetString(1272069928);
		pictureBox16.Size = new System.Drawing.Size(32, 32);
		pictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
		pictureBox16.TabIndex = 0;
		pictureBox16.TabStop = false;
		pictureBox16.MouseLeave += new System.EventHandler(this.pictureBox16_MouseLeave);
		pictureBox16.Click += new System.EventHandler(this.pictureBox16_Click);
		pictureBox16.MouseEnter += new System.EventHandler(this.pictureBox16_MouseEnter);
		// 
		// panel9
		// 
		panel9.Controls.Add(label15);
		panel9.Controls.Add(label16);
		panel9.Controls.Add(pictureBox9);
		panel9.Location = new System.Drawing.Point(270, 247);
		panel9.Name = StringLookup.GetString(1272059126);
		panel9.Size = new System.Drawing.Size(236, 72);
		panel9.TabIndex = 5;
		panel9.MouseLeave += new System.EventHandler(this.panel9_MouseLeave);
		panel9.Click += new System.EventHandler(this.panel9_Click);
		panel9.MouseEnter += new System.EventHandler(this.panel9_MouseEnter);
		// 
		// label15
		// 
		label15.AutoSize = true;
		label15.Font = new System.Drawing.Font(StringLookup.GetString(1272059780), 8.5F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))), System.Drawing.GraphicsUnit.Point, ((byte)(204)));
		label15.Location = new System.Drawing.Point(59, 11);
		label15.Name = StringLookup.GetString(1272059107);
		label15.Size = new System.Drawing.Size(150, 15);
		label15.TabIndex = 2;
		label15.Text = StringLookup.GetString(1272069983);
		label15.MouseLeave += new System.EventHandler(this.label15_MouseLeave);
		label15.Click += new System.EventHandler(this.label15_Click);
		label15.MouseEnter += new System.EventHandler(this.label15_MouseEnter);
		// 
		// label16
		// 
		label16.Location = new System.Drawing.Point(59, 34);
		label16.Name = StringLookup.GetString(1272058942);
		label16.Size = new System.Drawing.Size(165, 27);
		label16.TabIndex = 1;
		label16.Text = StringLookup.GetString(1272070010);
		label16.MouseLeave += new System.EventHandler(this.label16_MouseLeave);
		label16.Click += new System.EventHandler(this.label16_Click);
		label16.MouseEnter += new System.EventHandler(this.label16_MouseEnter);
		// 
		// pictureBox9
		// 
		pictureBox9.Image = ((System.Drawing.Image)(resources.GetObject(StringLookup.GetString(1272058978))));
		pictureBox9.Location = new System.Drawing.Point(17, 18);
		pictureBox9.Name = StringLookup.GetString(1272058762);
		pictureBox9.Size = new System.Drawing.Size(32, 32);
		pictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
		pictureBox9.TabIndex = 0;
		pictureBox9.TabStop = false;
		pictureBox9.MouseLeave += new System.EventHandler(this.pictureBox9_MouseLeave);
		pictureBox9.Click += new System.EventHandler(this.pictureBox9_Click);
		pictureBox9.MouseEnter += new System.EventHandler(this.pictureBox9_MouseEnter);
		// 
		// panel6
		// 
		panel6.Controls.Add(label9);
		panel6.Controls.Add(label10);
		panel6.Controls.Add(pictureBox6);
		panel6.Location = new System.Drawing.Point(15, 325);
		panel6.Name = StringLookup.GetString(1272059323);
		panel6.Size = new System.Drawing.Size(236, 72);
		panel6.TabIndex = 5;
		panel6.MouseLeave += new System.EventHandler(this.panel6_MouseLeave);
		panel6.Click += new System.EventHandler(this.panel6_Click);
		panel6.MouseEnter += new System.EventHandler(this.panel6_MouseEnter);
		// 
		// label9
		// 
		label9.AutoSize = true;
		label9.Font = new System.Drawing.Font(StringLookup.GetString(1272059780), 8.5F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))), System.Drawing.GraphicsUnit.Point, ((byte)(204)));
		label9.Location = new System.Drawing.Point(59, 11);
		label9.Name = StringLookup.GetString(1272059316);
		label9.Size = new System.Drawing.Size(142, 15);
		label9.TabIndex = 2;
		label9.Text = StringLookup.GetString(1272069770);
		label9.MouseLeave += new System.EventHandler(this.label9_MouseLeave);
		label9.Click += new System.EventHandler(this.label9_Click);
		label9.MouseEnter += new System.EventHandler(this.label9_MouseEnter);
		// 
		// label10
		// 
		label10.Location = new System.Drawing.Point(59, 34);
		label10.Name = StringLookup.GetString(1272059329);
		label10.Size = new System.Drawing.Size(165, 27);
		label10.TabIndex = 1;
		label10.Text = StringLookup.GetString(1272069808);
		label10.MouseLeave += new System.EventHandler(this.label10_MouseLeave);
		label10.Click += new System.EventHandler(this.label10_Click);
		label10.MouseEnter += new System.EventHandler(this.label10_MouseEnter);
		// 
		// pictureBox6
		// 
		pictureBox6.Image = ((System.Drawing.Image)(resources.GetObject(StringLookup.GetString(1272059147))));
		pictureBox6.Location = new System.Drawing.Point(17, 18);
		pictureBox6.Name = StringLookup.GetString(1272059187);
		pictureBox6.Size = new System.Drawing.Size(32, 32);
		pictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
		pictureBox6.TabIndex = 0;
		pictureBox6.TabStop = false;
		pictureBox6.MouseLeave += new System.EventHandler(this.pictureBox6_MouseLeave);
		pictureBox6.Click += new System.EventHandler(this.pictureBox6_Click);
		pictureBox6.MouseEnter += new System.EventHandler(this.pictureBox6_MouseEnter);
		// 
		// panel14
		// 
		panel14.Controls.Add(label17);
		panel14.Controls.Add(label18);
		panel14.Controls.Add(pictureBox14);
		panel14.Location = new System.Drawing.Point(270, 325);
		panel14.Name = StringLookup.GetString(1272059736);
		panel14.Size = new System.Drawing.Size(236, 72);
		panel14.TabIndex = 6;
		panel14.MouseLeave += new System.EventHandler(this.panel14_MouseLeave);
		panel14.Click += new System.EventHandler(this.panel14_Click);
		panel14.MouseEnter += new System.EventHandler(this.panel14_MouseEnter);
		// 
		// label17
		// 
		label17.AutoSize = true;
		label17.Font = new System.Drawing.Font(StringLookup.GetString(1272059780), 8.5F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))), System.Drawing.GraphicsUnit.Point, ((byte)(204)));
		label17.Location = new System.Drawing.Point(59, 11);
		label17.Name = StringLookup.GetString(1272059733);
		label17.Size = new System.Drawing.Size(119, 15);
		label17.TabIndex = 2;
		label17.Text = StringLookup.GetString(1272069841);
		label17.MouseLeave += new System.EventHandler(this.label17_MouseLeave);
		label17.Click += new System.EventHandler(this.label17_Click);
		label17.MouseEnter += new System.EventHandler(this.label17_MouseEnter);
		// 
		// label18
		// 
		label18.Location = new System.Drawing.Point(59, 34);
		label18.Name = StringLookup.GetString(1272059747);
		label18.Size = new System.Drawing.Size(165, 27);
		label18.TabIndex = 1;
		label18.Text = StringLookup.GetString(1272069881);
		label18.MouseLeave += new System.EventHandler(this.label18_MouseLeave);
		label18.Click += new System.EventHandler(this.label18_Click);
		label18.MouseEnter += new System.EventHandler(this.label18_MouseEnter);
		// 
		// pictureBox14
		// 
		pictureBox14.Image = ((System.Drawing.Image)(resources.GetObject(StringLookup.GetString(1272059612))));
		pictureBox14.Location = new System.Drawing.Point(17, 18);
		pictureBox14.Name = StringLookup.GetString(1272059588);
		pictureBox14.Size = new System.Drawing.Size(32, 32);
		pictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
		pictureBox14.TabIndex = 0;
		pictureBox14.TabStop = false;
		pictureBox14.MouseLeave += new System.EventHandler(this.pictureBox14_MouseLeave);
		pictureBox14.Click += new System.EventHandler(this.pictureBox14_Click);
		pictureBox14.MouseEnter += new System.EventHandler(this.pictureBox14_MouseEnter);
		// 
		// panel2
		// 
		panel2.Controls.Add(label1);
		panel2.Controls.Add(label2);
		panel2.Controls.Add(pictureBox1);
		panel2.Location = new System.Drawing.Point(15, 169);
		panel2.Name = StringLookup.GetString(1272055287);
		panel2.Size = new System.Drawing.Size(236, 72);
		panel2.TabIndex = 7;
		panel2.MouseLeave += new System.EventHandler(this.panel2_MouseLeave);
		panel2.Click += new System.EventHandler(this.panel2_Click);
		panel2.MouseEnter += new System.EventHandler(this.panel2_MouseEnter);
		// 
		// label1
		// 
		label1.AutoSize = true;
		label1.Font = new System.Drawing.Font(StringLookup.GetString(1272059780), 8.5F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))), System.Drawing.GraphicsUnit.Point, ((byte)(204)));
		label1.Location = new System.Drawing.Point(59, 11);
		label1.Name = StringLookup.GetString(1272069638);
		label1.Size = new System.Drawing.Size(177, 15);
		label1.TabIndex = 2;
		label1.Text = StringLookup.GetString(1272069680);
		label1.MouseLeave += new System.EventHandler(this.label1_MouseLeave);
		label1.Click += new System.EventHandler(this.label1_Click);
		label1.MouseEnter += new System.EventHandler(this.label1_MouseEnter);
		// 
		// label2
		// 
		label2.Location = new System.Drawing.Point(59, 34);
		label2.Name = StringLookup.GetString(1272055098);
		label2.Size = new System.Drawing.Size(165, 27);
		label2.TabIndex = 1;
		label2.Text = StringLookup.GetString(1272069715);
		label2.MouseLeave += new System.EventHandler(this.label2_MouseLeave);
		label2.Click += new System.EventHandler(this.label2_Click);
		label2.MouseEnter += new System.EventHandler(this.label2_MouseEnter);
		// 
		// pictureBox1
		// 
		pictureBox1.Image = ((System.Drawing.Image)(resources.GetObject(StringLookup.GetString(1272069520))));
		pictureBox1.Location = new System.Drawing.Point(17, 18);
		pictureBox1.Name = StringLookup.GetString(1272069561);
		pictureBox1.Size = new System.Drawing.Size(32, 32);
		pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
		pictureBox1.TabIndex = 0;
		pictureBox1.TabStop = false;
		pictureBox1.MouseLeave += new System.EventHandler(this.pictureBox1_MouseLeave);
		pictureBox1.Click += new System.EventHandler(this.pictureBox1_Click);
		pictureBox1.MouseEnter += new System.EventHandler(this.pictureBox1_MouseEnter);
		// 
		// panel12
		// 
		panel12.Controls.Add(label13);
		panel12.Controls.Add(label14);
		panel12.Controls.Add(pictureBox12);
		panel12.Location = new System.Drawing.Point(270, 169);
		panel12.Name = StringLookup.GetString(1272059626);
		panel12.Size = new System.Drawing.Size(236, 72);
		panel12.TabIndex = 5;
		panel12.MouseLeave += new System.EventHandler(this.panel12_MouseLeave);
		panel12.Click += new System.EventHandler(this.panel12_Click);
		panel12.MouseEnter += new System.EventHandler(this.panel12_MouseEnter);
		// 
		// label13
		// 
		label13.AutoSize = true;
		label13.Font = new System.Drawing.Font(StringLookup.GetString(1272059780), 8.5F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))), System.Drawing.GraphicsUnit.Point, ((byte)(204)));
		label13.Location = new System.Drawing.Point(59, 11);
		label13.Name = StringLookup.GetString(1272059623);
		label13.Size = new System.Drawing.Size(134, 15);
		label13.TabIndex = 2;
		label13.Text = StringLookup.GetString(1272069548);
		label13.MouseLeave += new System.EventHandler(this.label13_MouseLeave);
		label13.Click += new System.EventHandler(this.label13_Click);
		label13.MouseEnter += new System.EventHandler(this.label13_MouseEnter);
		// 
		// label14
		// 
		label14.Location = new System.Drawing.Point(59, 34);
		label14.Name = StringLookup.GetString(1272059442);
		label14.Size = new System.Drawing.Size(165, 27);
		label14.TabIndex = 1;
		label14.Text = StringLookup.GetString(1272069579);
		label14.MouseLeave += new System.EventHandler(this.label14_MouseLeave);
		label14.Click += new System.EventHandler(this.label14_Click);
		label14.MouseEnter += new System.EventHandler(this.label14_MouseEnter);
		// 
		// pictureBox12
		// 
		pictureBox12.Image = ((System.Drawing.Image)(resources.GetObject(StringLookup.GetString(1272059501))));
		pictureBox12.Location = new System.Drawing.Point(17, 18);
		pictureBox12.Name = StringLookup.GetString(1272059285);
		pictureBox12.Size = new System.Drawing.Size(32, 32);
		pictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
		pictureBox12.TabIndex = 0;
		pictureBox12.TabStop = false;
		pictureBox12.MouseLeave += new System.EventHandler(this.pictureBox12_MouseLeave);
		pictureBox12.Click += new System.EventHandler(this.pictureBox12_Click);
		pictureBox12.MouseEnter += new System.EventHandler(this.pictureBox12_MouseEnter);
		// 
		// panel11
		// 
		panel11.Controls.Add(label11);
		panel11.Controls.Add(label12);
		panel11.Controls.Add(pictureBox11);
		panel11.Location = new System.Drawing.Point(270, 91);
		panel11.Name = StringLookup.GetString(1272054918);
		panel11.Size = new System.Drawing.Size(236, 72);
		panel11.TabIndex = 8;
		panel11.MouseLeave += new System.EventHandler(this.panel11_MouseLeave);
		panel11.Click += new System.EventHandler(this.panel11_Click);
		panel11.MouseEnter += new System.EventHandler(this.panel11_MouseEnter);
		// 
		// label11
		// 
		label11.AutoSize = true;
		label11.Font = new System.Drawing.Font(StringLookup.GetString(1272059780), 8.5F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))), System.Drawing.GraphicsUnit.Point, ((byte)(204)));
		label11.Location = new System.Drawing.Point(59, 11);
		label11.Name = StringLookup.GetString(1272054960);
		label11.Size = new System.Drawing.Size(149, 15);
		label11.TabIndex = 2;
		label11.Text = StringLookup.GetString(1272069605);
		label11.MouseLeave += new System.EventHandler(this.label11_MouseLeave);
		label11.Click += new System.EventHandler(this.label11_Click);
		label11.MouseEnter += new System.EventHandler(this.label11_MouseEnter);
		// 
		// label12
		// 
		label12.Location = new System.Drawing.Point(59, 34);
		label12.Name = StringLookup.GetString(1272054999);
		label12.Size = new System.Drawing.Size(165, 27);
		label12.TabIndex = 1;
		label12.Text = StringLookup.GetString(1272069377);
		label12.MouseLeave += new System.EventHandler(this.label12_MouseLeave);
		label12.Click += new System.EventHandler(this.label12_Click);
		label12.MouseEnter += new System.EventHandler(this.label12_MouseEnter);
		// 
		// pictureBox11
		// 
		pictureBox11.Image = ((System.Drawing.Image)(resources.GetObject(StringLookup.GetString(1272069495))));
		pictureBox11.Location = new System.Drawing.Point(17, 18);
		pictureBox11.Name = StringLookup.GetString(1272069276);
		pictureBox11.Size = new System.Drawing.Size(32, 32);
		pictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
		pictureBox11.TabIndex = 0;
		pictureBox11.TabStop = false;
		pictureBox11.MouseLeave += new System.EventHandler(this.pictureBox11_MouseLeave);
		pictureBox11.Click += new System.EventHandler(this.pictureBox11_Click);
		pictureBox11.MouseEnter += new System.EventHandler(this.pictureBox11_MouseEnter);
		// 
		// panel17
		// 
		panel17.Controls.Add(label21);
		panel17.Controls.Add(label22);
		panel17.Controls.Add(pictureBox17);
		panel17.Location = new System.Drawing.Point(270, 13);
		panel17.Name = StringLookup.GetString(1272058808);
		panel17.Size = new System.Drawing.Size(236, 72);
		panel17.TabIndex = 5;
		panel17.MouseLeave += new System.EventHandler(this.panel17_MouseLeave);
		panel17.Click += new System.EventHandler(this.panel17_Click);
		panel17.MouseEnter += new System.EventHandler(this.panel17_MouseEnter);
		// 
		// label21
		// 
		label21.AutoSize = true;
		label21.Font = new System.Drawing.Font(StringLookup.GetString(1272059780), 8.5F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))), System.Drawing.GraphicsUnit.Point, ((byte)(204)));
		label21.Location = new System.Drawing.Point(59, 11);
		label21.Name = StringLookup.GetString(1272058805);
		label21.Size = new System.Drawing.Size(171, 15);
		label21.TabIndex = 2;
		label21.Text = StringLookup.GetString(1272069251);
		label21.MouseLeave += new System.EventHandler(this.label21_MouseLeave);
		label21.Click += new System.EventHandler(this.label21_Click);
		label21.MouseEnter += new System.EventHandler(this.label21_MouseEnter);
		// 
		// label22
		// 
		label22.Location = new System.Drawing.Point(59, 34);
		label22.Name = StringLookup.GetString(1272058819);
		label22.Size = new System.Drawing.Size(165, 27);
		label22.TabIndex = 1;
		label22.Text = StringLookup.GetString(1272069282);
		label22.MouseLeave += new System.EventHandler(this.label22_MouseLeave);
		label22.Click += new System.EventHandler(this.label22_Click);
		label22.MouseEnter += new System.EventHandler(this.label22_MouseEnter);
		// 
		// pictureBox17
		// 
		pictureBox17.Image = ((System.Drawing.Image)(resources.GetObject(StringLookup.GetString(1272058641))));
		pictureBox17.Location = new System.Drawing.Point(17, 18);
		pictureBox17.Name = StringLookup.GetString(1272058681);
		pictureBox17.Size = new System.Drawing.Size(32, 32);
		pictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
		pictureBox17.TabIndex = 0;
		pictureBox17.TabStop = false;
		pictureBox17.MouseLeave += new System.EventHandler(this.pictureBox17_MouseLeave);
		pictureBox17.Click += new System.EventHandler(this.pictureBox17_Click);
		pictureBox17.MouseEnter += new System.EventHandler(this.pictureBox17_MouseEnter);
		// 
		// panel8
		// 
		panel8.Controls.Add(label7);
		panel8.Controls.Add(label8);
		panel8.Controls.Add(pictureBox8);
		panel8.Location = new System.Drawing.Point(15, 247);
		panel8.Name = StringLookup.GetString(1272059169);
		panel8.Size = new System.Drawing.Size(236, 72);
		panel8.TabIndex = 5;
		panel8.MouseLeave += new System.EventHandler(this.panel8_MouseLeave);
		panel8.Click += new System.EventHandler(this.panel8_Click);
		panel8.MouseEnter += new System.EventHandler(this.panel8_MouseEnter);
		// 
		// label7
		// 
		label7.AutoSize = true;
		label7.Font = new System.Drawing.Font(StringLookup.GetString(1272059780), 8.5F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))), System.Drawing.GraphicsUnit.Point, ((byte)(204)));
		label7.Location = new System.Drawing.Point(59, 11);
		label7.Name = StringLookup.GetString(1272059218);
		label7.Size = new System.Drawing.Size(162, 15);
		label7.TabIndex = 2;
		label7.Text = StringLookup.GetString(1272069369);
		label7.MouseLeave += new System.EventHandler(this.label7_MouseLeave);
		label7.Click += new System.EventHandler(this.label7_Click);
		label7.MouseEnter += new System.EventHandler(this.label7_MouseEnter);
		// 
		// label8
		// 
		label8.Location = new System.Drawing.Point(59, 34);
		label8.Name = StringLookup.GetString(1272059243);
		label8.Size = new System.Drawing.Size(165, 27);
		label8.TabIndex = 1;
		label8.Text = StringLookup.GetString(1272069349);
		label8.MouseLeave += new System.EventHandler(this.label8_MouseLeave);
		label8.Click += new System.EventHandler(this.label8_Click);
		label8.MouseEnter += new System.EventHandler(this.label8_MouseEnter);
		// 
		// pictureBox8
		// 
		pictureBox8.Image = ((System.Drawing.Image)(resources.GetObject(StringLookup.GetString(1272059096))));
		pictureBox8.Location = new System.Drawing.Point(17, 18);
		pictureBox8.Name = StringLookup.GetString(1272059072);
		pictureBox8.Size = new System.Drawing.Size(32, 32);
		pictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
		pictureBox8.TabIndex = 0;
		pictureBox8.TabStop = false;
		pictureBox8.MouseLeave += new System.EventHandler(this.pictureBox8_MouseLeave);
		pictureBox8.Click += new System.EventHandler(this.pictureBox8_Click);
		pictureBox8.MouseEnter += new System.EventHandler(this.pictureBox8_MouseEnter);
		// 
		// panel7
		// 
		panel7.Controls.Add(label3);
		panel7.Controls.Add(label4);
		panel7.Controls.Add(pictureBox7);
		panel7.Location = new System.Drawing.Point(15, 13);
		panel7.Name = StringLookup.GetString(1272058671);
		panel7.Size = new System.Drawing.Size(236, 72);
		panel7.TabIndex = 4;
		panel7.MouseLeave += new System.EventHandler(this.panel7_MouseLeave);
		panel7.Click += new System.EventHandler(this.panel7_Click);
		panel7.MouseEnter += new System.EventHandler(this.panel7_MouseEnter);
		// 
		// label3
		// 
		label3.AutoSize = true;
		label3.Font = new System.Drawing.Font(StringLookup.GetString(1272059780), 8.5F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline))), System.Drawing.GraphicsUnit.Point, ((byte)(204)));
		label3.Location = new System.Drawing.Point(59, 11);
		label3.Name = StringLookup.GetString(1272058712);
		label3.Size = new System.Drawing.Size(133, 15);
		label3.TabIndex = 2;
		label3.Text = StringLookup.GetString(1272069162);
		label3.MouseLeave += new System.EventHandler(this.label3_MouseLeave);
		label3.Click += new System.EventHandler(this.label3_Click);
		label3.MouseEnter += new System.EventHandler(this.label3_MouseEnter);
		// 
		// label4
		// 
		label4.Location = new System.Drawing.Point(59, 34);
		label4.Name = StringLookup.GetString(1272058738);
		label4.Size = new System.Drawing.Size(165, 27);
		label4.TabIndex = 1;
		label4.Text = StringLookup.GetString(1272069200);
		label4.MouseLeave += new System.EventHandler(this.label4_MouseLeave);
		label4.Click += new System.EventHandler(this.label4_Click);
		label4.MouseEnter += new System.EventHandler(this.label4_MouseEnter);
		// 
		// pictureBox7
		// 
		pictureBox7.Image = ((System.Drawing.Image)(resources.GetObject(StringLookup.GetString(1272058498))));
		pictureBox7.Location = new System.Drawing.Point(17, 18);
		pictureBox7.Name = StringLookup.GetString(1272058538);
		pictureBox7.Size = new System.Drawing.Size(32, 32);
		pictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
		pictureBox7.TabIndex = 0;
		pictureBox7.TabStop = false;
		pictureBox7.MouseLeave += new System.EventHandler(this.pictureBox7_MouseLeave);
		pictureBox7.Click += new System.EventHandler(this.pictureBox7_Click);
		pictureBox7.MouseEnter += new System.EventHandler(this.pictureBox7_MouseEnter);
		// 
		// LauncherForm
		// 
		AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
		AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
		this.ClientSize = new System.Drawing.Size(547, 332);
		this.Controls.Add(panel1);
		this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
		this.Name = StringLookup.GetString(1272069002);
		this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
		this.Text = StringLookup.GetString(1272069002);
		panel1.ResumeLayout(false);
		panel24.ResumeLayout(false);
		panel24.PerformLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox24)).EndInit();
		panel3.ResumeLayout(false);
		panel3.PerformLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox3)).EndInit();
		panel16.ResumeLayout(false);
		panel16.PerformLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox16)).EndInit();
		panel9.ResumeLayout(false);
		panel9.PerformLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox9)).EndInit();
		panel6.ResumeLayout(false);
		panel6.PerformLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox6)).EndInit();
		panel14.ResumeLayout(false);
		panel14.PerformLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox14)).EndInit();
		panel2.ResumeLayout(false);
		panel2.PerformLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox1)).EndInit();
		panel12.ResumeLayout(false);
		panel12.PerformLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox12)).EndInit();
		panel11.ResumeLayout(false);
		panel11.PerformLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox11)).EndInit();
		panel17.ResumeLayout(false);
		panel17.PerformLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox17)).EndInit();
		panel8.ResumeLayout(false);
		panel8.PerformLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox8)).EndInit();
		panel7.ResumeLayout(false);
		panel7.PerformLayout();
		((System.ComponentModel.ISupportInitialize)(pictureBox7)).EndInit();
		this.ResumeLayout(false);

	}

	/// <summary>
	/// Starts fileName with no arguments and returns at once, without waiting for the started
	/// process or keeping it. Any exception, for example from a missing file, is caught and shown
	/// as a warning, so a failed launch never escapes the click handler that called it.
	/// </summary>
	private void StartProgram(string fileName)
	{
		try
		{
			ProcessStartInfo startInfo = new System.Diagnostics.ProcessStartInfo(fileName, string.Empty);

			// Leaves window creation on, so a console program started from a tile gets its own
			// window.
			startInfo.CreateNoWindow = false;
			// Turns off the system's own error dialog, so a failed start reaches the catch block
			// and the user sees only the message below.
			startInfo.ErrorDialog = false;
			startInfo.LoadUserProfile = true;

			System.Diagnostics.Process.Start(startInfo);
		}
		catch (Exception ex)
		{
			// The text is a looked-up prefix followed by the exception's message. Passing this as
			// owner keeps the box in front of the launcher.
			MessageBox.Show(this, StringLookup.GetString(1272058623) + ex.Message, StringLookup.GetString(1272058379), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
		}
	}

	/// <summary>
	/// Each OpenPanel…Tool method appends a looked-up suffix to Application.StartupPath, so the
	/// target is found relative to the launcher's own folder, not the current directory.
	/// StartupPath has no trailing separator, so each suffix must supply one. The methods run in
	/// tile order, left column then right, top row first; this one serves the top-left tile at
	/// (15,13).
	/// </summary>
	private void OpenPanel7Tool()
	{
		StartProgram(Application.StartupPath + StringLookup.GetString(1272069048));
	}

	/// <summary>
	/// Top-right tile, at (270,13).
	/// </summary>
	private void OpenPanel17Tool()
	{
		StartProgram(Application.StartupPath + StringLookup.GetString(1272069028));
	}

	/// <summary>
	/// Second row, left tile at (15,91).
	/// </summary>
	private void OpenPanel3Tool()
	{
		StartProgram(Application.StartupPath + StringLookup.GetString(1272069059));
	}

	/// <summary>
	/// Second row, right tile at (270,91).
	/// </summary>
	private void OpenPanel11Tool()
	{
		StartProgram(Application.StartupPath + StringLookup.GetString(1272069101));
	}

	/// <summary>
	/// Third row, left tile at (15,169).
	/// </summary>
	private void OpenPanel2Tool()
	{
		StartProgram(Application.StartupPath + StringLookup.GetString(1272068867));
	}

	/// <summary>
	/// Third row, right tile at (270,169).
	/// </summary>
	private void OpenPanel12Tool()
	{
		StartProgram(Application.StartupPath + StringLookup.GetString(1272068898));
	}

	/// <summary>
	/// Fourth row, left tile at (15,247), the last row fully inside the scroll host's first view.
	/// </summary>
	private void OpenPanel8Tool()
	{
		StartProgram(Application.StartupPath + StringLookup.GetString(1272068940));
	}

	/// <summary>
	/// Fourth row, right tile at (270,247).
	/// </summary>
	private void OpenPanel9Tool()
	{
		StartProgram(Application.StartupPath + StringLookup.GetString(1272068971));
	}

	/// <summary>
	/// Fifth row, left tile at (15,325). It starts 7 pixels above the host's bottom edge, so it is
	/// mostly hidden until the user scrolls.
	/// </summary>
	private void OpenPanel6Tool()
	{
		StartProgram(Application.StartupPath + StringLookup.GetString(1272068758));
	}

	/// <summary>
	/// Fifth row, right tile at (270,325), also mostly below the first view.
	/// </summary>
	private void OpenPanel14Tool()
	{
		StartProgram(Application.StartupPath + StringLookup.GetString(1272068797));
	}

	/// <summary>
	/// Bottom row, left tile at (15,403), reachable only by scrolling.
	/// </summary>
	private void OpenPanel16Tool()
	{
		StartProgram(Application.StartupPath + StringLookup.GetString(1272068830));
	}

	/// <summary>
	/// Bottom row, right tile at (270,403), reachable only by scrolling.
	/// </summary>
	private void OpenPanel24Tool()
	{
		StartProgram(Application.StartupPath + StringLookup.GetString(1272068804));
	}

	/// <summary>
	/// A panel's MouseLeave fires when the pointer moves onto one of its children. Each label and
	/// icon therefore re-highlights the parent panel on MouseEnter; otherwise the tile would go
	/// dark while the pointer sat on its text. Moving from a child back onto bare panel fires the
	/// panel's MouseEnter, so the highlight holds. Only the panel's BackColor changes. The labels
	/// and icons set no BackColor, so they show the panel's colour as an ambient property.
	/// </summary>
	private void panel7_MouseEnter(object sender, System.EventArgs e)
	{
		panel7.BackColor = Program.HighlightColor;
	}

	private void panel7_MouseLeave(object sender, System.EventArgs e)
	{
		panel7.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// Title of the top-left tile; it recolours panel7, not a control of its own.
	/// </summary>
	private void label3_MouseEnter(object sender, System.EventArgs e)
	{
		panel7.BackColor = Program.HighlightColor;
	}

	private void label3_MouseLeave(object sender, System.EventArgs e)
	{
		panel7.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// Description of the top-left tile. A move from the title to here runs a leave and then an
	/// enter, so the tile briefly takes the background colour and then the highlight.
	/// </summary>
	private void label4_MouseEnter(object sender, System.EventArgs e)
	{
		panel7.BackColor = Program.HighlightColor;
	}

	private void label4_MouseLeave(object sender, System.EventArgs e)
	{
		panel7.BackColor = Program.BackgroundColor;
	}

	private void pictureBox7_MouseEnter(object sender, System.EventArgs e)
	{
		panel7.BackColor = Program.HighlightColor;
	}

	private void pictureBox7_MouseLeave(object sender, System.EventArgs e)
	{
		panel7.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// Same hover pair for the top-right tile. Every control inside it targets panel17.
	/// </summary>
	private void panel17_MouseEnter(object sender, System.EventArgs e)
	{
		panel17.BackColor = Program.HighlightColor;
	}

	private void panel17_MouseLeave(object sender, System.EventArgs e)
	{
		panel17.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// label22 is the description and label21 the title. Their handlers appear here in reverse
	/// order, with no effect, since each only sets panel17's colour.
	/// </summary>
	private void label22_MouseEnter(object sender, System.EventArgs e)
	{
		panel17.BackColor = Program.HighlightColor;
	}

	private void label22_MouseLeave(object sender, System.EventArgs e)
	{
		panel17.BackColor = Program.BackgroundColor;
	}

	private void label21_MouseEnter(object sender, System.EventArgs e)
	{
		panel17.BackColor = Program.HighlightColor;
	}

	private void label21_MouseLeave(object sender, System.EventArgs e)
	{
		panel17.BackColor = Program.BackgroundColor;
	}

	private void pictureBox17_MouseEnter(object sender, System.EventArgs e)
	{
		panel17.BackColor = Program.HighlightColor;
	}

	private void pictureBox17_MouseLeave(object sender, System.EventArgs e)
	{
		panel17.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// Hover handlers for the fourth-row right tile, all targeting panel9.
	/// </summary>
	private void panel9_MouseEnter(object sender, System.EventArgs e)
	{
		panel9.BackColor = Program.HighlightColor;
	}

	private void panel9_MouseLeave(object sender, System.EventArgs e)
	{
		panel9.BackColor = Program.BackgroundColor;
	}

	private void label15_MouseEnter(object sender, System.EventArgs e)
	{
		panel9.BackColor = Program.HighlightColor;
	}

	private void label15_MouseLeave(object sender, System.EventArgs e)
	{
		panel9.BackColor = Program.BackgroundColor;
	}

	private void label16_MouseEnter(object sender, System.EventArgs e)
	{
		panel9.BackColor = Program.HighlightColor;
	}

	private void label16_MouseLeave(object sender, System.EventArgs e)
	{
		panel9.BackColor = Program.BackgroundColor;
	}

	private void pictureBox9_MouseEnter(object sender, System.EventArgs e)
	{
		panel9.BackColor = Program.HighlightColor;
	}

	private void pictureBox9_MouseLeave(object sender, System.EventArgs e)
	{
		panel9.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// label9 and label10 belong to panel6. Their handlers come before panel6's own, but order in
	/// the file has no effect on which event runs them.
	/// </summary>
	private void label9_MouseEnter(object sender, System.EventArgs e)
	{
		panel6.BackColor = Program.HighlightColor;
	}

	private void label9_MouseLeave(object sender, System.EventArgs e)
	{
		panel6.BackColor = Program.BackgroundColor;
	}

	private void label10_MouseEnter(object sender, System.EventArgs e)
	{
		panel6.BackColor = Program.HighlightColor;
	}

	private void label10_MouseLeave(object sender, System.EventArgs e)
	{
		panel6.BackColor = Program.BackgroundColor;
	}

	private void pictureBox6_MouseEnter(object sender, System.EventArgs e)
	{
		panel6.BackColor = Program.HighlightColor;
	}

	private void pictureBox6_MouseLeave(object sender, System.EventArgs e)
	{
		panel6.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// The panel's own pair for the fifth-row left tile. It covers the 6-pixel margins around the
	/// children and the space between them.
	/// </summary>
	private void panel6_MouseEnter(object sender, System.EventArgs e)
	{
		panel6.BackColor = Program.HighlightColor;
	}

	private void panel6_MouseLeave(object sender, System.EventArgs e)
	{
		panel6.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// Hover handlers for the fourth-row left tile. label7's enter handler sits between panel8's
	/// enter and leave, and it also targets panel8.
	/// </summary>
	private void panel8_MouseEnter(object sender, System.EventArgs e)
	{
		panel8.BackColor = Program.HighlightColor;
	}

	private void label7_MouseEnter(object sender, System.EventArgs e)
	{
		panel8.BackColor = Program.HighlightColor;
	}

	private void panel8_MouseLeave(object sender, System.EventArgs e)
	{
		panel8.BackColor = Program.BackgroundColor;
	}

	private void label7_MouseLeave(object sender, System.EventArgs e)
	{
		panel8.BackColor = Program.BackgroundColor;
	}

	private void label8_MouseEnter(object sender, System.EventArgs e)
	{
		panel8.BackColor = Program.HighlightColor;
	}

	private void label8_MouseLeave(object sender, System.EventArgs e)
	{
		panel8.BackColor = Program.BackgroundColor;
	}

	private void pictureBox8_MouseEnter(object sender, System.EventArgs e)
	{
		panel8.BackColor = Program.HighlightColor;
	}

	private void pictureBox8_MouseLeave(object sender, System.EventArgs e)
	{
		panel8.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// Hover handlers for the third-row right tile, all targeting panel12.
	/// </summary>
	private void panel12_MouseEnter(object sender, System.EventArgs e)
	{
		panel12.BackColor = Program.HighlightColor;
	}

	private void panel12_MouseLeave(object sender, System.EventArgs e)
	{
		panel12.BackColor = Program.BackgroundColor;
	}

	private void label13_MouseEnter(object sender, System.EventArgs e)
	{
		panel12.BackColor = Program.HighlightColor;
	}

	private void label13_MouseLeave(object sender, System.EventArgs e)
	{
		panel12.BackColor = Program.BackgroundColor;
	}

	private void label14_MouseEnter(object sender, System.EventArgs e)
	{
		panel12.BackColor = Program.HighlightColor;
	}

	private void label14_MouseLeave(object sender, System.EventArgs e)
	{
		panel12.BackColor = Program.BackgroundColor;
	}

	private void pictureBox12_MouseEnter(object sender, System.EventArgs e)
	{
		panel12.BackColor = Program.HighlightColor;
	}

	private void pictureBox12_MouseLeave(object sender, System.EventArgs e)
	{
		panel12.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// Hover handlers for the fifth-row right tile, all targeting panel14.
	/// </summary>
	private void panel14_MouseEnter(object sender, System.EventArgs e)
	{
		panel14.BackColor = Program.HighlightColor;
	}

	private void panel14_MouseLeave(object sender, System.EventArgs e)
	{
		panel14.BackColor = Program.BackgroundColor;
	}

	private void label17_MouseEnter(object sender, System.EventArgs e)
	{
		panel14.BackColor = Program.HighlightColor;
	}

	private void label17_MouseLeave(object sender, System.EventArgs e)
	{
		panel14.BackColor = Program.BackgroundColor;
	}

	private void label18_MouseEnter(object sender, System.EventArgs e)
	{
		panel14.BackColor = Program.HighlightColor;
	}

	private void label18_MouseLeave(object sender, System.EventArgs e)
	{
		panel14.BackColor = Program.BackgroundColor;
	}

	private void pictureBox14_MouseEnter(object sender, System.EventArgs e)
	{
		panel14.BackColor = Program.HighlightColor;
	}

	private void pictureBox14_MouseLeave(object sender, System.EventArgs e)
	{
		panel14.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// Hover handlers for the third-row left tile. pictureBox1, despite its number, lives in
	/// panel2.
	/// </summary>
	private void panel2_MouseEnter(object sender, System.EventArgs e)
	{
		panel2.BackColor = Program.HighlightColor;
	}

	private void panel2_MouseLeave(object sender, System.EventArgs e)
	{
		panel2.BackColor = Program.BackgroundColor;
	}

	private void label1_MouseEnter(object sender, System.EventArgs e)
	{
		panel2.BackColor = Program.HighlightColor;
	}

	private void label1_MouseLeave(object sender, System.EventArgs e)
	{
		panel2.BackColor = Program.BackgroundColor;
	}

	private void label2_MouseEnter(object sender, System.EventArgs e)
	{
		panel2.BackColor = Program.HighlightColor;
	}

	private void label2_MouseLeave(object sender, System.EventArgs e)
	{
		panel2.BackColor = Program.BackgroundColor;
	}

	private void pictureBox1_MouseEnter(object sender, System.EventArgs e)
	{
		panel2.BackColor = Program.HighlightColor;
	}

	private void pictureBox1_MouseLeave(object sender, System.EventArgs e)
	{
		panel2.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// For the second-row left tile, all four enter handlers come first, then all four leave
	/// handlers. Each still sets panel3 only.
	/// </summary>
	private void panel3_MouseEnter(object sender, System.EventArgs e)
	{
		panel3.BackColor = Program.HighlightColor;
	}

	private void label5_MouseEnter(object sender, System.EventArgs e)
	{
		panel3.BackColor = Program.HighlightColor;
	}

	private void label6_MouseEnter(object sender, System.EventArgs e)
	{
		panel3.BackColor = Program.HighlightColor;
	}

	private void pictureBox3_MouseEnter(object sender, System.EventArgs e)
	{
		panel3.BackColor = Program.HighlightColor;
	}

	private void panel3_MouseLeave(object sender, System.EventArgs e)
	{
		panel3.BackColor = Program.BackgroundColor;
	}

	private void label5_MouseLeave(object sender, System.EventArgs e)
	{
		panel3.BackColor = Program.BackgroundColor;
	}

	private void label6_MouseLeave(object sender, System.EventArgs e)
	{
		panel3.BackColor = Program.BackgroundColor;
	}

	private void pictureBox3_MouseLeave(object sender, System.EventArgs e)
	{
		panel3.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// The second-row right tile follows the same enter-then-leave grouping, targeting panel11.
	/// </summary>
	private void panel11_MouseEnter(object sender, System.EventArgs e)
	{
		panel11.BackColor = Program.HighlightColor;
	}

	private void label11_MouseEnter(object sender, System.EventArgs e)
	{
		panel11.BackColor = Program.HighlightColor;
	}

	private void label12_MouseEnter(object sender, System.EventArgs e)
	{
		panel11.BackColor = Program.HighlightColor;
	}

	private void pictureBox11_MouseEnter(object sender, System.EventArgs e)
	{
		panel11.BackColor = Program.HighlightColor;
	}

	private void panel11_MouseLeave(object sender, System.EventArgs e)
	{
		panel11.BackColor = Program.BackgroundColor;
	}

	private void label11_MouseLeave(object sender, System.EventArgs e)
	{
		panel11.BackColor = Program.BackgroundColor;
	}

	private void label12_MouseLeave(object sender, System.EventArgs e)
	{
		panel11.BackColor = Program.BackgroundColor;
	}

	private void pictureBox11_MouseLeave(object sender, System.EventArgs e)
	{
		panel11.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// Hover handlers for the bottom-left tile. They only run once the user has scrolled it into
	/// view.
	/// </summary>
	private void panel16_MouseEnter(object sender, System.EventArgs e)
	{
		panel16.BackColor = Program.HighlightColor;
	}

	private void panel16_MouseLeave(object sender, System.EventArgs e)
	{
		panel16.BackColor = Program.BackgroundColor;
	}

	private void label19_MouseEnter(object sender, System.EventArgs e)
	{
		panel16.BackColor = Program.HighlightColor;
	}

	private void label19_MouseLeave(object sender, System.EventArgs e)
	{
		panel16.BackColor = Program.BackgroundColor;
	}

	private void label20_MouseEnter(object sender, System.EventArgs e)
	{
		panel16.BackColor = Program.HighlightColor;
	}

	private void label20_MouseLeave(object sender, System.EventArgs e)
	{
		panel16.BackColor = Program.BackgroundColor;
	}

	private void pictureBox16_MouseEnter(object sender, System.EventArgs e)
	{
		panel16.BackColor = Program.HighlightColor;
	}

	private void pictureBox16_MouseLeave(object sender, System.EventArgs e)
	{
		panel16.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// Hover handlers for the bottom-right tile, all targeting panel24.
	/// </summary>
	private void panel24_MouseEnter(object sender, System.EventArgs e)
	{
		panel24.BackColor = Program.HighlightColor;
	}

	private void panel24_MouseLeave(object sender, System.EventArgs e)
	{
		panel24.BackColor = Program.BackgroundColor;
	}

	private void label31_MouseEnter(object sender, System.EventArgs e)
	{
		panel24.BackColor = Program.HighlightColor;
	}

	private void label31_MouseLeave(object sender, System.EventArgs e)
	{
		panel24.BackColor = Program.BackgroundColor;
	}

	private void label32_MouseEnter(object sender, System.EventArgs e)
	{
		panel24.BackColor = Program.HighlightColor;
	}

	private void label32_MouseLeave(object sender, System.EventArgs e)
	{
		panel24.BackColor = Program.BackgroundColor;
	}

	private void pictureBox24_MouseEnter(object sender, System.EventArgs e)
	{
		panel24.BackColor = Program.HighlightColor;
	}

	private void pictureBox24_MouseLeave(object sender, System.EventArgs e)
	{
		panel24.BackColor = Program.BackgroundColor;
	}

	/// <summary>
	/// A click on a label or icon is raised on that child, not on the panel beneath it. So title,
	/// description, icon and bare panel are all wired to the tile's one OpenPanel…Tool method.
	/// Nothing checks for a running copy, so each click starts another process.
	/// </summary>
	private void label3_Click(object sender, System.EventArgs e)
	{
		OpenPanel7Tool();
	}

	private void label4_Click(object sender, System.EventArgs e)
	{
		OpenPanel7Tool();
	}

	private void pictureBox7_Click(object sender, System.EventArgs e)
	{
		OpenPanel7Tool();
	}

	private void panel7_Click(object sender, System.EventArgs e)
	{
		OpenPanel7Tool();
	}

	/// <summary>
	/// Clicks anywhere on the second-row left tile open its program.
	/// </summary>
	private void label5_Click(object sender, System.EventArgs e)
	{
		OpenPanel3Tool();
	}

	private void label6_Click(object sender, System.EventArgs e)
	{
		OpenPanel3Tool();
	}

	private void pictureBox3_Click(object sender, System.EventArgs e)
	{
		OpenPanel3Tool();
	}

	private void panel3_Click(object sender, System.EventArgs e)
	{
		OpenPanel3Tool();
	}

	/// <summary>
	/// Clicks on the top-right tile. label21 and label22 both lead to the same launch.
	/// </summary>
	private void label21_Click(object sender, System.EventArgs e)
	{
		OpenPanel17Tool();
	}

	private void label22_Click(object sender, System.EventArgs e)
	{
		OpenPanel17Tool();
	}

	private void pictureBox17_Click(object sender, System.EventArgs e)
	{
		OpenPanel17Tool();
	}

	private void panel17_Click(object sender, System.EventArgs e)
	{
		OpenPanel17Tool();
	}

	/// <summary>
	/// Clicks on the second-row right tile.
	/// </summary>
	private void label11_Click(object sender, System.EventArgs e)
	{
		OpenPanel11Tool();
	}

	private void label12_Click(object sender, System.EventArgs e)
	{
		OpenPanel11Tool();
	}

	private void pictureBox11_Click(object sender, System.EventArgs e)
	{
		OpenPanel11Tool();
	}

	private void panel11_Click(object sender, System.EventArgs e)
	{
		OpenPanel11Tool();
	}

	/// <summary>
	/// Clicks on the third-row left tile. label1, label2 and pictureBox1 belong to panel2.
	/// </summary>
	private void label1_Click(object sender, System.EventArgs e)
	{
		OpenPanel2Tool();
	}

	private void label2_Click(object sender, System.EventArgs e)
	{
		OpenPanel2Tool();
	}

	private void pictureBox1_Click(object sender, System.EventArgs e)
	{
		OpenPanel2Tool();
	}

	private void panel2_Click(object sender, System.EventArgs e)
	{
		OpenPanel2Tool();
	}

	/// <summary>
	/// Clicks on the third-row right tile.
	/// </summary>
	private void label13_Click(object sender, System.EventArgs e)
	{
		OpenPanel12Tool();
	}

	private void label14_Click(object sender, System.EventArgs e)
	{
		OpenPanel12Tool();
	}

	private void pictureBox12_Click(object sender, System.EventArgs e)
	{
		OpenPanel12Tool();
	}

	private void panel12_Click(object sender, System.EventArgs e)
	{
		OpenPanel12Tool();
	}

	/// <summary>
	/// Clicks on the fourth-row left tile. label7 and label8 belong to panel8.
	/// </summary>
	private void label7_Click(object sender, System.EventArgs e)
	{
		OpenPanel8Tool();
	}

	private void label8_Click(object sender, System.EventArgs e)
	{
		OpenPanel8Tool();
	}

	private void pictureBox8_Click(object sender, System.EventArgs e)
	{
		OpenPanel8Tool();
	}

	private void panel8_Click(object sender, System.EventArgs e)
	{
		OpenPanel8Tool();
	}

	/// <summary>
	/// Clicks on the fourth-row right tile. label15 and label16 belong to panel9.
	/// </summary>
	private void label15_Click(object sender, System.EventArgs e)
	{
		OpenPanel9Tool();
	}

	private void label16_Click(object sender, System.EventArgs e)
	{
		OpenPanel9Tool();
	}

	private void pictureBox9_Click(object sender, System.EventArgs e)
	{
		OpenPanel9Tool();
	}

	private void panel9_Click(object sender, System.EventArgs e)
	{
		OpenPanel9Tool();
	}

	/// <summary>
	/// Clicks on the fifth-row left tile. label9 and label10 belong to panel6.
	/// </summary>
	private void label9_Click(object sender, System.EventArgs e)
	{
		OpenPanel6Tool();
	}

	private void label10_Click(object sender, System.EventArgs e)
	{
		OpenPanel6Tool();
	}

	private void pictureBox6_Click(object sender, System.EventArgs e)
	{
		OpenPanel6Tool();
	}

	private void panel6_Click(object sender, System.EventArgs e)
	{
		OpenPanel6Tool();
	}

	/// <summary>
	/// Clicks on the fifth-row right tile.
	/// </summary>
	private void label17_Click(object sender, System.EventArgs e)
	{
		OpenPanel14Tool();
	}

	private void label18_Click(object sender, System.EventArgs e)
	{
		OpenPanel14Tool();
	}

	private void pictureBox14_Click(object sender, System.EventArgs e)
	{
		OpenPanel14Tool();
	}

	private void panel14_Click(object sender, System.EventArgs e)
	{
		OpenPanel14Tool();
	}

	/// <summary>
	/// Clicks on the bottom-left tile. label19 and label20 belong to panel16.
	/// </summary>
	private void label19_Click(object sender, System.EventArgs e)
	{
		OpenPanel16Tool();
	}

	private void label20_Click(object sender, System.EventArgs e)
	{
		OpenPanel16Tool();
	}

	private void pictureBox16_Click(object sender, System.EventArgs e)
	{
		OpenPanel16Tool();
	}

	private void panel16_Click(object sender, System.EventArgs e)
	{
		OpenPanel16Tool();
	}

	/// <summary>
	/// Clicks on the bottom-right tile. label31 and label32 belong to panel24, the last tile in the
	/// grid.
	/// </summary>
	private void label31_Click(object sender, System.EventArgs e)
	{
		OpenPanel24Tool();
	}

	private void label32_Click(object sender, System.EventArgs e)
	{
		OpenPanel24Tool();
	}

	private void pictureBox24_Click(object sender, System.EventArgs e)
	{
		OpenPanel24Tool();
	}

	private void panel24_Click(object sender, System.EventArgs e)
	{
		OpenPanel24Tool();
	}
}
