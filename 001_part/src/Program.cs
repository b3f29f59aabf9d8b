using System;
using System.Windows.Forms;

static class Program
{
	public static string SettingValueA = string.Empty;
	public static string SettingValueB = string.Empty;
	public static string SettingValueC = string.Empty;
	public static string SettingValueD = string.Empty;
	public static string SettingValueE = string.Empty;

	/// <summary>
	/// The main entry point for the application.
	/// </summary>
    [STAThread]
    static void Main()
	{
		try
		{
			Application.EnableVisualStyles();
			Application.SetCompatibleTextRenderingDefault(false);
            // Settings saved at the last exit are read before the main form lists the drives.
            try
            {
                FileHelper.LoadSettingFile();
            }
            catch
            {
            }
            Application.Run(new DuplicateFilesForm());

            // Settings are saved after the main form closes. A failure here is ignored so that it
            // does not raise the error box.
            try
            {
                FileHelper.SaveSettingFile();
            }
            catch
            {
            }
		}
		catch(System.Exception ex)
		{
			// Any other exception from startup or from the message loop is shown in full, and the
			// program then ends.
			MessageBox.Show(ex.ToString(),"Duplicate Files Finder",MessageBoxButtons.OK,MessageBoxIcon.Stop);
		}
	}
}
