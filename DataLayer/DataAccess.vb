Imports MySql.Data.MySqlClient

''' <summary>
''' Runs commands and stored procedures against the MySQL-protocol server that the connection
''' string names. Each call opens its own connection and closes it before returning.
''' </summary>
Public Class DataAccess
    Private connString As String

    Public Sub New(ByVal myConnString As String)
        connString = myConnString
    End Sub

    ''' <summary>
    ''' Runs one command and returns every result set it gives. params may be Nothing.
    ''' </summary>
    Public Function GetDataSet(ByVal cmdText As String, ByVal cmdType As CommandType, ByVal params As Array) As DataSet
        Using conn As New MySqlConnection(connString)
            Dim ds As New DataSet
            Dim da As New MySqlDataAdapter(BuildCommand(conn, Nothing, cmdText, cmdType, params))
            da.Fill(ds)
            Return ds
        End Using
    End Function

    ''' <summary>
    ''' Runs the first command and then each queued command (the three arrays are parallel) in one
    ''' transaction: all of them are committed, or on any error all are rolled back and the error
    ''' is thrown again.
    ''' </summary>
    Public Sub PerformCommandTrans(ByVal cmdText As String, ByVal cmdType As CommandType, ByVal params As Array,
                                   ByVal arrayCmdText() As String, ByVal arrayCmdType() As CommandType, ByVal arrayParams() As Array)
        Using conn As New MySqlConnection(connString)
            conn.Open()
            Dim trans As MySqlTransaction = conn.BeginTransaction()
            Try
                BuildCommand(conn, trans, cmdText, cmdType, params).ExecuteNonQuery()
                For i As Integer = 0 To arrayCmdText.Length - 1
                    BuildCommand(conn, trans, arrayCmdText(i), arrayCmdType(i), arrayParams(i)).ExecuteNonQuery()
                Next
                trans.Commit()
            Catch ex As Exception
                trans.Rollback()
                Throw
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Opens and closes a connection; throws when the server can't be reached.
    ''' </summary>
    Public Sub TestConnection()
        Using conn As New MySqlConnection(connString)
            conn.Open()
        End Using
    End Sub

    Private Function BuildCommand(ByVal conn As MySqlConnection, ByVal trans As MySqlTransaction, ByVal cmdText As String,
                                  ByVal cmdType As CommandType, ByVal params As Array) As MySqlCommand
        Dim cmd As New MySqlCommand(cmdText, conn, trans)
        cmd.CommandType = cmdType
        If params IsNot Nothing Then cmd.Parameters.AddRange(params)
        Return cmd
    End Function
End Class
