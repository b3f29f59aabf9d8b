/*
 * Dialog that stores the user's choice of what to do with removed duplicates as a DupDeleteType in
 * FileHelper.SettingInfo. LoadSettings checks the stored choice and fills the target folder.
 * CheckedChanged enables the folder box and browse button only while the move option is checked.
 * OnSave writes the radio state back, creating the target folder first for the move choice, then
 * saves the settings file and closes; Cancel closes without touching the settings.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.IO;

public sealed class DeleteOptionsForm : Form
{
	private System.ComponentModel.IContainer components;
	private System.Windows.Forms.Button btnBrow;
	private System.Windows.Forms.TextBox txtMoveFolder;
	private System.Windows.Forms.RadioButton recycleOption;
	private System.Windows.Forms.RadioButton moveOption;
	private System.Windows.Forms.RadioButton deleteOption;
	private System.Windows.Forms.Label label1;
	private System.Windows.Forms.Button btnOk;
	private System.Windows.Forms.Button btnCancel;
	private System.Windows.Forms.FolderBrowserDialog folderBrowserDialog1;
	public DeleteOptionsForm()
	{
		// Must run before LoadSettings, which sets the controls created here.
		InitializeComponent();
		LoadSettings();
	}
	private void InitializeComponent()
	{
        this.btnBrow = new System.Windows.Forms.Button();
        this.txtMoveFolder = new System.Windows.Forms.TextBox();
        this.recycleOption = new System.Windows.Forms.RadioButton();
        this.moveOption = new System.Windows.Forms.RadioButton();
        this.deleteOption = new System.Windows.Forms.RadioButton();
        this.label1 = new System.Windows.Forms.Label();
        this.btnOk = new System.Windows.Forms.Button();
        this.btnCancel = new System.Windows.Forms.Button();
        this.folderBrowserDialog1 = new System.Windows.Forms.FolderBrowserDialog();
        this.SuspendLayout();
        // 
        // btnBrow
        // 
        this.btnBrow.Location = new System.Drawing.Point(309, 105);
        this.btnBrow.Name = "btnBrow";
        this.btnBrow.Size = new System.Drawing.Size(75, 23);
        this.btnBrow.TabIndex = 15;
        this.btnBrow.Text = "...";
        this.btnBrow.UseVisualStyleBackColor = true;
        this.btnBrow.Click += new System.EventHandler(this.btnBrow_Click);
        // 
        // txtMoveFolder
        // 
        this.txtMoveFolder.Location = new System.Drawing.Point(12, 107);
        this.txtMoveFolder.Name = "txtMoveFolder";
        this.txtMoveFolder.ReadOnly = true;
        this.txtMoveFolder.Size = new System.Drawing.Size(291, 20);
        this.txtMoveFolder.TabIndex = 14;
        // 
        // recycleOption
        // 
        this.recycleOption.AutoSize = true;
        this.recycleOption.Location = new System.Drawing.Point(12, 61);
        this.recycleOption.Name = "recycleOption";
        this.recycleOption.Size = new System.Drawing.Size(145, 17);
        this.recycleOption.TabIndex = 13;
        this.recycleOption.Text = "Delete to Recycle Bin";
        this.recycleOption.UseVisualStyleBackColor = true;
        this.recycleOption.CheckedChanged += new System.EventHandler(this.CheckedChanged);
        // 
        // moveOption
        // 
        this.moveOption.AutoSize = true;
        this.moveOption.Location = new System.Drawing.Point(12, 84);
        this.moveOption.Name = "moveOption";
        this.moveOption.Size = new System.Drawing.Size(138, 17);
        this.moveOption.TabIndex = 12;
        this.moveOption.Text = "Move to specify path:";
        this.moveOption.UseVisualStyleBackColor = true;
        this.moveOption.CheckedChanged += new System.EventHandler(this.CheckedChanged);
        // 
        // deleteOption
        // 
        this.deleteOption.AutoSize = true;
        this.deleteOption.Checked = true;
        this.deleteOption.Location = new System.Drawing.Point(12, 38);
        this.deleteOption.Name = "deleteOption";
        this.deleteOption.Size = new System.Drawing.Size(235, 17);
        this.deleteOption.TabIndex = 11;
        this.deleteOption.TabStop = true;
        this.deleteOption.Text = "Delete to Recycle Bin(can\'t be restored)";
        this.deleteOption.UseVisualStyleBackColor = true;
        this.deleteOption.CheckedChanged += new System.EventHandler(this.CheckedChanged);
        // 
        // label1
        // 
        this.label1.AutoSize = true;
        this.label1.Location = new System.Drawing.Point(9, 9);
        this.label1.Name = "label1";
        this.label1.Size = new System.Drawing.Size(329, 13);
        this.label1.TabIndex = 16;
        this.label1.Text = "Please select one action you prefer to do after clearing repeat files?";
        // 
        // btnOk
        // 
        this.btnOk.Location = new System.Drawing.Point(229, 134);
        this.btnOk.Name = "btnOk";
        this.btnOk.Size = new System.Drawing.Size(75, 23);
        this.btnOk.TabIndex = 17;
        this.btnOk.Text = "OK";
        this.btnOk.UseVisualStyleBackColor = true;
        this.btnOk.Click += new System.EventHandler(this.OnSave);
        // 
        // btnCancel
        // 
        this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
        this.btnCancel.Location = new System.Drawing.Point(309, 134);
        this.btnCancel.Name = "btnCancel";
        this.btnCancel.Size = new System.Drawing.Size(76, 23);
        this.btnCancel.TabIndex = 18;
        this.btnCancel.Text = "Cancel";
        this.btnCancel.UseVisualStyleBackColor = true;
        this.btnCancel.Click += new System.EventHandler(this.OnCancel);
        // 
        // DeleteOptionsForm
        // 
        this.AcceptButton = this.btnOk;
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.CancelButton = this.btnCancel;
        this.ClientSize = new System.Drawing.Size(397, 169);
        this.Controls.Add(this.btnCancel);
        this.Controls.Add(this.btnOk);
        this.Controls.Add(this.label1);
        this.Controls.Add(this.btnBrow);
        this.Controls.Add(this.txtMoveFolder);
        this.Controls.Add(this.recycleOption);
        this.Controls.Add(this.moveOption);
        this.Controls.Add(this.deleteOption);
        this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
        this.MaximizeBox = false;
        this.MinimizeBox = false;
        this.Name = "AddShortcut";
        this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
        this.Text = "Additional Actions";
        this.Load += new System.EventHandler(this.OnCreateForm);
        this.ResumeLayout(false);
        this.PerformLayout();
	}

    public void LoadSettings()
    {

        this.Icon = Resources.GetAppIcon();

        // Each stored delete type checks its matching radio button. Any other value leaves the
        // designer default, which is deleteOption.
        switch (FileHelper.SettingInfo.DeleteType)
        {
            case DuplicateFilesFinder.DupDeleteType.RecycleBin:
                recycleOption.Checked = true;
                break;
            case DuplicateFilesFinder.DupDeleteType.Delete:
                deleteOption.Checked = true;
                break;
            case DuplicateFilesFinder.DupDeleteType.MoveToFolder:
                moveOption.Checked = true;
                // The folder path is loaded only for MoveToFolder; for the other types the box
                // stays empty here and gets the default below.
                txtMoveFolder.Text = FileHelper.SettingInfo.MoveFolder;
               moveOption.Enabled = true;
                           
                break;    
        }

        //添加选项的最初默认状态
        if (txtMoveFolder.Text.Length == 0)
        {
            // The box is read-only, so this default or the browse dialog is the only source of the
            // path; with StartupPath C:\App it becomes C:\App\FoundDataBack.
            txtMoveFolder.Text = Application.StartupPath + "\\FoundDataBack";               
        }
        // A choice that was already checked raised no change: the path box follows it here.
        CheckedChanged(this, EventArgs.Empty);
    }

    private void OnCreateForm(object sender, EventArgs e)
    {


    }
	// event : Save
	private void OnSave(object sender, EventArgs e)
	{
		// The buttons are mutually exclusive, so when neither of the first two is checked the move
		// option is the one checked.
		if(deleteOption.Checked)
		{
			FileHelper.SettingInfo.DeleteType=DuplicateFilesFinder.DupDeleteType.Delete;	//保留删除默认选择
		}
        else if (recycleOption.Checked)	// RECYCLE
		{
			FileHelper.SettingInfo.DeleteType=DuplicateFilesFinder.DupDeleteType.RecycleBin;	//保留删除默认选择
		}
		else // OTHER  DIRECTORY
		{
			try
			{			
				// The setting changes only after the folder exists; if the check or
				// CreateDirectory throws, the stored choice stays as it was and the dialog stays
				// open.
				if(!System.IO.Directory.Exists(txtMoveFolder.Text))
					System.IO.Directory.CreateDirectory(txtMoveFolder.Text);
				FileHelper.SettingInfo.DeleteType=DuplicateFilesFinder.DupDeleteType.MoveToFolder;	//保留删除默认选择
				FileHelper.SettingInfo.MoveFolder = txtMoveFolder.Text;
			}
			catch
			{
				MessageBox.Show(this,"指定路径无法创建,请先创建相应文件夹才能继续！","Duplicate Files Finder",MessageBoxButtons.OK,MessageBoxIcon.Stop);
				txtMoveFolder.Focus();
				Cursor = Cursors.Default;
				return;
			}
		}		

		try
		{
			// A failure writing the file is ignored and the in-memory settings keep the new
			// choice; Program.Main saves them again at exit.
			FileHelper.SaveSettingFile();
		}
		catch{}

		Close();
	}		
	private void OnCancel(object sender, EventArgs e)
	{
		Close();
	}
	private void btnBrow_Click(object sender, System.EventArgs e)
	{
		if(folderBrowserDialog1.ShowDialog()==DialogResult.OK)
			txtMoveFolder.Text=folderBrowserDialog1.SelectedPath;
	}

	/// <summary>
	/// Reads the radio state rather than the sender, so the result is the same whichever of the
	/// three buttons raised the event.
	/// </summary>
	private void CheckedChanged(object sender, System.EventArgs e)
	{
		if(moveOption.Checked)
		{
			txtMoveFolder.Enabled=true;
			btnBrow.Enabled=true;
		}
		else
		{
			txtMoveFolder.Enabled=false;
			btnBrow.Enabled=false;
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
}
