''' <summary>
''' Exercises frmNewTimer on its own: the interval each countdown choice yields, the stopwatch and
''' IntelliTimer modes, validation, format conversion, remembered options and sound testing. Execute
''' shows the dialog modally and runs the setup callback while it is open, then presses F5 and
''' returns the properties the dialog built. Countdown narrows this to a silent countdown in
''' seconds, and CustomTime to a custom entry in a chosen format. Tests that need the dialog after
''' it closes keep it in a Using block.
''' </summary>
Public Class NewTimerTests
    ''' <summary>
    ''' The entry under which the program's own bell sound appears first in the sound list, ahead of
    ''' the Windows event names.
    ''' </summary>
    Private Const BELL As String = "[DeadLine-IT Bell]"

    ''' <summary>Opens New Timer as frmMain does, lets setup fill it, and executes it with F5.</summary>
    Private Shared Function Execute(setup As Action(Of frmNewTimer)) As TimerProperties
        Using dialog As New frmNewTimer
            ' The callback must be in place before ShowDialog, which does not return until F5 or a
            ' cancel closes the dialog.
            Expect(Sub(f)
                       setup(dialog)
                       Press(dialog, Keys.F5)
                   End Sub)
            Assert.Equal(DialogResult.OK, dialog.ShowDialog())
            ' properties is read after the dialog has closed but before Using disposes it.
            Return dialog.properties
        End Using
    End Function

    Private Shared Function Countdown(choose As Action(Of frmNewTimer)) As TimerProperties
        Return Execute(Sub(d)
                           d.cbTimer.Checked = True
                           ' Sound is turned off, so no sound choice is needed for the entry to
                           ' pass validation.
                           d.chkPlaySound.Checked = False
                           d.cmbFormat.SelectedIndex = 0
                           choose(d)
                       End Sub)
    End Function

    Private Shared Function CustomTime(format As frmNewTimer.timerFormat, text As String) As Integer
        Return Countdown(Sub(d)
                             ' The timerFormat value doubles as the cmbFormat index, so SECONDS,
                             ' MINUTES and HH_MM_SS pick the entries whose results are asserted
                             ' below.
                             d.cmbFormat.SelectedIndex = format
                             d.optCustomTime.Checked = True
                             d.inpCustomTime.Text = text
                         End Sub).interval
    End Function

    <Fact>
    Public Sub CountdownGetsTheIntervalOfEachKindOfChoice()
        Run(Sub()
                ' Intervals come out in seconds whatever the format: the 3 min preset gives 180, 2
                ' in minutes gives 120, 01:30 reads as hours and minutes for 5400, and 01:02:05
                ' gives 3600 + 120 + 5 = 3725.
                Assert.Equal(180, Countdown(Sub(d) d.opt3min.Checked = True).interval)
                Assert.Equal(90, CustomTime(frmNewTimer.timerFormat.SECONDS, "90"))
                Assert.Equal(120, CustomTime(frmNewTimer.timerFormat.MINUTES, "2"))
                Assert.Equal(5400, CustomTime(frmNewTimer.timerFormat.HH_MM_SS, "01:30"))
                Assert.Equal(3725, CustomTime(frmNewTimer.timerFormat.HH_MM_SS, "01:02:05"))
                Dim toTime = Countdown(Sub(d)
                                           d.optToTimeOfDay.Checked = True
                                           d.inpToTimeOfDay.Text = "14:30"
                                       End Sub)
                ' For a time of day, the interval holds the target as seconds since midnight,
                ' 14:30 being 52200, and toTimeMode tells it apart from a duration.
                Assert.True(toTime.toTimeMode)
                Assert.Equal(14 * 3600 + 30 * 60, toTime.interval)
            End Sub)
    End Sub

    <Fact>
    Public Sub CtrlSMakesAStopwatch()
        Run(Sub()
                Dim properties = Execute(Sub(d)
                                             d.cbTimer.Checked = True
                                             ' Ctrl+S switches the dialog to the stopwatch, whose
                                             ' favorite type then reads Stopwatch.
                                             Press(d, Keys.Control Or Keys.S)
                                         End Sub)
                Assert.True(properties.isStopWatch)
                Assert.Equal("Stopwatch", properties.getFavoriteType())
            End Sub)
    End Sub

    <Fact>
    Public Sub IntelliTimerTakesATypedDateAndTime()
        Run(Sub()
                Dim properties = Execute(Sub(d)
                                             d.cbTimer.Checked = True
                                             Press(d, Keys.Control Or Keys.I)
                                             d.inpIntelliDate.Text = "25/12/2027"
                                             d.inpIntelliTime.Text = "18:30"
                                         End Sub)
                Assert.True(properties.isIntelliTimer)
                Assert.Equal(New Date(2027, 12, 25, 18, 30, 0).Ticks, properties.intelliTimerDate)
            End Sub)
    End Sub

    <Fact>
    Public Sub IntelliTimerTakesTheDateChosenInTheCalendar()
        Run(Sub()
                ' The date reads day/month/year whatever the culture's own order.
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                ' opened records the date the calendar opened on, proving 03/04/2028 was read as 3
                ' April and not as the en-US 4 March.
                Dim opened As Date
                Dim properties = Execute(Sub(d)
                                             d.cbIntelliTimer.Checked = True
                                             d.inpIntelliDate.Text = "03/04/2028"
                                             d.inpIntelliTime.Text = "07:15:30"
                                             Expect(Sub(f)
                                                        Dim chooser = DirectCast(f, frmSelectDate)
                                                        opened = chooser.selectedDate
                                                        ' 29 February 2028 exists because 2028 is a leap
                                                        ' year; OK writes it back into the text box as
                                                        ' 29/02/2028.
                                                        chooser.calDate.SetDate(New Date(2028, 2, 29))
                                                        chooser.cmdOK.PerformClick()
                                                    End Sub)
                                             d.cmdSelect.PerformClick()
                                             Assert.Equal("29/02/2028", d.inpIntelliDate.Text)
                                         End Sub)
                Assert.Equal(New Date(2028, 4, 3), opened)
                ' The typed time 07:15:30 is kept while the date comes from the calendar.
                Assert.Equal(New Date(2028, 2, 29, 7, 15, 30).Ticks, properties.intelliTimerDate)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExecuteMarksEveryBadFieldAndKeepsTheDialogOpen()
        Run(Sub()
                Using dialog As New frmNewTimer
                    Dim captions As New List(Of String)
                    Dim marked As New List(Of String)
                    ' A control counts as marked when the ErrorProvider EP holds non-empty error
                    ' text for it; marks are collected in the order of the checks below.
                    Dim mark = Sub(c As Control) If dialog.EP.GetError(c) <> "" Then marked.Add(c.Name)
                    Expect(Sub(f)
                               dialog.cbTimer.Checked = True
                               dialog.cmbFormat.SelectedIndex = 0
                               dialog.optCustomTime.Checked = True
                               ' A custom time of 0 and playing a sound with nothing selected give
                               ' two errors from one F5, showing that validation goes on past the
                               ' first bad field.
                               dialog.inpCustomTime.Text = "0"
                               dialog.chkPlaySound.Checked = True
                               dialog.cbSounds.SelectedIndex = -1
                               ' Each failed execute shows one message box, answered OK here, so
                               ' three attempts give three captions.
                               Expect(DialogResult.OK, captions)
                               Press(dialog, Keys.F5)
                               mark(dialog.inpCustomTime)
                               mark(dialog.cbSounds)
                               dialog.optToTimeOfDay.Checked = True
                               ' 25:99 is no valid time of day; cmdMakeTimer validates just as F5
                               ' does.
                               dialog.inpToTimeOfDay.Text = "25:99"
                               Expect(DialogResult.OK, captions)
                               dialog.cmdMakeTimer.PerformClick()
                               mark(dialog.inpToTimeOfDay)
                               dialog.cbIntelliTimer.Checked = True
                               ' 31 February does not exist and later is no time, so both
                               ' IntelliTimer fields are marked.
                               dialog.inpIntelliDate.Text = "31/02/2027"
                               dialog.inpIntelliTime.Text = "later"
                               Expect(DialogResult.OK, captions)
                               Press(dialog, Keys.F5)
                               mark(dialog.inpIntelliDate)
                               mark(dialog.inpIntelliTime)
                               ' After three failed attempts the dialog is still showing; only
                               ' cmdCancel ends it, and ShowDialog then returns Cancel.
                               Assert.True(dialog.Visible)
                               dialog.cmdCancel.PerformClick()
                           End Sub)
                    Assert.Equal(DialogResult.Cancel, dialog.ShowDialog())
                    Assert.Equal({"inpCustomTime", "cbSounds", "inpToTimeOfDay", "inpIntelliDate", "inpIntelliTime"}, marked)
                    Assert.Equal(Enumerable.Repeat("Input validation errors", 3), captions)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub FormatRelabelsThePresetsAndConvertsTheCustomText()
        Run(Sub()
                Using dialog As New frmNewTimer
                    Dim seen As New List(Of String)
                    Expect(Sub(f)
                               dialog.cbTimer.Checked = True
                               dialog.cmbFormat.SelectedIndex = 0
                               dialog.optCustomTime.Checked = True
                               ' 5400 seconds converts with each format change: 90 in minutes,
                               ' 01:30:00 as HH:MM:SS, and 5400 again back in seconds.
                               dialog.inpCustomTime.Text = "5400"
                               ' The 5-minute preset is relabelled likewise, as 5 minutes,
                               ' 00:05:00 and 300 seconds; chkShowFractional is enabled only while
                               ' the format is minutes.
                               For Each index In {1, 2, 0}
                                   dialog.cmbFormat.SelectedIndex = index
                                   seen.Add(dialog.opt5min.Text & "|" & dialog.inpCustomTime.Text & "|" & dialog.chkShowFractional.Enabled)
                               Next
                               dialog.cmdCancel.PerformClick()
                           End Sub)
                    dialog.ShowDialog()
                    Assert.Equal({"5 minutes|90|True", "00:05:00|01:30:00|False", "300 seconds|5400|False"}, seen)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub TheLastUsedOptionsComeBack()
        Run(Sub()
                ' The first dialog is executed with these choices so that a second, new dialog can
                ' show whether they were stored.
                Execute(Sub(d)
                            d.cbTimer.Checked = True
                            d.cmbFormat.SelectedIndex = 1
                            d.optCustomTime.Checked = True
                            d.inpCustomTime.Text = "7"
                            d.chkPlaySound.Checked = True
                            d.cbSounds.Text = BELL
                            d.chkShowNotification.Checked = True
                            d.chkProgressbar.Checked = False
                        End Sub)
                Using dialog As New frmNewTimer
                    Dim restored As String = Nothing
                    Expect(Sub(f)
                               restored = $"{dialog.cbTimer.Checked}|{dialog.cmbFormat.SelectedIndex}|{dialog.optCustomTime.Checked}|{dialog.inpCustomTime.Text}|" &
                                          $"{dialog.cbSounds.Text}|{dialog.chkShowNotification.Checked}|{dialog.chkProgressbar.Checked}"
                               ' Escape cancels, so the restored values are read without making a
                               ' second timer.
                               Press(dialog, Keys.Escape)
                           End Sub)
                    Assert.Equal(DialogResult.Cancel, dialog.ShowDialog())
                    ' The custom text 7 comes back as typed, with the minutes format still
                    ' selected.
                    Assert.Equal("True|1|True|7|" & BELL & "|True|False", restored)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub TestSoundPlaysTheBellAndAListedWindowsEvent()
        Run(Sub()
                Using dialog As New frmNewTimer
                    Dim played As String = Nothing
                    Dim listed As List(Of String) = Nothing
                    Expect(Sub(f)
                               ' The sound list is read before any change: the bell heads it,
                               ' Windows event names follow, and navigating is left out.
                               listed = dialog.cbSounds.Items.Cast(Of String).ToList()
                               dialog.cbSounds.Text = BELL
                               ' F2 tests the bell; the link click then tests a Windows event,
                               ' whose native PlaySoundA call is reported in the text NativeErrors
                               ' returns.
                               Press(dialog, Keys.F2)
                               dialog.cbSounds.Text = "systemasterisk"
                               ' OnLinkClicked is raised with the label's first link, as a real
                               ' click on it would be.
                               played = NativeErrors(Sub() Invoke(dialog.cmdTestSound, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(dialog.cmdTestSound.Links(0))))
                               dialog.cmdCancel.PerformClick()
                           End Sub)
                    dialog.ShowDialog()
                    Assert.Equal(BELL, listed(0))
                    Assert.Contains("systemasterisk", listed)
                    Assert.DoesNotContain("navigating", listed)
                    Assert.Contains("PlaySoundA: systemasterisk flags 0x12001", played)
                End Using
            End Sub)
    End Sub
End Class
