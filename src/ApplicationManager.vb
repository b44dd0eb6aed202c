Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Application Level Manager, an external, un-exposed version of IAddinHost
''' </summary>
''' <remarks>Mostly manages the add-ins for the application</remarks>
Public Class ApplicationManager
    Implements IServiceProvider, IDisposable

#Region " Fields "
    ''' <summary>
    ''' The AddInHost
    ''' </summary>
    ''' <remarks>This is our instance of the main form</remarks>
    Private ReadOnly m_Host As IAddinHost

    ''' <summary>
    ''' The add-ins
    ''' </summary>
    ''' <remarks>List of currently loaded IPackage add-ins</remarks>
    Private ReadOnly m_AddIns As New Generic.List(Of IPackage)
#End Region

#Region " Constructor "
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="piHost">The add-in host</param>
    ''' <remarks>
    ''' The computeral doesn't care. 
    ''' We disrgarded code layout some time back. 
    ''' This is for humans like you who do care.
    ''' </remarks>
    Friend Sub New(ByVal piHost As IAddinHost)
        ' Set internals
        m_Host = piHost

        ' Attach events
        AddHandler piHost.QueryPackage, AddressOf QueryPackageHandler
    End Sub
#End Region

#Region " Private Properties "
    ''' <summary>
    ''' Pulic accessor for the list of add-ins
    ''' </summary>
    ''' <value>A list of add-ins</value>
    ''' <returns>A list of add-ins</returns>
    ''' <remarks>Enumerable so can use English language to get the Nth AddIn</remarks>
    Friend ReadOnly Property AddIns() As Generic.List(Of IPackage)
        Get
            ' Returns the live list rather than a copy; AddInHelper adds loaded add-ins straight
            ' into it.
            Return m_AddIns
        End Get
    End Property
#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Get service
    ''' </summary>
    ''' <param name="piServiceType">The type of service to return</param>
    ''' <returns>The required service</returns>
    ''' <remarks>Received a request from an add-in, attempt to return a service</remarks>
    Private Function IServiceProvider_GetService(ByVal piServiceType As System.Type) As Object Implements System.IServiceProvider.GetService
        ' Only the command bar manager is answered here; every other service type is passed on to
        ' the host.
        If piServiceType Is GetType(ICommandBarManager) Then
            Return m_Host.CommandBarManager
        End If

        ' Whatever the host returns for the type, including Nothing, goes back to the add-in
        ' unchanged.
        Return m_Host.GetService(piServiceType)
    End Function
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Query Package Handler
    ''' </summary>
    ''' <param name="sender">The object that raised the event</param>
    ''' <param name="e">data for the event</param>
    ''' <remarks>
    ''' Received a request from an add-in, pass it on to other add-in's to answer
    ''' If you add-in gets here the host has not been able to answer it, 
    ''' nor any add-ins before your add-in gets called.
    ''' </remarks>
    Private Sub QueryPackageHandler(ByVal sender As Object, ByVal e As QueryPackageEventArgs)
        ' Every loaded add-in is asked, in the order it was loaded, and none is skipped.
        For Each lAddIn As IPackage In m_AddIns
            ' Answers are keyed by add-in, so one event args object takes a single answer from
            ' each add-in; a second answer from the same add-in throws.
            e.AddResult(lAddIn, lAddIn.Query(e))
        Next
    End Sub
#End Region

#Region " IDisposable finisher "
    ''' <summary>
    ''' To detect redundant calls
    ''' </summary>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' Dispose
    ''' </summary>
    ''' <param name="disposing">A flag that manage Dispose has been called</param>
    ''' <remarks>Releases any unmanaged resources before nuking</remarks>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Nothing is released yet; the flag only records that Dispose has run, and repeat calls
        ' change nothing.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' IDisposable Dispose
    ''' </summary>
    ''' <remarks>Free unmanaged resources</remarks>
    Private Sub System_IDisposable_Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Disposal is complete at this point, so any finalizer a derived class declares is
        ' skipped.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
