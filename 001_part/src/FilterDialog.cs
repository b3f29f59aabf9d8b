/*
 * Shows the scan filter choice from the shared settings and writes it back on OK. The constructor
 * seeds the radio pair and the text box from FinderSettings.Instance. OnSave replaces the mode and
 * the extension list, then saves the settings file and closes. Cancel only closes, because its
 * DialogResult ends the dialog without running OnSave.
 */
using System;
using System.Windows.Forms;

/// <summary>
/// Options > Filter: scan all files, or only the files whose extension is listed ("*.ext", one per
/// line). OK stores the choice in the shared settings.
/// </summary>
public sealed class FilterDialog : Form
{
    private RadioButton radioAll = new RadioButton();
    private RadioButton radioListed = new RadioButton();
    private TextBox txtFilters = new TextBox();
    private Button btnOk = new Button();
    private Button btnCancel = new Button();

    public FilterDialog()
    {
        radioAll.Name = "radioAll";
        radioAll.Text = "All files";
        radioAll.SetBounds(12, 12, 300, 20);
        radioListed.Name = "radioListed";
        radioListed.Text = "Only files with these extensions (one per line, e.g. *.txt):";
        radioListed.SetBounds(12, 36, 360, 20);
        txtFilters.Name = "txtFilters";
        txtFilters.Multiline = true;
        txtFilters.ScrollBars = ScrollBars.Vertical;
        txtFilters.SetBounds(12, 60, 360, 120);
        btnOk.Name = "btnOk";
        btnOk.Text = "OK";
        btnOk.SetBounds(216, 190, 75, 23);
        btnOk.Click += new EventHandler(OnSave);
        btnCancel.Text = "Cancel";
        btnCancel.DialogResult = DialogResult.Cancel;
        btnCancel.SetBounds(297, 190, 75, 23);
        Controls.AddRange(new Control[] { radioAll, radioListed, txtFilters, btnOk, btnCancel });
        AcceptButton = btnOk;
        CancelButton = btnCancel;
        ClientSize = new System.Drawing.Size(384, 225);
        FormBorderStyle = FormBorderStyle.FixedDialog;
        MaximizeBox = false;
        MinimizeBox = false;
        StartPosition = FormStartPosition.CenterParent;
        Text = "Filter";
        Icon = Resources.GetFilterIcon();

        FinderSettings settings = FinderSettings.Instance;
        // Only ScanOnlyUserDefindFiles checks the list option; radioAll is set as its complement,
        // so exactly one of the pair starts checked.
        radioListed.Checked = settings.FilterMode == DuplicateFilesFinder.ScanMode.ScanOnlyUserDefindFiles;
        radioAll.Checked = !radioListed.Checked;
        // Each stored entry becomes one line, so a save with no edits writes back the same list.
        txtFilters.Lines = settings.MyFilesFilterCol.ToArray();
    }

    /// <summary>
    /// Entries are kept lower-cased, as the scan compares them with "*" and the lower-cased extension.
    /// </summary>
    private void OnSave(object sender, EventArgs e)
    {
        FinderSettings settings = FinderSettings.Instance;
        // The mode follows the radio buttons alone: a list kept while "All files" is checked is
        // still saved, but it does not narrow the scan.
        settings.FilterMode = radioListed.Checked ? DuplicateFilesFinder.ScanMode.ScanOnlyUserDefindFiles : DuplicateFilesFinder.ScanMode.ScanAllFiles;
        // The list is cleared first so that it ends up holding only the box's lines, with nothing
        // carried over from earlier saves.
        settings.MyFilesFilterCol.Clear();
        foreach (string line in txtFilters.Lines)
        {
            // Blank and whitespace-only lines are dropped; a line "  *.TXT " is stored as "*.txt".
            if (line.Trim().Length > 0)
            {
                settings.MyFilesFilterCol.Add(line.Trim().ToLower());
            }
        }
        try
        {
            FileHelper.SaveSettingFile();
        }
        catch
        {
        }
        // Close runs after the save, whether or not the settings file could be written.
        Close();
    }
}
