Imports System.IO

''' <summary>
''' A file event has a fixed Identifier and an event carrying FileSystemEventArgs. AddCommand takes
''' handlers of that same type.
''' </summary>
Public Interface IFileEvent
    ReadOnly Property Identifier() As String
    Event FileEvent As EventHandler(Of FileSystemEventArgs)
    Sub ProcessFileEvent(ByVal e As FileSystemEventArgs)
    Sub AddCommand(ByVal command As EventHandler(Of FileSystemEventArgs))
End Interface

Public Interface IFileEventCollection
    Inherits ICollection(Of IFileEvent)

    ''' <summary>
    ''' Looks up an event by its Identifier, just as ICommandBarCollection does with command bars.
    ''' </summary>
    Default ReadOnly Property Item(ByVal identifier As String) As IFileEvent
End Interface

Public Interface IFileEventManager
    ReadOnly Property Events() As IFileEventCollection
End Interface
