''' <summary>
''' Simple class to contain a Query
''' </summary>
''' <remarks>Like most things not private should be tagged internal/friend so we aren't encouraging add-ins to<br/>
''' implement these directly</remarks>
Public Class QueryPackageEventArgs
    Inherits EventArgs

#Region " Fields "
    Private ReadOnly m_Query As String
    ''' <summary>
    ''' Keyed by package, so each add-in contributes at most one answer.
    ''' </summary>
    Private m_Result As New Generic.Dictionary(Of IPackage, Object)
#End Region

#Region " Constructor "
    Friend Sub New(ByVal piQuery As String)
        m_Query = piQuery
    End Sub
#End Region

#Region " Public Properties "
    ReadOnly Property Query() As String
        Get
            Return m_Query
        End Get
    End Property

    ''' <summary>
    ''' The live dictionary; answers are read from it once the event handlers have run.
    ''' </summary>
    Friend ReadOnly Property Result() As Generic.Dictionary(Of IPackage, Object)
        Get
            Return m_Result
        End Get
    End Property
#End Region

#Region " Public Methods "
    Friend Sub AddResult(ByVal piPackage As IPackage, ByVal piResult As Object)
        ' Throws ArgumentException when this package has already answered or when piPackage is
        ' Nothing.
        m_Result.Add(piPackage, piResult)
    End Sub
#End Region

End Class
