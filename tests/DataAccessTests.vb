Imports MySql.Data.MySqlClient

Public Class DataAccessTests
    <Fact>
    Public Sub PerformCommandTransKeepsAllOrNone()
        Dim da As New DataLayer.DataAccess(ConnString)
        Dim before = CLng(Sql("SELECT COUNT(*) FROM events"))
        Dim insert = Function(text As String) New Array() {New MySqlParameter() {New MySqlParameter("@d", text)}}
        Dim queued = {"INSERT INTO events (Description) VALUES (@d)"}
        Dim types = {CommandType.Text}

        ' Runs the first command with its own parameters, then each queued command with its entry
        ' in types and the parameter arrays; both inserts land, so the count rises by two.
        da.PerformCommandTrans("INSERT INTO events (Description) VALUES (@d)", CommandType.Text, insert("first")(0), queued, types, insert("second"))
        Assert.Equal(before + 2, Sql("SELECT COUNT(*) FROM events"))

        ' The queued insert targets a missing table and throws; the count staying at before + 2
        ' shows the first insert of the same call was rolled back.
        Assert.ThrowsAny(Of MySqlException)(Sub() da.PerformCommandTrans("INSERT INTO events (Description) VALUES (@d)", CommandType.Text,
            insert("kept?")(0), {"INSERT INTO no_such_table VALUES (1)"}, types, New Array() {Nothing}))
        Assert.Equal(before + 2, Sql("SELECT COUNT(*) FROM events"))
        Sql("DELETE FROM events WHERE UserInit IS NULL")
    End Sub

    <Fact>
    Public Sub TestConnectionThrowsForAServerThatIsNotThere()
        ' Port 1 has no server listening, so TestConnection must throw, while the reachable one
        ' below must not.
        Dim da As New DataLayer.DataAccess("server=localhost;port=1;database=flex;uid=flex;pwd=flex;SslMode=None")
        Assert.ThrowsAny(Of Exception)(Sub() da.TestConnection())
        Dim reachable As New DataLayer.DataAccess(ConnString)
        reachable.TestConnection()
    End Sub
End Class
