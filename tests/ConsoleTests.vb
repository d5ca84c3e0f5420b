Imports System.Reflection

''' <summary>
''' Each test starts the console with StartConsole and checks both the database tables, through Sql,
''' and the last event the console logged, through LastEvent.
''' </summary>
Public Class ConsoleTests
    <Fact>
    Public Sub StartLogsItsEventAndShowsTheLog()
        Using console = StartConsole()
            Assert.Equal("Initialized ElroNix Connect: Flex Console", LastEvent())
            ' Index 1 selects the log tab; DoEvents lets the pending messages from that change be
            ' handled before the grid and its columns are read.
            console.TabControl1.SelectedIndex = 1
            Application.DoEvents()
            Assert.Equal("Event No.", console.dgv.Columns("AutoID").Caption)
            Assert.Equal("Date", console.dgv.Columns("Datetime").Caption)
            Assert.Equal("User", console.dgv.Columns("UserInit").Caption)
            Assert.Equal("Event Type", console.dgv.Columns("EventType").Caption)
            Assert.Equal("Initialized ElroNix Connect: Flex Console", console.grid.Rows(0).Cells("Description").Value)
            ' Only the first 11 characters are compared, which is the length of a dd-MMM-yyyy date
            ' (2 + 1 + 3 + 1 + 4), so the time part of the cell is ignored.
            Assert.Equal(Date.Now.ToString("dd-MMM-yyyy"), console.grid.Rows(0).Cells("Datetime").FormattedValue.ToString.Substring(0, 11))
            ' The count is shown with group separators under "n0", so 1234 rows appear as 1,234
            ' where the culture uses commas.
            Assert.Equal(CLng(Sql("SELECT COUNT(*) FROM events")).ToString("n0"), console.txtCnt.Text)
            Assert.StartsWith("Version: ", console.txtVersion.Text)
            Assert.Equal("ElroNix Connect....Connection to Flex Server Established", console.statusbarlbl.Text)
        End Using
    End Sub

    <Theory>
    <InlineData("cmdTransferInv", "invoices", "Invoices Transfer", "Invoices Transfer")>
    <InlineData("cmdTransferInvD", "invoicedetails", "Invoice Details Transfer", "Invoice Details Transfer")>
    <InlineData("cmdTransferOrd", "orders", "Sales Orders Transfer", "Sales Orders Transfer")>
    <InlineData("cmdTransferOrdD", "orderdetails", "Sales Orders Details Transfer", "Sales Order Details Transfer")>
    <InlineData("cmdTransferTC", "timecards", "Time Clock Logs Transfer", "Time Clock Logs Transfer")>
    <InlineData("cmdTransferSReads", "sreads", "SReads Transfer", "SReads Transfer")>
    Public Sub EachButtonMovesItsUnsyncedRows(ByVal button As String, ByVal table As String, ByVal logged As String, ByVal shown As String)
        ' Both the source table and its flex_ copy are emptied, and then keys 1 and 2 are
        ' inserted; orders is keyed by OrderNo, the other tables by AutoID.
        Sql("DELETE FROM " & table)
        Sql("DELETE FROM flex_" & table)
        For Each key In {1, 2}
            Sql("INSERT INTO " & table & " (" & If(table = "orders", "OrderNo", "AutoID") & ") VALUES (@p0)", key)
        Next
        Using console = StartConsole()
            DirectCast(console.Controls.Find(button, True)(0), Button).PerformClick()
            Assert.Equal(2L, Sql("SELECT COUNT(*) FROM flex_" & table))
            ' No source row is left with Synced = 0, so both inserted rows were marked as moved.
            Assert.Equal(0L, Sql("SELECT COUNT(*) FROM " & table & " WHERE Synced = 0"))
            ' The theory takes the logged name and the shown name separately because they can
            ' differ, as for order details ("Sales Orders Details" against "Sales Order Details").
            Assert.Equal("Manual " & logged & " Successful", LastEvent())
            Assert.Equal("Manual " & shown & " Successful", console.statusbarlbl.Text)
            Assert.Equal(Color.Blue, console.statusbarlbl.ForeColor)

            ' A second run finds nothing new, moves nothing and still succeeds.
            DirectCast(console.Controls.Find(button, True)(0), Button).PerformClick()
            ' The count stays at 2 because the second click finds no unsynced rows to copy.
            Assert.Equal(2L, Sql("SELECT COUNT(*) FROM flex_" & table))
            Assert.Equal("Manual " & logged & " Successful", LastEvent())
        End Using
    End Sub

    <Fact>
    Public Sub TimerTickRunsAScheduledTransfer()
        Sql("DELETE FROM invoices")
        Sql("DELETE FROM flex_invoices")
        Sql("INSERT INTO invoices (AutoID) VALUES (@p0)", 7)
        Using console = StartConsole()
            ' OnTick is protected, so reflection raises Timer1's Tick at once instead of waiting
            ' for its interval; the flex_invoices count shows that this timer moves invoices.
            GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(console.Timer1, {EventArgs.Empty})
            Assert.Equal(1L, Sql("SELECT COUNT(*) FROM flex_invoices"))
            Assert.Equal("Scheduled Invoices Transfer Successful", LastEvent())
            ' Scheduled runs are shown in green, while the manual runs in the theory above are
            ' shown in blue.
            Assert.Equal(Color.Green, console.statusbarlbl.ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub ARunThatFailsPartWayMovesNothingAndLogsFailed()
        Sql("DELETE FROM orders")
        Sql("DELETE FROM flex_orders")
        Sql("INSERT INTO orders (OrderNo) VALUES (1), (2)")
        ' Order 2 is already in flex_orders, so the test expects the run to fail when it reaches
        ' that order.
        Sql("INSERT INTO flex_orders (OrderNo) VALUES (2)")
        Using console = StartConsole()
            console.cmdTransferOrd.PerformClick()
            ' Only the row inserted above remains: the copy of order 1 was undone along with the
            ' rest, and neither source row was marked as synced.
            Assert.Equal(1L, Sql("SELECT COUNT(*) FROM flex_orders"))
            Assert.Equal(2L, Sql("SELECT COUNT(*) FROM orders WHERE Synced = 0"))
            Assert.Equal("Manual Sales Orders Transfer Failed", LastEvent())
            ' The log records "Failed", while the status bar says "Unsuccessful".
            Assert.Equal("Manual Sales Orders Transfer Unsuccessful", console.statusbarlbl.Text)
            Assert.Equal(Color.DarkRed, console.statusbarlbl.ForeColor)
        End Using
    End Sub
End Class
