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

    Private SerialNumberHead As System.Windows.Forms.Label
    Private CreditLinkContent As System.Windows.Forms.Label
    Private CreditLinkHead As System.Windows.Forms.Label
    Private SerialNumberContainer As System.Windows.Forms.GroupBox
    Private SerialNumberResult As System.Windows.Forms.Label
    Private SerialNumber As System.Windows.Forms.GroupBox
    Private CreditLink As System.Windows.Forms.LinkLabel
    Private SerialNumberLink As System.Windows.Forms.LinkLabel
    Private CreditContent As System.Windows.Forms.Label
    Private CreditHead As System.Windows.Forms.Label
    Private AppSerialOkay As System.Windows.Forms.Button
    Private SerialNumberValue As System.Windows.Forms.RichTextBox
    Private SerialNumberPicture As System.Windows.Forms.PictureBox

    Private Sub InitializeComponent()
        Me.SerialNumberHead = New System.Windows.Forms.Label()
        Me.CreditLinkContent = New System.Windows.Forms.Label()
        Me.CreditLinkHead = New System.Windows.Forms.Label()
        Me.SerialNumberContainer = New System.Windows.Forms.GroupBox()
        Me.SerialNumberValue = New System.Windows.Forms.RichTextBox()
        Me.SerialNumberResult = New System.Windows.Forms.Label()
        Me.SerialNumber = New System.Windows.Forms.GroupBox()
        Me.CreditLink = New System.Windows.Forms.LinkLabel()
        Me.SerialNumberLink = New System.Windows.Forms.LinkLabel()
        Me.CreditContent = New System.Windows.Forms.Label()
        Me.CreditHead = New System.Windows.Forms.Label()
        Me.AppSerialOkay = New System.Windows.Forms.Button()
        Me.SerialNumberPicture = New System.Windows.Forms.PictureBox()
        Me.SerialNumberContainer.SuspendLayout()
        Me.SerialNumber.SuspendLayout()
        CType(Me.SerialNumberPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SerialNumberHead
        '
        Me.SerialNumberHead.AutoSize = True
        Me.SerialNumberHead.Location = New System.Drawing.Point(120, 16)
        Me.SerialNumberHead.Name = "SerialNumberHead"
        Me.SerialNumberHead.Size = New System.Drawing.Size(88, 13)
        Me.SerialNumberHead.TabIndex = 6
        Me.SerialNumberHead.Text = ""
        '
        'CreditLinkContent
        '
        Me.CreditLinkContent.AutoSize = True
        Me.CreditLinkContent.Location = New System.Drawing.Point(100, 52)
        Me.CreditLinkContent.Name = "CreditLinkContent"
        Me.CreditLinkContent.Size = New System.Drawing.Size(182, 13)
        Me.CreditLinkContent.TabIndex = 7
        Me.CreditLinkContent.Text = ""
        '
        'CreditLinkHead
        '
        Me.CreditLinkHead.AutoSize = True
        Me.CreditLinkHead.Location = New System.Drawing.Point(161, 34)
        Me.CreditLinkHead.Name = "CreditLinkHead"
        Me.CreditLinkHead.Size = New System.Drawing.Size(60, 13)
        Me.CreditLinkHead.TabIndex = 8
        Me.CreditLinkHead.Text = ""
        '
        'SerialNumberContainer
        '
        Me.SerialNumberContainer.Controls.Add(Me.SerialNumberValue)
        Me.SerialNumberContainer.Controls.Add(Me.SerialNumberResult)
        Me.SerialNumberContainer.Location = New System.Drawing.Point(42, 68)
        Me.SerialNumberContainer.Name = "SerialNumberContainer"
        Me.SerialNumberContainer.Size = New System.Drawing.Size(304, 62)
        Me.SerialNumberContainer.TabIndex = 9
        Me.SerialNumberContainer.TabStop = False
        '
        'SerialNumberValue
        '
        Me.SerialNumberValue.BackColor = System.Drawing.SystemColors.Control
        Me.SerialNumberValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SerialNumberValue.Location = New System.Drawing.Point(6, 32)
        Me.SerialNumberValue.Name = "SerialNumberValue"
        Me.SerialNumberValue.ReadOnly = True
        Me.SerialNumberValue.Size = New System.Drawing.Size(292, 24)
        Me.SerialNumberValue.TabIndex = 11
        Me.SerialNumberValue.Text = ""
        '
        'SerialNumberResult
        '
        Me.SerialNumberResult.AutoSize = True
        Me.SerialNumberResult.Location = New System.Drawing.Point(62, 16)
        Me.SerialNumberResult.Name = "SerialNumberResult"
        Me.SerialNumberResult.Size = New System.Drawing.Size(178, 13)
        Me.SerialNumberResult.TabIndex = 10
        Me.SerialNumberResult.Text = ""
        '
        'SerialNumber
        '
        Me.SerialNumber.Controls.Add(Me.CreditLink)
        Me.SerialNumber.Controls.Add(Me.SerialNumberLink)
        Me.SerialNumber.Controls.Add(Me.CreditContent)
        Me.SerialNumber.Controls.Add(Me.CreditHead)
        Me.SerialNumber.Location = New System.Drawing.Point(42, 139)
        Me.SerialNumber.Name = "SerialNumber"
        Me.SerialNumber.Size = New System.Drawing.Size(304, 65)
        Me.SerialNumber.TabIndex = 11
        Me.SerialNumber.TabStop = False
        Me.SerialNumber.Text = ""
        '
        'CreditLink
        '
        Me.CreditLink.AutoSize = True
        Me.CreditLink.Location = New System.Drawing.Point(114, 38)
        Me.CreditLink.Name = "CreditLink"
        Me.CreditLink.Size = New System.Drawing.Size(107, 13)
        Me.CreditLink.TabIndex = 6
        Me.CreditLink.TabStop = True
        Me.CreditLink.Text = ""
        AddHandler Me.CreditLink.LinkClicked, AddressOf Me.CreditLink_LinkClicked
        '
        'SerialNumberLink
        '
        Me.SerialNumberLink.AutoSize = True
        Me.SerialNumberLink.Location = New System.Drawing.Point(114, 19)
        Me.SerialNumberLink.Name = "SerialNumberLink"
        Me.SerialNumberLink.Size = New System.Drawing.Size(119, 13)
        Me.SerialNumberLink.TabIndex = 5
        Me.SerialNumberLink.TabStop = True
        Me.SerialNumberLink.Text = ""
        AddHandler Me.SerialNumberLink.LinkClicked, AddressOf Me.SerialNumberLink_LinkClicked
        '
        'CreditContent
        '
        Me.CreditContent.AutoSize = True
        Me.CreditContent.Location = New System.Drawing.Point(24, 38)
        Me.CreditContent.Name = "Label1"
        Me.CreditContent.Size = New System.Drawing.Size(78, 13)
        Me.CreditContent.TabIndex = 4
        Me.CreditContent.Text = ""
        Me.CreditContent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CreditHead
        '
        Me.CreditHead.AutoSize = True
        Me.CreditHead.Location = New System.Drawing.Point(24, 19)
        Me.CreditHead.Name = "CreditHead"
        Me.CreditHead.Size = New System.Drawing.Size(65, 13)
        Me.CreditHead.TabIndex = 3
        Me.CreditHead.Text = ""
        Me.CreditHead.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AppSerialOkay
        '
        Me.AppSerialOkay.Location = New System.Drawing.Point(322, 11)
        Me.AppSerialOkay.Name = "AppSerialOkay"
        Me.AppSerialOkay.Size = New System.Drawing.Size(58, 23)
        Me.AppSerialOkay.TabIndex = 12
        Me.AppSerialOkay.Text = ""
        Me.AppSerialOkay.UseVisualStyleBackColor = True
        AddHandler Me.AppSerialOkay.Click, AddressOf Me.AppSerialOkay_Click
        '
        'SerialNumberPicture
        '
        Me.SerialNumberPicture.Location = New System.Drawing.Point(11, 6)
        Me.SerialNumberPicture.Name = "SerialNumberPicture"
        Me.SerialNumberPicture.Size = New System.Drawing.Size(44, 37)
        Me.SerialNumberPicture.TabIndex = 13
        Me.SerialNumberPicture.TabStop = False
        '
        'AboutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(391, 221)
        Me.Controls.Add(Me.SerialNumberPicture)
        Me.Controls.Add(Me.AppSerialOkay)
        Me.Controls.Add(Me.SerialNumber)
        Me.Controls.Add(Me.SerialNumberContainer)
        Me.Controls.Add(Me.CreditLinkHead)
        Me.Controls.Add(Me.CreditLinkContent)
        Me.Controls.Add(Me.SerialNumberHead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AboutForm"
        AddHandler Me.Load, AddressOf Me.AboutForm_Load
        Me.SerialNumberContainer.ResumeLayout(False)
        Me.SerialNumberContainer.PerformLayout()
        Me.SerialNumber.ResumeLayout(False)
        Me.SerialNumber.PerformLayout()
        CType(Me.SerialNumberPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
