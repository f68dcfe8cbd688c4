Imports System.Net

''' <summary>
''' Carries the installer service's HTTP status code alongside the error message.
''' </summary>
Friend NotInheritable Class InstallerServiceException
    Inherits Exception

    Public Sub New(statusCode As HttpStatusCode, message As String)
        MyBase.New(message)
        Me.Status = statusCode
    End Sub

    Public ReadOnly Property Status As HttpStatusCode
End Class
