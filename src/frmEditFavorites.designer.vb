<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditFavorites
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditFavorites))
        Me.lstFavorites = New System.Windows.Forms.ListView()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.conFavoriteOptions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCreateShortcut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdCreateShortcut = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.conFavoriteOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstFavorites
        '
        Me.lstFavorites.HideSelection = False
        Me.lstFavorites.Location = New System.Drawing.Point(4, 4)
        Me.lstFavorites.Name = "lstFavorites"
        Me.lstFavorites.Size = New System.Drawing.Size(626, 250)
        Me.lstFavorites.TabIndex = 2
        Me.lstFavorites.UseCompatibleStateImageBehavior = False
        '
        'conFavoriteOptions
        '
        Me.conFavoriteOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDelete, Me.mnuCreateShortcut})
        Me.conFavoriteOptions.Name = "conFavoriteOptions"
        Me.conFavoriteOptions.Size = New System.Drawing.Size(209, 48)
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(208, 22)
        Me.mnuDelete.Text = "&Delete"
        '
        'mnuCreateShortcut
        '
        Me.mnuCreateShortcut.Name = "mnuCreateShortcut"
        Me.mnuCreateShortcut.Size = New System.Drawing.Size(208, 22)
        Me.mnuCreateShortcut.Text = "&Create Windows Shortcut"
        '
        'cmdCreateShortcut
        '
        Me.cmdCreateShortcut.Image = My.Resources.Resources.hyperlink
        Me.cmdCreateShortcut.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdCreateShortcut.Location = New System.Drawing.Point(4, 260)
        Me.cmdCreateShortcut.Name = "cmdCreateShortcut"
        Me.cmdCreateShortcut.Size = New System.Drawing.Size(75, 54)
        Me.cmdCreateShortcut.TabIndex = 3
        Me.cmdCreateShortcut.Text = "Shortcut"
        Me.cmdCreateShortcut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCreateShortcut.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Image = My.Resources.Resources.quit
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDelete.Location = New System.Drawing.Point(85, 260)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 54)
        Me.cmdDelete.TabIndex = 1
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Image = My.Resources.Resources.logout
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdClose.Location = New System.Drawing.Point(555, 260)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 54)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "&Close"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'frmEditFavorites
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(637, 322)
        Me.Controls.Add(Me.cmdCreateShortcut)
        Me.Controls.Add(Me.lstFavorites)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditFavorites"
        Me.Text = "Edit Favorites"
        Me.conFavoriteOptions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents lstFavorites As System.Windows.Forms.ListView
    Friend WithEvents cmdCreateShortcut As System.Windows.Forms.Button
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents conFavoriteOptions As ContextMenuStrip
    Friend WithEvents mnuDelete As ToolStripMenuItem
    Friend WithEvents mnuCreateShortcut As ToolStripMenuItem

End Class
