''' <summary>
''' Simple AddIn Helper
''' </summary>
''' <remarks>in a larger more linked in environment I would use MEF from 3.5, no MEF in 2.0, no worries.....</remarks>
Public Class AddInHelper

    ''' <summary>
    ''' The ApplicationManager
    ''' </summary>
    ''' <remarks>Used for storing a list of the add-ins and serting up the menu bars etc.</remarks>
    Private Shared m_ApplicationManager As ApplicationManager

    ''' <summary>
    ''' Private Constructor
    ''' can't be used for creating an instance of the class
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Load AddIns
    ''' </summary>
    ''' <param name="piHost">The ApplicationManager</param>
    ''' <remarks>All addins should be loaded here</remarks>
    Public Shared Sub LoadAddins(ByVal piHost As IAddinHost)
        ' Each call replaces the manager, so add-ins listed by an earlier call are no longer held
        ' here.
        m_ApplicationManager = New ApplicationManager(piHost)

        LoadAddin(GetType(ProcessLauncher))
    End Sub

    ''' <summary>
    ''' Load a single addin
    ''' </summary>
    ''' <param name="piType">The type of the addin to load</param>
    ''' <remarks>This could be expanded to allow full reflection like Runtime/Orbit</remarks>
    Private Shared Sub LoadAddin(ByVal piType As Type)
        Dim lAddIn As IPackage

        ' The type needs a public parameterless constructor and must implement IPackage;
        ' GetConstructor returns Nothing when there is no such constructor.
        lAddIn = piType.GetConstructor(New Type() {}).Invoke(Nothing)

        ' Added to the list before Load runs, so the add-in is already asked when queries are
        ' raised during its own load.
        m_ApplicationManager.AddIns.Add(lAddIn)

        lAddIn.Load(m_ApplicationManager)
    End Sub
End Class
