''' <summary>
''' Owns one command bar collection, created empty in the constructor, which add-ins reach through
''' ICommandBarManager; a bar such as "Tools" must be added before an add-in looks it up.
''' </summary>
Public Class CommandBarManager
    Implements ICommandBarManager

#Region " Fields "
    Private ReadOnly m_CommandBars As ICommandBarCollection
#End Region

#Region " Constructor "
    Public Sub New()
        m_CommandBars = New CommandBarCollection()
    End Sub
#End Region

#Region " Public Properties "
    Private ReadOnly Property CommandBars() As ICommandBarCollection Implements ICommandBarManager.CommandBars
        Get
            Return m_CommandBars
        End Get
    End Property
#End Region

End Class
