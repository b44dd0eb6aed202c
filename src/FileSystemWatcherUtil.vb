Imports System.IO
Imports System.ComponentModel

''' <summary>
''' Folder watching and menu helpers for FileSystemWatcherForm.
''' </summary>
Friend Module FileSystemWatcherUtil

    ''' <summary>
    ''' Watches piFolder and its subfolders; the events are raised on piForm's thread.
    ''' </summary>
    Friend Function WatchDirectory(ByVal piForm As ISynchronizeInvoke, ByVal piFolder As String) As FileWatcher
        Return New FileWatcher(piForm, piFolder)
    End Function

    ''' <summary>
    ''' Gives every menu item without an access key the first letter or digit of its text that its
    ''' siblings do not use yet.
    ''' </summary>
    Friend Sub AssignHotKeys(ByVal piForm As Form)
        AssignHotKeys(piForm.MainMenuStrip.Items)
    End Sub

    Private Sub AssignHotKeys(ByVal piItems As ToolStripItemCollection)
        Dim lsUsed As String = String.Empty

        ' Keys already given, such as "E&xit", count as used before any other is chosen.
        For Each loItem As ToolStripItem In piItems
            Dim liAmpersand As Integer = loItem.Text.IndexOf("&"c)

            If liAmpersand >= 0 AndAlso liAmpersand < loItem.Text.Length - 1 Then
                lsUsed &= Char.ToUpper(loItem.Text(liAmpersand + 1))
            End If
        Next

        For Each loItem As ToolStripItem In piItems
            If Not loItem.Text.Contains("&") Then
                For liIndex As Integer = 0 To loItem.Text.Length - 1
                    Dim lcKey As Char = Char.ToUpper(loItem.Text(liIndex))

                    If Char.IsLetterOrDigit(lcKey) AndAlso Not lsUsed.Contains(lcKey) Then
                        loItem.Text = loItem.Text.Insert(liIndex, "&")
                        lsUsed &= lcKey
                        Exit For
                    End If
                Next
            End If

            If TypeOf loItem Is ToolStripMenuItem Then
                AssignHotKeys(CType(loItem, ToolStripMenuItem).DropDownItems)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Raises FileChanged for each kind of change that is switched on.
    ''' </summary>
    Friend Class FileWatcher
        Private WithEvents m_Watcher As FileSystemWatcher

        Public Event FileChanged(ByVal sender As Object, ByVal e As FileSystemEventArgs)

        Public Property WatchChanged() As Boolean
        Public Property WatchCreated() As Boolean
        Public Property WatchDeleted() As Boolean
        Public Property WatchRenamed() As Boolean

        Public Sub New(ByVal piSynchronizingObject As ISynchronizeInvoke, ByVal piFolder As String)
            m_Watcher = New FileSystemWatcher(piFolder)
            m_Watcher.IncludeSubdirectories = True
            m_Watcher.SynchronizingObject = piSynchronizingObject
            m_Watcher.EnableRaisingEvents = True
        End Sub

        ''' <summary>
        ''' A rename comes with its RenamedEventArgs, handed on as it is.
        ''' </summary>
        Private Sub WatcherHandler(ByVal sender As Object, ByVal e As FileSystemEventArgs) Handles m_Watcher.Changed, m_Watcher.Created, m_Watcher.Deleted, m_Watcher.Renamed
            Dim lbWatch As Boolean

            Select Case e.ChangeType
                Case WatcherChangeTypes.Changed
                    lbWatch = WatchChanged
                Case WatcherChangeTypes.Created
                    lbWatch = WatchCreated
                Case WatcherChangeTypes.Deleted
                    lbWatch = WatchDeleted
                Case WatcherChangeTypes.Renamed
                    lbWatch = WatchRenamed
            End Select

            If lbWatch Then
                RaiseEvent FileChanged(Me, e)
            End If
        End Sub
    End Class

End Module
