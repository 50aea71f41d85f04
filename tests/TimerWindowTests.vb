Imports System.Text.RegularExpressions

Public Class TimerWindowTests

    ''' <summary>Opens a timer through File > New Timer, filled by setup.</summary>
    Friend Shared Function OpenTimer(main As frmMain, setup As Action(Of frmNewTimer)) As frmTimer
        ' Defaults are set first (seconds format, no sound, no notification, progress bar on), so
        ' setup changes only what its test needs; F5 then executes the dialog.
        Expect(Sub(f)
                   Dim dialog = DirectCast(f, frmNewTimer)
                   dialog.cbTimer.Checked = True
                   dialog.cmbFormat.SelectedIndex = 0
                   dialog.chkPlaySound.Checked = False
                   dialog.chkShowNotification.Checked = False
                   dialog.chkProgressbar.Checked = True
                   setup(dialog)
                   Press(dialog, Keys.F5)
               End Sub)
        main.NewTimerToolStripMenuItem.PerformClick()
        ' Pumping lets pending window messages run, so the new child is in place before it is
        ' read.
        Pump(100)
        ' The newest timer is the last MDI child.
        Return DirectCast(main.MdiChildren.Last(), frmTimer)
    End Function

    Friend Shared Function StartMain() As frmMain
        Dim main As New frmMain
        main.Show()
        Return main
    End Function


    ''' <summary>
    ''' Returns a setup that picks a custom time; in the seconds format that OpenTimer selects, the
    ''' text is the interval itself.
    ''' </summary>
    Private Shared Function Custom(seconds As Integer) As Action(Of frmNewTimer)
        Return Sub(d)
                   d.optCustomTime.Checked = True
                   d.inpCustomTime.Text = CStr(seconds)
               End Sub
    End Function

    <Fact>
    Public Sub CountdownShowsItsTimeInEachFormatWithAProgressBar()
        Run(Sub()
                Dim main = StartMain()
                Dim timer = OpenTimer(main, Custom(180))
                Assert.Equal(New Drawing.Size(538, 195), timer.Size)
                Assert.True(timer.prgBar.Visible, "timer.prgBar.Visible")
                ' 180 seconds give a maximum of 180000, in milliseconds.
                Assert.Equal(180000, timer.prgBar.Maximum)
                ' Either 180 or 179 is accepted, since a tick may already have passed.
                Assert.Matches("^Remaining:1(80|79) sec$", timer.lblRemainingTime.Text)
                Dim shown As New List(Of String)
                For Each item In {timer.mnuShowAsHHMMSS, timer.mnuShowAsMinutes, timer.mnuShowSeconds}
                    ' Each pass right-clicks the remaining-time label to open conFormat, records
                    ' which format item is checked, picks the next format, closes the menu and
                    ' records the label.
                    Invoke(timer.lblRemainingTime, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                    Assert.True(timer.conFormat.Visible, "timer.conFormat.Visible")
                    shown.Add(String.Join(",", timer.conFormat.Items.Cast(Of ToolStripMenuItem).Where(Function(i) i.Checked).Select(Function(i) i.Text)))
                    item.PerformClick()
                    timer.conFormat.Close()
                    Pump(100)
                    shown.Add(timer.lblRemainingTime.Text)
                Next
                ' Seconds is checked at first, then HH:MM:SS after it was picked, then Minutes, so
                ' the check follows the last choice; 180 seconds read as 00:03:00, 3 min and 180
                ' sec.
                Assert.Equal("Show As Seconds", shown(0))
                Assert.Matches("^Remaining:00:0(3:00|2:59)$", shown(1))
                Assert.Equal("Show As HH:MM:SS", shown(2))
                Assert.Equal("Remaining:3 min", shown(3))
                Assert.Equal("Show As Minutes", shown(4))
                Assert.Matches("^Remaining:1(80|79) sec$", shown(5))
            End Sub)
    End Sub

    <Fact>
    Public Sub MinutesShowTheirFractionWhenChosen()
        Run(Sub()
                Dim main = StartMain()
                Dim timer = OpenTimer(main, Sub(d)
                                                d.cmbFormat.SelectedIndex = 1
                                                d.chkShowFractional.Checked = True
                                                d.opt3min.Checked = True
                                            End Sub)
                ' With the fractional option, minutes show three decimals: 3.000 at the start, or
                ' just under once time has run.
                Assert.Matches("^Remaining:(3\.000|2\.99\d) min$", timer.lblRemainingTime.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExpiryPlaysOnceNotifiesAndRestartRecalculatesTheTimeOfDay()
        Run(Sub()
                Dim main = StartMain()
                Dim timer As frmTimer = Nothing
                ' The target is two seconds ahead and written to the second, so the timer expires
                ' within the 3000 ms pumped below.
                Dim target = Date.Now.AddSeconds(2)
                ' NativeErrors collects the native sound calls made during expiry, which must
                ' include exactly one for systemhand.
                Dim played = NativeErrors(Sub()
                                              timer = OpenTimer(main, Sub(d)
                                                                          d.optToTimeOfDay.Checked = True
                                                                          d.inpToTimeOfDay.Text = target.ToString("HH:mm:ss")
                                                                          d.inpTimerName.Text = "Tea"
                                                                          d.chkPlaySound.Checked = True
                                                                          d.cbSounds.Text = "systemhand"
                                                                          d.chkShowNotification.Checked = True
                                                                      End Sub)
                                              ' A running countdown hides the start/stop button.
                                              Assert.False(timer.cmdStartStopRestart.Visible)
                                              Pump(3000)
                                          End Sub)
                Assert.Equal("Timer Elapsed!", timer.lblRemainingTime.Text)
                ' The sound plays once, even though the window keeps ticking after expiry.
                Assert.Equal(1, Regex.Matches(played, "PlaySoundA: systemhand").Count)
                Assert.True(timer.isExpired, "timer.isExpired")
                Assert.True(timer.cmdStartStopRestart.Visible, "timer.cmdStartStopRestart.Visible")
                Assert.Equal("Restart", timer.cmdStartStopRestart.Text)
                Assert.True(timer.CmdClose.Visible, "timer.CmdClose.Visible")
                Assert.False(timer.prgBar.Visible)
                Assert.True(main.NotifyIcon1.Visible, "main.NotifyIcon1.Visible")
                ' The balloon text names the timer by the title typed into inpTimerName.
                Assert.Equal("The timer Tea has elapsed!", main.NotifyIcon1.BalloonTipText)
                timer.cmdStartStopRestart.PerformClick()
                Pump(100)
                Assert.False(timer.isExpired)
                ' Restart aims at the same time of day again; it has just passed, so the next one
                ' is nearly a day away: 86400 seconds × 1000, less what has elapsed since, hence
                ' the 10-second window.
                Assert.InRange(timer.prgBar.Maximum, 86390000, 86400000)
                Assert.StartsWith("Remaining:", timer.lblRemainingTime.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub StopwatchCountsPausesResumesAndResets()
        Run(Sub()
                Dim main = StartMain()
                Dim watch = OpenTimer(main, Sub(d) d.cbStopWatch.Checked = True)
                ' Reads the stopwatch seconds from Time:x sec, parsed with the invariant culture
                ' so the decimal point is a dot.
                Dim seconds = Function() Double.Parse(Regex.Match(watch.lblRemainingTime.Text, "^Time:([\d.]+) sec$").Groups(1).Value, Globalization.CultureInfo.InvariantCulture)
                Assert.True(watch.cmdReset.Visible, "watch.cmdReset.Visible")
                Pump(400)
                ' After 400 ms are pumped at least 0.2 s must show, with slack for slow runs.
                Assert.InRange(seconds(), 0.2, 5)
                ' Space pauses, turning the button into Resume.
                Press(watch, Keys.Space)
                Assert.Equal("Resume", watch.cmdStartStopRestart.Text)
                Pump(100)
                Dim paused = seconds()
                Pump(300)
                ' While paused, the reading stays put across 300 ms.
                Assert.Equal(paused, seconds())
                watch.cmdStartStopRestart.PerformClick()
                Assert.Equal("Pause", watch.cmdStartStopRestart.Text)
                Pump(300)
                Assert.True(seconds() > paused, "seconds() > paused")
                ' Delete resets while running; counting starts again from zero, so the reading is
                ' at most the paused value.
                Press(watch, Keys.Delete)
                Pump(100)
                Assert.InRange(seconds(), 0, paused)
                ' Pausing first and then pressing Reset leaves exactly 0.
                watch.cmdStartStopRestart.PerformClick()
                watch.cmdReset.PerformClick()
                Pump(100)
                Assert.Equal(0, seconds())
            End Sub)
    End Sub

    <Fact>
    Public Sub SpaceOnTheFocusedPauseButtonPausesAndResumesTheStopwatchOnce()
        Run(Sub()
                Dim watch = OpenTimer(StartMain(), Sub(d) d.cbStopWatch.Checked = True)
                ' Type sends Space to the focused button itself; one press must toggle once, so if
                ' the same key were handled a second time the button would read Pause and the
                ' assertion would fail.
                Type(watch.cmdStartStopRestart, Keys.Space)
                Assert.Equal("Resume", watch.cmdStartStopRestart.Text)
                Type(watch.cmdStartStopRestart, Keys.Space)
                Assert.Equal("Pause", watch.cmdStartStopRestart.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AStopwatchShowsItsAddAsFavoriteLinkWhenItOpens()
        Run(Sub()
                Dim watch = OpenTimer(StartMain(), Sub(d) d.cbStopWatch.Checked = True)
                ' The link must lie inside the status strip's visible area as soon as the window
                ' opens, not only after a resize.
                Assert.True(watch.StatusStrip1.DisplayRectangle.Contains(watch.lblFavorites.Bounds), watch.lblFavorites.Bounds.ToString())
            End Sub)
    End Sub

    <Fact>
    Public Sub TheSizeADragEndsWithComesBackInTheNextWindowButATiledOneDoesNot()
        Run(Sub()
                ' The stored timer size is saved here and put back in Finally, because the drag
                ' below changes it for later windows and tests.
                Dim kept = {Global.DeadLineIT.My.Settings.timerWidth, Global.DeadLineIT.My.Settings.timerHeight}
                Try
                    Dim main = StartMain()
                    Dim timer = OpenTimer(main, Custom(600))
                    ' The window is dragged by its status strip's grip, as Mono delivers that drag: its bottom right
                    ' corner follows the pointer.
                    Dim origin = timer.Location
                    ' The point lies five pixels into the size grip's bounds, so the press lands
                    ' on the grip.
                    Dim grip = Drawing.Point.Add(timer.StatusStrip1.SizeGripBounds.Location, New Drawing.Size(5, 5))
                    Cursor.Position = timer.StatusStrip1.PointToScreen(grip)
                    ' The press is delivered straight to the strip's WndProc, with lParam packing
                    ' the grip point as Y in the high 16 bits and X in the low ones.
                    Invoke(timer.StatusStrip1, "WndProc", Windows.Forms.Message.Create(timer.StatusStrip1.Handle, &H201, New IntPtr(1), New IntPtr(grip.Y << 16 Or grip.X)))
                    ' The pointer moves 20 right and 30 down before the two following messages
                    ' reach the form.
                    Cursor.Position += New Drawing.Size(20, 30)
                    For Each message In {&H200, &H202}
                        Invoke(timer, "WndProc", Windows.Forms.Message.Create(timer.Handle, message, IntPtr.Zero, IntPtr.Zero))
                    Next
                    Pump(100)
                    ' The expected bounds keep the old top left corner and put the bottom right
                    ' where the pointer ended, in the MDI client's coordinates.
                    Dim corner = timer.Parent.PointToClient(Cursor.Position)
                    Dim dragged = Drawing.Rectangle.FromLTRB(origin.X, origin.Y, corner.X, corner.Y)
                    Assert.Equal(dragged, timer.Bounds)
                    ' Tiling resizes the window, yet the next timer must open at the dragged size,
                    ' so only the size a drag ends with is stored.
                    main.TileVerticalToolStripMenuItem.PerformClick()
                    Pump(100)
                    Assert.Equal(dragged.Size, OpenTimer(main, Custom(600)).Size)
                Finally
                    Global.DeadLineIT.My.Settings.timerWidth = kept(0)
                    Global.DeadLineIT.My.Settings.timerHeight = kept(1)
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub IntelliTimerCountsTheDaysUntilAFutureDateAndSinceAPastOne()
        Run(Sub()
                Dim main = StartMain()
                For Each days In {3, -2}
                    ' The moment keeps the current hour and minute but drops the seconds: three
                    ' days ahead leaves just under 3 days, shown as 2 days and a time, while two
                    ' days back lies just over 2 days, shown as 2 days.
                    Dim moment = Date.Today.AddDays(days).AddHours(Date.Now.Hour).AddMinutes(Date.Now.Minute)
                    Dim timer = OpenTimer(main, Sub(d)
                                                    d.cbIntelliTimer.Checked = True
                                                    d.inpIntelliDate.Text = moment.ToString("dd/MM/yyyy")
                                                    d.inpIntelliTime.Text = moment.ToString("HH:mm")
                                                End Sub)
                    ' The label begins with a space and ends with hh:mm:ss, and an IntelliTimer
                    ' hides the start/stop button.
                    Assert.Matches($"^ {If(days > 0, days - 1, -days)} days \d\d:\d\d:\d\d$", timer.lblRemainingTime.Text)
                    Assert.False(timer.cmdStartStopRestart.Visible)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub WindowMenuArrangesTimersAndClosesTheExpiredOnes()
        Run(Sub()
                Dim main = StartMain()
                Dim running = OpenTimer(main, Custom(600))
                ' One custom second lets this timer expire within the 1500 ms pumped later.
                Dim expiring = OpenTimer(main, Custom(1))
                Assert.Equal("2 opened timers", main.lblStatus.Text)
                main.TileVerticalToolStripMenuItem.PerformClick()
                ' Tiling vertically puts the windows side by side at one top, tiling horizontally
                ' stacks them at one left, and cascading offsets both.
                Assert.Equal(running.Top, expiring.Top)
                Assert.NotEqual(running.Left, expiring.Left)
                main.mnuTileHorizontal.PerformClick()
                Assert.Equal(running.Left, expiring.Left)
                Assert.NotEqual(running.Top, expiring.Top)
                main.mnuTileCascade.PerformClick()
                Assert.NotEqual(running.Left, expiring.Left)
                Assert.NotEqual(running.Top, expiring.Top)
                Pump(1500)
                ' Close All Expired disposes only the expired timer, and the status count drops to
                ' 1.
                main.mnuCloseAllExpired.PerformClick()
                Assert.True(expiring.IsDisposed, "expiring.IsDisposed")
                Assert.False(running.IsDisposed)
                Assert.Equal("1 opened timers", main.lblStatus.Text)
                ' Escape closes the running timer, leaving 0.
                Press(running, Keys.Escape)
                Assert.Equal("0 opened timers", main.lblStatus.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub NotificationIconRestoresTheWindowAndItsMenuEndsTheProgram()
        Run(Sub()
                Dim main = StartMain()
                Dim timer = OpenTimer(main, Sub(d)
                                                Custom(1)(d)
                                                d.chkShowNotification.Checked = True
                                            End Sub)
                Pump(1500)
                ' The tray icon stays visible after the expired timer that raised the notification
                ' is closed.
                timer.CmdClose.PerformClick()
                Assert.Equal("0 opened timers", main.lblStatus.Text)
                Assert.True(main.NotifyIcon1.Visible, "main.NotifyIcon1.Visible")
                ' Without a window manager the X server keeps windows as they are, so the state that the
                ' form asked for is read from Mono's form.
                Dim asked = GetType(Form).GetField("window_state", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                ' The window is set to Normal first, so the double-click can be seen to ask for
                ' Maximized.
                main.WindowState = FormWindowState.Normal
                Invoke(main.NotifyIcon1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
                Assert.Equal(FormWindowState.Maximized, asked.GetValue(main))
                ' A right mouse down on the icon shows mnuNotifyIcon, whose Exit disposes the main
                ' window.
                Invoke(main.NotifyIcon1, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
                Assert.True(main.mnuNotifyIcon.Visible, "main.mnuNotifyIcon.Visible")
                main.mnuExit.PerformClick()
                Assert.True(main.IsDisposed, "main.IsDisposed")
            End Sub)
    End Sub

    <Fact>
    Public Sub FileExitEndsTheProgram()
        Run(Sub()
                Dim main = StartMain()
                ' File > Exit disposes the main window, as the tray menu's Exit does.
                main.ExitToolStripMenuItem.PerformClick()
                Assert.True(main.IsDisposed, "main.IsDisposed")
            End Sub)
    End Sub
End Class
