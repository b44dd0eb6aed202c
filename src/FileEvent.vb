' A named event channel. Add-ins attach handlers with AddCommand, and each call to
' ProcessFileEvent passes a file-system change to all of them, with this object as the sender.
Imports System.IO

Friend Class FileEvent
    Implements IFileEvent

#Region " Fields "
    Private ReadOnly m_Identifier As String
#End Region

#Region " Private Events "
    Private Event FileEvent As EventHandler(Of FileSystemEventArgs) Implements IFileEvent.FileEvent
#End Region

#Region " Constructor "
    Public Sub New(ByVal piIdentifier As String)
        m_Identifier = piIdentifier
    End Sub
#End Region

#Region " Private Properites "
    Private ReadOnly Property Identifier() As String Implements IFileEvent.Identifier
        Get
            Return m_Identifier
        End Get
    End Property
#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Handlers run synchronously in the order they were added; if none are attached, the raise
    ''' does nothing.
    ''' </summary>
    Private Sub ProcessFileEvent(ByVal e As System.IO.FileSystemEventArgs) Implements IFileEvent.ProcessFileEvent
        RaiseEvent FileEvent(Me, e)
    End Sub

    Private Sub AddCommand(ByVal piCommand As System.EventHandler(Of FileSystemEventArgs)) Implements IFileEvent.AddCommand
        AddHandler FileEvent, piCommand
    End Sub
#End Region
End Class
