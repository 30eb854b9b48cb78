/*
 * Starts the Windows Forms app on an STA thread, runs MainForm until it closes, then saves
 * settings through AppState.Save. Any exception escaping the form loop is shown in an error
 * message box, while a failure during saving is ignored. The static fields hold fixed text values
 * for use elsewhere in the program.
 */
using System;
using System.Windows.Forms;

internal static class Program
{
    public static string ResultsPath = StringDecoder.ResolveString(-1624133484);
    public static string ExportFolder = StringDecoder.ResolveString(-1624133525);
    public static string LogFileName = StringDecoder.ResolveString(-1624133589);
    public static string HelpUrl = StringDecoder.ResolveString(-1624132637);
    public static string SupportEmail = StringDecoder.ResolveString(-1624136694);
    public static string ContactUrl = StringDecoder.ResolveString(-1624136652);
    public static string ProductTagline = StringDecoder.ResolveString(-1624132714);

    [STAThread]
    static void Main()
    {
        try
        {
            // Both calls come before MainForm is constructed, because
            // SetCompatibleTextRenderingDefault throws once any window has been created.
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new MainForm());

            // Saving runs only after Application.Run returns normally. An exception from the form
            // loop skips it and goes straight to the outer catch.
            try
            {
                AppState.Save();
            }
            catch
            {
            }
        }
        catch (Exception err)
        {
            MessageBox.Show(err.ToString(), StringDecoder.ResolveString(-1624133472), MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }
}
