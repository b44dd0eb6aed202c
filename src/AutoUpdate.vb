Imports System.ComponentModel
Imports System.IO
Imports System.Net

''' <summary>
''' Looks in the background for a newer version in the update list at My.Settings.UpdateUrl,
''' downloads its installer, and runs it when asked.
''' </summary>
Public Class AutoUpdate
    Private ReadOnly m_InstallerPath As String

    ''' <summary>
    ''' The installer is saved in the temporary folder under piInstallerName.
    ''' </summary>
    Public Sub New(ByVal piInstallerName As String)
        m_InstallerPath = Path.Combine(Path.GetTempPath(), piInstallerName)
    End Sub

    ''' <summary>
    ''' piHandler gets True as e.Result once a newer installer has been downloaded, False otherwise.
    ''' </summary>
    Public Sub StartIsUpdateAvailable(ByVal piHandler As RunWorkerCompletedEventHandler)
        Dim loWorker As New BackgroundWorker

        AddHandler loWorker.DoWork, AddressOf IsUpdateAvailable
        AddHandler loWorker.RunWorkerCompleted, piHandler
        loWorker.RunWorkerAsync()
    End Sub

    Private Sub IsUpdateAvailable(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        e.Result = False

        ' An unreadable list or a failed download is logged, and the program goes on without
        ' updating.
        Try
            Dim loUpdates As New UpdateDataSet
            loUpdates.ReadXml(My.Settings.UpdateUrl)

            For Each loRow As UpdateDataSet.UpdateInfoRow In loUpdates.UpdateInfo
                If loRow.ProductName = My.Application.Info.ProductName AndAlso New Version(loRow.ProductVersion) > My.Application.Info.Version Then
                    Using loClient As New WebClient
                        loClient.DownloadFile(loRow.URL, m_InstallerPath)
                    End Using

                    e.Result = True
                End If
            Next

        Catch ex As Exception
            My.Application.Log.WriteException(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Starts Windows Installer on the downloaded file.
    ''' </summary>
    Public Sub StartInstaller()
        Process.Start("msiexec", String.Format("/i ""{0}""", m_InstallerPath))
    End Sub
End Class
