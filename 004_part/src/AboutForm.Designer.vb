Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.grpxml = New System.Windows.Forms.GroupBox
        Me.rvert_xml = New System.Windows.Forms.RichTextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpreg = New System.Windows.Forms.GroupBox
        Me.HomepageLink = New System.Windows.Forms.LinkLabel
        Me.AuthorLink = New System.Windows.Forms.LinkLabel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.image_rVertion = New System.Windows.Forms.PictureBox
        Me.grpxml.SuspendLayout()
        Me.grpreg.SuspendLayout()
        CType(Me.image_rVertion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(121, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = ResourceStrings.LookupString(892938410)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(100, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(182, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = ResourceStrings.LookupString(892939090)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(162, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = ResourceStrings.LookupString(892939034)
        '
        'grpxml
        '
        Me.grpxml.Controls.Add(Me.rvert_xml)
        Me.grpxml.Controls.Add(Me.Label1)
        Me.grpxml.Location = New System.Drawing.Point(42, 68)
        Me.grpxml.Name = "grpxml"
        Me.grpxml.Size = New System.Drawing.Size(304, 62)
        Me.grpxml.TabIndex = 9
        Me.grpxml.TabStop = False
        '
        'rvert_xml
        '
        Me.rvert_xml.BackColor = System.Drawing.SystemColors.Control
        Me.rvert_xml.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rvert_xml.Location = New System.Drawing.Point(6, 32)
        Me.rvert_xml.Name = "rvert_xml"
        Me.rvert_xml.ReadOnly = True
        Me.rvert_xml.Size = New System.Drawing.Size(292, 24)
        Me.rvert_xml.TabIndex = 11
        Me.rvert_xml.Text = "No  XML Files"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(62, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(178, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "교재 및 콜백이 있는 파일들 (XML)"
        '
        'grpreg
        '
        Me.grpreg.Controls.Add(Me.HomepageLink)
        Me.grpreg.Controls.Add(Me.AuthorLink)
        Me.grpreg.Controls.Add(Me.Label6)
        Me.grpreg.Controls.Add(Me.Label3)
        Me.grpreg.Location = New System.Drawing.Point(42, 139)
        Me.grpreg.Name = "grpreg"
        Me.grpreg.Size = New System.Drawing.Size(304, 65)
        Me.grpreg.TabIndex = 11
        Me.grpreg.TabStop = False
        Me.grpreg.Text = "테마 및 기타"
        '
        'HomepageLink
        '
        Me.HomepageLink.AutoSize = True
        Me.HomepageLink.Location = New System.Drawing.Point(114, 38)
        Me.HomepageLink.Name = "TextBox2"
        Me.HomepageLink.Size = New System.Drawing.Size(107, 13)
        Me.HomepageLink.TabIndex = 6
        Me.HomepageLink.TabStop = True
        Me.HomepageLink.Text = "http://www.product-home.example"
        AddHandler Me.HomepageLink.LinkClicked, AddressOf Me.HomepageLink_LinkClicked
        '
        'AuthorLink
        '
        Me.AuthorLink.AutoSize = True
        Me.AuthorLink.Location = New System.Drawing.Point(114, 19)
        Me.AuthorLink.Name = "TextBox1"
        Me.AuthorLink.Size = New System.Drawing.Size(119, 13)
        Me.AuthorLink.TabIndex = 5
        Me.AuthorLink.TabStop = True
        Me.AuthorLink.Text = ResourceStrings.LookupString(892938830)
        AddHandler Me.AuthorLink.LinkClicked, AddressOf Me.AuthorLink_LinkClicked
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = ResourceStrings.LookupString(892938866)
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = ResourceStrings.LookupString(892938769)
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(322, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(58, 23)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "&Close"
        Me.btnClose.UseVisualStyleBackColor = True
        AddHandler Me.btnClose.Click, AddressOf Me.btnClose_Click
        '
        'image_rVertion
        '
        Me.image_rVertion.Location = New System.Drawing.Point(11, 6)
        Me.image_rVertion.Name = "image_rVertion"
        Me.image_rVertion.Size = New System.Drawing.Size(44, 37)
        Me.image_rVertion.TabIndex = 13
        Me.image_rVertion.TabStop = False
        '
        'rVertion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(391, 221)
        Me.Controls.Add(Me.image_rVertion)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grpreg)
        Me.Controls.Add(Me.grpxml)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "rVertion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "rVertion"
        AddHandler Me.Load, AddressOf Me.AboutForm_Load
        Me.grpxml.ResumeLayout(False)
        Me.grpxml.PerformLayout()
        Me.grpreg.ResumeLayout(False)
        Me.grpreg.PerformLayout()
        CType(Me.image_rVertion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private Label2 As System.Windows.Forms.Label
    Private Label4 As System.Windows.Forms.Label
    Private Label5 As System.Windows.Forms.Label
    Private grpxml As System.Windows.Forms.GroupBox
    Private Label1 As System.Windows.Forms.Label
    Private grpreg As System.Windows.Forms.GroupBox
    Private HomepageLink As System.Windows.Forms.LinkLabel
    Private AuthorLink As System.Windows.Forms.LinkLabel
    Private Label6 As System.Windows.Forms.Label
    Private Label3 As System.Windows.Forms.Label
    Private btnClose As System.Windows.Forms.Button
    Private rvert_xml As System.Windows.Forms.RichTextBox
    Private image_rVertion As System.Windows.Forms.PictureBox
End Class
