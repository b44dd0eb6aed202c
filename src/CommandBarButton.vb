''' <summary>
''' A clickable command bar control that also stores a keyboard shortcut.
''' </summary>
Friend Class CommandBarButton
    Inherits CommandBarControl
    Implements ICommandBarButton

#Region " Fields "
    ''' <summary>
    ''' Starts as Keys.None until AddButton sets it.
    ''' </summary>
    Private m_KeyBinding As Keys
#End Region

#Region " Constructor "
    Public Sub New()
    End Sub
#End Region

#Region " Public Properties "
    Public Property KeyBinding() As Keys Implements ICommandBarButton.KeyBinding
        Get
            Return m_KeyBinding
        End Get
        Set(ByVal value As Keys)
            m_KeyBinding = value
        End Set
    End Property
#End Region

#Region " Public Methods "
#End Region

End Class
