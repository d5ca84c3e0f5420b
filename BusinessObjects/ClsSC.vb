''' <summary>
''' Holds one shared DataAccess created by InitializeConnection and returned by RetrieveConnection,
''' which is Nothing until initialization has run.
''' </summary>
Public Class ClsSC

    Private Shared da As DataLayer.DataAccess

    Public Sub New()

    End Sub

    Public Shared Sub InitializeConnection(ByVal myConnString As String)
        da = New DataLayer.DataAccess(myConnString)
    End Sub

    Public Shared Function RetrieveConnection() As DataLayer.DataAccess
        Return da
    End Function
End Class
