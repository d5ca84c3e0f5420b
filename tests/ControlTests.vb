Imports System.Reflection
Imports System.Threading

''' <summary>
''' Tests of the console's timers, tray icon and closing; all but the exit test use a console from
''' StartConsole.
''' </summary>
Public Class ControlTests
    <Fact>
    Public Sub StopAndRestartTheScheduledTransfers()
        Using console = StartConsole()
            ' Timer1 to Timer6 drive the scheduled transfers; Stop must disable every one of them
            ' and Start must enable them all again.
            Dim timers = {console.Timer1, console.Timer2, console.Timer3, console.Timer4, console.Timer5, console.Timer6}
            console.tspStop.PerformClick()
            Assert.All(timers, Sub(t) Assert.False(t.Enabled))
            Assert.Equal("ElroNix Connect: Flex Console. All Scheduled Transfers Stopped", console.statusbarlbl.Text)
            Assert.Equal(Color.DarkRed, console.statusbarlbl.ForeColor)
            console.tspStart.PerformClick()
            Assert.All(timers, Sub(t) Assert.True(t.Enabled))
            Assert.Equal("ElroNix Connect: Flex Console. All Scheduled Transfers Successfully Restarted", console.statusbarlbl.Text)
            Assert.Equal(Color.Blue, console.statusbarlbl.ForeColor)
        End Using
    End Sub

    <Theory>
    <InlineData("Close", "tray icon")>
    <InlineData("minimise", "Open")>
    <InlineData("close box", "tray icon")>
    Public Sub HideToTheTrayAndComeBack(ByVal hideBy As String, ByVal showBy As String)
        Using console = StartConsole()
            ' The tray icon is reachable only through the private _NotifyIcon1 field, so
            ' reflection reads it, and the next check shows it shares the form's context menu.
            Dim trayIcon = DirectCast(console.GetType().GetField("_NotifyIcon1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(console), NotifyIcon)
            Assert.Same(console.ContextMenuStrip, trayIcon.ContextMenuStrip)
            ' There are three ways to hide the form: the Close menu item, minimising, and the
            ' form's own Close standing in for the close box.
            If hideBy = "Close" Then console.tspClose.PerformClick()
            If hideBy = "minimise" Then console.WindowState = FormWindowState.Minimized
            If hideBy = "close box" Then console.Close()
            Assert.True(WaitFor(Function() Not console.Visible))
            ' Each of the three must hide the form, not dispose it, and must leave the tray icon
            ' showing.
            Assert.False(console.IsDisposed)
            Assert.True(trayIcon.Visible)

            If showBy = "Open" Then console.tsOpen.PerformClick()
            ' OnMouseClick is protected, so reflection raises a left click on the tray icon.
            If showBy = "tray icon" Then GetType(NotifyIcon).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).
                Invoke(trayIcon, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
            Assert.True(console.Visible)
            ' Showing the form again must also undo a minimise, leaving the window Normal.
            Assert.Equal(FormWindowState.Normal, console.WindowState)
            ' Mono finalizes a tray icon disposed with its balloon shown again at exit, once its
            ' display is gone; hiding it first lets the run end cleanly.
            trayIcon.Visible = False
        End Using
    End Sub

    <Fact>
    Public Sub AShutdownIsNotCancelled()
        Using console = StartConsole()
            ' A user's close only hides the form, but a Windows shutdown must not be cancelled;
            ' OnFormClosing is invoked directly so the args can be checked afterwards.
            Dim closing As New FormClosingEventArgs(CloseReason.WindowsShutDown, False)
            GetType(Form).GetMethod("OnFormClosing", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(console, {closing})
            Assert.False(closing.Cancel)
        End Using
    End Sub

    <Theory>
    <InlineData("tspExit")>
    <InlineData("tsExit")>
    Public Sub ExitEndsTheProgram(ByVal item As String)
        Dim console As EvraTec.FrmFlexConsole = Nothing
        Dim started As New ManualResetEvent(False)
        ' The program runs on its own thread so that exiting can end a real Application.Run loop;
        ' Shown signals once the form is up, and each wait is bounded at 20 s.
        Dim program As New Thread(Sub()
                                      console = New EvraTec.FrmFlexConsole
                                      AddHandler console.Shown, Sub() started.Set()
                                      Application.Run(console)
                                  End Sub)
        program.Start()
        Assert.True(started.WaitOne(20000))
        ' Invoke moves the click onto the form's thread; the cast gives both branches of If the
        ' common type ToolStripItem.
        console.Invoke(Sub() Call If(item = "tspExit", console.tspExit, DirectCast(console.tsExit, ToolStripItem)).PerformClick())
        ' The thread finishes only once Application.Run returns, so a join within 20 s shows that
        ' the program ended.
        Assert.True(program.Join(20000))
    End Sub

    <Fact>
    Public Sub TheRecordCountFollowsTheLogFilter()
        ' An event with another description makes sure the log holds rows the filter below drops,
        ' which the NotEqual check confirms.
        Call New BusinessObjects.ClsEvent(ConnString).Insert("TST", "TST", "Test", "Flex", "Filtered out")
        Using console = StartConsole()
            console.TabControl1.SelectedIndex = 1
            Application.DoEvents()
            Dim all = CLng(Sql("SELECT COUNT(*) FROM events"))
            Dim started = CLng(Sql("SELECT COUNT(*) FROM events WHERE Description = @p0", "Initialized ElroNix Connect: Flex Console"))
            Assert.NotEqual(all, started)
            ' Setting the filter must bring txtCnt down to the filtered count, and clearing it
            ' must restore the full count.
            console.dgv.ActiveFilterString = "[Description] = 'Initialized ElroNix Connect: Flex Console'"
            Assert.Equal(started.ToString("n0"), console.txtCnt.Text)
            console.dgv.ActiveFilterString = ""
            Assert.Equal(all.ToString("n0"), console.txtCnt.Text)
        End Using
    End Sub
End Class
