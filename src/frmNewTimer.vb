' Dialog that collects the settings for a new countdown timer, stopwatch or date-based timer, and
' hands them back through the properties getter once it closes with OK. Load fills the lists,
' restores the last-used values from My.Settings and wires the keyboard handlers. The formIsLoaded
' flag keeps format conversion and textbox clearing from firing until Shown. On confirm,
' executeTimer validates every input, converts the chosen option to seconds, copies the values
' into the public properties, saves settings, then sets DialogResult. The remaining handlers give
' an Enter-key path through the controls and arrow-key cycling among the interval options.
Option Strict On
Imports System.Text.RegularExpressions
Public Class frmNewTimer
    Public Enum timerFormat
        SECONDS
        MINUTES
        HH_MM_SS
    End Enum

    Private Enum UserMode
        MODE_TIMER
        MODE_STOPWATCH
        MODE_INTELLITIMER
    End Enum


    Dim esc As New escapeKeyListener(Me, True)
    ''' <summary>
    ''' Always the first entry in cbSounds, ahead of the names returned by SystemSounds, and passed
    ''' unchanged to PlaySoundEvent by testSound.
    ''' </summary>
    Public Const INTERNAL_SOUND = "[DeadLine-IT Bell]"
    ''' <summary>
    ''' Controls walked by the arrow-key handlers, in this order; index positions matter because
    ''' navigation wraps at both ends.
    ''' </summary>
    Private tabOrder() As Control


#Region "Properties"
    Public Property title As String
    Public Property useProgressbar As Boolean
    ''' <summary>
    ''' Ticks of the intelli end moment from getIntelliTimerEndDay; only reachable through
    ''' properties.
    ''' </summary>
    Private Property intelliTimerDate As Long
    Public Property useSound As Boolean
    Public Property interval As Integer
    Public Property secondFormat As timerFormat
    Public Property isStopWatch As Boolean
    Public Property isIntelliTimer As Boolean
    Public Property useNotification As Boolean
    Public Property toTimeMode As Boolean
    Public Property showFractional As Boolean
    ''' <summary>
    ''' Index of the format before the latest combo change, so convertSelectedFormat can read the
    ''' custom text in its old unit.
    ''' </summary>
    Private previousFormat As Integer
    ''' <summary>
    ''' Set only in Shown; until then convertSelectedFormat and opt_gotFocus do nothing, so values
    ''' restored during Load are not rewritten or wiped.
    ''' </summary>
    Private formIsLoaded As Boolean = False

    Public ReadOnly Property properties() As TimerProperties
        Get
            ' Snapshot built on each read from values copied in executeTimer; read it only after
            ' DialogResult is OK. CType of a Boolean to Integer yields -1 for True and 0 for
            ' False. The sound name comes live from cbSounds.
            Return New TimerProperties(title, interval, useProgressbar, CType(useSound, Integer), secondFormat, isStopWatch, cbSounds.Text, useNotification,
                                       isIntelliTimer, intelliTimerDate, showFractional, toTimeMode)
        End Get
    End Property
#End Region

    Private Sub frmNewTimer_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Tags hold each preset in seconds; getSelectedTimerInterval and setRadioButtonLabel read
        ' them back with DirectCast, so they must stay Integers.
        opt1min.Tag = 60
        opt3min.Tag = 180
        opt5min.Tag = 300
        opt10min.Tag = 600
        opt15min.Tag = 900

        cmbFormat.Items.Add("seconds")
        cmbFormat.Items.Add("minutes")
        cmbFormat.Items.Add("HH:MM:SS")
        ' Setting the index raises SelectedIndexChanged, which labels the presets and records
        ' previousFormat; no conversion runs yet because formIsLoaded is still False.
        cmbFormat.SelectedIndex = 0

        ' Both option groups share one position; setUserMode decides which is enabled.
        grpIntelliTimerOptions.Left = grpTimerOptions.Left
        'Save the given tabindex in an array. Event handlers are generated for each control and placed accordingly.
        tabOrder = New Control() {opt1min, opt3min, opt5min, opt10min, opt15min, optCustomTime, inpCustomTime, optToTimeOfDay, inpToTimeOfDay}
        ' Sounds must be listed before loadSettings assigns cbSounds.Text.
        loadSounds()
        assignKeyDownEvents()
        loadSettings()
        setFocusHandlers(New RadioButton() {opt1min, opt3min, opt5min, opt10min, opt15min, optCustomTime, optToTimeOfDay})
    End Sub


    'SUB used to register the keydown events for radiobuttons
    Private Sub registerTabOrder()

        'register the keydown events for all controls below which are not textboxes
        For Each ctl In tabOrder
            ' Textboxes are skipped so arrow keys still move the caret inside them.
            If Not (TypeOf ctl Is TextBox) Then
                AddHandler ctl.KeyDown, AddressOf radioDownHandler
            End If
        Next
    End Sub

    'Used to get the index of a control in the Tab order array
    Private Function getIndexInArray(control As Control) As Integer
        For i = 0 To tabOrder.Count - 1
            If (Object.ReferenceEquals(control, tabOrder(i))) Then
                Return i
            End If
        Next
        ' Not found; getNextControlInArray then turns -1 plus 1 into index 0, and -1 minus 1 into
        ' the last control.
        Return -1
    End Function

    'Used to get the Control object in the tab order array, the direction is either -1 or +1
    Private Function getNextControlInArray(currentIndex As Integer, direction As Integer) As Control

        Dim nextIndex As Integer = currentIndex + direction

        'wraparound if we are out of bounds
        If nextIndex < 0 Then
            ' Example: Up on opt1min (index 0) gives -1, so focus jumps to inpToTimeOfDay, the
            ' last entry.
            Return tabOrder(tabOrder.Count - 1)
        ElseIf nextIndex >= tabOrder.Count Then
            Return tabOrder(0)
        Else
            Return tabOrder(nextIndex)
        End If

    End Function

    'Handler for arrow keys - select the previous item or next item depending on the keystroke
    Private Sub radioDownHandler(sender As Object, e As KeyEventArgs)

        ' Registered only on tabOrder members, so the sender is normally found by getIndexInArray.
        Dim curObj As Control = CType(sender, Control)

        Select Case e.KeyCode
            Case Keys.Left, Keys.Up
                'we need to select the previous item in the tabOrder array. Thus, retrieve the index of the currently selected option
                Dim prevCtl As Control = getNextControlInArray(getIndexInArray(curObj), -1)
                prevCtl.Select()

            Case Keys.Right, Keys.Down
                Dim nextCtl As Control = getNextControlInArray(getIndexInArray(curObj), 1)
                nextCtl.Select()

        End Select
    End Sub


    Private Sub loadSounds()

        ' Rebuilt from scratch on each call, internal bell first, so index 0 is always that bell.
        Dim soundClass As New SystemSounds

        cbSounds.Items.Clear()

        cbSounds.Items.Add(INTERNAL_SOUND)

        For Each soundName As String In soundClass.getSystemSounds()
            cbSounds.Items.Add(soundName)
        Next
    End Sub


    'Encapulates the datatext fields based on the selected mode
    Private Sub setUserMode(mode As UserMode)

        ' Only the groups change; the radio, checkbox and text values inside them are kept, so
        ' switching modes and back loses no input.
        Select Case mode
            Case UserMode.MODE_STOPWATCH
                'Disable control elements which aren't used in this mode
                grpIntelliTimerOptions.Enabled = False
                grpTimeFormat.Enabled = True
                grpTimerOptions.Enabled = False
                grpGeneralOptions.Enabled = False
                grpTimerOptions.Enabled = False
            Case UserMode.MODE_TIMER
                grpIntelliTimerOptions.Enabled = False
                grpTimeFormat.Enabled = True
                grpTimerOptions.Enabled = True
                grpGeneralOptions.Enabled = True
            Case UserMode.MODE_INTELLITIMER
                grpIntelliTimerOptions.Enabled = True
                grpTimeFormat.Enabled = False
                grpTimerOptions.Enabled = False
                grpGeneralOptions.Enabled = False
        End Select
    End Sub

    Private Sub loadSettings()

        inpCustomTime.Text = My.Settings.customTimeText
        inpToTimeOfDay.Text = My.Settings.toTimeOfDayText

        chkPlaySound.Checked = My.Settings.playSound
        chkShowNotification.Checked = My.Settings.showNotification
        chkProgressbar.Checked = My.Settings.showProgress
        cbSounds.Text = My.Settings.lastSound

        cbTimer.Checked = My.Settings.useTimer
        ' Stopwatch is the inverse of the stored timer flag; the intelli flag is applied after and
        ' its CheckedChanged switches mode when it is True.
        cbStopWatch.Checked = Not My.Settings.useTimer
        cbIntelliTimer.Checked = My.Settings.useIntelliTimer

        inpIntelliDate.Text = My.Settings.intelliDate
        inpIntelliTime.Text = My.Settings.intelliTime
        chkShowFractional.Checked = My.Settings.showFractional

        ' Guards against a stored index outside the three formats; otherwise the index 0 set in
        ' Load stays.
        If [Enum].IsDefined(GetType(timerFormat), My.Settings.selectedFormat) Then
            cmbFormat.SelectedIndex = My.Settings.selectedFormat
        End If

        Dim radioButtons = New RadioButton() {opt1min, opt3min, opt5min, opt10min, opt15min, optCustomTime, optToTimeOfDay}
        ' The array order must match the one in saveSettings, since only the index is stored.
        If My.Settings.selectedOption >= 0 AndAlso My.Settings.selectedOption < radioButtons.Count Then
            radioButtons(My.Settings.selectedOption).Checked = True
        End If

    End Sub

    Private Sub saveSettings()

        ' Saved as a raw index; loadSettings checks it against timerFormat before use.
        My.Settings.selectedFormat = cmbFormat.SelectedIndex

        My.Settings.useTimer = cbTimer.Checked
        My.Settings.playSound = chkPlaySound.Checked
        My.Settings.showProgress = chkProgressbar.Checked
        My.Settings.lastSound = cbSounds.Text
        My.Settings.customTimeText = inpCustomTime.Text
        My.Settings.toTimeOfDayText = inpToTimeOfDay.Text
        My.Settings.showNotification = chkShowNotification.Checked
        My.Settings.intelliDate = inpIntelliDate.Text
        My.Settings.intelliTime = inpIntelliTime.Text
        My.Settings.useIntelliTimer = cbIntelliTimer.Checked
        My.Settings.showFractional = chkShowFractional.Checked


        Dim radioButtons = New RadioButton() {opt1min, opt3min, opt5min, opt10min, opt15min, optCustomTime, optToTimeOfDay}
        For i As Integer = 0 To radioButtons.Count - 1
            ' Written only when some button is checked; otherwise the previously stored index
            ' stays.
            If radioButtons(i).Checked Then : My.Settings.selectedOption = i
            End If
        Next

    End Sub


    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Returns seconds since midnight of the entered clock time, not seconds remaining. Example:
    ''' "14:30" passes the pattern, TryParse yields today at 14:30, and 14*3600+30*60 gives 52200.
    ''' The regex limits input to H:M or H:M:S digit groups before DateTime.TryParse checks the
    ''' values. On failure result is left as it was.
    ''' </summary>
    Private Function tryParseToTime(timeInput As String, ByRef result As Integer) As Boolean

        Dim toTimeResult As DateTime
        Dim isValid As Boolean

        isValid = Regex.IsMatch(timeInput, "^[0-9]{1,2}:[0-9]{1,2}(:[0-9]{1,2})?$") AndAlso DateTime.TryParse(timeInput, toTimeResult)

        If isValid Then
            result = Convert.ToInt32(toTimeResult.Subtract(DateTime.Today).TotalSeconds)
        End If

        Return isValid

    End Function


    'get the currently selected time interval from the radiobuttons
    Private Function getSelectedTimerInterval() As Integer
        ' Stays -1 only when no option is checked; the parse helpers can overwrite it even on
        ' failure (Integer.TryParse writes 0), so this relies on inputsAreValid having accepted
        ' the text first.
        Dim result As Integer = -1

        Dim choices() As RadioButton = New RadioButton() {opt1min, opt3min, opt5min, opt10min, opt15min}

        For Each choice As RadioButton In choices
            If choice.Checked Then
                result = DirectCast(choice.Tag, Integer)
            End If
        Next

        If optCustomTime.Checked Then
            ' The custom text is read in the unit currently chosen in cmbFormat.
            tryParseCustomTime(inpCustomTime.Text, CType(cmbFormat.SelectedIndex, timerFormat), result)
        End If

        If optToTimeOfDay.Checked Then
            tryParseToTime(inpToTimeOfDay.Text, result)
        End If

        Return result
    End Function

    'Used to convert the custom time input into seconds according to the given format
    Private Function tryParseCustomTime(timeInput As String, usedformat As timerFormat, ByRef result As Integer) As Boolean

        Select Case usedformat
            Case timerFormat.SECONDS
                ' Accepted range is 1 to 86400 seconds, one day.
                Return (Integer.TryParse(timeInput, result) AndAlso result > 0 AndAlso result <= 86400)
            Case timerFormat.MINUTES
                ' Minutes 1 to 1440 become seconds; "5" gives 300. Out-of-range values fall
                ' through to Return False with result holding the unscaled number.
                If Integer.TryParse(timeInput, result) AndAlso result > 0 AndAlso result <= 1440 Then
                    result = result * 60
                    Return True
                End If
            Case timerFormat.HH_MM_SS

                ' Hours take one or two digits and are not capped at 23; minutes and seconds must
                ' be two digits below 60. Example: "1:30" gives 5400 and "0:01:30" gives 90. A
                ' zero total such as "0:00" is accepted here, unlike the other two formats.
                If Regex.IsMatch(timeInput, "^[0-9]{1,2}:[0-5][0-9]$") Then
                    Dim temp() As String = timeInput.Split(CChar(":"))
                    result = Integer.Parse(temp(0)) * 3600 + Integer.Parse(temp(1)) * 60
                    Return True
                ElseIf Regex.IsMatch(timeInput, "^[0-9]{1,2}:[0-5][0-9]:[0-5][0-9]$") Then
                    Dim temp() As String = timeInput.Split(CChar(":"))
                    result = Integer.Parse(temp(0)) * 3600 + Integer.Parse(temp(1)) * 60 + Integer.Parse(temp(2))
                    Return True
                End If

        End Select

        Return False

    End Function

    Private Function inputsAreValid() As Boolean

        ' Cleared first so errors from an earlier attempt do not linger; every check then runs, so
        ' all bad fields are marked at once rather than stopping at the first.
        EP.Clear()
        Dim invalidInputs As Boolean = False

        ' Interval and sound checks apply only in timer mode; stopwatch input needs no validation.
        If cbTimer.Checked Then
            'check sound selection
            If chkPlaySound.Checked AndAlso cbSounds.Text.Length = 0 Then
                EP.SetError(cbSounds, "Select a valid sound")
                invalidInputs = True
            End If

            'check time format selection
            Dim outputbox As Integer = 0

            If optCustomTime.Checked AndAlso Not tryParseCustomTime(inpCustomTime.Text, CType(cmbFormat.SelectedIndex, timerFormat), outputbox) Then
                EP.SetError(inpCustomTime, "Enter a valid time in seconds, HH:MM or HH:MM:SS format")
                invalidInputs = True
            End If

            If optToTimeOfDay.Checked AndAlso Not tryParseToTime(inpToTimeOfDay.Text, outputbox) Then
                EP.SetError(inpToTimeOfDay, "Enter a valid time in HH:MM:SS format")
                invalidInputs = True
            End If
        End If

        'verify date
        If cbIntelliTimer.Checked Then

            'use current date to initialize the dummy. If the datestring was empty the current date
            'would simply be used as a dummy.
            If Not tryParseIntelliDate(inpIntelliDate.Text, Now) Then
                EP.SetError(inpIntelliDate, "Enter a valid date in DD/MM/YYYY format.")
                invalidInputs = True
            End If

            If Not tryParseIntelliTime(inpIntelliTime.Text, Now) Then
                EP.SetError(inpIntelliTime, "Enter a valid time in HH:MM:SS or HH:MM format.")
                invalidInputs = True
            End If
        End If

        Return invalidInputs = False

    End Function

    ''' <summary>
    ''' Any index outside 0 to 2, including -1 when nothing is selected, maps to SECONDS.
    ''' </summary>
    Private Function getSecondFormat() As timerFormat

        Select Case cmbFormat.SelectedIndex
            Case 0
                Return timerFormat.SECONDS
            Case 1
                Return timerFormat.MINUTES
            Case 2
                Return timerFormat.HH_MM_SS
            Case Else
                Return timerFormat.SECONDS
        End Select
    End Function

    'This SUB is used to obtain the final date time object
    Private Function getIntelliTimerEndDay() As Long
        ' Called by executeTimer in every mode; when the intelli date does not parse, selectedDate
        ' stays at the default Date value and only the time is added.
        Dim selectedDate As Date

        'assign a day
        tryParseIntelliDate(inpIntelliDate.Text, selectedDate)

        'assign a time
        Dim tempTime As Date
        ' Only Hour, Minute and Second of tempTime are used; its date part is ignored.
        tryParseIntelliTime(inpIntelliTime.Text, tempTime)

        'Sum objects to obtain end time
        selectedDate = selectedDate.AddHours(tempTime.Hour)
        selectedDate = selectedDate.AddMinutes(tempTime.Minute)
        selectedDate = selectedDate.AddSeconds(tempTime.Second)

        Return selectedDate.Ticks
    End Function

    Private Function tryParseIntelliDate(dateInput As String, ByRef endTime As Date) As Boolean

        ' The pattern accepts D/M/YYYY with years 1900 to 2099 and surrounding spaces. TryParseExact
        ' then rejects impossible days such as 31/02 and reads day/month/year in any culture.
        Dim parsed As Date
        Dim isValid As Boolean = Regex.IsMatch(dateInput, "^\s*(3[01]|[12][0-9]|0?[1-9])\/(1[012]|0?[1-9])\/((?:19|20)\d{2})\s*$") AndAlso Date.TryParseExact(dateInput, "d/M/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, parsed)

        ' On failure endTime keeps whatever value the caller passed in.
        If isValid Then
            endTime = parsed
        End If

        Return isValid

    End Function

    'There is no way to parse a string directy into Timespan, but converting it to datetime yields the TimeSpan element in "day" which is much easier to work with
    Private Function tryParseIntelliTime(sInput As String, ByRef endTime As Date) As Boolean

        ' Not anchored, so any text containing a digit matches; in practice IsDate makes the
        ' decision.
        Dim regexPattern As String = "([0-1]?\d|2[0-3])(?:([0-5]?\d))?(?:([0-5]?\d))?"
        ' The date check and the later parse read inpIntelliTime directly, whatever sInput holds;
        ' DateTime.Parse of a bare time returns today's date with that time.
        Dim isValid = Regex.IsMatch(sInput, regexPattern) AndAlso IsDate(inpIntelliTime.Text)

        'Cannot use TryParse since 07:00:00 influences errorprovider
        If isValid Then
            endTime = DateTime.Parse(inpIntelliTime.Text)
        End If

        Return isValid
    End Function


    Private Sub executeTimer()
        ' Properties are filled only after validation, so a caller never reads values from a
        ' rejected attempt.
        If inputsAreValid() Then
            isStopWatch = cbStopWatch.Checked
            isIntelliTimer = cbIntelliTimer.Checked
            title = inpTimerName.Text

            useProgressbar = chkProgressbar.Checked
            useSound = chkPlaySound.Checked
            useNotification = chkShowNotification.Checked
            showFractional = chkShowFractional.Checked
            toTimeMode = optToTimeOfDay.Checked

            ' Must follow validation: the interval helpers assume the custom or clock text already
            ' parses.
            interval = getSelectedTimerInterval()
            secondFormat = getSecondFormat()
            ' Evaluated in every mode, not just intelli mode; see getIntelliTimerEndDay for what a
            ' bad date yields.
            intelliTimerDate = getIntelliTimerEndDay()

            ' Saved only on success, so a cancelled or invalid dialog leaves the stored defaults
            ' unchanged.
            saveSettings()

            ' Setting DialogResult on a modal form closes it; the caller then reads properties.
            Me.DialogResult = DialogResult.OK
        Else
            MessageBox.Show("One or more inputs were invalid. Please correct them first", "Input validation errors",
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub cmdMakeTimer_Click(sender As Object, e As EventArgs) Handles cmdMakeTimer.Click
        executeTimer()
    End Sub

    Private Sub convertSelectedFormat()

        Dim secondCount As Integer

        ' Parses the text in the old unit and rewrites it in the new one; text that does not parse
        ' in the old unit is left untouched.
        If previousFormat > -1 AndAlso tryParseCustomTime(inpCustomTime.Text, CType(previousFormat, timerFormat), secondCount) Then

            Select Case cmbFormat.SelectedIndex
                Case 0
                    inpCustomTime.Text = String.Format("{0}", secondCount)
                Case 1
                    ' Division gives a Double and "{0:0}" rounds to a whole number: 120 seconds
                    ' gives "2", 100 seconds gives 1.67 and so "2".
                    inpCustomTime.Text = String.Format("{0:0}", (secondCount / 60))
                Case 2
                    ' Formatted as a time of day, so 300 seconds shows "00:05:00"; totals of a
                    ' full day or more wrap past midnight.
                    inpCustomTime.Text = String.Format("{0:HH:mm:ss}", DateTime.Today.AddSeconds(secondCount))
            End Select
        End If

    End Sub

    Private Sub setRadioButtonLabel(curRadioButton As RadioButton, format As timerFormat)

        Dim secondCount As Integer
        secondCount = DirectCast(curRadioButton.Tag, Integer)

        Select Case format
            Case timerFormat.HH_MM_SS
                ' Example for the 180-second preset: "00:03:00" here, "3 minutes" below, or "180
                ' seconds".
                curRadioButton.Text = String.Format("{0:HH:mm:ss}", DateTime.Today.AddSeconds(secondCount))
            Case timerFormat.MINUTES
                curRadioButton.Text = String.Format("{0} minutes", (secondCount / 60))
            Case timerFormat.SECONDS
                curRadioButton.Text = String.Format("{0} seconds", secondCount)
            Case Else
                curRadioButton.Text = "Unknown Format"
        End Select
    End Sub

    Private Sub cmbFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFormat.SelectedIndexChanged

        Dim radioButtons() As RadioButton = New RadioButton() {opt1min, opt3min, opt5min, opt10min, opt15min}

        For Each ctl As RadioButton In radioButtons
            setRadioButtonLabel(ctl, getSecondFormat())
        Next

        ' The fractional option only applies to the minutes format, so it is greyed out otherwise.
        chkShowFractional.Enabled = getSecondFormat() = timerFormat.MINUTES

        If (formIsLoaded) Then
            convertSelectedFormat()
        End If

        ' Updated last so convertSelectedFormat above still sees the old format.
        previousFormat = cmbFormat.SelectedIndex
    End Sub

    Private Sub frmNewTimer_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' From here on, format changes convert the custom text and option focus clears the other
        ' textboxes.
        formIsLoaded = True

        ' Arrow handlers are attached here rather than in Load.
        registerTabOrder()
        inpTimerName.Select()
    End Sub

    Private Sub cbTimer_CheckedChanged(sender As Object, e As EventArgs) Handles cbTimer.CheckedChanged
        ' Each mode handler acts only on the control becoming checked, so unchecking a box never
        ' changes the enabled groups.
        If cbTimer.Checked Then setUserMode(UserMode.MODE_TIMER)
    End Sub

    Private Sub cbStopWatch_CheckedChanged(sender As Object, e As EventArgs) Handles cbStopWatch.CheckedChanged
        If cbStopWatch.Checked Then setUserMode(UserMode.MODE_STOPWATCH)
    End Sub

    Private Sub cbIntelliTimer_CheckedChanged(sender As Object, e As EventArgs) Handles cbIntelliTimer.CheckedChanged
        If cbIntelliTimer.Checked Then setUserMode(UserMode.MODE_INTELLITIMER)
    End Sub

#Region "keyHandlers"
    Private Sub inpData_KeyDown(sender As Object, e As KeyEventArgs) Handles inpTimerName.KeyDown
        ' Enter moves to the checked mode box, starting the keyboard path: mode, format, interval,
        ' options, sound, then the create button.
        If e.KeyCode = Keys.Enter Then
            If cbTimer.Checked Then
                cbTimer.Select()
            Else
                cbStopWatch.Select()
            End If
        End If
    End Sub

    Private Sub frmNewTimer_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.T
                If e.Control Then
                    cbTimer.Checked = True
                End If
            Case Keys.S
                If e.Control Then
                    cbStopWatch.Checked = True
                End If
            Case Keys.I
                If e.Control Then
                    cbIntelliTimer.Checked = True
                End If
            Case Keys.F5
                executeTimer()
            Case Keys.F2
                testSound()
        End Select
    End Sub

    Private Sub selectActiveRadioButton()
        For Each ctl As Control In grpTimerOptions.Controls
            If TypeOf ctl Is RadioButton Then
                If CType(ctl, RadioButton).Checked Then
                    ctl.Select()
                End If
            End If
        Next
    End Sub

    Private Sub cmbFormat_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbFormat.KeyDown
        If e.KeyCode = Keys.Enter Then
            If cbStopWatch.Checked Then
                cmdMakeTimer.Select()
            Else
                ' In timer and intelli modes focus goes to whichever interval option is checked.
                selectActiveRadioButton()
            End If
        End If
    End Sub

    Private Sub cbStopWatch_KeyDown(sender As Object, e As KeyEventArgs) Handles cbStopWatch.KeyDown, cbTimer.KeyDown, cbIntelliTimer.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Object.ReferenceEquals(sender, cbStopWatch) OrElse Object.ReferenceEquals(sender, cbTimer) Then
                cmbFormat.Select()
            Else
                ' Intelli mode skips the format step and jumps straight to the date box, text
                ' preselected for overwrite.
                inpIntelliDate.SelectAll()
                inpIntelliDate.Select()
            End If

        End If
    End Sub


    'Used to add a generalized keydown handler
    Private Sub assignKeyDownEvents()
        ' Every child of the timer group gets this Enter handler, including the radio buttons,
        ' which later also get the arrow handler.
        For Each ctl As Control In grpTimerOptions.Controls
            AddHandler ctl.KeyDown, AddressOf keyDownHandler
        Next
    End Sub

    Private Sub keyDownHandler(sender As Object, e As KeyEventArgs)

        If e.KeyCode = Keys.Enter Then
            ' Outside timer mode the general options are disabled, so focus goes straight to the
            ' create button.
            If cbTimer.Checked Then
                chkProgressbar.Select()
            Else
                cmdMakeTimer.Select()
            End If
        End If

    End Sub

    Private Sub inpToTimeOfDay_KeyDown(sender As Object, e As KeyEventArgs) Handles inpToTimeOfDay.KeyDown

        Select Case e.KeyCode
            ' Gives the last textbox the same wraparound as radioDownHandler: Down returns to the
            ' first preset, Up goes back to the custom option.
            Case Keys.Down
                opt1min.Select()
            Case Keys.Up
                optCustomTime.Select()
        End Select


    End Sub


    Private Sub chkProgressbar_KeyDown(sender As Object, e As KeyEventArgs) Handles chkProgressbar.KeyDown
        If e.KeyCode = Keys.Enter Then
            chkShowNotification.Select()
        End If
    End Sub

    Private Sub chkPlaySound_KeyDown(sender As Object, e As KeyEventArgs) Handles chkPlaySound.KeyDown
        If e.KeyCode = Keys.Enter Then
            If chkPlaySound.Checked Then
                cbSounds.Select()
            Else
                cmdMakeTimer.Select()
            End If
        End If
    End Sub

    Private Sub testSound()
        Dim soundName As String = cbSounds.Text
        Select Case soundName
            ' An empty selection plays nothing; any other text, the internal bell included, goes
            ' to PlaySoundEvent.
            Case String.Empty : Return
            Case INTERNAL_SOUND
                Dim playSound As New SystemSounds
                playSound.PlaySoundEvent(soundName)
            Case Else
                Dim playSound As New SystemSounds
                playSound.PlaySoundEvent(soundName)
        End Select
    End Sub


    Private Sub cmdTestSound_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles cmdTestSound.LinkClicked
        testSound()
        ' Focus returns to the list so the user can try the next sound.
        cbSounds.Select()
    End Sub

    Private Sub cbSounds_KeyDown(sender As Object, e As KeyEventArgs) Handles cbSounds.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmdMakeTimer.Select()
        End If
    End Sub

    'This sub resets datafield errors if the text in the field no longer triggers an error

    Private Sub inpCustomTime_TextChanged(sender As Object, e As EventArgs) Handles inpCustomTime.TextChanged
        ' Only clears an error that is already shown, once the text parses; it never adds one, so
        ' new errors appear only on submit.
        If EP.GetError(inpCustomTime).Length > 0 Then
            Dim dummy As Integer = 0
            ' Validated in the currently selected unit, the same rule inputsAreValid uses.
            If tryParseCustomTime(inpCustomTime.Text, CType(cmbFormat.SelectedIndex, timerFormat), dummy) Then
                EP.SetError(inpCustomTime, Nothing)
            End If
        End If
    End Sub

    Private Sub inpToTimeOfDay_TextChanged(sender As Object, e As EventArgs) Handles inpToTimeOfDay.TextChanged
        If EP.GetError(inpToTimeOfDay).Length > 0 Then
            Dim dummy As Integer = 0
            If tryParseToTime(inpToTimeOfDay.Text, dummy) Then
                EP.SetError(inpToTimeOfDay, Nothing)
            End If
        End If
    End Sub

    Private Sub inpCustomTime_MouseDown(sender As Object, e As MouseEventArgs) Handles inpCustomTime.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Clicking into the textbox checks its option, so the typed value is the one used.
            optCustomTime.Checked = True
        End If
    End Sub

    Private Sub inpToTimeOfDay_MouseDown(sender As Object, e As MouseEventArgs) Handles inpToTimeOfDay.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            optToTimeOfDay.Checked = True
        End If
    End Sub

    Private Sub chkShowNotification_KeyDown(sender As Object, e As KeyEventArgs) Handles chkShowNotification.KeyDown
        If e.KeyCode = Keys.Enter Then
            chkPlaySound.Select()
        End If
    End Sub

    'Used to add generalized event handlers to the main radio buttons which clear the textboxes
    'of the other options on focus
    Private Sub setFocusHandlers(radioButtons() As RadioButton)
        For Each ctl In radioButtons
            AddHandler ctl.GotFocus, AddressOf opt_gotFocus
        Next
    End Sub

    Private Sub opt_gotFocus(sender As Object, e As EventArgs)

        ' Skipped during Load so values restored from settings survive the radio buttons gaining
        ' focus.
        If Not formIsLoaded Then
            Return
        End If

        ' Focusing any other option empties the textboxes it does not own; for example focusing
        ' opt5min clears both, while optCustomTime keeps its own text.
        If Not Object.ReferenceEquals(sender, optCustomTime) Then : inpCustomTime.Text = String.Empty : End If
        If Not Object.ReferenceEquals(sender, optToTimeOfDay) Then : inpToTimeOfDay.Text = String.Empty : End If

    End Sub

    Private Sub optCustomTime_MouseDown(sender As Object, e As MouseEventArgs) Handles optCustomTime.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Checking the option moves focus into its textbox with the text selected, so typing
            ' replaces the old value.
            optCustomTime.Checked = True
            inpCustomTime.Select()
            inpCustomTime.SelectAll()
        End If
    End Sub

    Private Sub optToTimeOfDay_MouseDown(sender As Object, e As MouseEventArgs) Handles optToTimeOfDay.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            optToTimeOfDay.Checked = True
            inpToTimeOfDay.Select()
            inpToTimeOfDay.SelectAll()
        End If
    End Sub

#End Region

    Private Sub cmdSelect_Click(sender As Object, e As EventArgs) Handles cmdSelect.Click
        ' The dialog starts from the current text and is disposed when the Using block ends.
        Using dateSelector As New frmSelectDate(inpIntelliDate.Text)
            If dateSelector.ShowDialog = DialogResult.OK Then
                ' Written as day/month/year with slashes, the only form tryParseIntelliDate accepts.
                inpIntelliDate.Text = dateSelector.selectedDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                ' After a date is picked, focus moves on to the time box, the next intelli input.
                inpIntelliTime.SelectAll()
                inpIntelliTime.Select()
            End If
        End Using
    End Sub

    Private Sub inpIntelliTime_KeyDown(sender As Object, e As KeyEventArgs) Handles inpIntelliTime.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmdMakeTimer.Select()
        End If
    End Sub
End Class
