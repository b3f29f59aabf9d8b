Public Class AppTests

    Private Shared Function Field(Of T)(ByVal owner As Object, ByVal name As String) As T
        Return CType(owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner), T)
    End Function

    ' Starts a timer that runs check on the first open form of type T, then closes that form;
    ' the returned holder keeps a failure (or that the form never opened) for Rethrow.
    Private Shared Function WhenOpen(Of T As Form)(ByVal check As Action(Of T)) As Exception()
        Dim failure() As Exception = {New Exception(GetType(T).Name & " did not open")}
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms
                                       If TypeOf open Is T AndAlso open.Visible Then
                                           timer.Stop()
                                           failure(0) = Nothing
                                           Try
                                               check(CType(open, T))
                                           Catch ex As Exception
                                               failure(0) = ex
                                           End Try
                                           open.Close()
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return failure
    End Function

    Private Shared Sub Rethrow(ByVal failure As Exception())
        If failure(0) IsNot Nothing Then Throw New Exception(failure(0).Message, failure(0))
    End Sub

    ' The program's start creates MainForm, which shows its declared tool strip, list and status strip.
    <Fact>
    Public Sub Start_OpensTheMainWindowWithItsControls()
        Dim appType As Type = GetType(MainForm).Assembly.GetType("My.MyApplication")
        Dim app As Object = Activator.CreateInstance(appType, True)
        appType.GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Using main As Form = CType(appType.GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(app), Form)
            main.Show()
            Assert.IsType(Of MainForm)(main)
            Assert.Equal(20, Field(Of ToolStrip)(main, "ToolStrip1").Items.Count)
            Assert.Equal(9, Field(Of ListView)(main, "ListView1").Columns.Count)
            Assert.Equal(2, Field(Of StatusStrip)(main, "StatusStrip1").Items.Count)
            Assert.Equal(22, Field(Of ContextMenuStrip)(main, "MFileContextMenu").Items.Count)
            Assert.NotNull(main.Icon)
        End Using
    End Sub

    ' The bar-code button opens the check-list window with both lists loaded; checking a row
    ' blanks its size, unchecking restores it; OK opens the options dialog with the checked row.
    <Fact>
    Public Sub BarCodeButton_OpensTheCheckListAndItsOkOpensTheOptions()
        Dim checkList As Exception() = WhenOpen(Of CheckListForm)(
            Sub(form)
                Assert.NotEmpty(form.SecondList.Items)
                Dim row As ListViewItem = form.FirstList.Items(0)
                Dim exe As New FileInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, row.Text))
                Assert.Equal({exe.Length.ToString("N0"), exe.DirectoryName}, {row.SubItems(1).Text, row.SubItems(3).Text})
                Assert.Matches("^[0-9A-F]{8}$", row.SubItems(4).Text)
                row.Checked = True
                Assert.Equal("", row.SubItems(1).Text)
                row.Checked = False
                Assert.Equal(exe.Length.ToString("N0"), row.SubItems(1).Text)
                row.Checked = True
                Dim options As Exception() = WhenOpen(Of OptionsDialog)(Sub(dialog) Assert.Equal(exe.Name, Field(Of ListBox)(dialog, "CheckedItems").Items(0)))
                Field(Of Button)(form, "AppBarcodeOk").PerformClick()
                Rethrow(options)
            End Sub)
        Using main As New MainForm()
            main.Show()
            Field(Of ToolStripButton)(main, "be_BarCode").PerformClick()
        End Using
        Rethrow(checkList)
    End Sub

    ' The copyright picture opens the about window: version line, and no serial while unlicensed.
    <Fact>
    Public Sub CopyRight_OpensTheAboutWindowWithoutSerial()
        Dim about As Exception() = WhenOpen(Of AboutForm)(
            Sub(form)
                Assert.EndsWith(VersionInfo.GetVersion(), Field(Of Label)(form, "SerialNumberHead").Text)
                Assert.Equal("", Field(Of RichTextBox)(form, "SerialNumberValue").Text)
            End Sub)
        Using main As New MainForm()
            main.Show()
            Dim picture As PictureBox = Field(Of PictureBox)(main, "CopyRight")
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(picture, {EventArgs.Empty})
        End Using
        Rethrow(about)
    End Sub

    ' Removing the last row selects row 0; removing a middle row selects the row that took its place.
    <Fact>
    Public Sub RemoveSelectedItems_SelectsTheRowThatFollows()
        Using form As New Form(), list As New ListView()
            form.Controls.Add(list)
            form.Show()
            For Each name As String In {"a", "b", "c", "d", "e"}
                list.Items.Add(name)
            Next
            list.Items(4).Selected = True
            ListViewHelper.RemoveSelectedItems(list)
            Assert.Equal("a", list.SelectedItems(0).Text)
            list.Items(0).Selected = False
            list.Items(1).Selected = True
            ListViewHelper.RemoveSelectedItems(list)
            Assert.Equal({"a", "c", "d"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            Assert.Equal("c", list.SelectedItems(0).Text)
        End Using
    End Sub

    ' A server name with other characters never reaches cmd.exe's command line.
    <Fact>
    Public Sub RunCommandAndReadField_RefusesOtherCharacters()
        Dim marker As String = Path.Combine(Path.GetTempPath(), "ping-marker-" & Guid.NewGuid().ToString("N"))
        Assert.Equal("", ProcessHelper.RunCommandAndReadField("localhost;touch " & marker & ";"))
        Assert.False(File.Exists(marker))
    End Sub

End Class
