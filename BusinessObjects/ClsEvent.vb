Imports MySql.Data.MySqlClient

''' <summary>
''' Writes and reads the event log through stored procedures.
''' </summary>
Public Class ClsEvent
    Private connString As String

    Public Sub New(ByVal myConnString As String)
        connString = myConnString
    End Sub

    ''' <summary>
    ''' Saves one event stamped with the current date and time.
    ''' </summary>
    Public Sub Insert(ByVal userInit As String, ByVal station As String, ByVal eventType As String, ByVal [module] As String, ByVal description As String)
        Try
            Dim myDA As New DataLayer.DataAccess(connString)
            Dim arParams(5) As MySqlParameter
            arParams(0) = New MySqlParameter("iDatetime", Now)
            arParams(1) = New MySqlParameter("iUserInit", userInit)
            arParams(2) = New MySqlParameter("iStation", station)
            arParams(3) = New MySqlParameter("iEventType", eventType)
            arParams(4) = New MySqlParameter("iModule", [module])
            arParams(5) = New MySqlParameter("iDescription", description)
            myDA.PerformCommandTrans("usp_InsertEvent", CommandType.StoredProcedure, arParams, New String() {}, New CommandType() {}, New Array() {})
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the whole event log, newest first.
    ''' </summary>
    Public Function GetDataSet() As DataSet
        Try
            Dim myDA As New DataLayer.DataAccess(connString)
            Return myDA.GetDataSet("usp_SelectEvents", CommandType.StoredProcedure, Nothing)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
