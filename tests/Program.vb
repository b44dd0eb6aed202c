<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the main window as the program does and pumps its messages.
''' </summary>
Friend Module Program

    ''' <summary>
    ''' The window watches the folder named on the command line, which in the test host is the
    ''' host's own arguments, made absolute.
    ''' </summary>
    Friend ReadOnly Folder As String = Path.Combine(Environment.CurrentDirectory, Command())

    ''' <summary>
    ''' Texts of the message boxes that were closed while messages were pumped.
    ''' </summary>
    Friend ReadOnly MessageBoxes As New List(Of String)

    Friend Function StartForm() As FileSystemWatcherForm
        If Directory.Exists(Folder) Then
            Directory.Delete(Folder, True)
        End If

        Directory.CreateDirectory(Folder)
        ' The window's update check reads an empty list and so logs no error: Mono refuses a
        ' second thread's log writer on the same file, and AutoUpdateTests logs one.
        Dim lsList As String = Path.Combine(Path.GetTempPath(), "IxsaTec.Tests.xml")
        Call New UpdateDataSet().WriteXml(lsList)
        Global.IxsaTec.My.MySettings.Default("UpdateUrl") = New Uri(lsList).AbsoluteUri
        ' Closes the boxes that ProcessLauncher shows 10 seconds after a change on this thread.
        Dim loCloser As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler loCloser.Tick, AddressOf CloseMessageBoxes

        Dim loForm As New FileSystemWatcherForm
        loForm.Show()
        Return loForm
    End Function

    Private Sub CloseMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each loBox As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If loBox.GetType().Name = "MessageBoxForm" AndAlso Not loBox.InvokeRequired Then
                ' Mono's message box keeps its text in this field.
                MessageBoxes.Add(loBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(loBox))
                loBox.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pumps messages until piDone holds or piSeconds have passed.
    ''' </summary>
    Friend Function WaitFor(ByVal piDone As Func(Of Boolean), Optional ByVal piSeconds As Integer = 5) As Boolean
        Dim ldEnd As Date = Now.AddSeconds(piSeconds)

        While Not piDone() AndAlso Now < ldEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While

        Return piDone()
    End Function

End Module
