''' <summary>
''' A named command bar that owns its own item collection; callers find it by Identifier through
''' CommandBarCollection and add buttons through Items.
''' </summary>
Friend Class CommandBar
    Implements ICommandBar

#Region " Fields "
    Private m_Identifier As String
    ''' <summary>
    ''' Created once and never replaced, so every caller of Items works on the same list.
    ''' </summary>
    Private ReadOnly m_Items As New CommandBarItemCollection
#End Region

#Region " Constructor "
    Public Sub New(ByVal piIdentifier As String)
        MyBase.New()
        m_Identifier = piIdentifier
    End Sub
#End Region

#Region " Private Properties "
    Private Property Identifier() As String Implements ICommandBar.Identifier
        Get
            Return m_Identifier
        End Get
        Set(ByVal value As String)
            m_Identifier = value
        End Set
    End Property

    Private ReadOnly Property Items() As ICommandBarItemCollection Implements ICommandBar.Items
        Get
            Return m_Items
        End Get
    End Property

#End Region

End Class
