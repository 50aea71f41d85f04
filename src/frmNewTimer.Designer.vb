<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewTimer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim grpTimerName As System.Windows.Forms.GroupBox
        Dim Label1 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewTimer))
        Me.inpTimerName = New System.Windows.Forms.TextBox()
        Me.grpTimerOptions = New System.Windows.Forms.GroupBox()
        Me.opt10min = New System.Windows.Forms.RadioButton()
        Me.inpToTimeOfDay = New System.Windows.Forms.TextBox()
        Me.optToTimeOfDay = New System.Windows.Forms.RadioButton()
        Me.inpCustomTime = New System.Windows.Forms.TextBox()
        Me.optCustomTime = New System.Windows.Forms.RadioButton()
        Me.opt15min = New System.Windows.Forms.RadioButton()
        Me.opt5min = New System.Windows.Forms.RadioButton()
        Me.opt3min = New System.Windows.Forms.RadioButton()
        Me.opt1min = New System.Windows.Forms.RadioButton()
        Me.cmbFormat = New System.Windows.Forms.ComboBox()
        Me.grpGeneralOptions = New System.Windows.Forms.GroupBox()
        Me.chkShowNotification = New System.Windows.Forms.CheckBox()
        Me.cmdTestSound = New System.Windows.Forms.LinkLabel()
        Me.cbSounds = New System.Windows.Forms.ComboBox()
        Me.chkPlaySound = New System.Windows.Forms.CheckBox()
        Me.chkProgressbar = New System.Windows.Forms.CheckBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdMakeTimer = New System.Windows.Forms.Button()
        Me.EP = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grpOperationMode = New System.Windows.Forms.GroupBox()
        Me.cbIntelliTimer = New System.Windows.Forms.RadioButton()
        Me.cbStopWatch = New System.Windows.Forms.RadioButton()
        Me.cbTimer = New System.Windows.Forms.RadioButton()
        Me.grpTimeFormat = New System.Windows.Forms.GroupBox()
        Me.chkShowFractional = New System.Windows.Forms.CheckBox()
        Me.grpIntelliTimerOptions = New System.Windows.Forms.GroupBox()
        Me.cmdSelect = New System.Windows.Forms.Button()
        Me.inpIntelliTime = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.inpIntelliDate = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        grpTimerName = New System.Windows.Forms.GroupBox()
        Label1 = New System.Windows.Forms.Label()
        grpTimerName.SuspendLayout()
        Me.grpTimerOptions.SuspendLayout()
        Me.grpGeneralOptions.SuspendLayout()
        CType(Me.EP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpOperationMode.SuspendLayout()
        Me.grpTimeFormat.SuspendLayout()
        Me.grpIntelliTimerOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpTimerName
        '
        grpTimerName.Controls.Add(Me.inpTimerName)
        grpTimerName.Controls.Add(Label1)
        grpTimerName.Location = New System.Drawing.Point(12, 12)
        grpTimerName.Name = "grpTimerName"
        grpTimerName.Size = New System.Drawing.Size(389, 83)
        grpTimerName.TabIndex = 1
        grpTimerName.TabStop = False
        grpTimerName.Text = "Counter Name"
        '
        'inpTimerName
        '
        Me.inpTimerName.Location = New System.Drawing.Point(21, 42)
        Me.inpTimerName.MaxLength = 30
        Me.inpTimerName.Name = "inpTimerName"
        Me.inpTimerName.Size = New System.Drawing.Size(362, 20)
        Me.inpTimerName.TabIndex = 1
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(19, 23)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(151, 13)
        Label1.TabIndex = 0
        Label1.Text = "Define a name for the counter:"
        '
        'grpTimerOptions
        '
        Me.grpTimerOptions.Controls.Add(Me.opt10min)
        Me.grpTimerOptions.Controls.Add(Me.inpToTimeOfDay)
        Me.grpTimerOptions.Controls.Add(Me.optToTimeOfDay)
        Me.grpTimerOptions.Controls.Add(Me.inpCustomTime)
        Me.grpTimerOptions.Controls.Add(Me.optCustomTime)
        Me.grpTimerOptions.Controls.Add(Me.opt15min)
        Me.grpTimerOptions.Controls.Add(Me.opt5min)
        Me.grpTimerOptions.Controls.Add(Me.opt3min)
        Me.grpTimerOptions.Controls.Add(Me.opt1min)
        Me.grpTimerOptions.Location = New System.Drawing.Point(11, 217)
        Me.grpTimerOptions.Name = "grpTimerOptions"
        Me.grpTimerOptions.Size = New System.Drawing.Size(390, 154)
        Me.grpTimerOptions.TabIndex = 4
        Me.grpTimerOptions.TabStop = False
        Me.grpTimerOptions.Text = "Timer Options"
        '
        'opt10min
        '
        Me.opt10min.AutoSize = True
        Me.opt10min.Location = New System.Drawing.Point(20, 99)
        Me.opt10min.Name = "opt10min"
        Me.opt10min.Size = New System.Drawing.Size(76, 17)
        Me.opt10min.TabIndex = 3
        Me.opt10min.Tag = "300"
        Me.opt10min.Text = "10 minutes"
        Me.opt10min.UseVisualStyleBackColor = True
        '
        'inpToTimeOfDay
        '
        Me.inpToTimeOfDay.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.inpToTimeOfDay.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.inpToTimeOfDay.Location = New System.Drawing.Point(221, 119)
        Me.inpToTimeOfDay.Name = "inpToTimeOfDay"
        Me.inpToTimeOfDay.Size = New System.Drawing.Size(84, 20)
        Me.inpToTimeOfDay.TabIndex = 8
        '
        'optToTimeOfDay
        '
        Me.optToTimeOfDay.AutoSize = True
        Me.optToTimeOfDay.Location = New System.Drawing.Point(221, 99)
        Me.optToTimeOfDay.Name = "optToTimeOfDay"
        Me.optToTimeOfDay.Size = New System.Drawing.Size(90, 17)
        Me.optToTimeOfDay.TabIndex = 7
        Me.optToTimeOfDay.Tag = "-1"
        Me.optToTimeOfDay.Text = "Count to time:"
        Me.optToTimeOfDay.UseVisualStyleBackColor = True
        '
        'inpCustomTime
        '
        Me.inpCustomTime.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.inpCustomTime.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.inpCustomTime.Location = New System.Drawing.Point(221, 52)
        Me.inpCustomTime.Name = "inpCustomTime"
        Me.inpCustomTime.Size = New System.Drawing.Size(84, 20)
        Me.inpCustomTime.TabIndex = 6
        '
        'optCustomTime
        '
        Me.optCustomTime.AutoSize = True
        Me.optCustomTime.Location = New System.Drawing.Point(221, 30)
        Me.optCustomTime.Name = "optCustomTime"
        Me.optCustomTime.Size = New System.Drawing.Size(63, 17)
        Me.optCustomTime.TabIndex = 5
        Me.optCustomTime.Tag = "-1"
        Me.optCustomTime.Text = "Custom:"
        Me.optCustomTime.UseVisualStyleBackColor = True
        '
        'opt15min
        '
        Me.opt15min.AutoSize = True
        Me.opt15min.Location = New System.Drawing.Point(20, 122)
        Me.opt15min.Name = "opt15min"
        Me.opt15min.Size = New System.Drawing.Size(76, 17)
        Me.opt15min.TabIndex = 4
        Me.opt15min.Tag = "900"
        Me.opt15min.Text = "15 minutes"
        Me.opt15min.UseVisualStyleBackColor = True
        '
        'opt5min
        '
        Me.opt5min.AutoSize = True
        Me.opt5min.Location = New System.Drawing.Point(20, 76)
        Me.opt5min.Name = "opt5min"
        Me.opt5min.Size = New System.Drawing.Size(70, 17)
        Me.opt5min.TabIndex = 2
        Me.opt5min.Tag = "300"
        Me.opt5min.Text = "5 minutes"
        Me.opt5min.UseVisualStyleBackColor = True
        '
        'opt3min
        '
        Me.opt3min.AutoSize = True
        Me.opt3min.Location = New System.Drawing.Point(20, 53)
        Me.opt3min.Name = "opt3min"
        Me.opt3min.Size = New System.Drawing.Size(70, 17)
        Me.opt3min.TabIndex = 1
        Me.opt3min.Tag = "180"
        Me.opt3min.Text = "3 minutes"
        Me.opt3min.UseVisualStyleBackColor = True
        '
        'opt1min
        '
        Me.opt1min.AutoSize = True
        Me.opt1min.Location = New System.Drawing.Point(20, 30)
        Me.opt1min.Name = "opt1min"
        Me.opt1min.Size = New System.Drawing.Size(65, 17)
        Me.opt1min.TabIndex = 0
        Me.opt1min.Tag = "60"
        Me.opt1min.Text = "1 minute"
        Me.opt1min.UseVisualStyleBackColor = True
        '
        'cmbFormat
        '
        Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat.FormattingEnabled = True
        Me.cmbFormat.Location = New System.Drawing.Point(22, 19)
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(124, 21)
        Me.cmbFormat.TabIndex = 0
        '
        'grpGeneralOptions
        '
        Me.grpGeneralOptions.Controls.Add(Me.chkShowNotification)
        Me.grpGeneralOptions.Controls.Add(Me.cmdTestSound)
        Me.grpGeneralOptions.Controls.Add(Me.cbSounds)
        Me.grpGeneralOptions.Controls.Add(Me.chkPlaySound)
        Me.grpGeneralOptions.Controls.Add(Me.chkProgressbar)
        Me.grpGeneralOptions.Location = New System.Drawing.Point(11, 537)
        Me.grpGeneralOptions.Name = "grpGeneralOptions"
        Me.grpGeneralOptions.Size = New System.Drawing.Size(389, 141)
        Me.grpGeneralOptions.TabIndex = 6
        Me.grpGeneralOptions.TabStop = False
        Me.grpGeneralOptions.Text = "Options"
        '
        'chkShowNotification
        '
        Me.chkShowNotification.AutoSize = True
        Me.chkShowNotification.Checked = True
        Me.chkShowNotification.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowNotification.Location = New System.Drawing.Point(34, 46)
        Me.chkShowNotification.Name = "chkShowNotification"
        Me.chkShowNotification.Size = New System.Drawing.Size(210, 17)
        Me.chkShowNotification.TabIndex = 1
        Me.chkShowNotification.Text = "Show Windows notification when done"
        Me.chkShowNotification.UseVisualStyleBackColor = True
        '
        'cmdTestSound
        '
        Me.cmdTestSound.AutoSize = True
        Me.cmdTestSound.Location = New System.Drawing.Point(266, 115)
        Me.cmdTestSound.Name = "cmdTestSound"
        Me.cmdTestSound.Size = New System.Drawing.Size(83, 13)
        Me.cmdTestSound.TabIndex = 4
        Me.cmdTestSound.TabStop = True
        Me.cmdTestSound.Text = "Test Sound (F2)"
        '
        'cbSounds
        '
        Me.cbSounds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSounds.FormattingEnabled = True
        Me.cbSounds.Location = New System.Drawing.Point(34, 91)
        Me.cbSounds.Name = "cbSounds"
        Me.cbSounds.Size = New System.Drawing.Size(315, 21)
        Me.cbSounds.TabIndex = 3
        '
        'chkPlaySound
        '
        Me.chkPlaySound.AutoSize = True
        Me.chkPlaySound.Checked = True
        Me.chkPlaySound.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPlaySound.Location = New System.Drawing.Point(34, 68)
        Me.chkPlaySound.Name = "chkPlaySound"
        Me.chkPlaySound.Size = New System.Drawing.Size(134, 17)
        Me.chkPlaySound.TabIndex = 2
        Me.chkPlaySound.Text = "Play sound when done"
        Me.chkPlaySound.UseVisualStyleBackColor = True
        '
        'chkProgressbar
        '
        Me.chkProgressbar.AutoSize = True
        Me.chkProgressbar.Checked = True
        Me.chkProgressbar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkProgressbar.Location = New System.Drawing.Point(34, 23)
        Me.chkProgressbar.Name = "chkProgressbar"
        Me.chkProgressbar.Size = New System.Drawing.Size(112, 17)
        Me.chkProgressbar.TabIndex = 0
        Me.chkProgressbar.Text = "Show Progressbar"
        Me.chkProgressbar.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(178, 697)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(109, 46)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdMakeTimer
        '
        Me.cmdMakeTimer.Location = New System.Drawing.Point(293, 697)
        Me.cmdMakeTimer.Name = "cmdMakeTimer"
        Me.cmdMakeTimer.Size = New System.Drawing.Size(109, 46)
        Me.cmdMakeTimer.TabIndex = 7
        Me.cmdMakeTimer.Text = "&Execute" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "F5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdMakeTimer.UseVisualStyleBackColor = True
        '
        'EP
        '
        Me.EP.ContainerControl = Me
        '
        'grpOperationMode
        '
        Me.grpOperationMode.Controls.Add(Me.cbIntelliTimer)
        Me.grpOperationMode.Controls.Add(Me.cbStopWatch)
        Me.grpOperationMode.Controls.Add(Me.cbTimer)
        Me.grpOperationMode.Location = New System.Drawing.Point(12, 103)
        Me.grpOperationMode.Name = "grpOperationMode"
        Me.grpOperationMode.Size = New System.Drawing.Size(389, 51)
        Me.grpOperationMode.TabIndex = 2
        Me.grpOperationMode.TabStop = False
        Me.grpOperationMode.Text = "Operating Mode"
        '
        'cbIntelliTimer
        '
        Me.cbIntelliTimer.AutoSize = True
        Me.cbIntelliTimer.Location = New System.Drawing.Point(262, 19)
        Me.cbIntelliTimer.Name = "cbIntelliTimer"
        Me.cbIntelliTimer.Size = New System.Drawing.Size(121, 17)
        Me.cbIntelliTimer.TabIndex = 2
        Me.cbIntelliTimer.TabStop = True
        Me.cbIntelliTimer.Tag = "60"
        Me.cbIntelliTimer.Text = "IntelliTimer (CTRL+I)"
        Me.cbIntelliTimer.UseVisualStyleBackColor = True
        '
        'cbStopWatch
        '
        Me.cbStopWatch.AutoSize = True
        Me.cbStopWatch.Location = New System.Drawing.Point(130, 19)
        Me.cbStopWatch.Name = "cbStopWatch"
        Me.cbStopWatch.Size = New System.Drawing.Size(126, 17)
        Me.cbStopWatch.TabIndex = 1
        Me.cbStopWatch.TabStop = True
        Me.cbStopWatch.Tag = "60"
        Me.cbStopWatch.Text = "Stopwatch (CTRL+S)"
        Me.cbStopWatch.UseVisualStyleBackColor = True
        '
        'cbTimer
        '
        Me.cbTimer.AutoSize = True
        Me.cbTimer.Location = New System.Drawing.Point(23, 19)
        Me.cbTimer.Name = "cbTimer"
        Me.cbTimer.Size = New System.Drawing.Size(101, 17)
        Me.cbTimer.TabIndex = 0
        Me.cbTimer.TabStop = True
        Me.cbTimer.Tag = "60"
        Me.cbTimer.Text = "Timer (CTRL+T)"
        Me.cbTimer.UseVisualStyleBackColor = True
        '
        'grpTimeFormat
        '
        Me.grpTimeFormat.Controls.Add(Me.chkShowFractional)
        Me.grpTimeFormat.Controls.Add(Me.cmbFormat)
        Me.grpTimeFormat.Location = New System.Drawing.Point(11, 160)
        Me.grpTimeFormat.Name = "grpTimeFormat"
        Me.grpTimeFormat.Size = New System.Drawing.Size(390, 51)
        Me.grpTimeFormat.TabIndex = 3
        Me.grpTimeFormat.TabStop = False
        Me.grpTimeFormat.Text = "Time Format"
        '
        'chkShowFractional
        '
        Me.chkShowFractional.AutoSize = True
        Me.chkShowFractional.Location = New System.Drawing.Point(163, 19)
        Me.chkShowFractional.Name = "chkShowFractional"
        Me.chkShowFractional.Size = New System.Drawing.Size(120, 17)
        Me.chkShowFractional.TabIndex = 1
        Me.chkShowFractional.TabStop = False
        Me.chkShowFractional.Text = "Show fractional part"
        Me.chkShowFractional.UseVisualStyleBackColor = True
        '
        'grpIntelliTimerOptions
        '
        Me.grpIntelliTimerOptions.Controls.Add(Me.cmdSelect)
        Me.grpIntelliTimerOptions.Controls.Add(Me.inpIntelliTime)
        Me.grpIntelliTimerOptions.Controls.Add(Me.Label4)
        Me.grpIntelliTimerOptions.Controls.Add(Me.inpIntelliDate)
        Me.grpIntelliTimerOptions.Controls.Add(Me.Label3)
        Me.grpIntelliTimerOptions.Controls.Add(Me.Label2)
        Me.grpIntelliTimerOptions.Location = New System.Drawing.Point(12, 377)
        Me.grpIntelliTimerOptions.Name = "grpIntelliTimerOptions"
        Me.grpIntelliTimerOptions.Size = New System.Drawing.Size(390, 154)
        Me.grpIntelliTimerOptions.TabIndex = 5
        Me.grpIntelliTimerOptions.TabStop = False
        Me.grpIntelliTimerOptions.Text = "IntelliTimer Options"
        '
        'cmdSelect
        '
        Me.cmdSelect.Location = New System.Drawing.Point(209, 64)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelect.TabIndex = 3
        Me.cmdSelect.TabStop = False
        Me.cmdSelect.Text = "&Choose"
        Me.cmdSelect.UseVisualStyleBackColor = True
        '
        'inpIntelliTime
        '
        Me.inpIntelliTime.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.inpIntelliTime.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.inpIntelliTime.Location = New System.Drawing.Point(79, 108)
        Me.inpIntelliTime.Name = "inpIntelliTime"
        Me.inpIntelliTime.Size = New System.Drawing.Size(110, 20)
        Me.inpIntelliTime.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(22, 111)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Time"
        '
        'inpIntelliDate
        '
        Me.inpIntelliDate.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.inpIntelliDate.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.inpIntelliDate.Location = New System.Drawing.Point(79, 66)
        Me.inpIntelliDate.Name = "inpIntelliDate"
        Me.inpIntelliDate.Size = New System.Drawing.Size(110, 20)
        Me.inpIntelliDate.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(189, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Count from/towards the following date:"
        '
        'frmNewTimer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(407, 764)
        Me.Controls.Add(Me.grpIntelliTimerOptions)
        Me.Controls.Add(Me.grpTimeFormat)
        Me.Controls.Add(Me.grpOperationMode)
        Me.Controls.Add(Me.cmdMakeTimer)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.grpGeneralOptions)
        Me.Controls.Add(Me.grpTimerOptions)
        Me.Controls.Add(grpTimerName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewTimer"
        Me.Text = "Create a new timer"
        grpTimerName.ResumeLayout(False)
        grpTimerName.PerformLayout()
        Me.grpTimerOptions.ResumeLayout(False)
        Me.grpTimerOptions.PerformLayout()
        Me.grpGeneralOptions.ResumeLayout(False)
        Me.grpGeneralOptions.PerformLayout()
        CType(Me.EP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpOperationMode.ResumeLayout(False)
        Me.grpOperationMode.PerformLayout()
        Me.grpTimeFormat.ResumeLayout(False)
        Me.grpTimeFormat.PerformLayout()
        Me.grpIntelliTimerOptions.ResumeLayout(False)
        Me.grpIntelliTimerOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents inpTimerName As System.Windows.Forms.TextBox
    Friend WithEvents inpCustomTime As System.Windows.Forms.TextBox
    Friend WithEvents optCustomTime As System.Windows.Forms.RadioButton
    Friend WithEvents opt15min As System.Windows.Forms.RadioButton
    Friend WithEvents opt5min As System.Windows.Forms.RadioButton
    Friend WithEvents opt3min As System.Windows.Forms.RadioButton
    Friend WithEvents opt1min As System.Windows.Forms.RadioButton
    Friend WithEvents chkPlaySound As System.Windows.Forms.CheckBox
    Friend WithEvents chkProgressbar As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdMakeTimer As System.Windows.Forms.Button
    Friend WithEvents EP As ErrorProvider
    Friend WithEvents cmbFormat As ComboBox
    Friend WithEvents opt10min As RadioButton
    Friend WithEvents inpToTimeOfDay As TextBox
    Friend WithEvents optToTimeOfDay As RadioButton
    Friend WithEvents grpOperationMode As GroupBox
    Friend WithEvents cbStopWatch As RadioButton
    Friend WithEvents cbTimer As RadioButton
    Friend WithEvents grpTimerOptions As GroupBox
    Friend WithEvents grpGeneralOptions As GroupBox
    Friend WithEvents grpTimeFormat As GroupBox
    Friend WithEvents cmdTestSound As LinkLabel
    Friend WithEvents cbSounds As ComboBox
    Friend WithEvents chkShowNotification As CheckBox
    Friend WithEvents grpIntelliTimerOptions As GroupBox
    Friend WithEvents inpIntelliTime As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents inpIntelliDate As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cbIntelliTimer As RadioButton
    Friend WithEvents cmdSelect As Button
    Friend WithEvents chkShowFractional As CheckBox
End Class
