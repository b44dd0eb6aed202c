''' <summary>
''' A list of command bars that can be looked up by identifier as well as by index; bars enter it
''' through the inherited List methods.
''' </summary>
Friend Class CommandBarCollection
    Inherits Generic.List(Of ICommandBar)
    Implements ICommandBarCollection

#Region " Constructor "
#End Region

#Region " Public Methods "
    Public Function AddContextMenu(ByVal identifier As String) As ICommandBar Implements ICommandBarCollection.AddContextMenu
        Throw New ApplicationException("Not Implemented")
    End Function

    Public Function AddMenuBar(ByVal identifier As String) As ICommandBar Implements ICommandBarCollection.AddMenuBar
        Throw New ApplicationException("Not Implemented")
    End Function

    Public Function AddToolBar(ByVal identifier As String) As ICommandBar Implements ICommandBarCollection.AddToolBar
        Throw New ApplicationException("Not Implemented")
    End Function

    ''' <summary>
    ''' Scans the bars in order and returns the first whose Identifier equals id exactly, case
    ''' included, so with duplicate identifiers only the earliest is found; an unknown id throws
    ''' IndexOutOfRangeException rather than returning Nothing.
    ''' </summary>
    Public Default Overloads ReadOnly Property Item(ByVal id As String) As ICommandBar Implements ICommandBarCollection.Item
        Get
            Dim lMenu As ICommandBar

            For Each lMenu In Me
                If lMenu.Identifier.Equals(id) Then
                    Return lMenu
                End If
            Next

            Throw New IndexOutOfRangeException
        End Get
    End Property
#End Region
End Class
