Imports BusinessObjects

''' <summary>
''' Console form that drives six scheduled transfers with Windows Forms timers. The timers are
''' enabled in the designer, so they start counting when the form is built. Each tick runs its
''' transfer on the UI thread, and the window is busy until the transfer returns. Intervals are in
''' milliseconds: invoices 600000 (10 min), invoice details 630000 (10.5 min), sales orders 900000
''' (15 min), order details 930000 (15.5 min), time clock logs 3600000 (60 min), SReads 3800000
''' (about 63.3 min). Each detail transfer is set 30 s after its header transfer.
''' </summary>
Public Class FrmFlexConsole
    ' Declare instance of Event Class
    Dim Evnt As New ClsEvent(myConnString)

    Private Sub FrmFlexConsole_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            ' InsertInitialLogEvent and LoadLogs catch their own errors. This catch is therefore
            ' reached mainly when InitializeDataAccess or the lines after the calls throw. Evnt
            ' was already built from myConnString when the form was constructed, before this line
            ' runs.
            InitializeDataAccess(myConnString)
            ' record instantiation to event log
            Call InsertInitialLogEvent()
            Call LoadLogs() ' Call loadlogs sub to load datagrid on form load
            txtVersion.Text = "Version: " + My.Application.Info.Version.ToString
            da.TestConnection() ' Test database connection
            ' update status bar label
            statusbarlbl.Text = "ElroNix Connect....Connection to Flex Server Established"
        Catch ex As Exception
            statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
            statusbarlbl.ForeColor = Color.DarkRed
            ' update status bar label
            statusbarlbl.Text = "ElroNix Connect: Unable to Establish Connection to Flex Server"
        End Try
    End Sub
    ''' <summary>
    ''' Starts the timers
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub StartYourEngines()
        ' Errors are skipped, so a failure on one timer does not keep the later timers from
        ' starting.
        On Error Resume Next
        ' After a stop, each timer counts its full interval again. The first scheduled invoice run
        ' therefore comes 10 minutes after a restart, and SReads about 63 minutes after.
        Timer1.Start()
        Timer2.Start()
        Timer3.Start()
        Timer4.Start()
        Timer5.Start()
        Timer6.Start()
    End Sub
    ''' <summary>
    ''' Halts the timers
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub StopYourEngines()
        On Error Resume Next
        Timer1.Stop()
        Timer2.Stop()
        Timer3.Stop()
        Timer4.Stop()
        Timer5.Stop()
        Timer6.Stop()
        ' The grid is refreshed so that it shows every event logged up to the moment the schedule
        ' was paused.
        Call LoadLogs() ' Call Log Events to the Grid
        statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
        statusbarlbl.ForeColor = Color.DarkRed
        ' update the status bar
        statusbarlbl.Text = "ElroNix Connect: Flex Console. All Scheduled Transfers Stopped"
    End Sub
    ''' <summary>
    ''' Loads all event logs in the grid control
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadLogs()
        Try
            da.TestConnection() ' Test database connection
            ' The nested tries keep a failed connection test apart from a failure while loading or
            ' formatting the grid, and each shows its own message. Both paths restore the cursor.
            Try
                Cursor = Cursors.WaitCursor ' load cursor
                Dim ClsEvnt As New ClsEvent(myConnString) ' System Event Class
                Dim DtSet As DataSet = ClsEvnt.GetDataSet ' call the event class, retrieve the dataset and store the result in the dataset
                ' The old source and columns are dropped before rebinding. The grid then rebuilds
                ' its columns from the new table, and any column filter the user had set is lost
                ' on each refresh.
                grid.DataSource = Nothing ' set the grid datasource to nothing
                dgv.Columns.Clear() ' clear the grid of any previous columns
                grid.DataSource = DtSet.Tables(0) ' set the grid datasource to the result of the table
                ' The table must contain AutoID, Datetime, UserInit and EventType columns. If one
                ' is missing, the lookup fails and the inner catch reports that the logs could not
                ' be loaded.
                dgv.Columns("AutoID").Caption = "Event No." ' Set the headers of the columns for the users
                dgv.Columns("AutoID").AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("AutoID").AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                dgv.Columns("Datetime").Caption = "Date"
                dgv.Columns("UserInit").Caption = "User"
                dgv.Columns("EventType").Caption = "Event Type"
                dgv.Columns("Datetime").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                ' hh with tt gives a 12-hour clock with an AM/PM marker, e.g. "05-Mar-2021 02:30
                ' PM" style output.
                dgv.Columns("Datetime").DisplayFormat.FormatString = "dd-MMM-yyyy hh:mm tt"
                ' The count comes from the view, so it follows the view's current filter rather
                ' than the table size. "n0" adds group separators and no decimals, e.g. 1234 shows
                ' as "1,234" in an English culture.
                txtCnt.Text = dgv.RowCount.ToString("n0") ' Pass the count to the text box
                dgv.BestFitColumns() ' resize columns to fit
                Cursor = Cursors.Default ' restore cursor
            Catch ex As Exception
                Cursor = Cursors.Default
                ShowTouchPrompt("Unable To Load Flex Event Logs" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
            End Try
        Catch ex As Exception
            Cursor = Cursors.Default
            ShowTouchPrompt("Unable To Establish Connection to Flex Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Method to record the initial instantiation of the client
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InsertInitialLogEvent()
        Try
            ' If the connection test throws, the startup event is not written and only the
            ' connection prompt is shown.
            da.TestConnection() ' Test database connection
            Try
                Evnt.Insert("RTC", "RTC", "Application", "Flex", "Initialized ElroNix Connect: Flex Console")
            Catch ex As Exception
                Cursor = Cursors.Default
                ShowTouchPrompt("Unable To Insert Initial Event" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
            End Try
        Catch ex As Exception
            Cursor = Cursors.Default
            ShowTouchPrompt("ElroNix Connect: Unable to Establish Connection to Flex Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Handles closing the Flex Console
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TspClose_Click(sender As System.Object, e As System.EventArgs) Handles tspClose.Click
        On Error Resume Next
        Me.WindowState = FormWindowState.Minimized ' send it to system tray
    End Sub
    ''' <summary>
    ''' Handles stopping all timers
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TspStop_Click(sender As System.Object, e As System.EventArgs) Handles tspStop.Click
        On Error Resume Next
        StopYourEngines()
    End Sub
    ''' <summary>
    ''' Handles restarting all timers
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TspStart_Click(sender As System.Object, e As System.EventArgs) Handles tspStart.Click
        On Error Resume Next
        StartYourEngines()
        ' StartYourEngines leaves the status bar alone, so the restart message is written here.
        statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
        statusbarlbl.ForeColor = Color.Blue
        ' update the status bar
        statusbarlbl.Text = "ElroNix Connect: Flex Console. All Scheduled Transfers Successfully Restarted"
    End Sub
    ''' <summary>
    ''' Handles exiting the Flex Console
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TspExit_Click(sender As System.Object, e As System.EventArgs) Handles tspExit.Click, tsExit.Click
        On Error Resume Next
        ' Disposing the icon first removes it from the notification area before the process ends.
        NotifyIcon1.Dispose() ' dispose notifyIcon
        ' Exit goes through these Application calls because FormClosing below cancels every close
        ' but a shutdown's, so closing the form does not end the program.
        Application.ExitThread()
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Timer responsible for triggering invoice sync
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Try
            Call ResetStatusBar() ' return the status bar to its default values
            ' The method and type must be set before the sync call, because RecordEvent reads them
            ' to build the log text.
            evntmethod = "Scheduled" ' log event method
            evnttyp = "Invoices Transfer" ' log event type
            ' call invoice sync
            Call CallInvoiceSync()
            Call LoadLogs() ' Load event log control
        Catch ex As Exception
            ShowTouchPrompt("Error Connecting ElroNix Connect Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Handles the manual transfer of invoices
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdTransferInv_Click(sender As System.Object, e As System.EventArgs) Handles cmdTransferInv.Click
        Dim scheduled As Boolean = Timer1.Enabled ' a stopped schedule stays stopped
        Try
            Call ResetStatusBar() ' return the status bar to its default values
            ' Stop then Start restarts the countdown from zero. For example, a manual invoice
            ' transfer made 3 minutes after the last tick puts the next scheduled invoice run a
            ' full 10 minutes after the manual run, not 7 minutes later.
            Timer1.Stop() ' pause the automated transfer until this is complete
            evntmethod = "Manual" ' log event method
            evnttyp = "Invoices Transfer" ' log event type
            ' call invoice sync
            Call CallInvoiceSync()
            Call LoadLogs() ' Load event log control
            If scheduled Then Timer1.Start() ' start the automated export
        Catch ex As Exception
            If scheduled Then Timer1.Start() ' start the automated export
            ShowTouchPrompt("Error Connecting ElroNix Connect Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Timer responsible for triggering invoice Details sync
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        Try
            Call ResetStatusBar() ' return the status bar to its default values
            evntmethod = "Scheduled" ' log event method
            evnttyp = "Invoice Details Transfer" ' log event type
            ' call invoice details sync
            Call CallInvoiceDetailSync()
            Call LoadLogs() ' Load event log control
        Catch ex As Exception
            ShowTouchPrompt("Error Connecting ElroNix Connect Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Handles the manual transfer of invoices details
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdTransferInvD_Click(sender As System.Object, e As System.EventArgs) Handles cmdTransferInvD.Click
        Dim scheduled As Boolean = Timer2.Enabled ' a stopped schedule stays stopped
        Try
            Call ResetStatusBar() ' return the status bar to its default values
            Timer2.Stop() 'pause the automated transfer until this is complete
            evntmethod = "Manual" ' log event method
            evnttyp = "Invoice Details Transfer" ' log event type
            ' call invoice details sync
            Call CallInvoiceDetailSync()
            Call LoadLogs() ' Load event log control
            If scheduled Then Timer2.Start() 'Restart the automated export
        Catch ex As Exception
            If scheduled Then Timer2.Start() 'Restart the automated export
            ShowTouchPrompt("Error Connecting ElroNix Connect Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Timer responsible for triggering orders sync
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Timer3_Tick(sender As System.Object, e As System.EventArgs) Handles Timer3.Tick
        Try
            Call ResetStatusBar() ' return the status bar to its default values
            evntmethod = "Scheduled" ' log event method
            evnttyp = "Sales Orders Transfer" ' log event type
            ' call orders sync
            Call CallOrderSync()
            Call LoadLogs() ' Load event log control
        Catch ex As Exception
            ShowTouchPrompt("Error Connecting ElroNix Connect Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Handles the manual transfer of sales orders
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdTransferOrd_Click(sender As System.Object, e As System.EventArgs) Handles cmdTransferOrd.Click
        Dim scheduled As Boolean = Timer3.Enabled ' a stopped schedule stays stopped
        Try
            Call ResetStatusBar() ' return the status bar to its default values
            Timer3.Stop() 'pause the automated transfer until this is complete
            evntmethod = "Manual" ' log event method
            evnttyp = "Sales Orders Transfer" ' log event type
            ' call orders sync
            Call CallOrderSync()
            Call LoadLogs() ' Load event log control
            If scheduled Then Timer3.Start() 'Restart the automated export
        Catch ex As Exception
            If scheduled Then Timer3.Start() 'Restart the automated export
            ShowTouchPrompt("Error Connecting ElroNix Connect Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Timer responsible for triggering order details sync
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Timer4_Tick(sender As System.Object, e As System.EventArgs) Handles Timer4.Tick
        Try
            Call ResetStatusBar() ' return the status bar to its default values
            evntmethod = "Scheduled" ' log event method
            evnttyp = "Sales Orders Details Transfer" ' log event type
            ' call order details sync
            Call CallOrderDetailSync()
            Call LoadLogs() ' Load event log control
        Catch ex As Exception
            ShowTouchPrompt("Error Connecting ElroNix Connect Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Handles the manual transfer of order details
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdTransferOrdD_Click(sender As System.Object, e As System.EventArgs) Handles cmdTransferOrdD.Click
        Dim scheduled As Boolean = Timer4.Enabled ' a stopped schedule stays stopped
        Try
            Call ResetStatusBar() ' return the status bar to its default values
            Timer4.Stop() 'pause the automated transfer until this is complete
            evntmethod = "Manual" ' log event method
            evnttyp = "Sales Orders Details Transfer" ' log event type
            ' call order details sync
            Call CallOrderDetailSync()
            Call LoadLogs() ' Load event log control
            If scheduled Then Timer4.Start() 'Restart the automated export
        Catch ex As Exception
            ShowTouchPrompt("Error Connecting ElroNix Connect Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Timer responsible for triggering time clock logs sync
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Timer5_Tick(sender As System.Object, e As System.EventArgs) Handles Timer5.Tick
        Try
            Call ResetStatusBar() ' return the status bar to its default values
            evntmethod = "Scheduled" ' log event method
            evnttyp = "Time Clock Logs Transfer" ' log event type
            ' call time clock logs sync
            Call CallTCSync()
            Call LoadLogs() ' Load event log control
        Catch ex As Exception
            ShowTouchPrompt("Error Connecting ElroNix Connect Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Handles the manual transfer of time clock logs
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdTransferTC_Click(sender As System.Object, e As System.EventArgs) Handles cmdTransferTC.Click
        Dim scheduled As Boolean = Timer5.Enabled ' a stopped schedule stays stopped
        Try
            Call ResetStatusBar() ' return the status bar to its default values
            Timer5.Stop() 'pause the automated transfer until this is complete
            evntmethod = "Manual" ' log event method
            evnttyp = "Time Clock Logs Transfer" ' log event type
            ' call time clock logs sync
            Call CallTCSync()
            Call LoadLogs() ' Load event log control
            If scheduled Then Timer5.Start() 'Restart the automated export
        Catch ex As Exception
            ShowTouchPrompt("Error Connecting ElroNix Connect Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Timer responsible for triggering SReads sync
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Timer6_Tick(sender As System.Object, e As System.EventArgs) Handles Timer6.Tick
        Try
            Call ResetStatusBar() ' return the status bar to its default values
            evntmethod = "Scheduled" ' log event method
            evnttyp = "SReads Transfer" ' log event type
            ' call SReads sync
            Call CallSRSync()
            Call LoadLogs() ' Load event log control
        Catch ex As Exception
            ShowTouchPrompt("Error Connecting ElroNix Connect Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Handles the manual transfer of SReads
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdTransferSReads_Click(sender As System.Object, e As System.EventArgs) Handles cmdTransferSReads.Click
        Dim scheduled As Boolean = Timer6.Enabled ' a stopped schedule stays stopped
        Try
            Call ResetStatusBar() ' return the status bar to its default values
            Timer6.Stop() 'pause the automated transfer until this is complete
            evntmethod = "Manual" ' log event method
            evnttyp = "SReads Transfer" ' log event type
            ' call SReads sync
            Call CallSRSync()
            Call LoadLogs() ' Load event log control
            If scheduled Then Timer6.Start() 'Restart the automated export
        Catch ex As Exception
            ShowTouchPrompt("Error Connecting ElroNix Connect Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' sets and calls the call to invoice sync and records the event
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CallInvoiceSync()
        Try
            ' If the connection test throws, the sync is not attempted and no event is recorded.
            ' The status bar keeps the default text set by ResetStatusBar in the caller.
            da.TestConnection() 'Test database connection
            Try
                Cursor = Cursors.WaitCursor ' load cursor
                ' A new ClsFlex is created for every run. No instance is kept between transfers.
                Dim flex As New ClsFlex(myConnString) ' instantiate Flex class
                flex.SyncInvoices() ' call invoice sync
                evntdesc = "Successful" ' store the event description
                ' The success event is recorded only after the sync returns without throwing; a
                ' failed sync records its own event in the catch below. RecordEvent catches its
                ' own errors, so a failure to write the log does not turn a completed transfer into
                ' an "Unsuccessful" status.
                Call RecordEvent() ' call record event subroutine
                Cursor = Cursors.Default ' restore cursor
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
                ' Color shows how the transfer ran: green for a scheduled success, blue for a
                ' manual success, dark red for a failure.
                If evntmethod = "Scheduled" Then
                    statusbarlbl.ForeColor = Color.Green
                Else
                    statusbarlbl.ForeColor = Color.Blue
                End If
                ' update status bar label
                statusbarlbl.Text = evntmethod + " Invoices " + "Transfer Successful"
            Catch ex As Exception
                ' update the event description
                evntdesc = "Failed"
                Call RecordEvent() ' call record event subroutine
                Cursor = Cursors.Default ' restore cursor
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
                statusbarlbl.ForeColor = Color.DarkRed
                ' update status bar label
                statusbarlbl.Text = evntmethod + " Invoices " + "Transfer Unsuccessful"
                ShowTouchPrompt("Invoice Transfer Unsuccessful. Technical Description: " + ex.Message, "ElroNix Pulse", True, "OK", "", False, 0, True)
            End Try
        Catch ex As Exception
            Cursor = Cursors.Default ' restore cursor
            ShowTouchPrompt("Unable To Establish Connection to Flex Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' sets and calls the call to invoice detail sync and records the event
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CallInvoiceDetailSync()
        Try
            da.TestConnection() 'Test database connection
            Try
                Cursor = Cursors.WaitCursor ' load cursor
                Dim flex As New ClsFlex(myConnString) ' instantiate Flex class
                flex.SyncInvoiceDetails() ' call invoice detail sync
                evntdesc = "Successful" ' store the event description
                Call RecordEvent() ' call record event subroutine
                Cursor = Cursors.Default ' restore cursor
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
                If evntmethod = "Scheduled" Then
                    statusbarlbl.ForeColor = Color.Green
                Else
                    statusbarlbl.ForeColor = Color.Blue
                End If
                ' update status bar label
                statusbarlbl.Text = evntmethod + " Invoice Details " + "Transfer Successful"
            Catch ex As Exception
                ' update the event description
                evntdesc = "Failed"
                Call RecordEvent() ' call record event subroutine
                Cursor = Cursors.Default ' restore cursor
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
                statusbarlbl.ForeColor = Color.DarkRed
                ' update status bar label
                statusbarlbl.Text = evntmethod + " Invoice Details " + "Transfer Unsuccessful"
                ShowTouchPrompt("Invoice Detail Transfer Unsuccessful. Technical Description: " + ex.Message, "ElroNix Pulse", True, "OK", "", False, 0, True)
            End Try
        Catch ex As Exception
            Cursor = Cursors.Default ' restore cursor
            ShowTouchPrompt("Unable To Establish Connection to Flex Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' sets and calls the call to order sync and records the event
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CallOrderSync()
        Try
            da.TestConnection() 'Test database connection
            Try
                Cursor = Cursors.WaitCursor ' load cursor
                Dim flex As New ClsFlex(myConnString) ' instantiate Flex class
                flex.SyncOrders() ' call orders sync
                evntdesc = "Successful" ' store the event description
                Call RecordEvent() ' call record event subroutine
                Cursor = Cursors.Default ' restore cursor
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
                If evntmethod = "Scheduled" Then
                    statusbarlbl.ForeColor = Color.Green
                Else
                    statusbarlbl.ForeColor = Color.Blue
                End If
                ' update status bar label
                statusbarlbl.Text = evntmethod + " Sales Orders " + "Transfer Successful"
            Catch ex As Exception
                ' update the event description
                evntdesc = "Failed"
                Call RecordEvent() ' call record event subroutine
                Cursor = Cursors.Default ' restore cursor
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
                ' A failed sales order transfer is logged and reported on the status bar. No prompt
                ' is raised here, unlike the invoice, time clock and SRead transfers.
                statusbarlbl.ForeColor = Color.DarkRed
                ' update status bar label
                statusbarlbl.Text = evntmethod + " Sales Orders " + "Transfer Unsuccessful"
            End Try
        Catch ex As Exception
            Cursor = Cursors.Default ' restore cursor
            ShowTouchPrompt("Unable To Establish Connection to Flex Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' sets and calls the call to order detail sync and records the event
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CallOrderDetailSync()
        Try
            da.TestConnection() 'Test database connection
            Try
                Cursor = Cursors.WaitCursor ' load cursor
                Dim flex As New ClsFlex(myConnString) ' instantiate Flex class
                flex.SyncOrderDetails() ' call orders detail sync
                evntdesc = "Successful" ' store the event description
                Call RecordEvent() ' call record event subroutine
                Cursor = Cursors.Default ' restore cursor
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
                If evntmethod = "Scheduled" Then
                    statusbarlbl.ForeColor = Color.Green
                Else
                    statusbarlbl.ForeColor = Color.Blue
                End If
                ' update status bar label
                statusbarlbl.Text = evntmethod + " Sales Order Details " + "Transfer Successful"
            Catch ex As Exception
                ' update the event description
                evntdesc = "Failed"
                Call RecordEvent() ' call record event subroutine
                Cursor = Cursors.Default ' restore cursor
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
                ' As with sales orders, a failed order detail transfer is logged and changes the
                ' status bar but raises no prompt.
                statusbarlbl.ForeColor = Color.DarkRed
                ' update status bar label
                statusbarlbl.Text = evntmethod + " Sales Order Details " + "Transfer Unsuccessful"
            End Try
        Catch ex As Exception
            Cursor = Cursors.Default ' restore cursor
            ShowTouchPrompt("Unable To Establish Connection to Flex Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' sets and calls the call to time clock logs sync and records the event
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CallTCSync()
        Try
            da.TestConnection() 'Test database connection
            Try
                Cursor = Cursors.WaitCursor ' load cursor
                Dim flex As New ClsFlex(myConnString) ' instantiate Flex class
                flex.SyncTCs() ' call TC sync
                evntdesc = "Successful" ' store the event description
                Call RecordEvent() ' call record event subroutine
                Cursor = Cursors.Default ' restore cursor
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
                If evntmethod = "Scheduled" Then
                    statusbarlbl.ForeColor = Color.Green
                Else
                    statusbarlbl.ForeColor = Color.Blue
                End If
                ' update status bar label
                statusbarlbl.Text = evntmethod + " Time Clock Logs " + "Transfer Successful"
            Catch ex As Exception
                ' update the event description
                evntdesc = "Failed"
                Call RecordEvent() ' call record event subroutine
                Cursor = Cursors.Default ' restore cursor
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
                statusbarlbl.ForeColor = Color.DarkRed
                ' update status bar label
                statusbarlbl.Text = evntmethod + " Time Clock Logs " + "Transfer Unsuccessful"
                ShowTouchPrompt("Time Clock Transfer Unsuccessful. Technical Description: " + ex.Message, "ElroNix Pulse", True, "OK", "", False, 0, True)
            End Try
        Catch ex As Exception
            Cursor = Cursors.Default ' restore cursor
            ShowTouchPrompt("Unable To Establish Connection to Flex Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' sets and calls the call to SRead sync and records the event
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CallSRSync()
        Try
            da.TestConnection() 'Test database connection
            Try
                Cursor = Cursors.WaitCursor ' load cursor
                Dim flex As New ClsFlex(myConnString) ' instantiate Flex class
                flex.SyncSReads() ' call SReads sync
                evntdesc = "Successful" ' store the event description
                Call RecordEvent() ' call record event subroutine
                Cursor = Cursors.Default ' restore cursor
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
                If evntmethod = "Scheduled" Then
                    statusbarlbl.ForeColor = Color.Green
                Else
                    statusbarlbl.ForeColor = Color.Blue
                End If
                ' update status bar label
                statusbarlbl.Text = evntmethod + " SReads " + "Transfer Successful"
            Catch ex As Exception
                ' update the event description
                evntdesc = "Failed"
                Call RecordEvent() ' call record event subroutine
                Cursor = Cursors.Default ' restore cursor
                statusbarlbl.Font = New Font("Arial", 9, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
                statusbarlbl.ForeColor = Color.DarkRed
                ' update status bar label
                statusbarlbl.Text = evntmethod + " SReads " + "Transfer Unsuccessful"
                ShowTouchPrompt("SRead Transfer Unsuccessful. Technical Description: " + ex.Message, "ElroNix Pulse", True, "OK", "", False, 0, True)
            End Try
        Catch ex As Exception
            Cursor = Cursors.Default ' restore cursor
            ShowTouchPrompt("Unable To Establish Connection to Flex Server" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' variables to hold event values
    ''' </summary>
    ''' <remarks></remarks>
    Dim evntmethod As String = "Method Unknown"
    Dim evnttyp As String = "Type Unknown"
    Dim evntdesc As String = "Transfer Status Unknown"
    ''' <summary>
    ''' Method to insert transfer event data into the Event Log Table
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RecordEvent()
        Try
            ' evntmethod, evnttyp and evntdesc are shared by all six transfers. Each handler must
            ' set method and type before it calls its sync routine, and the sync routine sets
            ' evntdesc before calling here. Example text: "Scheduled" + " " + "Invoices Transfer"
            ' + " " + "Successful" gives "Scheduled Invoices Transfer Successful".
            Evnt.Insert("RTC", "RTC", "Application", "Flex", evntmethod + " " + evnttyp + " " + evntdesc)
        Catch ex As Exception
            Cursor = Cursors.Default ' restore cursor
            ' The form's accept button is cleared before the prompt opens.
            AcceptButton = Nothing ' clear the accept button
            ShowTouchPrompt("Unable To Log the Update Event to the Event Log" + Environment.NewLine + Environment.NewLine + "Technical Description: " + ex.Message, "ElroNix", True, "OK", "", False, 0, True)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the status bar to its default setting
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetStatusBar()
        On Error Resume Next
        ' This restores the regular black default text, so that bold colored text left by the
        ' previous transfer is not mistaken for the result of the current one.
        statusbarlbl.Font = New Font("Arial", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte)) ' change the font before writing to the status bar
        statusbarlbl.ForeColor = Color.Black
        ' update status bar label
        statusbarlbl.Text = "ElroNix Connect: Flex Console"
    End Sub
    ''' <summary>
    ''' Updates the row count each time the filter changes
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Sub ColumnFilterChanged(sender As Object, e As EventArgs) Handles dgv.ColumnFilterChanged
        ' Errors here are ignored. A failed count update only leaves the previous number in the
        ' box.
        Try
            ' Display number of records based on current filter(s)
            txtCnt.Text = dgv.RowCount.ToString("n0")
        Catch ex As Exception
            ' Do not generate an error message. This error relates to filtering and sorting and not user viewable
        End Try
    End Sub
    ''' <summary>
    ''' Handles minimizing the console
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmFlexConsole_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
        Try
            ' Resize fires for every size change. Only the minimized state sends the console to
            ' the tray.
            If Me.WindowState = FormWindowState.Minimized Then
                Me.Hide()
                ' display balloon
                NotifyIcon1.Visible = True
                ' The operating system applies its own limits to how long a balloon stays up, so
                ' the 1 ms timeout does not make it vanish at once.
                NotifyIcon1.ShowBalloonTip(1, "ElroNix Connect: Flex Console", "Running Minimized", ToolTipIcon.Info)
                Me.ShowInTaskbar = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Handles reopening the console after minimize
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub NotifyIcon1_MouseClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseClick
        Try
            ' The form is shown before its state is set to Normal, because the minimize path hid
            ' it.
            Me.Show()
            Me.WindowState = FormWindowState.Normal ' send back to its normal state when shown
            ' ShowInTaskbar is left False here as well, so the restored window still has no
            ' taskbar button. The tray icon remains the way back in.
            Me.ShowInTaskbar = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Handles form closing 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmFlexConsole_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' A log off or shutdown is let through. Every other close request is cancelled, so the
            ' close box only hides the console and the scheduled transfers keep running. Exit on
            ' the tool strip is the user's way out.
            If e.CloseReason = CloseReason.WindowsShutDown Then Exit Sub
            e.Cancel = True
            Me.Hide()
            Me.WindowState = FormWindowState.Minimized ' send it to system tray
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Handles reopening the console from the context menu
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TsOpen_Click(sender As Object, e As System.EventArgs) Handles tsOpen.Click
        Try
            Me.Show()
            Me.WindowState = FormWindowState.Normal ' send back to its normal state when shown
            Me.ShowInTaskbar = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
