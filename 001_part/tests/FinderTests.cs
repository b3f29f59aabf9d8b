/*
 * Runs the main window and its dialogs against a small temp folder of duplicate and unique files.
 * The constructor points FileHelper.SettingFile at a file next to that folder and resets the
 * static FinderSettings.Instance, so each test starts with default settings. Private controls and
 * handlers are reached by reflection through Field and Call. Message boxes and dialogs block the
 * test thread, so Run starts a UI timer whose ticks keep firing inside those modal loops and pass
 * each new window to the next step. Press records each box caption it answers in boxes, and
 * Dispose disposes every window that was seen.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization.Formatters.Binary;
using System.Windows.Forms;
using DuplicateFilesFinder;
using Xunit;

/// <summary>
/// Each test drives a DuplicateFilesForm and its dialogs; a timer answers the modal boxes.
/// Two groups of equal content (a1 and sub/a2, b1 and b2) and one unique file lie in a temp folder.
/// </summary>
public class FinderTests : IDisposable
{
    /// <summary>
    /// Eight hex digits from a new Guid give each test its own folder. dir has no trailing
    /// separator, so names like dir + "trash" or dir + "moved" are sibling folders, not subfolders.
    /// </summary>
    readonly string dir = Path.Combine(Path.GetTempPath(), "dff" + Guid.NewGuid().ToString("N").Substring(0, 8));
    readonly DuplicateFilesForm form;
    /// <summary>
    /// Captions of the message boxes answered by Press, in the order they were pressed.
    /// </summary>
    readonly List<string> boxes = new List<string>();
    /// <summary>
    /// Every window other than the main form that a timer tick found open, kept so Dispose can
    /// dispose it.
    /// </summary>
    readonly HashSet<Form> seen = new HashSet<Form>();

    public FinderTests()
    {
        Directory.CreateDirectory(Path.Combine(dir, "sub"));
        // "alpha" and "bravo" are five bytes each, so each group has equal size and content, while
        // u.txt matches nothing.
        Write("a1.txt", "alpha"); Write("sub/a2.txt", "alpha");
        Write("b1.dat", "bravo"); Write("b2.dat", "bravo"); Write("u.txt", "unique");
        // The settings file lives beside the fixture folder, so saves made by dialogs never touch
        // the user's settings, and Dispose removes it.
        FileHelper.SettingFile = dir + ".settings";
        // Instance is static and outlives a test, so it is replaced here to keep one test's
        // filters, exclusions and drives out of the next.
        FinderSettings.Instance = new FinderSettings();
        form = new DuplicateFilesForm();
        form.Show();
        // DoEvents lets the form handle the messages queued by Show before a test acts.
        Application.DoEvents();
    }

    /// <summary>Forms are disposed here, as Mono's finalizer of an undisposed form fails at exit.</summary>
    public void Dispose()
    {
        foreach (Form f in seen) f.Dispose();
        form.Dispose();
        // The recursive delete also removes files that tests add later, such as the large scan
        // files and the scripts.
        Directory.Delete(dir, true);
        File.Delete(FileHelper.SettingFile);
    }

    void Write(string name, string text) { File.WriteAllText(Path.Combine(dir, name), text); }
    /// <summary>
    /// Looks up a public or non-public instance field on the runtime type. A wrong name makes
    /// GetField return null, and GetValue then throws.
    /// </summary>
    static T Field<T>(object o, string name) { return (T)o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance).GetValue(o); }
    /// <summary>
    /// Only non-public instance methods are found, so this reaches the form's event handlers.
    /// </summary>
    static void Call(object o, string name, params object[] args) { o.GetType().GetMethod(name, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(o, args); }
    void Click(string item) { Field<ToolStripItem>(form, item).PerformClick(); }
    DataGridView Grid { get { return form.resultsGrid; } }
    ListView Drives { get { return Field<ListView>(form, "drivesListView"); } }
    /// <summary>
    /// Column 0 holds the check box and column 1 the file name; column 2, read in DeleteChecked,
    /// holds the full path.
    /// </summary>
    List<bool> Checks() { return Grid.Rows.Cast<DataGridViewRow>().Select(r => (bool)r.Cells[0].Value).ToList(); }
    List<string> Names() { return Grid.Rows.Cast<DataGridViewRow>().Select(r => (string)r.Cells[1].Value).ToList(); }

    /// <summary>Runs act while a timer hands each new window, in turn, to the next step.</summary>
    void Run(Action act, params Func<Form, bool>[] steps)
    {
        int k = 0;
        Exception error = null;
        // A Windows Forms timer ticks on the UI thread, so its ticks keep running while act sits
        // inside a modal loop.
        Timer timer = new Timer();
        timer.Interval = 30;
        timer.Tick += delegate
        {
            // The forms are copied first because a step may close a form, which changes OpenForms
            // during the loop.
            foreach (Form f in Application.OpenForms.Cast<Form>().ToArray())
            {
                if (f != form) seen.Add(f);
                try
                {
                    // The main form and hidden windows are never passed to a step. The break after
                    // a match means each tick advances at most one step, so a later step waits for
                    // the next window.
                    if (k < steps.Length && f != form && f.Visible && steps[k](f)) { k++; break; }
                }
                catch (Exception ex)
                {
                    // An exception thrown in a tick would escape into the message loop. It is
                    // stored instead, and the window is closed so the modal call returns and act
                    // can finish.
                    error = ex;
                    f.Close();
                }
            }
        };
        timer.Start();
        // Disposing the timer in finally stops it from firing into later code even when act
        // throws.
        try { act(); } finally { timer.Dispose(); }
        if (error != null) throw error;
        // Fails when any step never found its window, for example a box that was expected but did
        // not appear.
        Assert.Equal(steps.Length, k);
    }

    /// <summary>A step that presses a message box's button and records its caption.</summary>
    Func<Form, bool> Press(string button)
    {
        return f =>
        {
            // "&" is removed because button captions can carry a mnemonic, so "&Yes" matches
            // "Yes".
            Button b = f.Controls.OfType<Button>().FirstOrDefault(c => c.Text.Replace("&", "") == button);
            // Only message-box windows qualify, known by the type name "MessageBoxForm"; dialogs
            // are handled by On or by a custom step.
            if (f.GetType().Name != "MessageBoxForm" || b == null) return false;
            boxes.Add(f.Text);
            b.PerformClick();
            return true;
        };
    }

    static Func<Form, bool> On<T>(Action<T> act) where T : Form
    {
        // Matches a window by its type only; act must close it, or the modal call never returns.
        return f => { if (!(f is T)) return false; act((T)f); return true; };
    }

    /// <summary>Checks only a drive entry for the folder and searches the checked drives.</summary>
    void Search(string folder)
    {
        // Unchecking every listed drive and adding one checked entry for the folder keeps the
        // search to that folder alone.
        foreach (ListViewItem item in Drives.Items) item.Checked = false;
        Drives.Items.Add(folder).Checked = true;
        // Each search ends with a message box, answered here with OK.
        Run(() => Click("btnMenuSearch"), Press("OK"));
    }

    [Fact]
    public void StartListsDrivesAndChecksSystemDrive()
    {
        Assert.NotEmpty(Drives.Items);
        // Each drive row is expected to carry six subitems.
        Assert.Equal(6, Drives.Items[0].SubItems.Count);
        char system = Environment.GetEnvironmentVariable("SystemDrive").ToLower()[0];
        // Only the row whose first letter matches the system drive letter, compared in lower case,
        // is expected to start checked.
        Assert.All(Drives.Items.Cast<ListViewItem>(), i => Assert.Equal(i.Text.ToLower()[0] == system, i.Checked));
        Assert.Contains(AppInfo.GetTitle(), form.statusLabel.Text);
    }

    [Fact]
    public void SearchGroupsEqualContent()
    {
        Search(dir);
        Assert.Equal(4, Grid.Rows.Count);
        // Within a group the first row stays unchecked and every later copy is checked, giving
        // false, true, false, true for two pairs.
        Assert.Equal(new[] { false, true, false, true }, Checks());
        List<string> names = Names();
        // Rows of one group sit next to each other: names 0 and 1 both start with "a" or "b", as
        // do names 2 and 3.
        Assert.Equal(names[0][0], names[1][0]);
        Assert.Equal(names[2][0], names[3][0]);
        Assert.DoesNotContain("u.txt", names);
        Color[] colors = Grid.Rows.Cast<DataGridViewRow>().Select(r => r.Cells[1].Style.BackColor).ToArray();
        // Rows of one group share a background colour, and the colour changes where a new group
        // starts.
        Assert.Equal(colors[0], colors[1]);
        Assert.NotEqual(colors[1], colors[2]);
        Assert.StartsWith("4 ", form.statusLabel.Text);

        // With no drive checked, a new search is expected to raise a box whose caption is a
        // StringTable id; StringTable returns the id as text. Skip(1) drops the first search's OK
        // box, and the earlier results stay in the grid.
        foreach (ListViewItem item in Drives.Items) item.Checked = false;
        Run(() => Click("menuNewSearch"), Press("OK"));
        Assert.Equal(new[] { "1936325729" }, boxes.Skip(1));
        Assert.Equal(4, Grid.Rows.Count);
    }

    [Fact]
    public void OtherDirectoryRestoresDrives()
    {
        // A saved "/" drive has to survive a one-off search of another folder.
        FinderSettings.Instance.Drives.Add(new DriveSelection("/"));
        FolderBrowserDialog picker = Field<FolderBrowserDialog>(form, "SearchFolder");
        picker.SelectedPath = Path.Combine(dir, "sub");
        Write("sub/a3.txt", "alpha");
        // The first step accepts the folder picker through its AcceptButton, skipping message
        // boxes; the second answers the search's OK box.
        Run(() => Call(form, "lnkDirectory_Click", null, null), f => { if (f.GetType().Name == "MessageBoxForm") return false; f.AcceptButton.PerformClick(); return true; }, Press("OK"));
        // Only the folder picked is scanned, so a1.txt, which sits outside sub, is not listed.
        Assert.Equal(new[] { "a2.txt", "a3.txt" }, Names().OrderBy(n => n));
        Assert.Equal("/", FinderSettings.Instance.Drives.Single().Path);
        picker.Dispose();
    }

    /// <summary>A step that waits for the scan to run, then presses a scan window button.</summary>
    static System.Threading.Thread worker;

    /// <summary>
    /// Waits until the progress window has started its searchThread, presses the named button, then
    /// records the Pause button's text and keeps the thread for a later Join.
    /// </summary>
    static Func<Form, bool> Scanning(string button, Action<string> pauseText)
    {
        return f =>
        {
            ScanProgressForm s = f as ScanProgressForm;
            if (s == null || Field<System.Threading.Thread>(s, "searchThread") == null) return false;
            Field<Button>(s, button).PerformClick();
            pauseText(Field<Button>(s, "btnPause").Text);
            worker = Field<System.Threading.Thread>(s, "searchThread");
            return true;
        };
    }

    [Fact]
    public void PauseContinueAndCancelScan()
    {
        // Large files keep the worker hashing, away from window calls, while it is paused.
        for (int i = 0; i < 4; i++)
        {
            // 16 << 20 is 16,777,216 bytes; a different first byte keeps the four files from
            // matching each other.
            byte[] data = new byte[16 << 20];
            data[0] = (byte)i;
            File.WriteAllBytes(Path.Combine(dir, "n" + i), data);
        }
        List<string> texts = new List<string>();
        // The search's own Run answers the final OK box, while the outer steps press Pause, then
        // Pause again, then Cancel.
        Run(() => Search(dir), Scanning("btnPause", texts.Add), Scanning("btnPause", texts.Add), Scanning("btnCancel", texts.Add));
        // The first press turns the button into Continue, and the second turns it back into Pause.
        Assert.Equal(new[] { MyInfo.GetContinueInfo(), MyInfo.GetPauseInfo() }, texts.Take(2));
        Assert.False(Application.OpenForms.OfType<ScanProgressForm>().Any());
        // After Cancel, the worker thread is expected to end within five seconds.
        Assert.True(worker.Join(5000));
    }

    [Fact]
    public void SelectAndUnselect()
    {
        Search(dir);
        Click("menuSelectAll");
        Assert.All(Checks(), Assert.True);
        Click("btnMenuUnSelectAll");
        Assert.All(Checks(), Assert.False);
        Grid.Rows[0].Selected = true;
        // Space toggles the check of the selected row 0.
        Call(form, "dataGrid_KeyDown", Grid, new KeyEventArgs(Keys.Space));
        Rectangle cell = Grid.GetCellDisplayRectangle(0, 1, false);
        // A left press five pixels inside the check cell of row 1 toggles that row.
        Call(form, "datagrid_MouseDown", Grid, new MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0));
        Assert.Equal(new[] { true, true, false, false }, Checks());
        // The context command is expected to uncheck row 1 only.
        Click("contextUncheck");
        Assert.Equal(new[] { true, false, false, false }, Checks());
    }

    /// <summary>
    /// Searches and deletes the checked copies by type. A copy named by missing is removed first,
    /// so its delete fails and its row stays.
    /// </summary>
    void DeleteChecked(DupDeleteType type, string missing, params Func<Form, bool>[] steps)
    {
        // The two copies are written again because an earlier call in the same test deleted or
        // moved them.
        Write("sub/a2.txt", "alpha"); Write("b2.dat", "bravo");
        Search(dir);
        FinderSettings.Instance.DeleteType = type;
        // The full paths of the checked copies, which must all be gone from their place after the
        // delete.
        List<string> gone = Grid.Rows.Cast<DataGridViewRow>().Where(r => (bool)r.Cells[0].Value).Select(r => (string)r.Cells[2].Value).ToList();
        int failed = missing == null ? 0 : 1;
        if (missing != null) File.Delete(Path.Combine(dir, missing));
        // The delete is confirmed with Yes; without administrator rights one more box needs OK,
        // then come the type's own steps and the final OK.
        List<Func<Form, bool>> all = new List<Func<Form, bool>> { Press("Yes") };
        if (!ElevationChecker.IsElevated()) all.Add(Press("OK"));
        all.AddRange(steps);
        all.Add(Press("OK"));
        Run(() => Click("menuDeleteSelected"), all.ToArray());
        // Each group keeps its unchecked original, and a copy whose delete failed keeps its row
        // and its check.
        Assert.Equal(2 + failed, Grid.Rows.Count);
        Assert.Equal(failed, Checks().Count(c => c));
        Assert.All(gone, p => Assert.False(File.Exists(p)));
        // The status is built from two StringTable ids around the number of files removed: 2 with
        // no failure, 1 with one.
        Assert.Equal("1936319291" + (2 - failed) + "1936319278", form.statusLabel.Text);
    }

    [Fact]
    public void DeleteRecycleAndMove()
    {
        DeleteChecked(DupDeleteType.Delete, null);
        DeleteChecked(DupDeleteType.Delete, "b2.dat");

        string trash = dir + "trash";
        // XDG_DATA_HOME moves the freedesktop trash, so recycled files land under
        // trash/Trash/files.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", trash);
        // Recycling shows one more box, which is answered No.
        DeleteChecked(DupDeleteType.RecycleBin, null, Press("No"));
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", null);
        Assert.Equal(2, Directory.GetFiles(Path.Combine(trash, "Trash", "files")).Length);
        Directory.Delete(trash, true);

        FinderSettings.Instance.MoveFolder = dir + "moved";
        DeleteChecked(DupDeleteType.MoveToFolder, null);
        Assert.Equal(2, Directory.GetFiles(dir + "moved").Length);
        Directory.Delete(dir + "moved", true);

        // A target folder that cannot be made (under a file) gives way to the default folder,
        // and the settings follow it.
        string fallback = Application.StartupPath + "1936324219";
        // A folder cannot be created beneath a file, so this target forces the fallback.
        FinderSettings.Instance.MoveFolder = Path.Combine(dir, "a1.txt", "moved");
        DeleteChecked(DupDeleteType.MoveToFolder, null);
        Assert.Equal(fallback, FinderSettings.Instance.MoveFolder);
        Assert.Equal(2, Directory.GetFiles(fallback).Length);
        Directory.Delete(fallback, true);

        // No row is checked any more, so deleting is expected to show only a box whose caption is
        // a StringTable id.
        Run(() => Call(form, "DeleteChecked"), Press("OK"));
        Assert.Equal("1936325729", boxes.Last());
    }

    [Fact]
    public void OpenAndOpenFolder()
    {
        // Each script creates "<its path>.ran" when it runs; both have the same content, so they
        // form the only group.
        Write("run1", "#!/bin/sh\ntouch \"$0.ran\"\n");
        Write("run2", "#!/bin/sh\ntouch \"$0.ran\"\n");
        // With the other copies removed, a1.txt and b1.dat have no match and the two scripts are
        // the only rows.
        File.Delete(Path.Combine(dir, "b2.dat"));
        File.Delete(Path.Combine(dir, "sub/a2.txt"));
        System.Diagnostics.Process.Start("chmod", "+x " + dir + "/run1 " + dir + "/run2").WaitForExit();
        Search(dir);
        Grid.Rows[1].Selected = true;
        Click("contextOpen");
        string ran = (string)Grid.Rows[1].Cells[2].Value + ".ran";
        // Waits at most 50 × 100 ms, five seconds in all, for the opened script to leave its
        // marker.
        for (int i = 0; i < 50 && !File.Exists(ran); i++) System.Threading.Thread.Sleep(100);
        Assert.True(File.Exists(ran));
        // The folder opener's program and arguments are hidden strings; here it reports the failed start.
        Run(() => Click("contextOpenFolder"), Press("OK"));
        Assert.Equal("1936318567", boxes.Last());
    }

    [Fact]
    public void DeleteOptionsSaved()
    {
        string target = dir + "target";
        Run(() => Click("menuDeleteOptions"), On<DeleteOptionsForm>(d =>
        {
            Field<RadioButton>(d, "moveOption").Checked = true;
            Field<TextBox>(d, "txtMoveFolder").Text = target;
            Field<Button>(d, "btnOk").PerformClick();
        }));
        Assert.Equal(DupDeleteType.MoveToFolder, FinderSettings.Instance.DeleteType);
        // OK is expected to create the target folder as well as store the choice.
        Assert.True(Directory.Exists(target));
        Directory.Delete(target);
        // Fresh settings loaded from the saved file show that OK wrote MoveFolder to disk.
        FinderSettings.Instance = new FinderSettings();
        FileHelper.LoadSettingFile();
        Assert.Equal(target, FileHelper.SettingInfo.MoveFolder);
        bool moveChecked = false;
        Run(() => Click("menuDeleteOptions"), On<DeleteOptionsForm>(d => { moveChecked = Field<RadioButton>(d, "moveOption").Checked; d.Close(); }));
        Assert.True(moveChecked);
    }

    [Fact]
    public void FilterOnlyListedExtensions()
    {
        Run(() => Click("menuFilter"), On<FilterDialog>(d =>
        {
            Field<RadioButton>(d, "radioListed").Checked = true;
            // The entry is typed in upper case; the dialog stores it as "*.txt", so only a1 and a2
            // remain, and u.txt has no match.
            Field<TextBox>(d, "txtFilters").Text = "*.TXT";
            Field<Button>(d, "btnOk").PerformClick();
        }));
        Search(dir);
        Assert.Equal(new[] { "a1.txt", "a2.txt" }, Names().OrderBy(n => n));
    }

    [Fact]
    public void ExclusionsSkipFolders()
    {
        Run(() => Click("menuExclusions"), On<ExclusionsDialog>(d =>
        {
            // Excluding sub leaves a1.txt with no match, so only the b pair shows.
            Field<TextBox>(d, "txtPaths").Text = Path.Combine(dir, "sub");
            Field<Button>(d, "btnOk").PerformClick();
        }));
        Search(dir);
        Assert.Equal(new[] { "b1.dat", "b2.dat" }, Names().OrderBy(n => n));
    }

    [Fact]
    public void AboutOpens()
    {
        Run(() => Click("menuAbout"), On<AboutForm>(d => d.Close()));
    }

    [Fact]
    public void SettingsLoadedAtStartSavedAtQuit()
    {
        // LoadSettingFile ignores names it does not know, so "Old=1" is dropped when the settings
        // are written again at quit.
        File.WriteAllLines(FileHelper.SettingFile, new[] { "Drive=/", "DeleteType=RecycleBin", "Old=1" });
        bool rootChecked = false;
        // The step waits until the started window has listed its drives.
        Run(() => typeof(DuplicateFilesForm).Assembly.EntryPoint.Invoke(null, null), f =>
        {
            ListView list = f is DuplicateFilesForm ? Field<ListView>(f, "drivesListView") : null;
            // The step waits until the drive list is filled and loadingDrives is false, so the
            // check state it reads is final.
            if (list == null || list.Items.Count == 0 || Field<bool>(f, "loadingDrives")) return false;
            rootChecked = list.Items.Cast<ListViewItem>().Single(i => i.Text == "/").Checked;
            Field<ToolStripItem>(f, "menuQuit").PerformClick();
            return true;
        });
        Assert.True(rootChecked);
        string[] saved = File.ReadAllLines(FileHelper.SettingFile);
        Assert.Contains("DeleteType=RecycleBin", saved);
        Assert.DoesNotContain("Old=1", saved);
    }

    [Fact]
    public void PublicHelpers()
    {
        string a = Path.Combine(dir, "a1.txt");
        // A leading dot marks a file as hidden on this platform.
        File.Move(Path.Combine(dir, "u.txt"), Path.Combine(dir, ".u"));
        Assert.True(FileUtils.IsDirectory(dir));
        Assert.False(FileUtils.IsDirectory(a));
        Assert.False(FileUtils.IsDirectoryHidden(dir));
        Assert.True(FileUtils.IsFileHidden(Path.Combine(dir, ".u")));
        Assert.False(FileUtils.IsFileHidden(a));
        Assert.False(FileUtils.IsDirectoryReadOnly(dir));
        string hidden = Directory.CreateDirectory(Path.Combine(dir, ".h")).FullName;
        Assert.True(FileUtils.IsDirectoryHidden(hidden));
        Assert.False(FileUtils.IsDirectoryReadOnly(hidden));
        File.SetAttributes(hidden, FileAttributes.Directory | FileAttributes.ReadOnly);
        Assert.True(FileUtils.IsDirectoryReadOnly(hidden));
        Assert.Equal("5", FileUtils.GetFileSizeText(a));
        Assert.Equal(File.GetLastWriteTime(a).ToString(), FileUtils.GetFileLastWriteTime(a));
        string hash = FileUtils.ComputeFileHash(a);
        Assert.Equal(hash, FileUtils.ComputeFileHash(Path.Combine(dir, "sub/a2.txt")));
        Assert.NotEqual(hash, FileUtils.ComputeFileHash(Path.Combine(dir, "b1.dat")));
        // A path that does not exist is expected to hash to an empty string.
        Assert.Equal("", FileUtils.ComputeFileHash(Path.Combine(dir, "none")));

        MemoryStream stream = new MemoryStream();
        new BinaryFormatter().Serialize(stream, new SerializableText("text"));
        stream.Position = 0;
        Assert.Equal("text", ((SerializableText)new BinaryFormatter().Deserialize(stream)).Duplicate().text);

        // FileEntry orders by Hash, which is how sorting brings equal files together.
        List<FileEntry> entries = new[] { "b", "c", "a" }.Select(h => new FileEntry { Hash = h }).ToList();
        entries.Sort();
        Assert.Equal("abc", string.Concat(entries.Select(e => e.Hash)));
    }

    [Fact]
    public void GroupsOfThreeAndColoursAlternate()
    {
        // The a group grows to three files and a c pair is added, so a 3 + 2 + 2 grouping gives
        // seven rows.
        Write("sub/a3.txt", "alpha");
        Write("c1", "charlie"); Write("c2", "charlie");
        Search(dir);
        List<DataGridViewRow> rows = Grid.Rows.Cast<DataGridViewRow>().ToList();
        Assert.Equal(7, rows.Count);
        for (int i = 1; i < rows.Count; i++)
        {
            // Rows whose column 5 matches the row above are in the same group; exactly those are
            // checked and take the colour of the row above.
            bool same = Equals(rows[i].Cells[5].Value, rows[i - 1].Cells[5].Value);
            Assert.Equal(same, (bool)rows[i].Cells[0].Value);
            Assert.Equal(same, rows[i].Cells[0].Style.BackColor == rows[i - 1].Cells[0].Style.BackColor);
        }
        Assert.Equal(3, Checks().Count(c => !c));
    }

    [Fact]
    public void FilterAllFilesAndExcludedTopFolder()
    {
        // The list gains an entry but FilterMode stays ScanAllFiles, so every duplicate still
        // shows.
        FinderSettings.Instance.MyFilesFilterCol.Add("*.txt");
        Search(dir);
        Assert.Equal(4, Grid.Rows.Count);
        // Excluding the searched folder itself leaves nothing to scan.
        FinderSettings.Instance.IgnorePathsCol.Add(dir);
        Search(dir);
        Assert.Equal(0, Grid.Rows.Count);
    }

    [Fact]
    public void UpdateButtonsStates()
    {
        // Reads the six items as a bit string: toolbar select all, unselect all and delete, then
        // the three menu items in the same order.
        string[] items = { "btnMenuSelectAll", "btnMenuUnSelectAll", "btnMenuDelete", "menuSelectAll", "menuUnselectAll", "menuDeleteSelected" };
        Func<string> state = () => string.Concat(items.Select(i => Field<ToolStripItem>(form, i).Enabled ? "1" : "0"));
        Assert.Equal("000000", state());
        Search(dir);
        Assert.Equal("111111", state());
        Click("btnMenuSelectAll");
        // With every row checked, Select all is turned off; once every row is unchecked, only
        // Select all is left on.
        Assert.Equal("011011", state());
        Click("menuUnselectAll");
        Assert.Equal("100100", state());
    }
}
