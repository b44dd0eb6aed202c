Imports System.ComponentModel
Imports System.Reflection

Public Class AutoUpdateTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets its own random temporary
    ''' folder, which Dispose deletes.
    ''' </summary>
    Private ReadOnly m_Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    ''' <summary>
    ''' With this name, the download lands in the temporary folder as IxsaTec.Tests.msi, and the
    ''' first test reads that file back.
    ''' </summary>
    Private ReadOnly m_AutoUpdate As New AutoUpdate("IxsaTec.Tests.msi")

    ''' <summary>
    ''' Writes an update list that names this product at piVersion.
    ''' </summary>
    Private Sub WriteList(ByVal piVersion As String)
        Dim loList As New UpdateDataSet
        ' The product name comes from the assembly attribute, so the row passes the product-name
        ' check. The URL is a file URI, so the download only copies Installer.msi.
        loList.UpdateInfo.AddUpdateInfoRow(GetType(AutoUpdate).Assembly.GetCustomAttribute(Of AssemblyProductAttribute).Product, piVersion, New Uri(Path.Combine(m_Folder, "Installer.msi")).AbsoluteUri)
        loList.WriteXml(Path.Combine(m_Folder, "UpdateDataSet.xml"))
        File.WriteAllText(Path.Combine(m_Folder, "Installer.msi"), "installer")
    End Sub

    ''' <summary>
    ''' Runs the check as the form does and returns its result.
    ''' </summary>
    Private Function CheckForUpdate() As Object
        Dim loResult As Object = Nothing
        ' The BackgroundWorker posts its completed handler to this context. WaitFor then pumps
        ' messages until that handler sets loResult, which is Nothing before that.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        m_AutoUpdate.StartIsUpdateAvailable(Sub(sender As Object, e As RunWorkerCompletedEventArgs) loResult = e.Result)
        WaitFor(Function() loResult IsNot Nothing)
        Return loResult
    End Function

    Public Sub New()
        ' Each test points UpdateUrl at its own list before any check is run.
        Global.IxsaTec.My.MySettings.Default("UpdateUrl") = New Uri(Path.Combine(m_Folder, "UpdateDataSet.xml")).AbsoluteUri
    End Sub

    <Fact>
    Public Sub ANewerVersionIsDownloadedAndItsInstallerStarted()
        WriteList("99.0.0.0")
        Assert.Equal(True, CheckForUpdate())
        Assert.Equal("installer", File.ReadAllText(Path.Combine(Path.GetTempPath(), "IxsaTec.Tests.msi")))

        ' A msiexec of the test's own records what it was asked to install.
        File.WriteAllText(Path.Combine(m_Folder, "msiexec"), "#!/bin/sh" & vbLf & "echo ""$@"" > """ & m_Folder & "/args""" & vbLf)
        ' chmod makes the script executable, and the prepended PATH makes Process.Start("msiexec")
        ' find this script first. The Finally block restores PATH even if starting the process
        ' fails.
        Process.Start("chmod", "+x """ & Path.Combine(m_Folder, "msiexec") & """").WaitForExit()
        Dim lsPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", m_Folder & Path.PathSeparator & lsPath)
        Try
            m_AutoUpdate.StartInstaller()
        Finally
            Environment.SetEnvironmentVariable("PATH", lsPath)
        End Try
        Assert.True(WaitFor(Function() File.Exists(Path.Combine(m_Folder, "args"))))
        ' The script echoes its arguments without the quotes that StartInstaller adds, so args
        ' holds "/i" and the bare path.
        Assert.Equal("/i " & Path.Combine(Path.GetTempPath(), "IxsaTec.Tests.msi"), File.ReadAllText(Path.Combine(m_Folder, "args")).Trim())
    End Sub

    <Fact>
    Public Sub TheSameVersionOrAnUnreadableListDownloadsNothing()
        ' An equal version is not greater, so the check gives False. The text "not a list" then
        ' makes ReadXml throw, and the exception is caught, so that check also gives False.
        WriteList(GetType(AutoUpdate).Assembly.GetName().Version.ToString())
        Assert.Equal(False, CheckForUpdate())
        File.WriteAllText(Path.Combine(m_Folder, "UpdateDataSet.xml"), "not a list")
        Assert.Equal(False, CheckForUpdate())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(m_Folder, True)
    End Sub
End Class
