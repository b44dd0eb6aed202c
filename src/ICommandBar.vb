Imports System.ComponentModel

''' <summary>
''' ICommandBarManager's CommandBars is where add-ins get to the program's bars: a lookup such as
''' CommandBars("Tools") goes through the identifier-keyed default Item of ICommandBarCollection.
''' </summary>
Public Interface ICommandBarManager
    ReadOnly Property CommandBars() As ICommandBarCollection
End Interface

''' <summary>
''' Besides enumerating, the collection can create bars of three kinds (context menu, menu bar, tool
''' bar), and each is later found again by the identifier it was given.
''' </summary>
Public Interface ICommandBarCollection
    Inherits ICollection(Of ICommandBar)

    Function AddContextMenu(ByVal identifier As String) As ICommandBar
    Function AddMenuBar(ByVal identifier As String) As ICommandBar
    Function AddToolBar(ByVal identifier As String) As ICommandBar
    Default ReadOnly Property Item(ByVal identifier As String) As ICommandBar
End Interface

Public Interface ICommandBar
    Property Identifier() As String
    ReadOnly Property Items() As ICommandBarItemCollection
End Interface

''' <summary>
''' Through INotifyPropertyChanged, code holding an item can be told when Enabled, Image, Text,
''' Value or Visible change.
''' </summary>
Public Interface ICommandBarItem
    Inherits INotifyPropertyChanged

    Property Enabled() As Boolean
    Property Image() As Image
    Property Text() As String
    Property Value() As Object
    Property Visible() As Boolean
End Interface

''' <summary>
''' Click is raised by a user's click or by PerformClick, so code can trigger a control's handlers
''' without going through the user interface.
''' </summary>
Public Interface ICommandBarControl
    Inherits ICommandBarItem

    Event Click As EventHandler
    Sub PerformClick()
End Interface

Public Interface ICommandBarButton
    Inherits ICommandBarControl

    ''' <summary>
    ''' In the Tools menu, a button added with Keys.Control Or Keys.T shows those keys as its
    ''' ShortcutKeys.
    ''' </summary>
    Property KeyBinding() As Keys
End Interface

''' <summary>
''' This interface declares no members of its own; AddCheckBox and InsertCheckBox return it.
''' </summary>
Public Interface ICommandBarCheckBox
End Interface

Public Interface ICommandBarComboBox
End Interface

Public Interface ICommandBarMenu
End Interface

Public Interface ICommandBarSeparator
End Interface

Public Interface ICommandBarItemCollection
    Inherits ICollection(Of ICommandBarItem)

    ''' <summary>
    ''' The Add overloads append items, and each overload simply leaves out the image, the key
    ''' binding or both. The Insert overloads take the same arguments after an index into the
    ''' collection.
    ''' </summary>
    Function AddButton(ByVal caption As String, ByVal image As Image, ByVal clickHandler As EventHandler, ByVal keyBinding As Keys) As ICommandBarButton
    Function AddButton(ByVal caption As String, ByVal image As Image, ByVal clickHandler As EventHandler) As ICommandBarButton
    Function AddButton(ByVal caption As String, ByVal clickHandler As EventHandler) As ICommandBarButton
    Function AddButton(ByVal caption As String, ByVal clickHandler As EventHandler, ByVal keyBinding As Keys) As ICommandBarButton
    Function AddCheckBox(ByVal caption As String) As ICommandBarCheckBox
    Function AddCheckBox(ByVal caption As String, ByVal image As Image) As ICommandBarCheckBox
    Function AddCheckBox(ByVal caption As String, ByVal image As Image, ByVal keyBinding As Keys) As ICommandBarCheckBox
    Function AddCheckBox(ByVal caption As String, ByVal keyBinding As Keys) As ICommandBarCheckBox
    ''' <summary>
    ''' AddComboBox takes an existing ComboBox and hosts it on the bar.
    ''' </summary>
    Function AddComboBox(ByVal caption As String, ByVal comboBox As ComboBox) As ICommandBarComboBox
    ''' <summary>
    ''' A menu takes an identifier as well as a caption, as command bars do.
    ''' </summary>
    Function AddMenu(ByVal identifier As String, ByVal caption As String) As ICommandBarMenu
    Function AddMenu(ByVal identifier As String, ByVal caption As String, ByVal image As Image) As ICommandBarMenu
    Function AddSeparator() As ICommandBarSeparator
    Function InsertButton(ByVal index As Integer, ByVal caption As String, ByVal image As Image, ByVal clickHandler As EventHandler) As ICommandBarButton
    Function InsertButton(ByVal index As Integer, ByVal caption As String, ByVal image As Image, ByVal clickHandler As EventHandler, ByVal keyBinding As Keys) As ICommandBarButton
    Function InsertButton(ByVal index As Integer, ByVal caption As String, ByVal clickHandler As EventHandler) As ICommandBarButton
    Function InsertButton(ByVal index As Integer, ByVal caption As String, ByVal clickHandler As EventHandler, ByVal keyBinding As Keys) As ICommandBarButton
    Function InsertCheckBox(ByVal index As Integer, ByVal caption As String) As ICommandBarCheckBox
    Function InsertMenu(ByVal index As Integer, ByVal identifier As String, ByVal caption As String) As ICommandBarMenu
    Function InsertSeparator(ByVal index As Integer) As ICommandBarSeparator
End Interface
