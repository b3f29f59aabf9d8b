using System;
using System.Windows.Forms;

/// <summary>
/// Options > Exclusions: the folders the scan skips, one full path per line. OK stores them in the
/// shared settings.
/// </summary>
public sealed class ExclusionsDialog : Form
{
    private Label label1 = new Label();
    private TextBox txtPaths = new TextBox();
    private Button btnOk = new Button();
    private Button btnCancel = new Button();

    public ExclusionsDialog()
    {
        label1.Text = "Folders to skip (one full path per line):";
        label1.SetBounds(12, 12, 360, 20);
        txtPaths.Name = "txtPaths";
        txtPaths.Multiline = true;
        txtPaths.ScrollBars = ScrollBars.Both;
        txtPaths.WordWrap = false;
        txtPaths.AcceptsReturn = true;
        txtPaths.SetBounds(12, 36, 360, 144);
        btnOk.Name = "btnOk";
        btnOk.Text = "OK";
        btnOk.SetBounds(216, 190, 75, 23);
        btnOk.Click += new EventHandler(OnSave);
        btnCancel.Text = "Cancel";
        btnCancel.DialogResult = DialogResult.Cancel;
        btnCancel.SetBounds(297, 190, 75, 23);
        Controls.AddRange(new Control[] { label1, txtPaths, btnOk, btnCancel });
        AcceptButton = btnOk;
        CancelButton = btnCancel;
        ClientSize = new System.Drawing.Size(384, 225);
        FormBorderStyle = FormBorderStyle.FixedDialog;
        MaximizeBox = false;
        MinimizeBox = false;
        StartPosition = FormStartPosition.CenterParent;
        Text = "Exclusions";
        Icon = Resources.GetExclusionsIcon();

        txtPaths.Lines = FinderSettings.Instance.IgnorePathsCol.ToArray();
    }

    /// <summary>
    /// The scan skips a folder whose path equals a line exactly, so lines are kept as typed, trimmed.
    /// </summary>
    private void OnSave(object sender, EventArgs e)
    {
        FinderSettings.Instance.IgnorePathsCol.Clear();
        foreach (string line in txtPaths.Lines)
        {
            if (line.Trim().Length > 0)
            {
                FinderSettings.Instance.IgnorePathsCol.Add(line.Trim());
            }
        }
        try
        {
            FileHelper.SaveSettingFile();
        }
        catch
        {
        }
        Close();
    }
}
