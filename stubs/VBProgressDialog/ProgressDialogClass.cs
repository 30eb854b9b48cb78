// Stand-in for the shell's progress dialog (IProgressDialog / CLSID_ProgressDialog through the
// VBProgressDialog interop), which cannot be created here: a plain managed window with a title, three
// lines, a bar and Cancel. Never [ComImport]: Mono aborts on it. No animation and no time estimate.
using System;
using System.Windows.Forms;

namespace VBProgressDialog
{
    [Flags]
    public enum PROGDLG_FLAGS
    {
        PROGDLG_MODAL = 1,
        PROGDLG_AUTOTIME = 2,
        PROGDLG_NOMINIMIZE = 8,
        PROGDLG_NOPROGRESSBAR = 0x10
    }

    public enum PDTIMER_FLAGS
    {
        PDTIMER_RESET = 1
    }

    public interface IProgressDialog
    {
        void StartProgressDialog(int hwndParent, object punkEnableModless, PROGDLG_FLAGS dwFlags, IntPtr pvReserved);
        void StopProgressDialog();
        void SetTitle(string pwzTitle);
        void SetAnimation(int hInstAnimation, short idAnimation);
        int HasUserCancelled();
        void SetProgress64(decimal ullCompleted, decimal ullTotal);
        void SetLine(int dwLineNum, string pwzString, int fCompactPath, IntPtr pvReserved);
        void SetCancelMsg(string pwzCancelMsg, IntPtr pvReserved);
        void Timer(PDTIMER_FLAGS dwTimerAction, IntPtr pvReserved);
    }

    public class ProgressDialogClass : Form, IProgressDialog
    {
        private readonly Label[] lines = new Label[3];
        private readonly ProgressBar bar = new ProgressBar { Left = 12, Top = 84, Width = 360, Maximum = 1000 };
        private readonly Button cancel = new Button { Text = "Cancel", Left = 297, Top = 114 };
        private string cancelMessage = string.Empty;
        private bool cancelled;

        public ProgressDialogClass()
        {
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            ClientSize = new System.Drawing.Size(384, 146);
            StartPosition = FormStartPosition.CenterScreen;
            for (int i = 0; i < lines.Length; i++)
            {
                lines[i] = new Label { Left = 12, Top = 8 + i * 24, Width = 360, AutoEllipsis = true };
                Controls.Add(lines[i]);
            }
            Controls.Add(bar);
            Controls.Add(cancel);
            // Cancel only marks the dialog: the caller reads it through HasUserCancelled.
            cancel.Click += (s, e) =>
            {
                cancelled = true;
                cancel.Enabled = false;
                if (cancelMessage.Length > 0)
                {
                    lines[2].Text = cancelMessage;
                }
            };
        }

        public void StartProgressDialog(int hwndParent, object punkEnableModless, PROGDLG_FLAGS dwFlags, IntPtr pvReserved)
        {
            cancelled = false;
            cancel.Enabled = true;
            bar.Visible = (dwFlags & PROGDLG_FLAGS.PROGDLG_NOPROGRESSBAR) == 0;
            MinimizeBox = (dwFlags & PROGDLG_FLAGS.PROGDLG_NOMINIMIZE) == 0;
            Show();
            Refresh();
        }

        public void StopProgressDialog()
        {
            Hide();
        }

        public void SetTitle(string pwzTitle)
        {
            Text = pwzTitle;
        }

        public void SetAnimation(int hInstAnimation, short idAnimation)
        {
        }

        // The caller polls this between its steps, so pending clicks on Cancel are handled here.
        public int HasUserCancelled()
        {
            Application.DoEvents();
            return cancelled ? 1 : 0;
        }

        public void SetProgress64(decimal ullCompleted, decimal ullTotal)
        {
            decimal part = ullTotal > 0 ? Math.Min(ullCompleted, ullTotal) / ullTotal : 0;
            bar.Value = (int)(part * bar.Maximum);
        }

        public void SetLine(int dwLineNum, string pwzString, int fCompactPath, IntPtr pvReserved)
        {
            if (dwLineNum >= 1 && dwLineNum <= lines.Length)
            {
                lines[dwLineNum - 1].Text = pwzString;
                lines[dwLineNum - 1].Refresh();
            }
        }

        public void SetCancelMsg(string pwzCancelMsg, IntPtr pvReserved)
        {
            cancelMessage = pwzCancelMsg ?? string.Empty;
        }

        public void Timer(PDTIMER_FLAGS dwTimerAction, IntPtr pvReserved)
        {
        }
    }
}
