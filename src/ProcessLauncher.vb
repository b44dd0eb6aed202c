' An add-in that, on Load, adds a "Run Scripts" button to the Tools bar and subscribes to the
' "Update" file event. Each update restarts a ten-second Windows Forms timer, so a burst of
' changes leads to a single tick. The tick reports the row count of the DataTable the host
' provides. Updates that arrive while a tick is being handled set a flag that re-arms the timer
' afterwards.
Imports System.IO
Imports System.Data

Public Class ProcessLauncher
    Implements IPackage

    Private m_DataTable As Data.DataTable
    Private m_Timer As System.Windows.Forms.Timer
    Private m_MoreChanges As Boolean
    Private m_Processing As Boolean

    ''' <summary>
    ''' Needs the provider to supply ICommandBarManager, IFileEventManager and a DataTable, and
    ''' needs the host to already hold a "Tools" bar and an "Update" event; both collection lookups
    ''' throw when the name is missing.
    ''' </summary>
    Private Sub Load(ByVal piServiceProvider As System.IServiceProvider) Implements IPackage.Load
        Dim lCommandBarManager As ICommandBarManager
        Dim lToolsBar As ICommandBar
        Dim lEventManager As IFileEventManager
        Dim lUpdateEvent As IFileEvent

        lCommandBarManager = piServiceProvider.GetService(GetType(ICommandBarManager))

        lToolsBar = lCommandBarManager.CommandBars("Tools")
        lToolsBar.Items.AddButton("Run Scripts", AddressOf DoIt)


        lEventManager = piServiceProvider.GetService(GetType(IFileEventManager))

        lUpdateEvent = lEventManager.Events("Update")
        lUpdateEvent.AddCommand(AddressOf UpdateEventHandler)

        m_DataTable = piServiceProvider.GetService(GetType(Data.DataTable))
    End Sub

    Private Sub Unload() Implements IPackage.Unload

    End Sub

    Private Sub DoIt(ByVal sender As System.Object, ByVal e As EventArgs)
        MsgBox("Do It!")
    End Sub

    Private Sub UpdateEventHandler(ByVal sender As System.Object, ByVal e As System.IO.FileSystemEventArgs)
        If IsNothing(m_Timer) Then
            m_Timer = New Windows.Forms.Timer
            AddHandler m_Timer.Tick, AddressOf TimerTickHandler
            m_Timer.Interval = 10000
            m_Timer.Enabled = True
        End If

        ' Stopping and then starting resets the countdown: changes at 0 s and 4 s give one tick at
        ' 14 s, not at 10 s.
        If Not m_Processing Then
            m_Timer.Stop()
            m_Timer.Start()
        Else
            m_MoreChanges = True
        End If
    End Sub

    ''' <summary>
    ''' m_Processing is set before the blocking MsgBox, so updates during the message only set
    ''' m_MoreChanges. Afterwards the timer is re-enabled once for them and the flag is cleared.
    ''' </summary>
    Private Sub TimerTickHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_Processing = True
        Try
            m_Timer.Enabled = False

            MsgBox(String.Format("{0} total changes", m_DataTable.Rows.Count))

            m_Timer.Enabled = m_MoreChanges
            m_MoreChanges = False
        Finally
            m_Processing = False
        End Try

    End Sub


    Public Function Query(ByVal piQuery As QueryPackageEventArgs) As Object Implements IPackage.Query
        Return Me
    End Function
End Class
