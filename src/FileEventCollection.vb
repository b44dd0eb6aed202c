''' <summary>
''' A list of named file events that can be looked up by identifier.
''' </summary>
Friend Class FileEventCollection
    Inherits Generic.List(Of IFileEvent)
    Implements IFileEventCollection

#Region " Constructor "
#End Region

#Region " Private Properties "
    ''' <summary>
    ''' Returns the first event whose Identifier exactly equals the argument; an unknown name throws
    ''' IndexOutOfRangeException, so "Update" must be added before ProcessLauncher asks for it.
    ''' </summary>
    Public Default Overloads ReadOnly Property Item(ByVal piIdentifier As String) As IFileEvent Implements IFileEventCollection.Item
        Get
            Dim lCommand As IFileEvent
            For Each lCommand In Me
                If piIdentifier.Equals(lCommand.Identifier) Then
                    Return lCommand
                End If
            Next

            Throw New System.IndexOutOfRangeException
        End Get
    End Property
#End Region

End Class
