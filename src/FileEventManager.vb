''' <summary>
''' Exposes one collection of named file events, created empty along with the manager, which add-ins
''' search by name to attach their handlers.
''' </summary>
Friend Class FileEventManager
    Implements IFileEventManager

#Region " Fields "
    ''' <summary>
    ''' All events
    ''' </summary>
    Private ReadOnly m_FileEventCollection As IFileEventCollection = New FileEventCollection
#End Region

#Region " Constructor "
#End Region

#Region " Private Properties "
    ReadOnly Property Events() As IFileEventCollection Implements IFileEventManager.Events
        Get
            Return m_FileEventCollection
        End Get
    End Property
#End Region

#Region " Private Methods "
#End Region
End Class
