Partial Class CheckListForm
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

    Private Label1 As System.Windows.Forms.Label
    Private AppBarcodeRegister As System.Windows.Forms.Button
    Private AppBarcodeOk As System.Windows.Forms.Button
    Private AppBarcodeName As System.Windows.Forms.ColumnHeader
    Private AppBarcodeSize As System.Windows.Forms.ColumnHeader
    Private AppBarcodeValue As System.Windows.Forms.ColumnHeader
    Private AppBarcodePath As System.Windows.Forms.ColumnHeader
    Private AppBarcodeCrc As System.Windows.Forms.ColumnHeader
    Private AppBarcodeBLabe As System.Windows.Forms.ColumnHeader
    Private ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Private ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Private ListSmallImages As System.Windows.Forms.ImageList
    Public FirstList As System.Windows.Forms.ListView
    Public SecondList As System.Windows.Forms.ListView

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.AppBarcodeRegister = New System.Windows.Forms.Button()
        Me.AppBarcodeOk = New System.Windows.Forms.Button()
        Me.FirstList = New System.Windows.Forms.ListView()
        Me.AppBarcodeName = New System.Windows.Forms.ColumnHeader()
        Me.AppBarcodeSize = New System.Windows.Forms.ColumnHeader()
        Me.AppBarcodeValue = New System.Windows.Forms.ColumnHeader()
        Me.AppBarcodePath = New System.Windows.Forms.ColumnHeader()
        Me.AppBarcodeCrc = New System.Windows.Forms.ColumnHeader()
        Me.AppBarcodeBLabe = New System.Windows.Forms.ColumnHeader()
        Me.SecondList = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ListSmallImages = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(70, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(498, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = ""
        '
        'AppBarcodeRegister
        '
        Me.AppBarcodeRegister.Location = New System.Drawing.Point(552, 439)
        Me.AppBarcodeRegister.Name = "AppBarcodeRegister"
        Me.AppBarcodeRegister.Size = New System.Drawing.Size(75, 23)
        Me.AppBarcodeRegister.TabIndex = 1
        Me.AppBarcodeRegister.Text = ""
        Me.AppBarcodeRegister.UseVisualStyleBackColor = True
        AddHandler Me.AppBarcodeRegister.Click, AddressOf Me.AppBarcodeRegister_Click
        '
        'AppBarcodeOk
        '
        Me.AppBarcodeOk.Location = New System.Drawing.Point(633, 439)
        Me.AppBarcodeOk.Name = "AppBarcodeOk"
        Me.AppBarcodeOk.Size = New System.Drawing.Size(75, 23)
        Me.AppBarcodeOk.TabIndex = 2
        Me.AppBarcodeOk.Text = ""
        Me.AppBarcodeOk.UseVisualStyleBackColor = True
        AddHandler Me.AppBarcodeOk.Click, AddressOf Me.AppBarcodeOk_Click
        '
        'FirstList
        '
        Me.FirstList.CheckBoxes = True
        Me.FirstList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.AppBarcodeName, Me.AppBarcodeSize, Me.AppBarcodeValue, Me.AppBarcodePath, Me.AppBarcodeCrc, Me.AppBarcodeBLabe})
        Me.FirstList.FullRowSelect = True
        Me.FirstList.GridLines = True
        Me.FirstList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.FirstList.Location = New System.Drawing.Point(12, 55)
        Me.FirstList.Name = "FirstList"
        Me.FirstList.Size = New System.Drawing.Size(696, 131)
        Me.FirstList.TabIndex = 3
        Me.FirstList.UseCompatibleStateImageBehavior = False
        Me.FirstList.View = System.Windows.Forms.View.Details
        AddHandler Me.FirstList.ItemCheck, AddressOf Me.FirstList_ItemCheck
        '
        'AppBarcodeName
        '
        Me.AppBarcodeName.Text = ""
        Me.AppBarcodeName.Width = 423
        '
        'AppBarcodeSize
        '
        Me.AppBarcodeSize.Text = ""
        Me.AppBarcodeSize.Width = 80
        '
        'AppBarcodeValue
        '
        Me.AppBarcodeValue.Text = ""
        Me.AppBarcodeValue.Width = 57
        '
        'AppBarcodePath
        '
        Me.AppBarcodePath.Text = ""
        Me.AppBarcodePath.Width = 111
        '
        'AppBarcodeCrc
        '
        Me.AppBarcodeCrc.Text = ""
        Me.AppBarcodeCrc.Width = 0
        '
        'AppBarcodeBLabe
        '
        Me.AppBarcodeBLabe.Text = ""
        Me.AppBarcodeBLabe.Width = 0
        '
        'SecondList
        '
        Me.SecondList.CheckBoxes = True
        Me.SecondList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.SecondList.FullRowSelect = True
        Me.SecondList.GridLines = True
        Me.SecondList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.SecondList.Location = New System.Drawing.Point(12, 192)
        Me.SecondList.Name = "SecondList"
        Me.SecondList.Size = New System.Drawing.Size(696, 235)
        Me.SecondList.TabIndex = 4
        Me.SecondList.UseCompatibleStateImageBehavior = False
        Me.SecondList.View = System.Windows.Forms.View.Details
        AddHandler Me.SecondList.ItemCheck, AddressOf Me.SecondList_ItemCheck
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 426
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = ""
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = ""
        Me.ColumnHeader3.Width = 56
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = ""
        Me.ColumnHeader4.Width = 110
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = ""
        Me.ColumnHeader5.Width = 0
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = ""
        Me.ColumnHeader6.Width = 0
        '
        'ListSmallImages
        '
        Me.ListSmallImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ListSmallImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.ListSmallImages.TransparentColor = System.Drawing.Color.Black
        '
        'CheckListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(720, 475)
        Me.Controls.Add(Me.SecondList)
        Me.Controls.Add(Me.FirstList)
        Me.Controls.Add(Me.AppBarcodeOk)
        Me.Controls.Add(Me.AppBarcodeRegister)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.Name = "CheckListForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "CheckListForm"
        AddHandler Me.Load, AddressOf Me.CheckListForm_Load
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
