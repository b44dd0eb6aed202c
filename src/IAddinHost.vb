''' <summary>
''' The program as add-ins see it: services, command bars and queries to the other add-ins.
''' </summary>
Public Interface IAddinHost
    Inherits IServiceProvider

    Event QueryPackage(ByVal sender As Object, ByVal e As QueryPackageEventArgs)

    ReadOnly Property CommandBarManager() As ICommandBarManager
End Interface

''' <summary>
''' An add-in, loaded by AddInHelper.
''' </summary>
Public Interface IPackage
    Sub Load(ByVal serviceProvider As IServiceProvider)
    Sub Unload()
    Function Query(ByVal piQuery As QueryPackageEventArgs) As Object
End Interface
