''' <summary>
''' Fills an About dialog from the assembly's application info when it loads, then appends the
''' add-in names reported by the owning form's GetAddins; OK closes it.
''' </summary>
Public NotInheritable Class AboutBox1

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set the title of the form.
        Dim applicationTitle As String
        ' An empty title falls back to the assembly name, and GetFileNameWithoutExtension cuts
        ' everything after the last dot, so "My.Tool" would show as "About My".
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", applicationTitle)
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description

        Me.TextBoxDescription.AppendText(vbCrLf & vbCrLf & "Package Add-Ins:")

        ' The dialog expects a FileSystemWatcherForm as its Owner, because that form supplies the
        ' add-in list.
        Dim lHost As FileSystemWatcherForm = Owner

        For Each AddIn As String In lHost.GetAddins()
            Me.TextBoxDescription.AppendText(vbCrLf & AddIn)
        Next
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
