<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTimer
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimer))
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.cmdStartStopRestart = New System.Windows.Forms.Button()
        Me.prgBar = New System.Windows.Forms.ProgressBar()
        Me.lblRemainingTime = New System.Windows.Forms.Label()
        Me.runTimer = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblLegend = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblEmpty = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblFavorites = New System.Windows.Forms.ToolStripStatusLabel()
        Me.conFormat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuShowSeconds = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowAsMinutes = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowAsHHMMSS = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.StatusStrip1.SuspendLayout()
        Me.conFormat.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdClose
        '
        Me.CmdClose.Location = New System.Drawing.Point(416, 84)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(85, 37)
        Me.CmdClose.TabIndex = 2
        Me.CmdClose.Text = "Close"
        Me.CmdClose.UseVisualStyleBackColor = True
        '
        'cmdStartStopRestart
        '
        Me.cmdStartStopRestart.Location = New System.Drawing.Point(325, 84)
        Me.cmdStartStopRestart.Name = "cmdStartStopRestart"
        Me.cmdStartStopRestart.Size = New System.Drawing.Size(85, 37)
        Me.cmdStartStopRestart.TabIndex = 1
        Me.cmdStartStopRestart.Text = "Restart"
        Me.cmdStartStopRestart.UseVisualStyleBackColor = True
        '
        'prgBar
        '
        Me.prgBar.Location = New System.Drawing.Point(19, 43)
        Me.prgBar.MarqueeAnimationSpeed = 0
        Me.prgBar.Name = "prgBar"
        Me.prgBar.Size = New System.Drawing.Size(482, 26)
        Me.prgBar.TabIndex = 3
        '
        'lblRemainingTime
        '
        Me.lblRemainingTime.AutoSize = True
        Me.lblRemainingTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRemainingTime.ForeColor = System.Drawing.Color.Red
        Me.lblRemainingTime.Location = New System.Drawing.Point(12, 9)
        Me.lblRemainingTime.Name = "lblRemainingTime"
        Me.lblRemainingTime.Size = New System.Drawing.Size(175, 31)
        Me.lblRemainingTime.TabIndex = 2
        Me.lblRemainingTime.Text = "Preparing ..."
        '
        'runTimer
        '
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblLegend, Me.lblEmpty, Me.lblFavorites})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 134)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(522, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblLegend
        '
        Me.lblLegend.Name = "lblLegend"
        Me.lblLegend.Size = New System.Drawing.Size(59, 17)
        Me.lblLegend.Text = "lblLegend"
        '
        'lblEmpty
        '
        Me.lblEmpty.AutoSize = False
        Me.lblEmpty.Name = "lblEmpty"
        Me.lblEmpty.Size = New System.Drawing.Size(54, 17)
        Me.lblEmpty.Text = "lblEmpty"
        '
        'lblFavorites
        '
        Me.lblFavorites.IsLink = True
        Me.lblFavorites.Name = "lblFavorites"
        Me.lblFavorites.Size = New System.Drawing.Size(90, 17)
        Me.lblFavorites.Text = "Add As Favorite"
        '
        'conFormat
        '
        Me.conFormat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuShowSeconds, Me.mnuShowAsMinutes, Me.mnuShowAsHHMMSS})
        Me.conFormat.Name = "conFormat"
        Me.conFormat.Size = New System.Drawing.Size(181, 70)
        '
        'mnuShowSeconds
        '
        Me.mnuShowSeconds.Name = "mnuShowSeconds"
        Me.mnuShowSeconds.Size = New System.Drawing.Size(180, 22)
        Me.mnuShowSeconds.Text = "Show As Seconds"
        '
        'mnuShowAsMinutes
        '
        Me.mnuShowAsMinutes.Name = "mnuShowAsMinutes"
        Me.mnuShowAsMinutes.Size = New System.Drawing.Size(180, 22)
        Me.mnuShowAsMinutes.Text = "Show As Minutes"
        '
        'mnuShowAsHHMMSS
        '
        Me.mnuShowAsHHMMSS.Name = "mnuShowAsHHMMSS"
        Me.mnuShowAsHHMMSS.Size = New System.Drawing.Size(180, 22)
        Me.mnuShowAsHHMMSS.Text = "Show As HH:MM:SS"
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(234, 84)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(85, 37)
        Me.cmdReset.TabIndex = 0
        Me.cmdReset.Text = "Reset"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'frmTimer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(522, 156)
        Me.Controls.Add(Me.cmdReset)
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.cmdStartStopRestart)
        Me.Controls.Add(Me.prgBar)
        Me.Controls.Add(Me.lblRemainingTime)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(4000, 300)
        Me.MinimumSize = New System.Drawing.Size(215, 100)
        Me.Name = "frmTimer"
        Me.Text = "Timer XXX"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.conFormat.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents runTimer As Timer
    Friend WithEvents prgBar As ProgressBar
    Friend WithEvents lblRemainingTime As Label
    Friend WithEvents CmdClose As Button
    Friend WithEvents cmdStartStopRestart As Button
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents lblLegend As ToolStripStatusLabel
    Friend WithEvents lblFavorites As ToolStripStatusLabel
    Friend WithEvents lblEmpty As ToolStripStatusLabel
    Friend WithEvents conFormat As ContextMenuStrip
    Friend WithEvents mnuShowSeconds As ToolStripMenuItem
    Friend WithEvents mnuShowAsMinutes As ToolStripMenuItem
    Friend WithEvents mnuShowAsHHMMSS As ToolStripMenuItem
    Friend WithEvents cmdReset As Button
End Class
