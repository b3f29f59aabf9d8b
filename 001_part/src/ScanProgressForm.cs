/*
 * Progress dialog that runs the duplicate search on a background thread and fills the main
 * window's grid. Load enables timer1, and its first tick starts RunScan. RunScan walks each drive
 * in FileHelper.SettingInfo.Drives recursively, hashing accepted files into procFiles. It then
 * sorts them so equal hashes are adjacent and adds each group of matches to MainForm.resultsGrid.
 * The worker changes controls through Invoke, while bufferCount and findDupFiles hold the counts
 * shown. Pause suspends and resumes the thread; Cancel aborts it and reports what was found so
 * far.
 */
using System.Windows.Forms;
using System;
using System.Security.Cryptography;
using System.IO;
using System.Threading;
using System.Drawing;
using System.Management;
using System.ComponentModel;

public sealed class ScanProgressForm : Form
{
	/// <summary>
	/// Static and set by the caller; SetMainStatus and AddItem dereference it, so it must be
	/// assigned before a scan runs.
	/// </summary>
	public static DuplicateFilesForm MainForm;

    private IContainer components;
	private System.Windows.Forms.Button btnPause;
	private System.Windows.Forms.Button btnCancel;
	private System.Windows.Forms.Timer timer1;
	private System.Windows.Forms.Label label2;
	private System.Windows.Forms.ProgressBar progressBar1;
	private System.Windows.Forms.PictureBox pictureBox1;
	private System.Windows.Forms.Label lbinfo;

	/// <summary>
	/// Filled during the folder walk, then sorted and read by index in FindFileDup.
	/// </summary>
	private ProcessFiles procFiles = new ProcessFiles();
	public ScanProgressForm()
	{
       InitializeComponent();			
       OnCreateForm();
	}

	/// <summary>
	/// Null until the first timer tick; SetPaused and ExitSearch call it inside try blocks, so an
	/// early click does nothing.
	/// </summary>
	private Thread searchThread = null;
	/// <summary>
	/// Files hashed so far; shown only while folders are being walked.
	/// </summary>
	private long bufferCount = 0;
	/// <summary>
	/// Rows added to the grid, counting the first file of each group as well as its matches.
	/// </summary>
	private long findDupFiles = 0 ;

    private void OnCreateForm()
    {
        this.Text = "Searching repeat files";
        Icon = Resources.GetAppIcon();
        progressBar1.Visible = true;
        pictureBox1.Image = Resources.GetLoadingImage();
        label2.Text = "Searching....";

        InitCountInfo();
    }
	/// <summary>
	/// Runs on the worker thread. It first collects and hashes every file, then sorts and groups
	/// them, then closes the dialog. Controls are changed through Invoke, on the window's own
	/// thread: under Mono a control changed by the worker while it paints corrupts memory.
	/// </summary>
	private void RunScan()
	{
		this.GetPathFilesCache();

		this.Invoke((MethodInvoker)delegate { label2.Text = string.Empty; });
		this.InitCountInfo();

		this.FindFileDup();

		this.Invoke((MethodInvoker)Close);
	}

	private void GetPathFilesCache()
	{
		// The drive path is passed as both arguments, so topFolder stays the drive root in the
		// status text throughout the recursion.
		foreach (DriveSelection searchItem in FileHelper.SettingInfo.Drives)
		{
			this.ScanFolder(searchItem.Path, searchItem.Path);
		}
	}

	public void ScanFolder(string s, string topFolder)
	{
		// An ignored path skips both its own files and every folder below it; the match is
		// whatever IgnorePathsCol.Contains decides for the exact string.
		if (!IgonrePath(s))
		{
			FindDupFiles_nothread(s, topFolder);
			FindDupFilesInSubFolder(s, topFolder);
		}
	}

	/// <summary>
	/// Process One Path
	/// </summary>
	/// <param name="s"></param>
	/// <param name="topFolder"></param>
	private void FindDupFiles_nothread(string s, string topFolder)
	{
		try
		{                    
			// Only this folder's files; if listing fails the folder's files are skipped, but
			// FindDupFilesInSubFolder still runs because it has its own try.
			string[] Files = System.IO.Directory.GetFiles(s, "*.*");
	  		bool bInclude;
			foreach (string FileName in Files )
			{
				try
				{
					bInclude = true;
					if (FileHelper.SettingInfo.FilterMode == DuplicateFilesFinder.ScanMode.ScanOnlyUserDefindFiles)
					{
						// For example "Photo.JPG" gives "*.jpg", and a file with no extension
						// gives "*", which passes only if the filter list holds it.
						string fileExt = "*" + System.IO.Path.GetExtension(FileName).ToLower();
						bInclude = FileHelper.SettingInfo.MyFilesFilterCol.Contains(fileExt);
					}
                
					if (bInclude)
					{
						try
						{
                            FileEntry item = new FileEntry();				
							
							item.FileName = System.IO.Path.GetFileName(FileName);
					
							item.FullPath = FileName;
							item.SizeText = FileUtils.GetFileSizeText(FileName);
							item.LastWriteText = System.IO.File.GetLastWriteTime(FileName).ToString();

                            // The entry is added even when hashing failed and Hash is empty; such
                            // entries are never matched later.
                            item.Hash = FileUtils.ComputeFileHash(FileName);

							procFiles.AddDupFileItem(item);
																

							this.bufferCount++;
							this.Invoke((MethodInvoker)delegate { lbinfo.Text = "Scaning: "+topFolder +" lookfor"+this.bufferCount+" Repeat files."; });

							System.Windows.Forms.Application.DoEvents();
							System.Windows.Forms.Application.DoEvents();
						}
						catch{}
					}
				}
				catch{}

				System.Windows.Forms.Application.DoEvents();
			}
		}
		catch{}
	}

	private void FindDupFilesInSubFolder( string s , string topFolder )
	{
		try
		{
			// SubFolder
			string[] Folders=System.IO.Directory.GetDirectories(s);
			foreach(string sFolder in Folders)
			{
				try
				{
					if (!IgonrePath(sFolder))
					{
						try
						{
							FindDupFiles_nothread(sFolder,topFolder);
							// Recursion depth equals the folder nesting depth; an exception in one
							// subfolder skips only that branch.
							FindDupFilesInSubFolder(sFolder,topFolder);
						}catch
						{
						}							
					}
				}
				catch
				{
				}

				Application.DoEvents();
				Application.DoEvents();
			}
		}
		catch
		{
		}
	}

	private bool IgonrePath(string s)
	{
		return FileHelper.SettingInfo.IgnorePathsCol.Contains(s);
	}

	private void FindFileDup()
	{			
		// Uses FileEntry.CompareTo, so entries with the same Hash end up in one contiguous run.
		this.procFiles.SortDupFileItems();

		Color cDupCol = this.GetDupColor();

		int itemcount = this.procFiles.GetDupFileItemCount();
		this.Invoke((MethodInvoker)delegate { this.progressBar1.Maximum = itemcount; this.progressBar1.Visible = true; });

		// Index of the first entry of the current run. Sorted hashes A,A,B,C,C,C: i=1 adds entries
		// 0 and 1; i=2 and i=3 move preIndex to 2 and then 3; i=4 and i=5 add 3, 4 and 5, leaving
		// findDupFiles at 5. With fewer than two entries the loop does not run.
		int preIndex =0;

		int i =0;
		bool bIsDupInfoAlreadyAdd = false; 
		for(i=preIndex+1;i<itemcount;i++)
		{
			try
			{
				// The delegate captures i, but Invoke waits for the UI thread, so the current
				// value is shown.
				this.Invoke((MethodInvoker)delegate { this.progressBar1.Value = i; });
				Application.DoEvents();

				// FIRST 
				FileEntry dupItem_prev = this.procFiles.GetDupFileItem(preIndex);

				// SECOND 
				FileEntry dupItem_next = this.procFiles.GetDupFileItem(i);

				if(dupItem_prev.Hash == dupItem_next.Hash && dupItem_prev.Hash != string.Empty)
				{
					if(!bIsDupInfoAlreadyAdd)
					{
						// COLOR
						cDupCol = this.GetDupColor();
						dupItem_prev.RowColor = cDupCol;
						AddRowDelegate d = new AddRowDelegate(this.AddItem);
						// The group's first file gets an unchecked box; each later match arrives
						// with true and is checked.
						this.Invoke(d,new object[]{dupItem_prev,false});
						findDupFiles++;
						this.InitCountInfo();                
						
						bIsDupInfoAlreadyAdd = true; // ADD FIRST REPEAT FILE INFO 	
					}

					dupItem_next.RowColor = cDupCol;
					AddRowDelegate d_next =new AddRowDelegate(this.AddItem);
					this.Invoke(d_next,new object[]{dupItem_next,true});

					findDupFiles++;
					this.InitCountInfo();		
				}
				else
				{
					// SET END CURRENT PROCESS INDEX
					bIsDupInfoAlreadyAdd = false ;
					preIndex = i;
				}				

				Application.DoEvents();
			}
			catch
			{
			}
		}

		this.GetInfo();					
	}

	private delegate void AddRowDelegate(FileEntry cell, bool bNewLine);

	/// <summary>
	/// Exceptions, such as resuming a thread that is not suspended or a null thread before the scan
	/// starts, are ignored.
	/// </summary>
	public void SetPaused(bool bPause)
	{
		try
		{
		   	if (bPause)
			{
				searchThread.Suspend();
			}
			else
			{
				searchThread.Resume();
			}
		}
		catch{}
	}

	private void GetInfo()
	{
		// Re-enters itself on the UI thread when called from the worker, since it touches controls
		// and shows a message box.
		if (InvokeRequired) { this.Invoke((MethodInvoker)GetInfo); return; }
		string strInfo=string.Empty;
		if(findDupFiles == 0)
		{
			strInfo = "没有找到任何重复文件."; 
		}
		else
		{
			strInfo = findDupFiles + " 个重复文件被找到. ";
		}
		try
		{
			SetMainStatus(strInfo);
		}
		catch{}

		MessageBox.Show(this,strInfo,"搜索完成", MessageBoxButtons.OK , MessageBoxIcon.Information);
	}

	#region color
	/// <summary>
	/// Static, so the colour sequence carries on across scans and dialog instances.
	/// </summary>
	static int colorNo = 0;


	private Color GetDupColor()
	{
		Color [] myColors = new Color[]{Color.LightSkyBlue,Color.LightSeaGreen};
		if(colorNo >= myColors.Length)
			colorNo =0;
		// The index wraps to 0 after 1, giving LightSkyBlue, LightSeaGreen, LightSkyBlue and so
		// on.
		return myColors[colorNo ++];
	}
	#endregion
	private void InitCountInfo()
	{			
		if (InvokeRequired) { this.Invoke((MethodInvoker)InitCountInfo); return; }
		lbinfo.Text = findDupFiles + "";
	}

	// SetMainStatus
	private void SetMainStatus(string s)
	{			
			MainForm.statusLabel.Text = s;
	}
	// AddItem
	private void AddItem(FileEntry cell ,bool bNewLine)
	{
		try
		{
			// Runs on the UI thread through Invoke. Tag keeps the FileEntry so a grid row leads
			// back to its file. Cells fill the grid's columns by position in this order: check,
			// name, path, size, last write, hash.
			DataGridViewRow dgr = new DataGridViewRow();
							
			dgr.Tag = cell;

			// check
			DataGridViewCheckBoxCell dgc = new DataGridViewCheckBoxCell();
			dgc.Value = bNewLine;
			dgr.Cells.Add(dgc);

			// file name
			DataGridViewTextBoxCell dgc2 = new DataGridViewTextBoxCell();
			dgc2.Value = cell.FileName;
			dgr.Cells.Add(dgc2);

			// path
			DataGridViewTextBoxCell dgc3 = new DataGridViewTextBoxCell();
			dgc3.Value = cell.FullPath;
			dgr.Cells.Add(dgc3);

			// file size
			DataGridViewTextBoxCell dgc7 = new DataGridViewTextBoxCell();
			dgc7.Value = cell.SizeText;
			dgr.Cells.Add(dgc7);

			// last write
			DataGridViewTextBoxCell dgc4 = new DataGridViewTextBoxCell();				
			dgc4.Value =cell.LastWriteText ;
			dgr.Cells.Add(dgc4);		

			// flag
			DataGridViewTextBoxCell dgc6 = new DataGridViewTextBoxCell();
			dgc6.Value = cell.Hash;
			dgr.Cells.Add(dgc6);		

			foreach( DataGridViewCell dgccc in dgr.Cells)
			{
				dgccc.Style.BackColor = cell.RowColor;
			}

            MainForm.resultsGrid.Rows.Add(dgr);

            // Counts every row in the grid, including rows already there before this scan.
            SetMainStatus("(Searching...) Found " + MainForm.resultsGrid.Rows.Count);
		}
		catch{}

		System.Windows.Forms.Application.DoEvents();
		System.Windows.Forms.Application.DoEvents();
	}	

	private void OnFormLoad(object sender,EventArgs e)
    {

		// The worker starts on the timer's first tick rather than in Load itself.
		this.timer1.Enabled = true;
       
	}

	private void InitializeComponent()
	{
        this.components = new System.ComponentModel.Container();
        this.btnPause = new System.Windows.Forms.Button();
        this.btnCancel = new System.Windows.Forms.Button();
        this.timer1 = new System.Windows.Forms.Timer(this.components);
        this.label2 = new System.Windows.Forms.Label();
        this.progressBar1 = new System.Windows.Forms.ProgressBar();
        this.pictureBox1 = new System.Windows.Forms.PictureBox();
        this.lbinfo = new System.Windows.Forms.Label();
        ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
        this.SuspendLayout();
        // 
        // btnPause
        // 
        this.btnPause.Location = new System.Drawing.Point(128, 83);
        this.btnPause.Name = "btnPause";
        this.btnPause.Size = new System.Drawing.Size(75, 23);
        this.btnPause.TabIndex = 0;
        this.btnPause.Text = "Pause";
        this.btnPause.UseVisualStyleBackColor = true;
        this.btnPause.Click += new System.EventHandler(this.OnPause);
        // 
        // btnCancel
        // 
        this.btnCancel.Location = new System.Drawing.Point(209, 83);
        this.btnCancel.Name = "btnCancel";
        this.btnCancel.Size = new System.Drawing.Size(75, 23);
        this.btnCancel.TabIndex = 1;
        this.btnCancel.Text = "Cancel";
        this.btnCancel.UseVisualStyleBackColor = true;
        this.btnCancel.Click += new System.EventHandler(this.ExitSearch);
        // 
        // timer1
        // 
        this.timer1.Tick += new System.EventHandler(this.StartSearchProc);
        // 
        // label2
        // 
        this.label2.AutoSize = true;
        this.label2.Location = new System.Drawing.Point(15, 18);
        this.label2.Name = "label2";
        this.label2.Size = new System.Drawing.Size(39, 13);
        this.label2.TabIndex = 2;
        this.label2.Text = "正在搜索";
        // 
        // progressBar1
        // 
        this.progressBar1.Location = new System.Drawing.Point(18, 62);
        this.progressBar1.Name = "progressBar1";
        this.progressBar1.Size = new System.Drawing.Size(386, 12);
        this.progressBar1.TabIndex = 3;
        // 
        // pictureBox1
        // 
        this.pictureBox1.Location = new System.Drawing.Point(192, 22);
        this.pictureBox1.Name = "pictureBox1";
        this.pictureBox1.Size = new System.Drawing.Size(57, 13);
        this.pictureBox1.TabIndex = 4;
        this.pictureBox1.TabStop = false;
        // 
        // lbinfo
        // 
        this.lbinfo.AutoSize = true;
        this.lbinfo.Location = new System.Drawing.Point(15, 39);
        this.lbinfo.Name = "lbinfo";
        this.lbinfo.Size = new System.Drawing.Size(32, 13);
        this.lbinfo.TabIndex = 5;
        this.lbinfo.Text = "                ";
        // 
        // ScanProgressForm
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(416, 120);
        this.ControlBox = false;
        this.Controls.Add(this.lbinfo);
        this.Controls.Add(this.pictureBox1);
        this.Controls.Add(this.progressBar1);
        this.Controls.Add(this.label2);
        this.Controls.Add(this.btnCancel);
        this.Controls.Add(this.btnPause);
        this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
        this.MaximizeBox = false;
        this.MinimizeBox = false;
        this.Name = "FindDupFileProc";
        this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
        this.Text = "正在搜索 ...";
        this.Load += new System.EventHandler(this.OnFormLoad);
        ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
        this.ResumeLayout(false);
        this.PerformLayout();

	}

	// OnPause: Pause / Continue
	private void OnPause(object sender, EventArgs e)
	{
		// The pause state lives in the button text, compared against MyInfo.GetPauseInfo().
		if(btnPause.Text==MyInfo.GetPauseInfo())
		{
			pictureBox1.Visible = false;
			btnPause.Text=MyInfo.GetContinueInfo();
			SetPaused(true);
		}
		else
		{
			pictureBox1.Visible = true;
			btnPause.Text=MyInfo.GetPauseInfo();
			SetPaused(false);
		}
	}

	// Dispose
	protected override void Dispose(bool disposing)
	{
		if(disposing && components != null)
		{
			components.Dispose();
		}
		base.Dispose(disposing);
	}

	// Start Search 
	private void StartSearchProc(object sender,EventArgs e)
	{
		// Disposing the timer stops further ticks, so only one search thread is started.
		timer1.Dispose();
        searchThread = new Thread(new ThreadStart(RunScan));
		// A background thread does not keep the process running once the foreground threads end.
		searchThread.IsBackground = true;
		searchThread.Start();
	}
	private void  ExitSearch(object sender, EventArgs e)
	{			
		this.Cursor = Cursors.WaitCursor;
		try
		{
			System.Windows.Forms.Application.DoEvents();
			try
			{
				// Waits at most 3 seconds for the worker to end, then reports the count found so
				// far. A paused worker is resumed first, since a suspended thread cannot be aborted.
				SetPaused(false);
				searchThread.Abort();                   
				searchThread.Join(3000);
			}
			catch{}

			this.GetInfo();
		}
		finally
		{
			this.Cursor = Cursors.Default;
		}

		Close();		
	}

}
