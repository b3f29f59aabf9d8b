/*
 * Runs the main window of a duplicate-file search. It lists the ready fixed and removable drives
 * with check boxes and hands the checked drives, or one picked folder, to
 * FinderSettings.Instance.Drives. It then shows ScanProgressForm modally and lets the user check
 * rows of resultsGrid and delete, recycle or move those files. No method here adds rows, and every
 * method that reads them expects a FileEntry in Tag and a bool in cell 0. After each change to the
 * check marks, UpdateButtons enables the select, unselect and delete commands from the checked-row
 * count. DeleteFiles is the one removal path for the toolbar, menu and context menu, and it counts
 * successes in deletedCount.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;

/// <summary>
/// DuplicateFilesForm : Main form.
/// </summary>
public sealed class DuplicateFilesForm : Form
{
    #region " Windows Form Designer generated code "

    /// <summary>
    /// Builds the designer controls first and then applies title, icons and button states.
    /// InitializeImages depends on the menu and toolbar items that InitializeComponent creates, so
    /// the two calls cannot be swapped.
    /// </summary>
    public DuplicateFilesForm()
        : base()
    {

        //This call is required by the Windows Form Designer.
        InitializeComponent();

        // Ends in UpdateButtons, and since the grid is still empty, every select, unselect and
        // delete command starts disabled.
        InitializeImages();
    }

    /// <summary>
    /// Both texts are read once, when the type is initialized, and only DeleteFiles and
    /// LimitReached show them: the first before a non-elevated removal, the second when the removal
    /// cap is hit.
    /// </summary>
    private static string deleteWarningMessage = StringTable.Get(1936318531);
    private static string deleteLimitMessage = StringTable.Get(1936318795);

    //Form overrides dispose to clean up the component list.
    protected override void Dispose(bool disposing)
    {
        // Only a managed dispose releases the container, which owns the image lists, the timer and
        // the context menu built with it.
        if (disposing)
        {
            if (components != null)
            {
                components.Dispose();
            }
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// Holds the components created with it in InitializeComponent (smallImages, largeImages,
    /// topMostTimer, contextMenu), so disposing it in Dispose frees all four.
    /// </summary>
    private System.ComponentModel.IContainer components;
    private StatusStrip statusBar;
    /// <summary>
    /// LoadDrives clears and refills this list on each call, so an icon's index matches the drive
    /// item added right after it.
    /// </summary>
    public ImageList smallImages;
    public ToolStripStatusLabel statusLabel;
    /// <summary>
    /// Its Tick handler clears TopMost and disables the timer, so each time it is started it fires
    /// at most once.
    /// </summary>
    private global::System.Windows.Forms.Timer topMostTimer;
    private FolderBrowserDialog SearchFolder;
    public ImageList largeImages;
    private SplitContainer splitMainContainer;
    private ListView drivesListView;
    private global::System.Windows.Forms.ColumnHeader dthName;
    private global::System.Windows.Forms.ColumnHeader dthType;
    private global::System.Windows.Forms.ColumnHeader dthVolumeLabel;
    private global::System.Windows.Forms.ColumnHeader dthFormat;
    private global::System.Windows.Forms.ColumnHeader dthFreeP;
    private System.Windows.Forms.ColumnHeader dthTotalSpace;
    private Button checkAvailableBtn;
    private MenuStrip menuStripMain;
    private ToolStripMenuItem menuFile;
    private ToolStripMenuItem menuQuit;
    private ToolStripMenuItem menuActions;
    private ToolStripMenuItem menuNewSearch;
    private ToolStripSeparator Separator11;
    private ToolStripMenuItem menuSelectAll;
    private ToolStripMenuItem menuUnselectAll;
    private ToolStripSeparator Separator2;
    private ToolStripMenuItem menuDeleteSelected;
    private ToolStripMenuItem menuSetting;
    private ToolStripMenuItem menuHelp;
    private ToolStripMenuItem menuAbout;
    /// <summary>
    /// Public so that other types can reach the grid through the form; the methods here cast
    /// row.Tag to FileEntry and parse cell 0 as a bool, so any row added must carry both.
    /// </summary>
    public DataGridView resultsGrid;
    private Button killSearchProcessBtn;
    private LinkLabel lnkDirectory;
    private ContextMenuStrip contextMenu;
    private ToolStripMenuItem contextDelete;
    private ToolStripSeparator contextSeparator;
    private ToolStripMenuItem contextCheck;
    private ToolStripMenuItem contextUncheck;
    private ToolStripSeparator Separator22;
    private ToolStripMenuItem contextOpenFolder;
    private ToolStripMenuItem contextOpen;
    private ToolStripButton btnMenuSearch;
    private ToolStripSeparator menuSeparator4;
    private ToolStripButton btnMenuSelectAll;
    private ToolStripButton btnMenuUnSelectAll;
    private ToolStripSeparator menuSeparator3;
    private ToolStripButton btnMenuDelete;
    private ToolStrip toolStrip;
    private ToolStripMenuItem menuDeleteOptions;
    private ToolStripMenuItem menuFilter;
    private ToolStripMenuItem menuExclusions;
    private DataGridViewCheckBoxColumn dataGridViewCheckBoxColumn1;
    private DataGridViewTextBoxColumn dataGridViewTextBoxColumn3;
    private DataGridViewTextBoxColumn dataGridViewTextBoxColumn2;
    private DataGridViewTextBoxColumn dataGridViewTextBoxColumn1;
    private DataGridViewTextBoxColumn modifiedColumn;
    /// <summary>
    /// Designer column kept hidden; no method in this class reads it.
    /// </summary>
    private DataGridViewTextBoxColumn idColumn;

    /// <summary>
    /// Files removed successfully since the last search started; StartSearch and lnkDirectory_Click
    /// reset it to zero, and DeleteFiles compares it with 5 when the process is not elevated.
    /// </summary>
    private long deletedCount;
    /// <summary>
    /// True only while LoadDrives runs, so that its own item.Checked assignments do not reach
    /// drivesListView_ItemChecked.
    /// </summary>
    private bool loadingDrives;
    /// <summary>
    /// Progress dialog of the running DeleteFiles call, or null; CloseProgress disposes it and sets
    /// it back to null.
    /// </summary>
    private ProgressDialog progress;

    /// <summary>
    /// Designer layout: a horizontal split whose upper pane holds the drive list, a Search button
    /// and the folder link, and whose lower pane holds the read-only results grid and a kill
    /// button. Both buttons start disabled. Menu, toolbar and context items are wired to the
    /// handlers further down, and Load is wired to DuplicateFilesForm_Load.
    /// </summary>
    [System.Diagnostics.DebuggerStepThrough()]
    private void InitializeComponent()
    {
        this.components = new global::System.ComponentModel.Container();

        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DuplicateFilesForm));
        this.statusBar = new global::System.Windows.Forms.StatusStrip();
        this.statusLabel = new global::System.Windows.Forms.ToolStripStatusLabel();
        this.smallImages = new global::System.Windows.Forms.ImageList(this.components);
        this.topMostTimer = new global::System.Windows.Forms.Timer(this.components);
        this.SearchFolder = new global::System.Windows.Forms.FolderBrowserDialog();
        this.largeImages = new global::System.Windows.Forms.ImageList(this.components);
        this.splitMainContainer = new global::System.Windows.Forms.SplitContainer();
        this.lnkDirectory = new global::System.Windows.Forms.LinkLabel();
        this.drivesListView = new global::System.Windows.Forms.ListView();
        this.dthName = new global::System.Windows.Forms.ColumnHeader();
        this.dthType = new global::System.Windows.Forms.ColumnHeader();
        this.dthVolumeLabel = new global::System.Windows.Forms.ColumnHeader();
        this.dthFormat = new global::System.Windows.Forms.ColumnHeader();
        this.dthFreeP = new global::System.Windows.Forms.ColumnHeader();
        this.dthTotalSpace = new global::System.Windows.Forms.ColumnHeader();
        this.checkAvailableBtn = new global::System.Windows.Forms.Button();
        this.resultsGrid = new global::System.Windows.Forms.DataGridView();
        this.dataGridViewCheckBoxColumn1 = new System.Windows.Forms.DataGridViewCheckBoxColumn();
        this.dataGridViewTextBoxColumn3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.dataGridViewTextBoxColumn2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.dataGridViewTextBoxColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.modifiedColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.idColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.killSearchProcessBtn = new global::System.Windows.Forms.Button();
        this.menuStripMain = new global::System.Windows.Forms.MenuStrip();
        this.menuFile = new global::System.Windows.Forms.ToolStripMenuItem();
        this.menuQuit = new global::System.Windows.Forms.ToolStripMenuItem();
        this.menuActions = new global::System.Windows.Forms.ToolStripMenuItem();
        this.menuNewSearch = new global::System.Windows.Forms.ToolStripMenuItem();
        this.Separator11 = new global::System.Windows.Forms.ToolStripSeparator();
        this.menuSelectAll = new global::System.Windows.Forms.ToolStripMenuItem();
        this.menuUnselectAll = new global::System.Windows.Forms.ToolStripMenuItem();
        this.Separator2 = new global::System.Windows.Forms.ToolStripSeparator();
        this.menuDeleteSelected = new global::System.Windows.Forms.ToolStripMenuItem();
        this.menuSetting = new global::System.Windows.Forms.ToolStripMenuItem();
        this.menuExclusions = new global::System.Windows.Forms.ToolStripMenuItem();
        this.menuFilter = new global::System.Windows.Forms.ToolStripMenuItem();
        this.menuDeleteOptions = new global::System.Windows.Forms.ToolStripMenuItem();
        this.menuHelp = new global::System.Windows.Forms.ToolStripMenuItem();
        this.menuAbout = new global::System.Windows.Forms.ToolStripMenuItem();
        this.contextMenu = new global::System.Windows.Forms.ContextMenuStrip(this.components);
        this.contextDelete = new global::System.Windows.Forms.ToolStripMenuItem();
        this.contextSeparator = new global::System.Windows.Forms.ToolStripSeparator();
        this.contextCheck = new global::System.Windows.Forms.ToolStripMenuItem();
        this.contextUncheck = new global::System.Windows.Forms.ToolStripMenuItem();
        this.Separator22 = new global::System.Windows.Forms.ToolStripSeparator();
        this.contextOpenFolder = new global::System.Windows.Forms.ToolStripMenuItem();
        this.contextOpen = new global::System.Windows.Forms.ToolStripMenuItem();
        this.btnMenuSearch = new global::System.Windows.Forms.ToolStripButton();
        this.menuSeparator4 = new global::System.Windows.Forms.ToolStripSeparator();
        this.btnMenuSelectAll = new global::System.Windows.Forms.ToolStripButton();
        this.btnMenuUnSelectAll = new global::System.Windows.Forms.ToolStripButton();
        this.menuSeparator3 = new global::System.Windows.Forms.ToolStripSeparator();
        this.btnMenuDelete = new global::System.Windows.Forms.ToolStripButton();
        this.toolStrip = new global::System.Windows.Forms.ToolStrip();
        this.statusBar.SuspendLayout();
        this.splitMainContainer.Panel1.SuspendLayout();
        this.splitMainContainer.Panel2.SuspendLayout();
        this.splitMainContainer.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.resultsGrid)).BeginInit();
        this.menuStripMain.SuspendLayout();
        this.contextMenu.SuspendLayout();
        this.toolStrip.SuspendLayout();
        this.SuspendLayout();

        this.statusBar.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.statusLabel});
        this.statusBar.Location = new System.Drawing.Point(0, 444);
        this.statusBar.Name = StringTable.Get(1936321809);
        this.statusBar.Size = new System.Drawing.Size(806, 22);
        this.statusBar.TabIndex = 1;
        this.statusBar.Text = StringTable.Get(1936321809);

        this.statusLabel.Name = "statusStripLabel";
        this.statusLabel.Size = new System.Drawing.Size(52, 17);
        this.statusLabel.Text = "statusStripLabel";

        this.smallImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit;
        this.smallImages.ImageSize = new System.Drawing.Size(16, 16);
        this.smallImages.TransparentColor = System.Drawing.Color.Transparent;

        this.topMostTimer.Tick += new System.EventHandler(this.TimerResetAlwaysOnTopProperty);

        this.largeImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit;
        this.largeImages.ImageSize = new System.Drawing.Size(16, 16);
        this.largeImages.TransparentColor = System.Drawing.Color.Transparent;
        
        this.splitMainContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
        this.splitMainContainer.Dock = System.Windows.Forms.DockStyle.Fill;
        this.splitMainContainer.Location = new System.Drawing.Point(0, 49);
        this.splitMainContainer.Name = StringTable.Get(1936321906);
        this.splitMainContainer.Orientation = System.Windows.Forms.Orientation.Horizontal;
        
        this.splitMainContainer.Panel1.Controls.Add(this.lnkDirectory);
        this.splitMainContainer.Panel1.Controls.Add(this.drivesListView);
        this.splitMainContainer.Panel1.Controls.Add(this.checkAvailableBtn);
        
        this.splitMainContainer.Panel2.Controls.Add(this.resultsGrid);
        this.splitMainContainer.Panel2.Controls.Add(this.killSearchProcessBtn);
        
        this.splitMainContainer.Size = new System.Drawing.Size(806, 395);
        this.splitMainContainer.SplitterDistance = 121;
        this.splitMainContainer.TabIndex = 2;

        this.lnkDirectory.AutoSize = true;
        this.lnkDirectory.Location = new System.Drawing.Point(3, 5);
        this.lnkDirectory.Name = StringTable.Get(1936321896);
        this.lnkDirectory.Size = new System.Drawing.Size(96, 13);
        this.lnkDirectory.TabIndex = 9;
        this.lnkDirectory.TabStop = true;
        this.lnkDirectory.Text = "Other directory...";
        this.lnkDirectory.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.lnkDirectory_Click);

        this.drivesListView.CheckBoxes = true;
        this.drivesListView.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
        this.dthName,
        this.dthType,
        this.dthVolumeLabel,
        this.dthFormat,
        this.dthFreeP,
        this.dthTotalSpace});
        this.drivesListView.Dock = System.Windows.Forms.DockStyle.Fill;
        this.drivesListView.FullRowSelect = true;
        this.drivesListView.Location = new System.Drawing.Point(0, 23);
        this.drivesListView.MultiSelect = false;
        this.drivesListView.Name = StringTable.Get(1936321208);
        this.drivesListView.Size = new System.Drawing.Size(804, 96);
        this.drivesListView.SmallImageList = this.smallImages;
        this.drivesListView.TabIndex = 7;
        this.drivesListView.UseCompatibleStateImageBehavior = false;
        this.drivesListView.View = System.Windows.Forms.View.Details;
        this.drivesListView.ItemChecked += new System.Windows.Forms.ItemCheckedEventHandler(this.drivesListView_ItemChecked);

        this.dthName.Text = "Drive";
        this.dthName.Width = 80;

        this.dthType.Text = "Drive Type";
        this.dthType.Width = 80;
        
        this.dthVolumeLabel.Text = "Volume Label";
        this.dthVolumeLabel.Width = 109;
        
        this.dthFormat.Text = "Format";
        this.dthFormat.Width = 77;
        
        this.dthFreeP.Text = "FreeP";
        
        this.dthTotalSpace.Text = "Free Disk Space / Total Disk Space";
        this.dthTotalSpace.Width = 100;
        
        this.checkAvailableBtn.Dock = System.Windows.Forms.DockStyle.Top;
        this.checkAvailableBtn.Enabled = false;
        this.checkAvailableBtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
        this.checkAvailableBtn.Location = new System.Drawing.Point(0, 0);
        this.checkAvailableBtn.Name = StringTable.Get(1936322924);
        this.checkAvailableBtn.Size = new System.Drawing.Size(804, 23);
        this.checkAvailableBtn.TabIndex = 8;
        this.checkAvailableBtn.Text = "Search";
        this.checkAvailableBtn.UseVisualStyleBackColor = true;

        this.resultsGrid.AllowUserToAddRows = false;
        this.resultsGrid.AllowUserToDeleteRows = false;
        this.resultsGrid.AllowUserToOrderColumns = true;
        this.resultsGrid.AllowUserToResizeRows = false;
        this.resultsGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
        this.resultsGrid.BackgroundColor = System.Drawing.SystemColors.Control;
        this.resultsGrid.BorderStyle = System.Windows.Forms.BorderStyle.None;
        this.resultsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        this.resultsGrid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
        this.dataGridViewCheckBoxColumn1,
        this.dataGridViewTextBoxColumn3,
        this.dataGridViewTextBoxColumn2,
        this.dataGridViewTextBoxColumn1,
        this.modifiedColumn,
        this.idColumn});
        this.resultsGrid.Dock = System.Windows.Forms.DockStyle.Fill;
        this.resultsGrid.Location = new System.Drawing.Point(0, 23);
        this.resultsGrid.MultiSelect = false;
        this.resultsGrid.Name = StringTable.Get(1936321063);
        this.resultsGrid.ReadOnly = true;
        this.resultsGrid.RowHeadersVisible = false;
        this.resultsGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
        this.resultsGrid.ShowCellErrors = false;
        this.resultsGrid.ShowEditingIcon = false;
        this.resultsGrid.ShowRowErrors = false;
        this.resultsGrid.Size = new System.Drawing.Size(804, 245);
        this.resultsGrid.TabIndex = 2;
        this.resultsGrid.MouseDown += new System.Windows.Forms.MouseEventHandler(this.datagrid_MouseDown);
        this.resultsGrid.KeyDown += new System.Windows.Forms.KeyEventHandler(this.dataGrid_KeyDown);

        this.dataGridViewCheckBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
        this.dataGridViewCheckBoxColumn1.FillWeight = 56.85279f;
        this.dataGridViewCheckBoxColumn1.Frozen = true;
        this.dataGridViewCheckBoxColumn1.HeaderText = "";
        this.dataGridViewCheckBoxColumn1.MinimumWidth = 20;
        this.dataGridViewCheckBoxColumn1.Name = StringTable.Get(1936322246);
        this.dataGridViewCheckBoxColumn1.ReadOnly = true;
        this.dataGridViewCheckBoxColumn1.Width = 20;
        
        this.dataGridViewTextBoxColumn3.FillWeight = 114.3941f;
        this.dataGridViewTextBoxColumn3.HeaderText = "Name";
        this.dataGridViewTextBoxColumn3.Name = StringTable.Get(1936322070);
        this.dataGridViewTextBoxColumn3.ReadOnly = true;
        this.dataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.True;
        
        this.dataGridViewTextBoxColumn2.FillWeight = 113.5838f;
        this.dataGridViewTextBoxColumn2.HeaderText = "Type";
        this.dataGridViewTextBoxColumn2.Name = StringTable.Get(1936321030);
        this.dataGridViewTextBoxColumn2.ReadOnly = true;

        this.dataGridViewTextBoxColumn1.FillWeight = 114.4305f;
        this.dataGridViewTextBoxColumn1.HeaderText = "Size";
        this.dataGridViewTextBoxColumn1.Name = "dataGridViewDataColumn1";
        this.dataGridViewTextBoxColumn1.ReadOnly = true;

        this.modifiedColumn.FillWeight = 113.6127f;
        this.modifiedColumn.HeaderText = "Modified date";
        this.modifiedColumn.Name = "dataGridViewDataColumn2";
        this.modifiedColumn.ReadOnly = true;

        this.idColumn.FillWeight = 114.4539f;
        this.idColumn.HeaderText = "ID";
        this.idColumn.Name = "dataGridViewDataColumn3";
        this.idColumn.ReadOnly = true;
        this.idColumn.Visible = false;
        
        this.killSearchProcessBtn.Dock = System.Windows.Forms.DockStyle.Top;
        this.killSearchProcessBtn.Enabled = false;
        this.killSearchProcessBtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
        this.killSearchProcessBtn.Location = new System.Drawing.Point(0, 0);
        this.killSearchProcessBtn.Name = StringTable.Get(1936322880);
        this.killSearchProcessBtn.Size = new System.Drawing.Size(804, 23);
        this.killSearchProcessBtn.TabIndex = 1;
        this.killSearchProcessBtn.Text = "Kill search process";
        this.killSearchProcessBtn.UseVisualStyleBackColor = true;
        
        this.menuStripMain.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.menuFile,
        this.menuActions,
        this.menuSetting,
        this.menuHelp});
        this.menuStripMain.Location = new System.Drawing.Point(0, 0);
        this.menuStripMain.Name = "menuStripMain";
        this.menuStripMain.Size = new System.Drawing.Size(806, 24);
        this.menuStripMain.TabIndex = 3;
        this.menuStripMain.Text = "menuStripMain";
        
        this.menuFile.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.menuQuit});
        this.menuFile.Name = "menuFile";
        this.menuFile.Size = new System.Drawing.Size(37, 20);
        this.menuFile.Text = "File";

        this.menuQuit.Name = StringTable.Get(1936321528);
        this.menuQuit.Size = new System.Drawing.Size(152, 22);
        this.menuQuit.Text = "Quit";
        this.menuQuit.Click += new System.EventHandler(this.menuQuit_Click);
        
        this.menuActions.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.menuNewSearch,
        this.Separator11,
        this.menuSelectAll,
        this.menuUnselectAll,
        this.Separator2,
        this.menuDeleteSelected});
        this.menuActions.Name = "menuActions";
        this.menuActions.Size = new System.Drawing.Size(59, 20);
        this.menuActions.Text = "Actions";

        this.menuNewSearch.Name = StringTable.Get(1936321324);
        this.menuNewSearch.Size = new System.Drawing.Size(244, 22);
        this.menuNewSearch.Text = "New search...";
        this.menuNewSearch.Click += new System.EventHandler(this.menuNewSearch_Click);
        
        this.Separator11.Name = "Separator1";
        this.Separator11.Size = new System.Drawing.Size(241, 6);
        
        this.menuSelectAll.Name = "btnMenuSelectAll";
        this.menuSelectAll.Size = new System.Drawing.Size(244, 22);
        this.menuSelectAll.Text = "Select all";
        this.menuSelectAll.Click += new System.EventHandler(this.menuSelectAll_Click);
        
        this.menuUnselectAll.Name = "menuUnselectAll";
        this.menuUnselectAll.Size = new System.Drawing.Size(244, 22);
        this.menuUnselectAll.Text = "Unselect All";
        this.menuUnselectAll.Click += new System.EventHandler(this.menuUnselectAll_Click);
        
        this.Separator2.Name = "Separator2";
        this.Separator2.Size = new System.Drawing.Size(241, 6);

        this.menuDeleteSelected.Name = "menuDeleteSelected";
        this.menuDeleteSelected.Size = new System.Drawing.Size(244, 22);
        this.menuDeleteSelected.Text = "Delete selected";
        this.menuDeleteSelected.Click += new System.EventHandler(this.menuDeleteSelected_Click);

        this.menuSetting.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.menuExclusions,
        this.menuFilter,
        this.menuDeleteOptions});
        this.menuSetting.Name = "menuSetting";
        this.menuSetting.Size = new System.Drawing.Size(61, 20);
        this.menuSetting.Text = "Options";

        this.menuExclusions.Name = StringTable.Get(1936320579);
        this.menuExclusions.Size = new System.Drawing.Size(154, 22);
        this.menuExclusions.Text = StringTable.Get(1936320929);
        this.menuExclusions.Click += new System.EventHandler(this.menuExclusions_Click);

        this.menuFilter.Name = StringTable.Get(1936320926);
        this.menuFilter.Size = new System.Drawing.Size(154, 22);
        this.menuFilter.Text = StringTable.Get(1936321010);
        this.menuFilter.Click += new System.EventHandler(this.menuFilter_Click);

        this.menuDeleteOptions.Name = StringTable.Get(1936321006);
        this.menuDeleteOptions.Size = new System.Drawing.Size(154, 22);
        this.menuDeleteOptions.Text = StringTable.Get(1936320966);
        this.menuDeleteOptions.Click += new System.EventHandler(this.menuDeleteOptions_Click);
        
        this.menuHelp.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.menuAbout});
        this.menuHelp.Name = "menuHelp";
        this.menuHelp.Size = new System.Drawing.Size(44, 20);
        this.menuHelp.Text = "Help";

        this.menuAbout.Name = StringTable.Get(1936320799);
        this.menuAbout.Size = new System.Drawing.Size(152, 22);
        this.menuAbout.Text = StringTable.Get(1936320776);
        this.menuAbout.Click += new System.EventHandler(this.menuAbout_Click);
        
        this.contextMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.contextDelete,
        this.contextSeparator,
        this.contextCheck,
        this.contextUncheck,
        this.Separator22,
        this.contextOpenFolder,
        this.contextOpen});
        this.contextMenu.Name = "contextMenu";
        this.contextMenu.Size = new System.Drawing.Size(128, 126);

        this.contextDelete.Name = "contextDelete";
        this.contextDelete.Size = new System.Drawing.Size(127, 22);
        this.contextDelete.Text = "Delete";
        this.contextDelete.Click += new System.EventHandler(this.contextDelete_Click);
        
        this.contextSeparator.Name = "contextSeparator1";
        this.contextSeparator.Size = new System.Drawing.Size(124, 6);

        this.contextCheck.Name = StringTable.Get(1936320168);
        this.contextCheck.Size = new System.Drawing.Size(127, 22);
        this.contextCheck.Text = StringTable.Get(1936320131);
        this.contextCheck.Click += new System.EventHandler(this.contextCheck_Click);

        this.contextUncheck.Name = StringTable.Get(1936320246);
        this.contextUncheck.Size = new System.Drawing.Size(127, 22);
        this.contextUncheck.Text = StringTable.Get(1936320235);
        this.contextUncheck.Click += new System.EventHandler(this.contextUncheck_Click);
        
        this.Separator22.Name = "toolStripSeparator3";
        this.Separator22.Size = new System.Drawing.Size(124, 6);
        
        this.contextOpenFolder.Name = "contextOpenFolder";
        this.contextOpenFolder.Size = new System.Drawing.Size(127, 22);
        this.contextOpenFolder.Text = "Open folder";
        this.contextOpenFolder.Click += new System.EventHandler(this.contextOpenFolder_Click);

        this.contextOpen.Name = StringTable.Get(1936320031);
        this.contextOpen.Size = new System.Drawing.Size(127, 22);
        this.contextOpen.Text = "Open";
        this.contextOpen.Click += new System.EventHandler(this.contextOpen_Click);
        
        this.btnMenuSearch.Image = ((System.Drawing.Image)(resources.GetObject("toolStripMenuItem4.Image")));
        this.btnMenuSearch.ImageTransparentColor = System.Drawing.Color.Magenta;
        this.btnMenuSearch.Name = "toolStripMenuItem4";
        this.btnMenuSearch.Size = new System.Drawing.Size(146, 22);
        this.btnMenuSearch.Text = "New search...";
        this.btnMenuSearch.Click += new System.EventHandler(this.btnMenuSearch_Click);

        this.menuSeparator4.Name = "menuSeparator4";
        this.menuSeparator4.Size = new System.Drawing.Size(6, 25);
        
        this.btnMenuSelectAll.Image = (System.Drawing.Image)resources.GetObject("toolStripButton5.Image");
        this.btnMenuSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta;
        this.btnMenuSelectAll.Name = "toolStripButton5";
        this.btnMenuSelectAll.Size = new System.Drawing.Size(149, 22);
        this.btnMenuSelectAll.Text = "Select all";
        this.btnMenuSelectAll.Click += new System.EventHandler(this.btnMenuSelectAll_Click);
        
        this.btnMenuUnSelectAll.Image = (System.Drawing.Image)resources.GetObject("btnMenuUnSelectAll.Image");
        this.btnMenuUnSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta;
        this.btnMenuUnSelectAll.Name = "btnMenuUnSelectAll";
        this.btnMenuUnSelectAll.Size = new System.Drawing.Size(162, 22);
        this.btnMenuUnSelectAll.Text = "Снять выделение";
        this.btnMenuUnSelectAll.Click += new System.EventHandler(this.btnMenuUnSelectAll_Click);
        
        this.menuSeparator3.Name = "menuSeparator3";
        this.menuSeparator3.Size = new System.Drawing.Size(6, 25);

        this.btnMenuDelete.Image = (System.Drawing.Image)resources.GetObject("btnMenuDelete.Image");
        this.btnMenuDelete.ImageTransparentColor = System.Drawing.Color.Magenta;
        this.btnMenuDelete.Name = "btnMenuDelete";
        this.btnMenuDelete.Size = new System.Drawing.Size(197, 22);
        this.btnMenuDelete.Text = "Delete";
        this.btnMenuDelete.Click += new System.EventHandler(this.btnMenuDelete_Click);
        
        this.toolStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
        this.btnMenuSearch,
        this.menuSeparator4,
        this.btnMenuSelectAll,
        this.btnMenuUnSelectAll,
        this.menuSeparator3,
        this.btnMenuDelete});
        this.toolStrip.Location = new System.Drawing.Point(0, 24);
        this.toolStrip.Name = "toolStrip";
        this.toolStrip.Size = new System.Drawing.Size(806, 25);
        this.toolStrip.TabIndex = 0;
        this.toolStrip.Text = "toolStrip";
        
        this.AutoScaleDimensions = new System.Drawing.SizeF(6.0f, 13.0f);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(806, 466);
        this.Controls.Add(this.splitMainContainer);
        this.Controls.Add(this.statusBar);
        this.Controls.Add(this.toolStrip);
        this.Controls.Add(this.menuStripMain);
        this.MainMenuStrip = this.menuStripMain;
        this.Name = StringTable.Get(1936319637);
        this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
        this.Text = "DuplicateFilesFinder";
        this.Load += new System.EventHandler(this.DuplicateFilesForm_Load);
        this.statusBar.ResumeLayout(false);
        this.statusBar.PerformLayout();
        this.splitMainContainer.Panel1.ResumeLayout(false);
        this.splitMainContainer.Panel1.PerformLayout();
        this.splitMainContainer.Panel2.ResumeLayout(false);
        this.splitMainContainer.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.resultsGrid)).EndInit();
        this.menuStripMain.ResumeLayout(false);
        this.menuStripMain.PerformLayout();
        this.contextMenu.ResumeLayout(false);
        this.toolStrip.ResumeLayout(false);
        this.toolStrip.PerformLayout();
        this.ResumeLayout(false);
        this.PerformLayout();
    }

    #endregion

    /// <summary>
    /// Replaces the designer images with icons from Resources. Each ToBitmap call makes its own
    /// bitmap, so items that share an icon still get separate images.
    /// </summary>
    private void InitializeImages()
    {
        this.Text = AppInfo.GetTitle();
        this.Icon = Resources.GetAppIcon();
        menuQuit.Image = Resources.GetQuitIcon().ToBitmap();
        menuNewSearch.Image = Resources.GetSearchIcon().ToBitmap();
        menuSelectAll.Image = Resources.GetSelectAllIcon().ToBitmap();
        menuUnselectAll.Image = Resources.GetUnselectAllIcon().ToBitmap();
        menuDeleteSelected.Image = Resources.GetDeleteIcon().ToBitmap();
        menuExclusions.Image = Resources.GetExclusionsIcon().ToBitmap();
        menuFilter.Image = Resources.GetFilterIcon().ToBitmap();
        menuDeleteOptions.Image = Resources.GetDeleteOptionsIcon().ToBitmap();
        menuAbout.Image = Resources.GetAboutIcon().ToBitmap();
        btnMenuSearch.Image = Resources.GetSearchIcon().ToBitmap();
        btnMenuSelectAll.Image = Resources.GetSelectAllIcon().ToBitmap();
        btnMenuUnSelectAll.Image = Resources.GetUnselectAllIcon().ToBitmap();
        btnMenuDelete.Image = Resources.GetDeleteIcon().ToBitmap();
        contextDelete.Image = Resources.GetDeleteIcon().ToBitmap();
        contextCheck.Image = Resources.GetSelectAllIcon().ToBitmap();
        contextUncheck.Image = Resources.GetUnselectAllIcon().ToBitmap();
        contextOpenFolder.Image = Resources.GetFolderIcon().ToBitmap();
        contextOpen.Image = Resources.GetOpenIcon().ToBitmap();
        UpdateButtons();
    }

    /// <summary>
    /// Writes the same value into cell 0 of every row, then refreshes the command states; on an
    /// empty grid only the refresh happens.
    /// </summary>
    private void SetAllChecked(bool isChecked)
    {
        foreach (DataGridViewRow row in resultsGrid.Rows)
        {
            DataGridViewCheckBoxCell cell = (DataGridViewCheckBoxCell)row.Cells[0];
            cell.Value = isChecked;
        }
        UpdateButtons();
    }

    /// <summary>
    /// Rebuilds the drive list from DriveInfo.GetDrives and then checks drives from the saved
    /// settings. If none are saved, it checks the system drive instead. It also selects the first
    /// item. DeleteFiles calls it again after each run, so the free-space figures are refreshed.
    /// </summary>
    private void LoadDrives()
    {
        // While true, drivesListView_ItemChecked ignores events. The checks made below restore the
        // saved selection and must not rewrite FinderSettings.Drives halfway through.
        loadingDrives = true;
        // Clearing both the items and the image list keeps each new icon index in step with its
        // item.
        drivesListView.Items.Clear();
        // The icons of the previous listing go with its items.
        smallImages.Images.Clear();
        // Application.DoEvents is called inside the loops so the window keeps processing messages
        // while drives are queried.
        drivesListView.BeginUpdate();
        foreach (DriveInfo drive in DriveInfo.GetDrives())
        {
            // Drives that are not ready are skipped, and so is any type other than Fixed or
            // Removable, such as network, optical or RAM drives.
            if (drive.IsReady)
            {
                if (drive.DriveType == DriveType.Fixed || drive.DriveType == DriveType.Removable)
                {
                    string[] columns = new string[6];
                    columns[0] = drive.Name;
                    columns[1] = drive.DriveType.ToString();
                    columns[2] = drive.VolumeLabel;
                    columns[3] = drive.DriveFormat;
                    // Both sizes go through SizeFormatter.Format and are parsed back to numbers,
                    // and freeRatio is their quotient, which is only inserted into the format
                    // string of the last column.
                    double freeSpace = double.Parse(SizeFormatter.Format(drive.TotalFreeSpace));
                    double totalSpace = double.Parse(SizeFormatter.Format(drive.TotalSize));
                    double freeRatio = freeSpace / totalSpace;
                    // The fifth column holds the formatted total size; the sixth holds the
                    // formatted free space followed by the ratio text.
                    columns[4] = SizeFormatter.Format(drive.TotalSize) + StringTable.Get(1936319631);
                    columns[5] = SizeFormatter.Format(drive.TotalFreeSpace) + StringTable.Get(1936319729) + string.Format(StringTable.Get(1936319738), freeRatio);
                    ListViewItem item = new ListViewItem(columns);
                    try
                    {
                        // If the icon cannot be loaded, the empty catch leaves ImageIndex unset
                        // and the drive is still listed without an image.
                        System.Drawing.Icon driveIcon = IconLoader.GetIcon(columns[0], IconLoader.IconSize.Small, string.Empty);
                        smallImages.Images.Add(driveIcon);
                        // The image list keeps its own copy.
                        driveIcon.Dispose();
                        item.ImageIndex = smallImages.Images.Count - 1;
                    }
                    catch
                    {
                    }
                    drivesListView.Items.Add(item);
                    Application.DoEvents();
                }
            }
            Application.DoEvents();
        }

        // The list is single-select, so selecting index 0 highlights the first drive when at least
        // one drive is listed.
        if (drivesListView.Items.Count > 0)
        {
            drivesListView.SelectedIndices.Add(0);
        }

        // With no saved drives, only the system drive is checked, matched by first letter without
        // regard to case. For example, SystemDrive "C:" gives 'c', which matches the item text
        // "C:\".
        if (FinderSettings.Instance.Drives.Count == 0)
        {
            char systemDrive = Environment.GetEnvironmentVariable("SystemDrive").ToLower()[0];
            foreach (ListViewItem item in drivesListView.Items)
            {
                if (item.Text.ToLower()[0] == systemDrive)
                {
                    item.Checked = true;
                }
                Application.DoEvents();
            }
        }
        else
        {
            // Restores the saved choice: an item is checked when the saved collection contains its
            // text with surrounding spaces trimmed.
            foreach (ListViewItem item in drivesListView.Items)
            {
                if (FinderSettings.Instance.Drives.Contains(item.Text.Trim()))
                {
                    item.Checked = true;
                    Application.DoEvents();
                }
                Application.DoEvents();
            }
        }
        drivesListView.EndUpdate();
        // Cleared only after all items are checked, so later user clicks update the settings
        // again.
        loadingDrives = false;
    }

    /// <summary>
    /// Removes the first row whose FileEntry matches on Hash, FullPath and LastWriteText together;
    /// if no row matches, nothing changes. The break ends the loop at once after the row collection
    /// changes.
    /// </summary>
    private void RemoveRow(FileEntry entry)
    {
        foreach (DataGridViewRow row in resultsGrid.Rows)
        {
            FileEntry rowEntry = (FileEntry)row.Tag;
            if (entry.Hash == rowEntry.Hash && entry.FullPath == rowEntry.FullPath && entry.LastWriteText == rowEntry.LastWriteText)
            {
                resultsGrid.Rows.Remove(row);
                break;
            }
        }
    }

    /// <summary>
    /// Collects the FileEntry of every checked row in grid order and passes the list to
    /// DeleteFiles. If nothing is checked, it shows a message and returns without asking for
    /// confirmation.
    /// </summary>
    private void DeleteChecked()
    {
        List<FileEntry> files = new List<FileEntry>();
        foreach (DataGridViewRow row in resultsGrid.Rows)
        {
            DataGridViewCheckBoxCell cell = (DataGridViewCheckBoxCell)row.Cells[0];
            if (bool.Parse(cell.Value.ToString()))
            {
                files.Add((FileEntry)row.Tag);
            }
        }

        if (files.Count == 0)
        {
            MessageBox.Show(this, StringTable.Get(1936319701), StringTable.Get(1936325729), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
            return;
        }

        DeleteFiles(files);
        UpdateButtons();
    }

    /// <summary>
    /// Disposes the progress dialog and clears the field, so the null check in the DeleteFiles
    /// finally block skips a second dispose; errors while disposing are swallowed.
    /// </summary>
    private void CloseProgress()
    {
        try
        {
            if (progress != null)
            {
                progress.Dispose();
                progress = null;
                Application.DoEvents();
                Application.DoEvents();
            }
        }
        catch
        {
            Application.DoEvents();
            Application.DoEvents();
        }
    }

    /// <summary>
    /// Returns true and closes the progress dialog once five files have been removed and the
    /// process is not elevated. With seven checked files, for example, the first five are removed
    /// and the check before the sixth returns true.
    /// </summary>
    private bool LimitReached(bool elevated)
    {
        if (!elevated && deletedCount >= 5L)
        {
            CloseProgress();
            MessageBox.Show(this, deleteLimitMessage, StringTable.Get(1936319897), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            statusLabel.Text = StringTable.Get(1936319887);
            return true;
        }
        return false;
    }

    /// <summary>
    /// Asks for confirmation, applies the non-elevated cap and warning, and then removes the files
    /// as settings.DeleteType selects: permanent delete, recycle bin, or move to
    /// settings.MoveFolder. Any other DeleteType value processes no file. Each success removes its
    /// grid row. Every return inside the try still runs the finally block, which shows the summary,
    /// re-enables the form and reloads the drives.
    /// </summary>
    private void DeleteFiles(List<FileEntry> files)
    {
        // Answering No returns before anything is disabled or counted.
        if (MessageBox.Show(this, StringTable.Get(1936319518), StringTable.Get(1936319930), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) == DialogResult.No)
        {
            return;
        }

        // Checked once per call, and the same value is passed to LimitReached for every file.
        bool elevated = ElevationChecker.IsElevated();
        // This early exit comes before the try, so no summary is shown and the drive list is not
        // reloaded.
        if (!elevated && deletedCount >= 5L)
        {
            MessageBox.Show(this, deleteLimitMessage, StringTable.Get(1936319897), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            statusLabel.Text = StringTable.Get(1936319887);
            return;
        }

        // Only a non-elevated process sees this OK/Cancel warning; Cancel returns before the form
        // is disabled.
        if (!elevated)
        {
            DialogResult answer = MessageBox.Show(this, deleteWarningMessage, StringTable.Get(1936319897), MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation);
            statusLabel.Text = StringTable.Get(1936319963);
            if (answer == DialogResult.Cancel)
            {
                return;
            }
        }

        // Disabling the form blocks input to the grid and menus while the loops run DoEvents, and
        // the finally block turns it back on.
        this.Enabled = false;
        try
        {
            int processed = 0;
            progress = new ProgressDialog();
            FinderSettings settings = FinderSettings.Instance;

            // The three branches share one pattern: the progress step may end the run,
            // LimitReached is checked, the file operation runs, and only a zero return counts the
            // file and removes its row.
            if (settings.DeleteType == DuplicateFilesFinder.DupDeleteType.Delete)
            {
                progress.SetAnimation(ProgressDialog.DialogAnimation.DeleteFile);
                progress.StartProgress(0, StringTable.Get(1936319868), StringTable.Get(1936319851));
                Application.DoEvents();
                statusLabel.Text = StringTable.Get(1936319160);
                Application.DoEvents();
                foreach (FileEntry file in files)
                {
                    // A true return from UpdateProgressFull ends the run through the finally
                    // block; files not yet processed keep their rows and their check marks.
                    if (progress.UpdateProgressFull(processed, files.Count, StringTable.Get(1936319129) + file.FullPath))
                    {
                        return;
                    }
                    try
                    {
                        // Checked before each file, so the cap stops the run before a sixth file
                        // is touched, not after.
                        if (LimitReached(elevated))
                        {
                            return;
                        }
                        string path = file.FullPath;
                        // Only a zero return removes the row and raises deletedCount; a file
                        // that failed keeps its row.
                        if (FileOperations.DeleteFile(ref path, false) == 0)
                        {
                            deletedCount++;
                            RemoveRow(file);
                        }
                    }
                    catch
                    {
                    }
                    // Shows the running success count, not the number of files tried.
                    statusLabel.Text = deletedCount + StringTable.Get(1936319113);
                    processed++;
                    Application.DoEvents();
                }
            }
            else if (settings.DeleteType == DuplicateFilesFinder.DupDeleteType.RecycleBin)
            {
                // A Yes empties the recycle bin through SystemCommands first and then pauses the
                // UI thread for three seconds before the progress starts.
                if (MessageBox.Show(this, StringTable.Get(1936319207), StringTable.Get(1936319029), MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    SystemCommands.EmptyRecycleBin();
                    System.Threading.Thread.Sleep(3000);
                }
                progress.SetAnimation(ProgressDialog.DialogAnimation.FileRecycle);
                // Only this branch passes files.Count when the dialog starts, while every branch
                // reports progress against files.Count.
                progress.StartProgressWithTotal(0, StringTable.Get(1936319868), StringTable.Get(1936319009), files.Count);
                Application.DoEvents();
                statusLabel.Text = StringTable.Get(1936319095);
                Application.DoEvents();
                foreach (FileEntry file in files)
                {
                    if (progress.UpdateProgressFull(processed, files.Count, StringTable.Get(1936319129) + file.FullPath))
                    {
                        return;
                    }
                    try
                    {
                        if (LimitReached(elevated))
                        {
                            return;
                        }
                        string path = file.FullPath;
                        if (FileOperations.RecycleFile(ref path, false) == 0)
                        {
                            deletedCount++;
                            RemoveRow(file);
                        }
                    }
                    catch
                    {
                    }
                    statusLabel.Text = deletedCount + StringTable.Get(1936319113);
                    processed++;
                    Application.DoEvents();
                }
            }
            else if (settings.DeleteType == DuplicateFilesFinder.DupDeleteType.MoveToFolder)
            {
                // An empty target folder, or one that cannot be created, is replaced by a default
                // under the startup path, and that value is written back into the settings.
                if (settings.MoveFolder == string.Empty)
                {
                    settings.MoveFolder = Application.StartupPath + StringTable.Get(1936324219);
                }
                // Runs whether or not a default folder was assigned above; if creating the
                // fallback folder also throws, the exception leaves the try and the finally block
                // still runs.
                if (!Directory.Exists(settings.MoveFolder))
                {
                    try
                    {
                        Directory.CreateDirectory(settings.MoveFolder);
                    }
                    catch
                    {
                        settings.MoveFolder = Application.StartupPath + StringTable.Get(1936324219);
                        Directory.CreateDirectory(settings.MoveFolder);
                    }
                }
                progress.SetAnimation(ProgressDialog.DialogAnimation.FileMove);
                progress.StartProgress(0, StringTable.Get(1936319413), StringTable.Get(1936319398));
                Application.DoEvents();
                statusLabel.Text = StringTable.Get(1936319478);
                Application.DoEvents();
                foreach (FileEntry file in files)
                {
                    if (progress.UpdateProgressFull(processed, files.Count, StringTable.Get(1936319285) + file.FullPath))
                    {
                        return;
                    }
                    try
                    {
                        if (LimitReached(elevated))
                        {
                            return;
                        }
                        // Each file is moved from its FullPath into settings.MoveFolder; as in the
                        // other branches, a zero return counts as success.
                        if (FileOperations.MoveFile(file.FullPath, settings.MoveFolder, false, true) == 0)
                        {
                            deletedCount++;
                            RemoveRow(file);
                        }
                    }
                    catch
                    {
                    }
                    Application.DoEvents();
                    statusLabel.Text = deletedCount + StringTable.Get(1936319113);
                    processed++;
                }
            }
        }
        finally
        {
            // Always runs on the way out of the try, including after a progress stop or the cap;
            // errors here are swallowed so the method never throws from cleanup.
            try
            {
                Application.DoEvents();
                // The summary reports deletedCount, which includes removals from earlier runs
                // since the last search.
                string summary = StringTable.Get(1936319291) + deletedCount + StringTable.Get(1936319278);
                MessageBox.Show(this, summary, StringTable.Get(1936325729), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                statusLabel.Text = summary;
                // Is already null if LimitReached closed the dialog through CloseProgress.
                if (progress != null)
                {
                    progress.Dispose();
                }
                this.Enabled = true;
                // Reloading the drives refreshes free space and reapplies the saved checks, with
                // loadingDrives guarding the settings.
                LoadDrives();
                Application.DoEvents();
            }
            catch
            {
            }
        }
    }

    /// <summary>
    /// Counts checked rows and sets the three toolbar buttons and the three menu items in matching
    /// pairs. No rows disables everything. No checks enables only Select all. All rows checked
    /// disables only Select all. Otherwise all six are enabled. For example, 4 rows with 2 checked
    /// enables all six.
    /// </summary>
    private void UpdateButtons()
    {
        int total = resultsGrid.Rows.Count;
        int checkedCount = 0;
        foreach (DataGridViewRow row in resultsGrid.Rows)
        {
            DataGridViewCheckBoxCell cell = (DataGridViewCheckBoxCell)row.Cells[0];
            if (bool.Parse(cell.Value.ToString()))
            {
                checkedCount++;
            }
        }
        // Commits any pending edit in the current cell so the grid shows the values just counted.
        resultsGrid.RefreshEdit();

        if (total == 0)
        {
            btnMenuSelectAll.Enabled = false;
            btnMenuUnSelectAll.Enabled = false;
            btnMenuDelete.Enabled = false;
            menuSelectAll.Enabled = false;
            menuUnselectAll.Enabled = false;
            menuDeleteSelected.Enabled = false;
            return;
        }

        if (checkedCount == 0)
        {
            btnMenuSelectAll.Enabled = true;
            btnMenuUnSelectAll.Enabled = false;
            btnMenuDelete.Enabled = false;
            menuSelectAll.Enabled = true;
            menuUnselectAll.Enabled = false;
            menuDeleteSelected.Enabled = false;
            return;
        }

        if (total == checkedCount)
        {
            btnMenuSelectAll.Enabled = false;
            btnMenuUnSelectAll.Enabled = true;
            btnMenuDelete.Enabled = true;
            menuSelectAll.Enabled = false;
            menuUnselectAll.Enabled = true;
            menuDeleteSelected.Enabled = true;
            return;
        }

        btnMenuSelectAll.Enabled = true;
        btnMenuUnSelectAll.Enabled = true;
        btnMenuDelete.Enabled = true;
        menuSelectAll.Enabled = true;
        menuUnselectAll.Enabled = true;
        menuDeleteSelected.Enabled = true;
    }

    /// <summary>
    /// Needs at least one checked drive. It copies the checked drives, lower-cased, into the
    /// settings, resets deletedCount and the grid, and then runs the scan form as a modal dialog.
    /// Any exception is shown in a message box instead of propagating.
    /// </summary>
    private void StartSearch()
    {
        try
        {
            if (drivesListView.CheckedItems.Count == 0)
            {
                MessageBox.Show(this, StringTable.Get(1936319236), StringTable.Get(1936325729), MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                return;
            }

            // The saved list is replaced, not merged, so the next LoadDrives restores exactly this
            // selection.
            FinderSettings.Instance.Drives.Clear();
            foreach (ListViewItem item in drivesListView.Items)
            {
                if (item.Checked)
                {
                    FinderSettings.Instance.Drives.Add(new DriveSelection(item.Text.ToLower()));
                }
            }

            deletedCount = 0L;
            statusLabel.Text = StringTable.Get(1936319310);
            resultsGrid.Rows.Clear();
            // ShowDialog blocks until the scan form closes, so UpdateButtons sees the finished
            // grid; the using block disposes the scan form afterwards.
            using (ScanProgressForm scan = new ScanProgressForm())
            {
                scan.ShowDialog(this);
            }
            UpdateButtons();
        }
        catch (Exception ex)
        {
            MessageBox.Show(this, ex.Message, StringTable.Get(1936319897), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
        }
    }

    /// <summary>
    /// Gives ScanProgressForm a static reference to this form before any search can start, and then
    /// fills the drive list.
    /// </summary>
    private void DuplicateFilesForm_Load(object sender, EventArgs e)
    {
        // Turns off the WinForms check that throws when a control is touched from a thread other
        // than its own, for every control in the process.
        Control.CheckForIllegalCrossThreadCalls = false;
        ScanProgressForm.MainForm = this;
        statusLabel.Text = StringTable.Get(1936318620) + AppInfo.GetTitle() + StringTable.Get(1936318606);
        LoadDrives();
    }

    private void btnMenuSearch_Click(object sender, EventArgs e)
    {
        StartSearch();
    }

    private void btnMenuSelectAll_Click(object sender, EventArgs e)
    {
        SetAllChecked(true);
    }

    private void btnMenuUnSelectAll_Click(object sender, EventArgs e)
    {
        SetAllChecked(false);
    }

    private void btnMenuDelete_Click(object sender, EventArgs e)
    {
        DeleteChecked();
    }

    /// <summary>
    /// Runs once per timer start: it stops the timer and drops the always-on-top state.
    /// </summary>
    private void TimerResetAlwaysOnTopProperty(object sender, EventArgs e)
    {
        topMostTimer.Enabled = false;
        TopMost = false;
    }

    private void menuQuit_Click(object sender, EventArgs e)
    {
        Close();
    }

    private void menuNewSearch_Click(object sender, EventArgs e)
    {
        StartSearch();
    }

    private void menuSelectAll_Click(object sender, EventArgs e)
    {
        SetAllChecked(true);
    }

    private void menuUnselectAll_Click(object sender, EventArgs e)
    {
        SetAllChecked(false);
    }

    private void menuDeleteSelected_Click(object sender, EventArgs e)
    {
        DeleteChecked();
    }

    /// <summary>
    /// The About, delete-options, filter and exclusions handlers each show their dialog modally and
    /// dispose it once the dialog closes.
    /// </summary>
    private void menuAbout_Click(object sender, EventArgs e)
    {
        AboutForm dialog = new AboutForm();
        dialog.ShowDialog(this);
        dialog.Dispose();
    }

    /// <summary>
    /// Searches one picked folder without losing the drive choice. The saved drives are cloned,
    /// replaced by the folder for the duration of the modal scan, and then assigned back. If the
    /// dialog is cancelled, nothing changes.
    /// </summary>
    private void lnkDirectory_Click(object sender, LinkLabelLinkClickedEventArgs e)
    {
        if (SearchFolder.ShowDialog(this) == DialogResult.OK)
        {
            // The clone is taken before Clear, so clearing the live collection does not empty the
            // copy that is restored afterwards.
            DuplicateFilesFinder.SelectedDrives savedDrives = FinderSettings.Instance.Drives.Clone();
            FinderSettings.Instance.Drives.Clear();
            FinderSettings.Instance.Drives.Add(new DriveSelection(SearchFolder.SelectedPath));
            deletedCount = 0L;
            statusLabel.Text = StringTable.Get(1936319310);
            resultsGrid.Rows.Clear();
            using (ScanProgressForm scan = new ScanProgressForm())
            {
                scan.ShowDialog(this);
            }
            FinderSettings.Instance.Drives = savedDrives;
            UpdateButtons();
        }
    }

    /// <summary>
    /// The Space key flips the check mark of the selected row; the grid is single-select, so
    /// SelectedRows[0] is the only candidate.
    /// </summary>
    private void dataGrid_KeyDown(object sender, KeyEventArgs e)
    {
        if (resultsGrid.SelectedRows.Count > 0 && e.KeyCode == Keys.Space)
        {
            bool isChecked = bool.Parse(resultsGrid.SelectedRows[0].Cells[0].Value.ToString());
            resultsGrid.SelectedRows[0].Cells[0].Value = !isChecked;
            UpdateButtons();
        }
    }

    /// <summary>
    /// A click on a row first selects it, so the later SelectedRows[0] is the clicked row. A left
    /// click in column 0 flips its check mark. A right click enables whichever of Check or Uncheck
    /// applies and attaches the context menu. A click outside any row detaches the menu, so none
    /// opens over empty space.
    /// </summary>
    private void datagrid_MouseDown(object sender, MouseEventArgs e)
    {
        DataGridView.HitTestInfo hit = resultsGrid.HitTest(e.X, e.Y);
        if (hit.RowIndex != -1)
        {
            DataGridViewRow row = resultsGrid.Rows[hit.RowIndex];
            row.Selected = true;
            DataGridViewCheckBoxCell cell = (DataGridViewCheckBoxCell)resultsGrid.SelectedRows[0].Cells[0];
            bool isChecked = bool.Parse(cell.Value.ToString());
            if (e.Button == MouseButtons.Left && hit.ColumnIndex == 0)
            {
                cell.Value = !isChecked;
                UpdateButtons();
            }
            if (e.Button == MouseButtons.Right)
            {
                if (isChecked)
                {
                    contextCheck.Enabled = false;
                    contextUncheck.Enabled = true;
                }
                else
                {
                    contextCheck.Enabled = true;
                    contextUncheck.Enabled = false;
                }
                resultsGrid.ContextMenuStrip = contextMenu;
            }
        }
        else
        {
            resultsGrid.ContextMenuStrip = null;
        }
    }

    /// <summary>
    /// Sends only the selected row's file through DeleteFiles, so it gets the same confirmations,
    /// cap and summary as a bulk delete.
    /// </summary>
    private void contextDelete_Click(object sender, EventArgs e)
    {
        DataGridViewRow row = resultsGrid.SelectedRows[0];
        FileEntry entry = (FileEntry)row.Tag;
        List<FileEntry> files = new List<FileEntry>();
        files.Add(entry);
        DeleteFiles(files);
        UpdateButtons();
    }

    /// <summary>
    /// Both context handlers set cell 0 to a fixed value rather than flipping it, then refresh the
    /// command states.
    /// </summary>
    private void contextCheck_Click(object sender, EventArgs e)
    {
        if (resultsGrid.SelectedRows.Count > 0)
        {
            DataGridViewRow row = resultsGrid.SelectedRows[0];
            row.Cells[0].Value = true;
            UpdateButtons();
        }
    }

    private void contextUncheck_Click(object sender, EventArgs e)
    {
        if (resultsGrid.SelectedRows.Count > 0)
        {
            DataGridViewRow row = resultsGrid.SelectedRows[0];
            row.Cells[0].Value = false;
            UpdateButtons();
        }
    }

    /// <summary>
    /// Starts the program named by one StringTable entry and passes another entry followed by the
    /// file's path. A start failure is shown in a message box.
    /// </summary>
    private void contextOpenFolder_Click(object sender, EventArgs e)
    {
        if (resultsGrid.SelectedRows.Count > 0)
        {
            DataGridViewRow row = resultsGrid.SelectedRows[0];
            FileEntry entry = (FileEntry)row.Tag;
            try
            {
                Process.Start(StringTable.Get(1936318490), StringTable.Get(1936318475) + entry.FullPath);
            }
            catch (Exception ex)
            {
                MessageBox.Show(this, ex.Message, StringTable.Get(1936318567), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
        }
    }

    /// <summary>
    /// Opens the selected file through FileOpener; any exception is shown in a message box instead
    /// of propagating.
    /// </summary>
    private void contextOpen_Click(object sender, EventArgs e)
    {
        if (resultsGrid.SelectedRows.Count > 0)
        {
            DataGridViewRow row = resultsGrid.SelectedRows[0];
            FileEntry entry = (FileEntry)row.Tag;
            try
            {
                FileOpener.Open(entry.FullPath);
            }
            catch (Exception ex)
            {
                MessageBox.Show(this, ex.Message, StringTable.Get(1936318549), MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
            }
        }
    }

    private void menuDeleteOptions_Click(object sender, EventArgs e)
    {
        DeleteOptionsForm dialog = new DeleteOptionsForm();
        dialog.ShowDialog(this);
        dialog.Dispose();
    }

    private void menuFilter_Click(object sender, EventArgs e)
    {
        FilterDialog dialog = new FilterDialog();
        dialog.ShowDialog(this);
        dialog.Dispose();
    }

    private void menuExclusions_Click(object sender, EventArgs e)
    {
        ExclusionsDialog dialog = new ExclusionsDialog();
        dialog.ShowDialog(this);
        dialog.Dispose();
    }

    /// <summary>
    /// After start-up, any check change replaces the saved drives with the checked items' text as
    /// shown, not lower-cased as StartSearch stores it.
    /// </summary>
    private void drivesListView_ItemChecked(object sender, ItemCheckedEventArgs e)
    {
        if (!loadingDrives)
        {
            FinderSettings.Instance.Drives.Clear();
            foreach (ListViewItem item in drivesListView.CheckedItems)
            {
                FinderSettings.Instance.Drives.Add(new DriveSelection(item.Text));
            }
        }
    }
}
