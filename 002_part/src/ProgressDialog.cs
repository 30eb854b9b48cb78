using Microsoft.VisualBasic;
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;

public sealed partial class ProgressDialog : IDisposable
{
	private string psCancelMsg;
	private string psTitle;
	private int pLibMods;
	private VBProgressDialog.IProgressDialog pdProgDlg;
	[DllImport("kernel32", EntryPoint = "FreeLibrary", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
	private static extern int FreeLibrary(int hLibModule);

	[DllImport("kernel32", EntryPoint = "LoadLibraryA", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
	private static extern int LoadLibrary([MarshalAs(UnmanagedType.VBByRefStr)] ref string lpLibFileName);

	private string psMessage1 = string.Empty;
	private string psMessage2 = string.Empty;
	private string psMessage3 = string.Empty;
	/// <summary>
	/// These constructor arguments build decimal.MaxValue, the total used until a caller passes a
	/// real one.
	/// </summary>
	private decimal pdTotal = new decimal(-1, -1, -1, false, (byte)0);
	private ProgressAnimation peEffect = ProgressAnimation.efShield;
	private bool pbShowProgress = true;
	public ProgressDialog()
	{
		// The constructor fills the title and the first two lines with decoded defaults, so the
		// getters return them before any caller sets text.
		pdProgDlg = new VBProgressDialog.ProgressDialogClass();
		SetLine1(basSystem.DecodeString(-289818042));
		SetLine2(basSystem.DecodeString(-289818064));
		SetTitle(basSystem.DecodeString(-289818069));
	}

	/// <summary>
	/// The dialog is stopped before the library is freed. ReleaseComObject runs even if
	/// StopProgressDialog throws. A second call would free the same handle again.
	/// </summary>
	public void Dispose()
	{
		if (pdProgDlg != null)
		{
			try
			{
				pdProgDlg.StopProgressDialog();
			}
			finally
			{
				if (Marshal.IsComObject(pdProgDlg))
				{
					Marshal.ReleaseComObject(pdProgDlg);
				}
			}
		}

		// A zero handle means SetAnimation never loaded the library, so there is nothing to free.
		if (pLibMods != 0)
		{
			FreeLibrary(pLibMods);
		}

		return;
	}

	public bool IsUserCancelled()
	{
		bool returnValue = pdProgDlg.HasUserCancelled() != 0;
		return returnValue;
	}

	public void StopDialog()
	{
		pdProgDlg.StopProgressDialog();
		return;
	}

	public void ResetTimer()
	{
		pdProgDlg.Timer(VBProgressDialog.PDTIMER_FLAGS.PDTIMER_RESET, IntPtr.Zero);
		return;
	}

	public void Start(string uTitle, string pMessage1)
	{
		StartWithAnimation(uTitle, pMessage1, GetAnimation());
	}

	public void StartWithAnimation(string uTitle, string pMessage1, ProgressAnimation uEffect)
	{
		SetTitle(uTitle);
		SetLine1(pMessage1);
		SetAnimation(uEffect);
	}

	// Very Simple useage of the progress dialog
	public void StartWithParent(int hwndParent)
	{
		StartWithLines(hwndParent, GetTitle(), GetLine1());
	}

	// Not too simple and not too compleated.
	public void StartWithLines(int hwndParent, string pTitle, string pMessage1)
	{
		StartDialog(hwndParent, pTitle, pMessage1, GetProgressTotal());
	}

	// This is the one you want to initilize the Progress dialog with
	public void StartDialog(int hwndParent, string pTitle, string pMessage1, decimal pTotal)
	{
		// With the default shield effect and no library loaded yet, this loads the library before
		// the dialog opens.
		if ((pLibMods == 0) & (GetAnimation() == ProgressAnimation.efShield))
		{
			SetAnimation(ProgressAnimation.efShield);
		}

		// Modal, with a time-remaining estimate and no minimize button; SetShowProgress(false)
		// adds the flag that hides the bar.
		VBProgressDialog.PROGDLG_FLAGS flgPopupDlg = VBProgressDialog.PROGDLG_FLAGS.PROGDLG_MODAL | VBProgressDialog.PROGDLG_FLAGS.PROGDLG_AUTOTIME | VBProgressDialog.PROGDLG_FLAGS.PROGDLG_NOMINIMIZE;
		if (!pbShowProgress)
		{
			flgPopupDlg |= VBProgressDialog.PROGDLG_FLAGS.PROGDLG_NOPROGRESSBAR;
		}

		SetProgressTotal(pTotal);
		Start(pTitle, pMessage1);
		pdProgDlg.StartProgressDialog(hwndParent, null, flgPopupDlg, IntPtr.Zero);

		return;
	}

	public bool ReportProgress(decimal uCurrent)
	{
		bool returnValue = UpdateProgress(uCurrent, GetProgressTotal(), null);
		return returnValue;
	}

	public bool ReportProgressWithMax(decimal uCurrent, decimal uTotal)
	{
		bool returnValue = UpdateProgress(uCurrent, uTotal, null);
		return returnValue;
	}

	public bool ReportProgressWithText(decimal uCurrent, string pMessage2)
	{
		bool returnValue = UpdateProgress(uCurrent, GetProgressTotal(), pMessage2);
		return returnValue;
	}

	public bool UpdateProgress(decimal uCurrent, decimal uTotal, string pMessage2)
	{
		SetProgressTotal(uTotal);
		// The new total is cached first, so later ReportProgress and ReportProgressWithText calls
		// reuse it.
		pdProgDlg.SetProgress64(uCurrent, uTotal);
		if ((pMessage2 != null))
		{
			SetLine2(pMessage2);
		}

		// Returns the cancel state, so each progress report doubles as a cancel check.
		return IsUserCancelled();
	}

	public string GetCancelMessage()
	{
		string returnValue = psCancelMsg;
		return returnValue;
	}

	public void SetCancelMessage(string uCancelMessage)
	{
		pdProgDlg.SetCancelMsg(uCancelMessage, IntPtr.Zero);
		psCancelMsg = uCancelMessage;
		return;
	}

	public string GetLine1()
	{
		string returnValue = psMessage1;
		return returnValue;
	}

	public void SetLine1(string uMessage)
	{
		// The third argument, 1, asks the dialog to compact a long path to fit the line.
		pdProgDlg.SetLine(1, uMessage, 1, IntPtr.Zero);
		psMessage1 = uMessage;
		return;
	}

	public string GetLine2()
	{
		string returnValue = psMessage2;
		return returnValue;
	}

	public void SetLine2(string uMessage)
	{
		pdProgDlg.SetLine(2, uMessage, 1, IntPtr.Zero);
		psMessage2 = uMessage;
		return;
	}

	public string GetLine3()
	{
		string returnValue = psMessage3;
		return returnValue;
	}

	public void SetLine3(string uMessage)
	{
		pdProgDlg.SetLine(3, uMessage, 1, IntPtr.Zero);
		psMessage3 = uMessage;
		return;
	}

	public string GetTitle()
	{
		string returnValue = psTitle;
		return returnValue;
	}

	public void SetTitle(string value)
	{
		pdProgDlg.SetTitle(value);
		psTitle = value;
		return;
	}

	public decimal GetProgressTotal()
	{
		decimal returnValue = pdTotal;
		return returnValue;
	}

	public void SetProgressTotal(decimal value)
	{
		pdTotal = value;
		return;
	}

	public ProgressAnimation GetAnimation()
	{
		ProgressAnimation returnValue = peEffect;
		return returnValue;
	}

	public void SetAnimation(ProgressAnimation uEffect)
	{
		// The library is loaded at most once, since the handle stays non-zero afterwards; efNone
		// never loads it.
		if (((pLibMods == 0) & (!(uEffect == ProgressAnimation.efNone))))
		{
			string pLibName = basSystem.DecodeString(-289818107);
			pLibMods = LoadLibrary(ref pLibName);
		}

		if (uEffect != ProgressAnimation.efNone)
		{
			// The enum value is passed as the resource id of the animation inside the loaded
			// library.
			pdProgDlg.SetAnimation(pLibMods, (short)uEffect);
		}

		peEffect = uEffect;
		return;
	}

	public bool GetShowProgress()
	{
		bool returnValue = pbShowProgress;
		return returnValue;
	}

	public void SetShowProgress(bool value)
	{
		pbShowProgress = value;
		return;
	}
}
