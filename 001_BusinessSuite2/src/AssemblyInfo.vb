''' <summary>
''' The Copyright and Description of this program's assembly, which the About box shows.
''' </summary>
Public Class AssemblyInfo
    Private ReadOnly aiApplication As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo = My.Application.Info

    Public ReadOnly Property Copyright() As String
        Get
            Return aiApplication.Copyright
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return aiApplication.Description
        End Get
    End Property
End Class
