Imports System.Reflection

Public Class FileSystemWatcherFormTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a fresh form from StartForm, which first deletes and recreates the watched
    ''' folder.
    ''' </summary>
    Private ReadOnly m_Form As FileSystemWatcherForm = StartForm()

    Private ReadOnly Property Table() As DB.FileSystemWatchDataTable
        Get
            ' The grid's DataSource is the form's typed table, so rows added here show up in the
            ' grid.
            Return m_Form.DataGridView1.DataSource
        End Get
    End Property

    ''' <summary>
    ''' Polls until a row with this file name and change type exists. With piSeconds 0, WaitFor's
    ''' loop ends at once and the table is checked a single time without pumping, which suits
    ''' asserting that no row appears.
    ''' </summary>
    Private Function WaitForRow(ByVal piFileName As String, ByVal piChangeType As String, Optional ByVal piSeconds As Integer = 5) As DB.FileSystemWatchRow
        Dim loFind As Func(Of DB.FileSystemWatchRow) = Function() Table.Cast(Of DB.FileSystemWatchRow).FirstOrDefault(Function(r) r.FileName = piFileName AndAlso r.ChangeType = piChangeType)
        WaitFor(Function() loFind() IsNot Nothing, piSeconds)
        Return loFind()
    End Function

    Private Sub AddRows(ByVal ParamArray piNames() As String)
        For Each lsName As String In piNames
            ' Splits the name the same way the watcher rows are shown: "report.txt" becomes
            ' FileName "report" and Extension ".txt", with an empty directory and the change type
            ' "Created".
            Table.AddFileSystemWatchRow(Path.GetFileNameWithoutExtension(lsName), "", Path.GetExtension(lsName), Now, "Created")
        Next
    End Sub

    Private Function Texts(ByVal piItems As ToolStripItemCollection) As String()
        Return piItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray()
    End Function

    Private Function Drag(ByVal piMethod As String, ByVal piPath As String) As DragDropEffects
        ' Builds a drag that carries one path as a FileDrop. OnDragEnter and OnDragDrop are
        ' protected on Form, so they are called by reflection, and the form's handler writes its
        ' decision into Effect.
        Dim loArgs As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {piPath}), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        GetType(Form).GetMethod(piMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m_Form, New Object() {loArgs})
        Return loArgs.Effect
    End Function

    <Fact>
    Public Sub StartsOnTheCommandLineFolderMadeAbsolute()
        ' Folder is the command-line argument made absolute, and the window title shows it.
        Assert.Equal(Folder, m_Form.Text)
    End Sub

    <Fact>
    Public Sub EachChangeInTheFolderOrASubfolderAddsARow()
        Directory.CreateDirectory(Path.Combine(Folder, "Sub"))
        Assert.NotNull(WaitForRow("Sub", "Created"))
        File.WriteAllText(Path.Combine(Folder, "Sub", "a.txt"), "a")
        Dim loRow As DB.FileSystemWatchRow = WaitForRow("a", "Created")
        ' Directory is relative to the watched folder: a file in Sub gets "/Sub" (with the
        ' platform separator), and a file at the top level gets "".
        Assert.Equal(Path.DirectorySeparatorChar & "Sub", loRow.Directory)
        Assert.Equal(".txt", loRow.Extension)

        File.WriteAllText(Path.Combine(Folder, "b.txt"), "b")
        ' Mono's File.Move links and unlinks; mv renames.
        Process.Start("mv", String.Format("""{0}"" ""{1}""", Path.Combine(Folder, "b.txt"), Path.Combine(Folder, "c.log"))).WaitForExit()
        Assert.Equal("", WaitForRow("c", "Renamed").Directory)
        File.Delete(Path.Combine(Folder, "c.log"))
        Assert.Equal(".log", WaitForRow("c", "Deleted").Extension)
    End Sub

    <Fact>
    Public Sub AKindSwitchedOffOrPauseRecordsNothingOfIt()
        ' The click switches Created off, and the Finally block switches it back on. The checks
        ' are read while the View menu is open.
        m_Form.CreatedToolStripMenuItem.PerformClick()
        Try
            m_Form.ViewToolStripMenuItem.ShowDropDown()
            Assert.False(m_Form.CreatedToolStripMenuItem.Checked)
            Assert.True(m_Form.ChangedToolStripMenuItem.Checked)
            m_Form.ViewToolStripMenuItem.HideDropDown()

            File.WriteAllText(Path.Combine(Folder, "c.txt"), "c")
            Assert.NotNull(WaitForRow("c", "Changed"))
            ' The write still shows up as Changed, but with Created off, a single check finds no
            ' Created row.
            Assert.Null(WaitForRow("c", "Created", 0))
        Finally
            m_Form.CreatedToolStripMenuItem.PerformClick()
        End Try

        ' While paused, the delete must leave no row within one second. The second click resumes
        ' watching, after which a new file gives a Created row again.
        m_Form.PauseToolStripMenuItem.PerformClick()
        File.Delete(Path.Combine(Folder, "c.txt"))
        Assert.Null(WaitForRow("c", "Deleted", 1))
        m_Form.PauseToolStripMenuItem.PerformClick()
        File.WriteAllText(Path.Combine(Folder, "c.txt"), "c")
        Assert.NotNull(WaitForRow("c", "Created"))
    End Sub

    <Fact>
    Public Sub DroppingOneFolderWatchesItAndClearsTheRows()
        Dim lsOther As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.WriteAllText(Path.Combine(Folder, "d.txt"), "d")
        Assert.NotNull(WaitForRow("d", "Created"))

        ' Dragging a file is refused with None, and dragging a folder is accepted with Copy.
        Assert.Equal(DragDropEffects.None, Drag("OnDragEnter", Path.Combine(Folder, "d.txt")))
        Assert.Equal(DragDropEffects.Copy, Drag("OnDragEnter", lsOther))
        Drag("OnDragDrop", lsOther)
        Assert.Equal(lsOther, m_Form.Text)
        ' Dropping the folder switches the watch to it and removes the earlier row for d.
        Assert.Equal(0, Table.Count)

        File.WriteAllText(Path.Combine(lsOther, "e.txt"), "e")
        Assert.NotNull(WaitForRow("e", "Created"))
        Directory.Delete(lsOther, True)

        ' A folder with a trailing separator gives the same rows.
        lsOther = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Drag("OnDragDrop", lsOther & Path.DirectorySeparatorChar)
        Directory.CreateDirectory(Path.Combine(lsOther, "Sub"))
        File.WriteAllText(Path.Combine(lsOther, "Sub", "g.txt"), "g")
        Assert.Equal("", WaitForRow("Sub", "Created").Directory)
        Assert.Equal(Path.DirectorySeparatorChar & "Sub", WaitForRow("g", "Created").Directory)
        Directory.Delete(lsOther, True)
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheGrid()
        AddRows("a.txt")
        m_Form.ClearToolStripMenuItem.PerformClick()
        ' Clear empties the grid, not just the filter view.
        Assert.Equal(0, m_Form.DataGridView1.Rows.Count)
    End Sub

    <Fact>
    Public Sub TheFilterBoxShowsOnlyTheMatchingRows()
        AddRows("report.txt", "photo.jpg", "notes.txt")
        ' The filter ignores case, so ".TXT" matches the ".txt" Extension of report and notes,
        ' which gives 2 rows.
        m_Form.FilterTextBox.Text = ".TXT"
        Assert.Equal(2, m_Form.DataGridView1.Rows.Count)
        m_Form.FilterTextBox.Text = "phot"
        ' "phot" matches only the photo row, so it is the first row left in the grid.
        Assert.Equal("photo", m_Form.DataGridView1.Rows(0).Cells("FileName").Value)
    End Sub

    <Fact>
    Public Sub FilterCharactersMatchLiterallyAndAnEmptyBoxShowsAll()
        ' Each name holds exactly one special filter character. "[1]", "'", "%" and "*" each match
        ' only their own row, because they are matched literally and are not treated as wildcards.
        AddRows("a[1]", "a'b", "50%", "x*y", "plain")

        For Each lsText As String In New String() {"[1]", "'", "%", "*"}
            m_Form.FilterTextBox.Text = lsText
            Assert.Equal(1, Table.DefaultView.Count)
        Next

        m_Form.FilterTextBox.Text = ""
        Assert.Equal(5, Table.DefaultView.Count)
    End Sub

    <Fact>
    Public Sub EveryMenuItemGetsAnAccessKeyUnusedByItsSiblings()
        ' Siblings claim keys in order. In View, "Changed" takes C, "Created" skips the used C and
        ' takes r, "Deleted" takes D, and "Renamed" skips the used R and takes e. The separator
        ' has no text and stays "". In File, "Exit" keeps its own x, so "Explore" can take E.
        Assert.Equal(New String() {"&File", "&Edit", "&View", "&Tools", "&Help"}, Texts(m_Form.MenuStrip1.Items))
        Assert.Equal(New String() {"&Explore", "E&xit"}, Texts(m_Form.FileToolStripMenuItem.DropDownItems))
        Assert.Equal(New String() {"&Changed", "C&reated", "&Deleted", "R&enamed", "", "&Pause"}, Texts(m_Form.ViewToolStripMenuItem.DropDownItems))
    End Sub

    <Fact>
    Public Sub TheToolsMenuListsTheToolsCommandBarOnce()
        Dim lbClicked As Boolean
        ' A button added by name to the "Tools" command bar, with Ctrl+T as its key binding.
        m_Form.CommandBarManager.CommandBars("Tools").Items.AddButton("Test", Sub() lbClicked = True, Keys.Control Or Keys.T)
        m_Form.ToolsMenuItem.ShowDropDown()
        m_Form.ToolsMenuItem.HideDropDown()
        ' The drop-down is opened twice, so a Tools menu that refilled without clearing would list
        ' "Test" twice.
        m_Form.ToolsMenuItem.ShowDropDown()

        Assert.Equal(New String() {"&Create Add-In", "Run Scripts", "Test"}, Texts(m_Form.ToolsMenuItem.DropDownItems))
        Dim loItem As ToolStripMenuItem = m_Form.ToolsMenuItem.DropDownItems(2)
        ' The button's key binding becomes the menu item's ShortcutKeys, and clicking the item
        ' runs the handler that was passed to AddButton.
        Assert.Equal(Keys.Control Or Keys.T, loItem.ShortcutKeys)
        loItem.PerformClick()
        Assert.True(lbClicked)
    End Sub

    <Fact>
    Public Sub TenSecondsAfterTheLastChangeTheAddInShowsTheCount()
        File.WriteAllText(Path.Combine(Folder, "f.txt"), "f")
        Assert.NotNull(WaitForRow("f", "Changed"))
        ' Older message texts are removed first. The wait is 15 seconds because the add-in reports
        ' ten seconds after the last change, and its text must carry the current row count.
        MessageBoxes.Clear()
        Assert.True(WaitFor(Function() MessageBoxes.Contains(String.Format("{0} total changes", Table.Count)), 15))
    End Sub

    <Fact>
    Public Sub TheAboutBoxListsTheAddIns()
        ' Owning the about box to the form lets it list the add-ins that the form loaded.
        Using loAbout As New AboutBox1
            loAbout.Owner = m_Form
            loAbout.Show()
            Assert.Equal("File System Watcher", loAbout.LabelProductName.Text)
            Assert.Contains("Package Add-Ins:" & vbCrLf & "IxsaTec.ProcessLauncher", loAbout.TextBoxDescription.Text)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing the form ends its watch before the next test's StartForm deletes the folder.
        m_Form.Dispose()
    End Sub
End Class
