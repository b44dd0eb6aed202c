''' <summary>
''' Keeps the items of one command bar as a list. The three shorter AddButton overloads forward to
''' the full four-argument AddButton. They fill in Nothing for a missing image and Keys.None for a
''' missing shortcut. That method builds a CommandBarButton, sets its state, wires the click
''' handler, appends the button and returns it.
''' </summary>
Friend Class CommandBarItemCollection
    Inherits Generic.List(Of ICommandBarItem)
    Implements ICommandBarItemCollection

#Region " Constructor "
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Appends in call order and does not check for duplicate captions, so adding "Run" twice gives
    ''' two buttons. The button is returned so the caller can change it later or call PerformClick.
    ''' </summary>
    Private Function AddButton(ByVal piCaption As String, ByVal piImage As Image, ByVal piClickHandler As System.EventHandler, ByVal piKeyBinding As Keys) As ICommandBarButton Implements ICommandBarItemCollection.AddButton
        Dim lItem As ICommandBarButton

        ' Typed as the interface because CommandBarItem implements its properties privately; they
        ' can only be set through ICommandBarButton.
        lItem = New CommandBarButton
        ' Set explicitly because a new item starts disabled and hidden.
        lItem.Enabled = True
        lItem.Value = Nothing
        lItem.Visible = True
        lItem.Text = piCaption
        lItem.Image = piImage
        ' Adding a Nothing handler leaves the event unchanged, so the button exists but a click
        ' runs no code.
        AddHandler lItem.Click, piClickHandler
        lItem.KeyBinding = piKeyBinding

        ' Appended at the end, so index order follows the order of the AddButton calls.
        Me.Add(lItem)

        Return lItem
    End Function

    ''' <summary>
    ''' Caption, image and handler; forwards Keys.None, meaning no shortcut.
    ''' </summary>
    Private Function ICommandBarItemCollection_AddButton(ByVal caption As String, ByVal image As System.Drawing.Image, ByVal clickHandler As System.EventHandler) As ICommandBarButton Implements ICommandBarItemCollection.AddButton
        Return AddButton(caption, image, clickHandler, Keys.None)
    End Function

    ''' <summary>
    ''' Caption and handler only, with no image and no shortcut; ProcessLauncher's "Run Scripts"
    ''' button comes through this overload.
    ''' </summary>
    Private Function ICommandBarItemCollection_AddButton(ByVal caption As String, ByVal clickHandler As System.EventHandler) As ICommandBarButton Implements ICommandBarItemCollection.AddButton
        Return AddButton(caption, Nothing, clickHandler, Keys.None)
    End Function

    ''' <summary>
    ''' Caption, handler and shortcut, without an image.
    ''' </summary>
    Private Function ICommandBarItemCollection_AddButton(ByVal caption As String, ByVal clickHandler As System.EventHandler, ByVal keyBinding As System.Windows.Forms.Keys) As ICommandBarButton Implements ICommandBarItemCollection.AddButton
        Return AddButton(caption, Nothing, clickHandler, keyBinding)
    End Function

    Private Function AddCheckBox(ByVal caption As String) As ICommandBarCheckBox Implements ICommandBarItemCollection.AddCheckBox
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function AddCheckBox(ByVal caption As String, ByVal image As System.Drawing.Image) As ICommandBarCheckBox Implements ICommandBarItemCollection.AddCheckBox
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function AddCheckBox(ByVal caption As String, ByVal image As System.Drawing.Image, ByVal keyBinding As System.Windows.Forms.Keys) As ICommandBarCheckBox Implements ICommandBarItemCollection.AddCheckBox
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function AddCheckBox(ByVal caption As String, ByVal keyBinding As System.Windows.Forms.Keys) As ICommandBarCheckBox Implements ICommandBarItemCollection.AddCheckBox
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function AddComboBox(ByVal caption As String, ByVal comboBox As System.Windows.Forms.ComboBox) As ICommandBarComboBox Implements ICommandBarItemCollection.AddComboBox
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function AddMenu(ByVal identifier As String, ByVal caption As String) As ICommandBarMenu Implements ICommandBarItemCollection.AddMenu
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function AddMenu(ByVal identifier As String, ByVal caption As String, ByVal image As System.Drawing.Image) As ICommandBarMenu Implements ICommandBarItemCollection.AddMenu
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function AddSeparator() As ICommandBarSeparator Implements ICommandBarItemCollection.AddSeparator
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function InsertButton(ByVal index As Integer, ByVal caption As String, ByVal image As System.Drawing.Image, ByVal clickHandler As System.EventHandler) As ICommandBarButton Implements ICommandBarItemCollection.InsertButton
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function InsertButton(ByVal index As Integer, ByVal caption As String, ByVal image As System.Drawing.Image, ByVal clickHandler As System.EventHandler, ByVal keyBinding As System.Windows.Forms.Keys) As ICommandBarButton Implements ICommandBarItemCollection.InsertButton
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function InsertButton(ByVal index As Integer, ByVal caption As String, ByVal clickHandler As System.EventHandler) As ICommandBarButton Implements ICommandBarItemCollection.InsertButton
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function InsertButton(ByVal index As Integer, ByVal caption As String, ByVal clickHandler As System.EventHandler, ByVal keyBinding As System.Windows.Forms.Keys) As ICommandBarButton Implements ICommandBarItemCollection.InsertButton
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function InsertCheckBox(ByVal index As Integer, ByVal caption As String) As ICommandBarCheckBox Implements ICommandBarItemCollection.InsertCheckBox
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function InsertMenu(ByVal index As Integer, ByVal identifier As String, ByVal caption As String) As ICommandBarMenu Implements ICommandBarItemCollection.InsertMenu
        Throw New ApplicationException("Not Implemented")
    End Function

    Private Function InsertSeparator(ByVal index As Integer) As ICommandBarSeparator Implements ICommandBarItemCollection.InsertSeparator
        Throw New ApplicationException("Not Implemented")
    End Function

#End Region
End Class
