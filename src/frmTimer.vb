''' <summary>
''' Shows one timer window in one of three modes, chosen by flags on the TimerProperties given to
''' the constructor: a countdown of a fixed or clock-based interval, a stopwatch that counts up, or
''' the distance to a fixed date. The constructor fixes startTime and endTime (or starts the
''' Stopwatch) and draws once. After Load, runTimer ticks every 50 ms and runTimerCycle sends each
''' tick to the progress method for the mode, which formats the time through ShowTime. When a
''' countdown expires it stops the ticks, can play a sound and raise timerElapsed, and shows the
''' restart and close buttons. A count of open windows, shared by every instance, is raised through
''' instancesChanged on construction and on close, and a user resize saves the window size to
''' settings.
''' </summary>
Public Class frmTimer

    ''' <summary>
    ''' Decides mode, display format, sound and notification; the format menu writes secondFormat
    ''' back into it, so the next tick already uses the new format.
    ''' </summary>
    Private properties As TimerProperties
    ''' <summary>
    ''' Measures time only in stopwatch mode; it is started in the constructor and paused or zeroed
    ''' by the buttons and keys.
    ''' </summary>
    Private mStopWatch As New Stopwatch
    ''' <summary>
    ''' Becomes true at the end of Shown, so the size is saved only after the stored size has been
    ''' applied.
    ''' </summary>
    Public Property formIsDisplayed As Boolean
    ''' <summary>
    ''' Shared by all windows of this form: the constructor adds one and FormClosed takes one away.
    ''' </summary>
    Private Shared instanceCount As Integer
    Private Const TIMER_ELAPSED As String = "Timer Elapsed!"
    Private Const TIMER_PREPARING As String = "Preparing ..."
    ''' <summary>
    ''' Scales the progress bar range to thousandths of a second, so a 90 second interval gives
    ''' Maximum 90000.
    ''' </summary>
    Private Const PROGRESSBAR_MULTIPLIER As Integer = 1000
    Private Const PROGRESSBAR_TIMERINTERVAL As Integer = 50
    Private Const MAX_PROGRESSBAR_HEIGHT As Integer = 100
    Private Const TXT_START As String = "Resume"
    Private Const TXT_STOP As String = "Pause"
    Private Const TXT_RESTART As String = "Restart"
    ''' <summary>
    ''' Countdown length in seconds: properties.interval, or in to-time mode the seconds left until
    ''' the next occurrence of that clock time.
    ''' </summary>
    Private selectedInterval As Integer

    Private Property startTime As Date = Date.Now
    Private Property endTime As Date = Date.Now
    ''' <summary>
    ''' Set true in Load to match the stopwatch already started in New; resetStopWatch restarts the
    ''' clock only while this is true.
    ''' </summary>
    Private Property stopWatchIsRunning As Boolean
    Public Property hideFavoriteButton As Boolean
    Public Shared Event instancesChanged(number As Integer)
    Public Event requestedFavorite(properties As TimerProperties)
    Public Event timerElapsed(currentTimer As TimerProperties)

    ''' <summary>
    ''' An intelli timer has no buttons and a stopwatch always has all three; a countdown shows
    ''' restart and close only after it has expired and never shows reset.
    ''' </summary>
    Private Sub showActualButtons()
        If properties.isIntelliTimer Then
            cmdStartStopRestart.Visible = False
            CmdClose.Visible = False
            cmdReset.Visible = False
        ElseIf properties.isStopWatch Then
            cmdStartStopRestart.Visible = True
            CmdClose.Visible = True
            cmdReset.Visible = True
        Else
            cmdStartStopRestart.Visible = isExpired
            cmdStartStopRestart.Select()
            CmdClose.Visible = isExpired
            cmdReset.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Only a countdown can expire; it counts as expired once endTime is now or in the past.
    ''' </summary>
    Public ReadOnly Property isExpired() As Boolean
        Get
            If properties.isStopWatch Then Return False
            If properties.isIntelliTimer Then Return False
            Return endTime.Subtract(Date.Now).TotalSeconds <= 0
        End Get
    End Property

    ''' <summary>
    ''' Gives composite format strings for String.Format; the stopwatch HH_MM_SS pattern adds
    ''' milliseconds as the fourth argument, and an unknown mode gives an empty string.
    ''' </summary>
    Private Function getFormat(mode As frmNewTimer.timerFormat) As String
        Select Case mode
            Case frmNewTimer.timerFormat.HH_MM_SS
                If properties.isStopWatch Then
                    Return "{0:00}:{1:00}:{2:00}.{3:000}"
                Else
                    Return "{0:00}:{1:00}:{2:00}"
                End If
            Case frmNewTimer.timerFormat.MINUTES
                If properties.isStopWatch Then
                    Return "{0:0.000}"
                Else
                    Return "{0:0.000}"
                End If
            Case frmNewTimer.timerFormat.SECONDS
                If properties.isStopWatch Then
                    Return "{0:0.000}"
                Else
                    Return "{0:0}"
                End If
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Checks expiry before formatting, so a finished countdown shows TIMER_ELAPSED instead of a
    ''' number. Example: 3725.5 s in HH_MM_SS countdown mode gives "01:02:05", shown as
    ''' "Remaining:01:02:05" when that fits.
    ''' </summary>
    Private Sub ShowTime(currentTime As TimeSpan)
        Dim num As String
        Dim fmt As String
        If properties.isStopWatch Then
            fmt = "Time:"
        Else
            fmt = "Remaining:"
        End If
        If isExpired Then
            lblRemainingTime.Text = TIMER_ELAPSED
            Return
        End If
        Select Case properties.secondFormat
            Case frmNewTimer.timerFormat.HH_MM_SS
                ' Fix(TotalHours) is used instead of Hours so spans of a day or more keep counting
                ' hours, e.g. 26 hours shows as "26:00:00".
                num = String.Format(getFormat(properties.secondFormat), Fix(currentTime.TotalHours), currentTime.Minutes, currentTime.Seconds, currentTime.Milliseconds)
                lblRemainingTime.Text = appendIfLengthMatches(num, fmt & "{0}")
            Case frmNewTimer.timerFormat.MINUTES
                ' The minutes pattern is built here from showFractional, not taken from getFormat.
                If properties.showFractional Then
                    num = String.Format("{0:0.000}", currentTime.TotalMinutes)
                Else
                    num = String.Format("{0:0}", currentTime.TotalMinutes)
                End If
                lblRemainingTime.Text = appendIfLengthMatches(num, fmt & "{0} min")
            Case frmNewTimer.timerFormat.SECONDS
                ' A countdown uses "{0:0}" and so rounds, e.g. 12.6 s shows "13"; the stopwatch
                ' keeps three decimals.
                num = String.Format(getFormat(properties.secondFormat), currentTime.TotalMilliseconds / 1000)
                lblRemainingTime.Text = appendIfLengthMatches(num, fmt & "{0} sec")
            Case Else
                lblRemainingTime.Text = "Err Unknown Format"
        End Select
    End Sub

    ''' <summary>
    ''' Adds the prefix and unit only when the result measures narrower than the client area;
    ''' otherwise returns the bare number, so the digits stay visible in a small window.
    ''' </summary>
    Private Function appendIfLengthMatches(text As String, format As String) As String
        Dim textWithFmt As String = String.Format(format, text)
        ' The label is moved to the left edge, so the width test compares against the full client
        ' width.
        lblRemainingTime.Left = 0
        If calcTextSize(textWithFmt).Width < Me.ClientSize.Width - (2 * lblRemainingTime.Left) Then
            Return textWithFmt
        Else
            Return text
        End If
    End Function

    Private Function calcTextSize(text As String) As System.Drawing.Size
        Return TextRenderer.MeasureText(text, lblRemainingTime.Font)
    End Function

    Private Sub frmTimer_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        instanceCount -= 1
        RaiseEvent instancesChanged(instanceCount)
    End Sub

    ''' <summary>
    ''' Ticks start only here, after the form has loaded; the constructor has already drawn the
    ''' first value.
    ''' </summary>
    Private Sub frmTimer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If properties.isStopWatch Then cmdStartStopRestart.Text = TXT_STOP
        stopWatchIsRunning = True
        Me.MinimumSize = New System.Drawing.Size(230, 140)
        lblEmpty.Text = String.Empty
        lblFavorites.Visible = Not hideFavoriteButton
        showControlButtons(False)
        showRelevantStatusbar()
        showActualButtons()
        With runTimer
            .Interval = PROGRESSBAR_TIMERINTERVAL
            .Enabled = True
        End With
    End Sub

    Private Sub showRelevantStatusbar()
        If properties.isStopWatch Then
            lblLegend.Text = "DEL = Reset   SPACE = Pause/Resume"
        Else
            lblLegend.Text = String.Empty
        End If
    End Sub

    Public Shared Function getInstanceCount() As Integer
        Return instanceCount
    End Function

    Private Sub doLayout()
        ' Height left below the time label once the status strip, a margin equal to the bar's left
        ' offset and 10 px are taken away.
        Dim spaceBelowProgressBar As Integer = Me.ClientSize.Height - StatusStrip1.Height - lblRemainingTime.Top - prgBar.Left - lblRemainingTime.Height - 10
        prgBar.Width = Me.ClientSize.Width - (2 * prgBar.Left)
        ' The bar height is the smallest of the room under its top, the 100 px cap and the space
        ' below the label; it is then set at the bottom, just above the status strip.
        prgBar.Height = Math.Min(Math.Min(Me.ClientSize.Height - prgBar.Top - 5, MAX_PROGRESSBAR_HEIGHT), spaceBelowProgressBar)
        prgBar.Top = Me.ClientSize.Height - prgBar.Height - StatusStrip1.Height - prgBar.Left

        ' Buttons are right-aligned from 20 px off the right edge, in the order reset, start/stop,
        ' close, 10 px apart.
        CmdClose.Left = Me.ClientSize.Width - 20 - CmdClose.Width
        cmdStartStopRestart.Left = CmdClose.Left - cmdStartStopRestart.Width - 10
        cmdReset.Left = cmdStartStopRestart.Left - 10 - CmdClose.Width

        cmdStartStopRestart.Top = Me.ClientSize.Height - cmdStartStopRestart.Height - StatusStrip1.Height - 2
        CmdClose.Top = Me.ClientSize.Height - cmdStartStopRestart.Height - StatusStrip1.Height - 2
        cmdReset.Top = Me.ClientSize.Height - cmdStartStopRestart.Height - StatusStrip1.Height - 2

        ' lblEmpty takes up the room between the legend and lblFavorites, which pushes the
        ' favorites label to the right end of the strip.
        lblEmpty.Width = StatusStrip1.ClientSize.Width - lblLegend.Width - lblFavorites.Width - 20
        ' Mono lays the strip out again only when asked; otherwise lblFavorites may stay out of sight.
        StatusStrip1.PerformLayout()
    End Sub

    ''' <summary>
    ''' Reads the interval as seconds after midnight and counts to that time today if it is still
    ''' ahead, else to the same time tomorrow. Example: interval 28800 (08:00) at 09:30 gives
    ''' tomorrow 08:00, about 81000 s; the Double is rounded when stored in the Integer.
    ''' </summary>
    Private Sub calculateNextToTime()
        Dim sek = properties.interval
        Dim dest As Date
        dest = Date.Today.AddSeconds(sek)
        If Date.Compare(Date.Now, dest) < 0 Then
            selectedInterval = dest.Subtract(Date.Now).TotalSeconds
        Else
            dest = Date.Today.AddDays(1).AddSeconds(sek)
            selectedInterval = dest.Subtract(Date.Now).TotalSeconds
        End If
    End Sub

    ''' <summary>
    ''' properties is assigned first because every helper reads it, and selectedInterval must be
    ''' known before endTime and the bar range. The closing runTimerCycle call puts a value on the
    ''' label before the first tick.
    ''' </summary>
    Public Sub New(properties As TimerProperties)
        InitializeComponent()
        Me.properties = properties
        Me.Text = properties.title
        startTime = Date.Now
        If properties.getFavoriteType = "Timer" AndAlso properties.toTimeMode Then
            calculateNextToTime()
        Else
            selectedInterval = properties.interval
        End If
        endTime = startTime.AddSeconds(selectedInterval)

        If properties.isStopWatch Then
            mStopWatch.Start()
        Else
            With prgBar
                .Visible = True
                .Minimum = 0
                ' A 60 s interval gives Maximum and Value 60000, a full bar that drains as time
                ' passes.
                .Maximum = selectedInterval * PROGRESSBAR_MULTIPLIER
                .Value = selectedInterval * PROGRESSBAR_MULTIPLIER
            End With
        End If
        instanceCount += 1
        lblRemainingTime.Text = TIMER_PREPARING
        RaiseEvent instancesChanged(instanceCount)
        showControlButtons(False)
        doLayout()
        runTimerCycle()
    End Sub

    Private Sub showStopWatchProgress()
        ShowTime(mStopWatch.Elapsed)
    End Sub

    Private Sub showTimerProgress()
        ' Stored as whole seconds, so the bar moves in steps of 1000.
        Dim secondsRemaining As Integer = endTime.Subtract(Date.Now).TotalSeconds
        If Not isExpired Then
            If prgBar.Visible Then prgBar.Value = secondsRemaining * PROGRESSBAR_MULTIPLIER
            ' Built from ticks and held at zero, since the clock can pass endTime between the
            ' expiry check and this line.
            Dim remaining As New TimeSpan(endTime.Ticks - Date.Now.Ticks)
            If remaining.TotalMilliseconds < 0 Then remaining = New TimeSpan(0)
            ShowTime(remaining)
        Else
            ' Disabling runTimer makes this branch run once per expiry: sound, then the
            ' timerElapsed event, then the buttons.
            prgBar.Value = 0
            lblRemainingTime.Text = TIMER_ELAPSED
            runTimer.Enabled = False
            If properties.useSound Then
                Dim sounds As New SystemSounds
                sounds.PlaySoundEvent(properties.selectedSound)
            End If
            If properties.useNotification Then
                RaiseEvent timerElapsed(properties)
            End If
            showControlButtons(True)
        End If
    End Sub

    Private Sub showIntelliTimerProgress()
        ' intelliTimerDate holds ticks. A past date shows the time since it, a future date the
        ' time left; each field is a total DateDiff count reduced by Mod, e.g. a gap of 90061 s
        ' shows 1 days 01:01:01.
        Dim intelliDate As New Date(properties.intelliTimerDate)
        If DateDiff("s", Now, intelliDate) < 0 Then
            lblRemainingTime.Text = Str(DateDiff("d", intelliDate, Now)) & " days " & Format(DateDiff("h", intelliDate, Now) Mod 24, "00") & ":" & Format(DateDiff("n", intelliDate, Now) Mod 60, "00") & ":" & Format(DateDiff("s", intelliDate, Now) Mod 60, "00")
        Else
            lblRemainingTime.Text = Str(DateDiff("d", Now, intelliDate)) & " days " & Format(DateDiff("h", Now, intelliDate) Mod 24, "00") & ":" & Format(DateDiff("n", Now, intelliDate) Mod 60, "00") & ":" & Format(DateDiff("s", Now, intelliDate) Mod 60, "00")
        End If
    End Sub

    Private Sub runTimerCycle()
        If properties.isStopWatch Then
            showStopWatchProgress()
        ElseIf properties.isIntelliTimer Then
            showIntelliTimerProgress()
        Else
            showTimerProgress()
        End If
    End Sub

    Private Sub runTimer_Tick(sender As Object, e As EventArgs) Handles runTimer.Tick
        runTimerCycle()
    End Sub

    Private Sub CmdClose_Click(sender As Object, e As EventArgs) Handles CmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A countdown restarts from now with the same selectedInterval, or in to-time mode with the
    ''' next occurrence recomputed; the timer is re-enabled and the buttons hidden again.
    ''' </summary>
    Private Sub cmdRestart_Click(sender As Object, e As EventArgs) Handles cmdStartStopRestart.Click
        If properties.isStopWatch Then
            toggleStopwatchRunningState()
        Else
            lblRemainingTime.Text = TIMER_PREPARING
            startTime = Date.Now
            If properties.getFavoriteType = "Timer" AndAlso properties.toTimeMode Then
                calculateNextToTime()
            End If
            endTime = startTime.AddSeconds(selectedInterval)
            If Not (properties.isIntelliTimer OrElse properties.isStopWatch) Then
                ' Maximum is set before Value because a WinForms ProgressBar rejects a Value above
                ' its Maximum.
                prgBar.Maximum = selectedInterval * PROGRESSBAR_MULTIPLIER
                prgBar.Value = selectedInterval * PROGRESSBAR_MULTIPLIER
            End If
            runTimer.Enabled = True
            showControlButtons(False)
        End If
    End Sub

    ''' <summary>
    ''' A true state means the countdown has finished; the bar is shown only while it runs, when
    ''' useProgressbar is set, and only in countdown mode.
    ''' </summary>
    Private Sub showControlButtons(state As Boolean)
        showActualButtons()
        prgBar.Visible = (Not state) And properties.useProgressbar And Not properties.isStopWatch And Not properties.isIntelliTimer
    End Sub

    Private Sub frmTimer_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        doLayout()
    End Sub


    ''' <summary>
    ''' Window size is stored in user settings, so the next timer window opens at the same size in
    ''' Shown.
    ''' </summary>
    Private Sub frmTimer_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        If Me.formIsDisplayed Then
            My.Settings.timerHeight = Me.Height
            My.Settings.timerWidth = Me.Width
            My.Settings.Save()
        End If
    End Sub

    Private Sub frmTimer_MouseCaptureChanged(sender As Object, e As EventArgs) Handles Me.MouseCaptureChanged
        ' Mono raises no ResizeEnd for an MDI child: its drag ends with this event, and the new size
        ' is applied right after it.
        Dim sizeBefore As Size = Me.Size
        ' Goes through the ResizeEnd handler, so the formIsDisplayed check and the save behave the
        ' same as on a normal resize end.
        BeginInvoke(New MethodInvoker(Sub() If Me.Size <> sizeBefore Then frmTimer_ResizeEnd(sender, e)))
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Mono's status strip grip asks an MDI child to size from its bottom right corner (&HA1, &H11)
        ' without a point, which sizes it from its top left; the point given here is that corner.
        If m.Msg = &HA1 AndAlso m.WParam.ToInt32() = &H11 AndAlso m.LParam = IntPtr.Zero AndAlso IsMdiChild Then
            ' Right and Bottom are in the parent's client coordinates, so the parent converts them
            ' to screen coordinates.
            Dim corner As Point = Parent.PointToScreen(New Point(Right - 1, Bottom - 1))
            ' Packs Y into the high 16 bits and X into the low 16, e.g. (300, 200) becomes
            ' &HC8012C.
            m.LParam = New IntPtr((corner.Y << 16) Or (corner.X And &HFFFF))
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' The stored size is applied before formIsDisplayed is set; the Resize event this raises lays
    ''' out the controls again.
    ''' </summary>
    Private Sub frmTimer_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.Height = My.Settings.timerHeight
        Me.Width = My.Settings.timerWidth
        If properties.isStopWatch Then cmdStartStopRestart.Select()
        formIsDisplayed = True
    End Sub

    ''' <summary>
    ''' Button text always names the next action: Pause while running, Resume while paused.
    ''' </summary>
    Private Sub toggleStopwatchRunningState()
        stopWatchIsRunning = Not stopWatchIsRunning
        If stopWatchIsRunning Then
            mStopWatch.Start()
            cmdStartStopRestart.Text = TXT_STOP
        Else
            mStopWatch.Stop()
            cmdStartStopRestart.Text = TXT_START
        End If
        showRelevantStatusbar()
    End Sub

    Private Sub resetStopWatch()
        ' Reset stops the clock as well as zeroing it, so it is started again only if it was
        ' running; a paused stopwatch stays at zero.
        mStopWatch.Reset()
        If stopWatchIsRunning Then mStopWatch.Start()
    End Sub

    ''' <summary>
    ''' Space and Delete act only on a stopwatch; Escape closes the window in every mode.
    ''' </summary>
    Private Sub frmTimer_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Space
                If properties.isStopWatch Then
                    toggleStopwatchRunningState()
                    e.Handled = True
                End If
            Case Keys.Delete
                If properties.isStopWatch Then resetStopWatch()
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub frmTimer_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Under Mono the focused button clicks on the release of Space unless the form consumes it too.
        If e.KeyCode = Keys.Space AndAlso properties.isStopWatch Then e.Handled = True
    End Sub

    Private Sub lblFavorites_MouseHover(sender As Object, e As EventArgs) Handles lblFavorites.MouseHover

    End Sub

    Private Sub lblFavorites_MouseLeave(sender As Object, e As EventArgs) Handles lblFavorites.MouseLeave

    End Sub

    Private Sub lblFavorites_Click(sender As Object, e As EventArgs) Handles lblFavorites.Click
        ' Passes the current properties, including any format picked from the menu.
        RaiseEvent requestedFavorite(properties)
    End Sub

    Private Sub activateSelectedTimeFormat()
        ' Clears every item first, so only the current format is ever checked.
        For Each item As ToolStripMenuItem In conFormat.Items
            item.Checked = False
        Next
        Select Case properties.secondFormat
            Case frmNewTimer.timerFormat.HH_MM_SS
                mnuShowAsHHMMSS.Checked = True
            Case frmNewTimer.timerFormat.MINUTES
                mnuShowAsMinutes.Checked = True
            Case frmNewTimer.timerFormat.SECONDS
                mnuShowSeconds.Checked = True
        End Select
    End Sub

    Private Sub lblRemainingTime_MouseDown(sender As Object, e As MouseEventArgs) Handles lblRemainingTime.MouseDown
        ' The format menu opens only while the label shows a number, and never for an intelli
        ' timer.
        If e.Button = MouseButtons.Right AndAlso Not lblRemainingTime.Text = TIMER_PREPARING AndAlso Not lblRemainingTime.Text = TIMER_ELAPSED AndAlso Not properties.isIntelliTimer Then
            activateSelectedTimeFormat()
            conFormat.Show(lblRemainingTime, e.Location)
        End If
    End Sub

    Private Sub mnuShowSeconds_Click(sender As Object, e As EventArgs) Handles mnuShowSeconds.Click
        ' Takes effect on the next tick, since ShowTime reads secondFormat each time.
        properties.secondFormat = frmNewTimer.timerFormat.SECONDS
    End Sub

    Private Sub mnuShowAsMinutes_Click(sender As Object, e As EventArgs) Handles mnuShowAsMinutes.Click
        properties.secondFormat = frmNewTimer.timerFormat.MINUTES
    End Sub

    Private Sub mnuShowAsHHMMSS_Click(sender As Object, e As EventArgs) Handles mnuShowAsHHMMSS.Click
        properties.secondFormat = frmNewTimer.timerFormat.HH_MM_SS
    End Sub

    Private Sub grpTimerControls_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmdReset_Click(sender As Object, e As EventArgs) Handles cmdReset.Click
        resetStopWatch()
    End Sub

    Private Sub cmd_KeyDown(sender As Object, e As KeyEventArgs) Handles cmdStartStopRestart.KeyDown, cmdReset.KeyDown, CmdClose.KeyDown
        ' Marks every key press on the three buttons as handled.
        e.Handled = True
    End Sub
End Class
