// Stand-in for the third-party ScbSoftware AdvancedWizard control and its WizardPage (no package
// serves them). The wizard shows its pages one at a time, in the order they were added, above a
// bar with Back, Next, Finish and Cancel; Back and Next stop at the ends, Finish is offered on the
// last page, and Finish and Cancel close the form that holds the wizard.
using System.Windows.Forms;

namespace ScbSoftware.Windows.Forms
{
    public class AdvancedWizard : UserControl
    {
        readonly Panel body = new Panel { Dock = DockStyle.Fill };
        readonly FlowLayoutPanel bar = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 36, FlowDirection = FlowDirection.RightToLeft };
        readonly Button back, next, finish, cancel;
        int current = -1;

        public AdvancedWizard()
        {
            // Right to left: the first button added stands at the right edge.
            cancel = AddButton("Cancel", "Cancel");
            finish = AddButton("Finish", "Finish");
            next = AddButton("Next", "Next >");
            back = AddButton("Back", "< Back");
            back.Click += delegate { ShowPage(current - 1); };
            next.Click += delegate { ShowPage(current + 1); };
            finish.Click += delegate { FindForm()?.Close(); };
            cancel.Click += delegate { FindForm()?.Close(); };
            body.ControlAdded += (sender, e) => { e.Control.Visible = false; ShowPage(current); };
            Controls.Add(body);
            Controls.Add(bar);
        }

        Button AddButton(string name, string text)
        {
            var button = new Button { Name = name, Text = text };
            bar.Controls.Add(button);
            return button;
        }

        /// <summary>The pages, in the order the wizard steps through them.</summary>
        public Control.ControlCollection WizardPages => body.Controls;

        public void ShowPage(int index)
        {
            if (index < 0 || index >= body.Controls.Count) return;
            current = index;
            for (int i = 0; i < body.Controls.Count; i++) body.Controls[i].Visible = i == index;
            back.Enabled = index > 0;
            next.Enabled = index < body.Controls.Count - 1;
            finish.Enabled = index == body.Controls.Count - 1;
        }
    }

    public class WizardPage : Panel
    {
        public WizardPage()
        {
            Dock = DockStyle.Fill;
        }
    }
}
