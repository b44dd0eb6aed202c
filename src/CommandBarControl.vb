''' <summary>
''' Adds a Click event to a command bar item; PerformClick raises it synchronously with this control
''' as sender.
''' </summary>
Friend Class CommandBarControl
    Inherits CommandBarItem
    Implements ICommandBarControl

#Region " Events "
    Private Event Click(ByVal sender As Object, ByVal e As EventArgs) Implements ICommandBarControl.Click
#End Region

#Region " Constructor "
    Public Sub New()
    End Sub
#End Region

#Region " Public Properties "
#End Region

#Region " Public Methods "
    Private Sub PerformClick() Implements ICommandBarControl.PerformClick
        RaiseEvent Click(Me, EventArgs.Empty)
    End Sub
#End Region

End Class
