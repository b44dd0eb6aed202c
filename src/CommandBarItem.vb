' Holds the state shared by command bar entries: enabled, image, text, value and visible. Every
' setter stores the value and then raises PropertyChanged with the property's name, so listeners
' can refresh. All members are private interface implementations and are reachable only through an
' ICommandBarItem reference.
Imports System.ComponentModel

Friend Class CommandBarItem
    Implements ICommandBarItem

#Region " Fields "
    ''' <summary>
    ''' These fields start at their type defaults (False and Nothing), so a new item is disabled and
    ''' hidden until something sets them.
    ''' </summary>
    Private m_Enabled As Boolean
    Private m_Image As Image
    Private m_Text As String
    Private m_Value As Object
    Private m_Visible As Boolean
#End Region

#Region " Events "
    ''' <summary>
    ''' Raised on every set, even when the new value equals the old one; the args carry the name,
    ''' for example "Text".
    ''' </summary>
    Private Event PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged
#End Region


#Region " Constructor "
    Public Sub New()
    End Sub
#End Region

#Region " Public Properties "
    Private Property Enabled() As Boolean Implements ICommandBarItem.Enabled
        Get
            Return m_Enabled
        End Get
        Set(ByVal value As Boolean)
            m_Enabled = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Enabled"))
        End Set
    End Property

    Private Property Image() As System.Drawing.Image Implements ICommandBarItem.Image
        Get
            Return m_Image
        End Get
        Set(ByVal value As System.Drawing.Image)
            m_Image = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Image"))
        End Set
    End Property

    Private Property Text() As String Implements ICommandBarItem.Text
        Get
            Return m_Text
        End Get
        Set(ByVal value As String)
            m_Text = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Text"))
        End Set
    End Property

    ''' <summary>
    ''' A free slot for caller data; nothing in this class reads it.
    ''' </summary>
    Private Property Value() As Object Implements ICommandBarItem.Value
        Get
            Return m_Value
        End Get
        Set(ByVal value As Object)
            m_Value = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Value"))
        End Set
    End Property

    Private Property Visible() As Boolean Implements ICommandBarItem.Visible
        Get
            Return m_Visible
        End Get
        Set(ByVal value As Boolean)
            m_Visible = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Visible"))
        End Set
    End Property
#End Region

End Class
