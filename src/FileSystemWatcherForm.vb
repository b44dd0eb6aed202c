' Shows a live grid of file system changes in one chosen folder, and hosts add-ins. The folder
' comes from the command line, a drag and drop or the Open dialog. DragDropFolder stops the old
' watcher, clears the table and starts a new FileWatcher. Each change event then flows through
' FileChangedHandler into a row of m_DB.FileSystemWatch and on to m_UpdateFileEvent. View-menu
' toggles and Pause are combined by SetWatchSettings onto the watchers. On load a background
' update check starts, and at application exit its result decides whether the installer runs.
Imports System.Resources
Imports IxsaTec.FilterUtility
Imports System.IO
Imports System.Windows.Forms
Imports System.ComponentModel
Imports IxsaTec.FileSystemWatcherUtil
Imports System.Data

Public Class FileSystemWatcherForm
   Implements IAddinHost

   ''' <summary>
   ''' Its FileSystemWatch table is bound to the grid and is also handed to add-ins through
   ''' GetService. Rows are added only by FileChangedHandler and removed on a folder change or by
   ''' Clear.
   ''' </summary>
   Private ReadOnly m_DB As New DB
   Private ReadOnly m_CommandBarManager As ICommandBarManager = New CommandBarManager
   Private ReadOnly m_FileEventManager As IFileEventManager = New FileEventManager
   ''' <summary>
   ''' Registered with m_FileEventManager in OnLoad; every change event is forwarded to it after its
   ''' row is added.
   ''' </summary>
   Private ReadOnly m_UpdateFileEvent As IFileEvent = New FileEvent("Update")

   Private Event QueryPackage(ByVal sender As System.Object, ByVal e As IxsaTec.QueryPackageEventArgs) Implements IxsaTec.IAddinHost.QueryPackage

   ' all auto-update related stuff
   Private m_AutoUpdate As New AutoUpdate("CybeRo.MSI")
   ''' <summary>
   ''' ApplicationExitHandler keeps waiting until UpdateAvailableHandler sets this to True.
   ''' </summary>
   Private m_UpdateAvailableHandlerReturned As Boolean = False
   Private m_InstallOnExit As Boolean = False
   ''' <summary>
   ''' The folder being watched. It is empty until the first DragDropFolder and is assigned only
   ''' after the new watcher has started.
   ''' </summary>
   Private m_LastDrop As String = String.Empty
   ''' <summary>
   ''' StopWatching empties this list and StartWatching adds one watcher, so after each
   ''' DragDropFolder it holds exactly one.
   ''' </summary>
   Private m_Watchers As New List(Of FileWatcher)

   Public Sub New()
      InitializeComponent()
      AddHandler ToolsMenuItem.DropDownOpening, AddressOf ToolsMenuItem_DropDownOpening
   End Sub

   Private Sub UpdateAvailableHandler(ByVal sender As Object, ByVal e As Global.System.ComponentModel.RunWorkerCompletedEventArgs)
      ' The flag is set before e.Result is read, so the exit wait ends even if reading the result
      ' throws.
      m_UpdateAvailableHandlerReturned = True
      m_InstallOnExit = CType(e.Result, Boolean)
   End Sub

   Private Sub ApplicationExitHandler(ByVal sender As Object, ByVal e As EventArgs)
      ' Polls once a second, and each round shows a modal box that must be dismissed before the
      ' next check.
      While Not m_UpdateAvailableHandlerReturned
         MsgBox("Waiting for the installer download to complete")
         System.Threading.Thread.Sleep(1000)
      End While

      If m_InstallOnExit Then
         m_AutoUpdate.StartInstaller()
      End If
   End Sub

   Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
      MyBase.OnLoad(e)
      Try
         ' The exit handler is added only after the check has started without throwing. If it
         ' throws, the Catch logs the error and exit never waits or installs.
         m_AutoUpdate.StartIsUpdateAvailable(AddressOf UpdateAvailableHandler)
         AddHandler Application.ApplicationExit, AddressOf ApplicationExitHandler

      Catch ex As Exception
         My.Application.Log.WriteException(ex)

      End Try

      AllowDrop = True
      AssignHotKeys(Me)

      ' Command() returns the raw argument text, so quotes are removed before resolving. For
      ' example, "C:\My Data" becomes C:\My Data, and a relative path is resolved against the
      ' current directory.
      Dim lsFolder As String = Command()

      If Not String.IsNullOrEmpty(lsFolder) Then
         lsFolder = Path.GetFullPath(lsFolder.Replace("""", String.Empty))

      Else
         lsFolder = My.Computer.FileSystem.SpecialDirectories.MyDocuments
      End If

      DataGridView1.ReadOnly = False
      DataGridView1.RowHeadersVisible = False
      DataGridView1.DataSource = m_DB.FileSystemWatch

      ' Columns are generated by the binding above; each is made read-only so logged rows cannot
      ' be edited in the grid.
      For Each loColumn As DataGridViewColumn In DataGridView1.Columns
         loColumn.ReadOnly = True
      Next

      ' Runs before the filter is registered, so the table has already been cleared and m_LastDrop
      ' set.
      DragDropFolder(lsFolder)

      ' Binds the filter box to the current table. The handler added next repeats this whenever
      ' the grid gets a new source, and sources that are not a DataTable are skipped.
      ReregisterFilter()
      AddHandler DataGridView1.DataSourceChanged, AddressOf DataSourceChangedHandler

      ' The event and the "Tools" bar are set up before LoadAddins, so add-ins can reach both.
      ' ToolsMenuItem_DropDownOpening relies on the bar being found by that name.
      m_FileEventManager.Events.Add(m_UpdateFileEvent)
      CommandBarManager.CommandBars.Add(New CommandBar("Tools"))
      LoadAddins(Me)
   End Sub

   Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
      ' Persists the watch flags toggled from the View menu.
      My.Settings.Save()
      MyBase.OnClosing(e)
   End Sub

   Private Sub DataSourceChangedHandler(ByVal sender As Object, ByVal e As System.EventArgs)
      ReregisterFilter()
   End Sub

   Private Sub ReregisterFilter()
      Dim loDT As DataTable = TryCast(DataGridView1.DataSource, DataTable)

      If Not IsNothing(loDT) Then
         RegisterFilter(FilterTextBox, loDT)
      End If
   End Sub

   Private Sub FileChangedHandler(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
      Dim loReport As DB.FileSystemWatchDataTable = m_DB.FileSystemWatch
      Dim loRow As DB.FileSystemWatchRow = loReport.NewFileSystemWatchRow

      loRow.FileName = Path.GetFileNameWithoutExtension(e.Name)
      ' Directory is stored relative to the watched folder by cutting the m_LastDrop prefix.
      ' Watching C:\Data, an event for C:\Data\Sub\a.txt gives Directory "\Sub", FileName "a" and
      ' Extension ".txt"; a file directly in C:\Data gives an empty Directory. Both paths are cut
      ' without a trailing separator, so watching C:\Data\ gives the same rows.
      loRow.Directory = Path.GetDirectoryName(e.FullPath).TrimEnd(Path.DirectorySeparatorChar).Substring(m_LastDrop.TrimEnd(Path.DirectorySeparatorChar).Length)
      ' Stores the enum name as text, such as "Created" or "Deleted".
      loRow.ChangeType = e.ChangeType.ToString()
      loRow.Extension = Path.GetExtension(e.Name)
      loRow.Timestamp = Now
      loReport.AddFileSystemWatchRow(loRow)
      ' Add-ins reach this event through the IFileEventManager service returned by GetService.
      m_UpdateFileEvent.ProcessFileEvent(e)
   End Sub

   Protected Overrides Sub OnDragEnter(ByVal drgevent As System.Windows.Forms.DragEventArgs)
      MyBase.OnDragEnter(drgevent)

      ' Effect is set to Copy only for a single existing directory; otherwise it is left as it
      ' came in.
      If (drgevent.Data.GetDataPresent(DataFormats.FileDrop, False)) Then
         Dim laFiles() As String = CType(drgevent.Data.GetData(DataFormats.FileDrop, False), String())

         If 1 = laFiles.Length AndAlso Directory.Exists(laFiles(0)) Then
            drgevent.Effect = DragDropEffects.Copy

         End If
      End If
   End Sub

   Protected Overrides Sub OnDragDrop(ByVal drgevent As System.Windows.Forms.DragEventArgs)
      MyBase.OnDragDrop(drgevent)
      Dim laFiles() As String = CType(drgevent.Data.GetData(DataFormats.FileDrop, False), String())

      ' Repeats the DragEnter test, so a drop of several items or of a file is ignored.
      If 1 = laFiles.Length AndAlso Directory.Exists(laFiles(0)) Then
         DragDropFolder(laFiles(0))
      End If
   End Sub

   Private Sub DragDropFolder(ByVal piFolder As String)
      Text = piFolder

      ' Old handlers are detached and old rows cleared before the new folder is watched.
      StopWatching()
      StartWatching(piFolder)
      m_LastDrop = piFolder
   End Sub

   Private Sub StartWatching(ByVal piFolder As String)
      Dim loWatcher As FileWatcher = WatchDirectory(Me, piFolder)
      m_Watchers.Add(loWatcher)
      ' A new folder always starts unpaused, so the watcher follows the four settings flags as
      ' they stand.
      PauseToolStripMenuItem.Checked = False
      SetWatchSettings()
      ' Flags are applied before the handler is attached.
      AddHandler loWatcher.FileChanged, AddressOf FileChangedHandler
      Text = piFolder
   End Sub

   Private Sub StopWatching()
      For Each loWatcher As FileWatcher In m_Watchers
         ' Detaching stops old watchers from adding rows; the list and the table are then emptied.
         RemoveHandler loWatcher.FileChanged, AddressOf FileChangedHandler
      Next

      m_Watchers.Clear()
      m_DB.FileSystemWatch.Clear()
   End Sub

   Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
      Close()
   End Sub

   Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
      Using loDialog As New FolderBrowserDialog
         loDialog.ShowNewFolderButton = True
         ' The dialog opens at the folder currently watched.
         loDialog.SelectedPath = m_LastDrop
         Dim loResult As DialogResult = loDialog.ShowDialog

         If Windows.Forms.DialogResult.OK = loResult Then
            DragDropFolder(loDialog.SelectedPath)
         End If
      End Using
   End Sub

   Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
      Using loDialog As Form = New AboutBox1

         With loDialog
            .Owner = Me
            .ShowDialog()
         End With

      End Using
   End Sub

   Private Sub ChangedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangedToolStripMenuItem.Click
      ' Each toggle flips the saved flag and re-applies it to the watchers at once; the other
      ' three handlers below work the same way.
      My.Settings.WatchChanged = Not My.Settings.WatchChanged

      SetWatchSettings()

   End Sub

   Private Sub CreatedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreatedToolStripMenuItem.Click
      My.Settings.WatchCreated = Not My.Settings.WatchCreated

      SetWatchSettings()

   End Sub

   Private Sub DeletedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletedToolStripMenuItem.Click
      My.Settings.WatchDeleted = Not My.Settings.WatchDeleted

      SetWatchSettings()

   End Sub

   Private Sub RenamedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RenamedToolStripMenuItem.Click
      My.Settings.WatchRenamed = Not My.Settings.WatchRenamed

      SetWatchSettings()

   End Sub

   Private Sub ViewToolStripMenuItem_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewToolStripMenuItem.DropDownOpening
      ' Check marks are refreshed from the settings every time the menu opens.
      ChangedToolStripMenuItem.Checked = My.Settings.WatchChanged
      CreatedToolStripMenuItem.Checked = My.Settings.WatchCreated
      DeletedToolStripMenuItem.Checked = My.Settings.WatchDeleted
      RenamedToolStripMenuItem.Checked = My.Settings.WatchRenamed
   End Sub

   Private Sub SetWatchSettings()
      ' Pause overrides all four flags. With WatchChanged True and Pause checked, WatchChanged on
      ' each watcher becomes False; unchecking Pause restores True.
      Dim lbPause As Boolean = PauseToolStripMenuItem.Checked

      For Each loWatcher As FileWatcher In m_Watchers
         loWatcher.WatchChanged = My.Settings.WatchChanged AndAlso Not lbPause
         loWatcher.WatchCreated = My.Settings.WatchCreated AndAlso Not lbPause
         loWatcher.WatchDeleted = My.Settings.WatchDeleted AndAlso Not lbPause
         loWatcher.WatchRenamed = My.Settings.WatchRenamed AndAlso Not lbPause
      Next

   End Sub

   Private Sub PauseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PauseToolStripMenuItem.Click
      PauseToolStripMenuItem.Checked = Not PauseToolStripMenuItem.Checked
      SetWatchSettings()
   End Sub

   Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
      ' Removes rows only; watching continues.
      m_DB.FileSystemWatch.Clear()
   End Sub
   ' for ease of coding
   Private Delegate Sub EmptyEventHandler()

   ' for ease of coding
   Private Class EmptyDelegate
      ''' <summary>
      ''' Adapts a parameterless method to the (sender, e) shape of a Click handler. Click ignores
      ''' both arguments and invokes the stored method.
      ''' </summary>
      Private ReadOnly m_EmptyEventHandler As EmptyEventHandler

      Public Sub New(ByVal piEmptyEventHandler As EmptyEventHandler)
         m_EmptyEventHandler = piEmptyEventHandler
      End Sub

      Friend Sub Click(ByVal sender As Object, ByVal e As EventArgs)
         m_EmptyEventHandler.Invoke()
      End Sub
   End Class

#Region " IAddinHost "
   ''' <summary>
   '''Gets the command bar manager for the client.
   ''' </summary>
   Public ReadOnly Property CommandBarManager() As IxsaTec.ICommandBarManager Implements IxsaTec.IAddinHost.CommandBarManager
      Get
         Return m_CommandBarManager
      End Get
   End Property

   Private Sub ReportError(ByVal ex As Exception)
      MsgBox(ex.Message)
   End Sub

   ''' <summary>
   ''' Allows add-ins to find referenced services.
   ''' </summary>
   Protected Overrides Function GetService(ByVal piServiceType As System.Type) As Object Implements IServiceProvider.GetService
      ' Services from the base lookup win. Only when it returns Nothing are the file event manager
      ' and the FileSystemWatch table handed out, and the table is the same instance bound to the
      ' grid.
      Dim loServiceObject As Object = MyBase.GetService(piServiceType)

      If Not IsNothing(loServiceObject) Then
         Return loServiceObject

      Else
         If piServiceType Is GetType(IFileEventManager) Then
            Return m_FileEventManager

         ElseIf piServiceType Is GetType(DataTable) Then
            Return m_DB.FileSystemWatch
         Else
            Return Nothing
         End If

      End If
   End Function

   ''' <summary>
   ''' Raises QueryPackage with "Identify" and collects the full type name of each package key in
   ''' the returned result.
   ''' </summary>
   Friend Function GetAddins() As List(Of String)
      Dim liAddins As New List(Of String)
      Dim loArgs As New QueryPackageEventArgs("Identify")
      RaiseEvent QueryPackage(Me, loArgs)

      For Each liPackages As KeyValuePair(Of IPackage, Object) In loArgs.Result
         liAddins.Add(liPackages.Key.GetType.FullName)
      Next

      Return liAddins
   End Function
#End Region
   ''' <summary>
   ''' Lists, after Create Add-In, the items that add-ins put on the "Tools" command bar.
   ''' </summary>
   Private Sub ToolsMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs)
      ' The items of the last opening are taken away first, so that none is listed twice.
      While ToolsMenuItem.DropDownItems.Count > 1
         ToolsMenuItem.DropDownItems.RemoveAt(1)
      End While

      ' Each item copies the button's text, image, enabled, visible and shortcut state at this
      ' opening, so later changes show on the next opening.
      For Each loButton As ICommandBarButton In CommandBarManager.CommandBars("Tools").Items
         Dim loMenuItem As New ToolStripMenuItem(loButton.Text, loButton.Image)
         loMenuItem.Enabled = loButton.Enabled
         loMenuItem.Visible = loButton.Visible
         loMenuItem.ShortcutKeys = loButton.KeyBinding
         ' A new EmptyDelegate per button captures that button's PerformClick, so each menu item
         ' clicks its own button.
         AddHandler loMenuItem.Click, AddressOf New EmptyDelegate(AddressOf loButton.PerformClick).Click
         ToolsMenuItem.DropDownItems.Add(loMenuItem)
      Next
   End Sub

   Private Sub CreateAddInToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateAddInToolStripMenuItem.Click
      MsgBox("TODO")
   End Sub

End Class
