Imports MySql.Data.MySqlClient

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: SQL against the Flex server of the program's config, and the console as the
''' program builds it.
''' </summary>
Module TestDb
    Public ReadOnly ConnString As String = EvraTec.ModConsole.myConnString

    ''' <summary>
    ''' Runs sql with values bound as @p0, @p1 and so on; returns the first value of its result.
    ''' </summary>
    Public Function Sql(ByVal text As String, ByVal ParamArray values() As Object) As Object
        Using conn As New MySqlConnection(ConnString), cmd As New MySqlCommand(text, conn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            conn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Function LastEvent() As String
        Return CStr(Sql("SELECT Description FROM events ORDER BY AutoID DESC LIMIT 1"))
    End Function

    ''' <summary>
    ''' Lets the window manager and the form handle their messages until done gives True, for at
    ''' most five seconds; returns done's last answer.
    ''' </summary>
    Public Function WaitFor(ByVal done As Func(Of Boolean)) As Boolean
        For i As Integer = 1 To 100
            Application.DoEvents()
            If done() Then Return True
            Threading.Thread.Sleep(50)
        Next
        Return done()
    End Function

    Public Function StartConsole() As EvraTec.FrmFlexConsole
        Dim console As New EvraTec.FrmFlexConsole
        console.Show()
        Application.DoEvents()
        Return console
    End Function
End Module
