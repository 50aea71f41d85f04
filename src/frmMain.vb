Imports System.Xml.Serialization

Public Class frmMain

    Private windowList As New List(Of frmTimer)
    Private favoriteTimers As New List(Of TimerProperties)


    ' Creates a fixed set of items in the favorites menu which will not disappear
    ' when the number of favorites drops to zero.
    Private Sub createFixedFavorites()
        Dim _ManageFavorites As New ToolStripMenuItem("Manage Favorites")
        AddHandler _ManageFavorites.Click, AddressOf ToolStripFavoriteManager_Click
        mnuFavorites.DropDownItems.Add(_ManageFavorites)
        mnuFavorites.DropDownItems.Add(New ToolStripSeparator)

    End Sub


    ' Creates the favorites menu and possible sub-items from the favoriteTimers list.
    Private Sub showFavorites()
        ' Erase all existing items.
        mnuFavorites.DropDownItems.Clear()

        ' Recreate the fixed items.
        createFixedFavorites()

        ' Add a new menu item for each member of the favoriteTimers list.
        For Each favorite As TimerProperties In favoriteTimers
            Dim tsMenuItem As New ToolStripMenuItem(favorite.favoriteName)
            tsMenuItem.Tag = favorite
            AddHandler tsMenuItem.Click, AddressOf FavoriteMenuItem_Click
            mnuFavorites.DropDownItems.Add(tsMenuItem)
        Next

        ' Add a default item if the favorites list is empty.
        If favoriteTimers.Count = 0 Then
            Dim _noFavoritesItem As New ToolStripMenuItem("No Favorites Defined")
            _noFavoritesItem.Enabled = False
            mnuFavorites.DropDownItems.Add(_noFavoritesItem)
        End If

    End Sub

    ' A timer has been selected, create a new timer based on the selected favorite.
    Private Sub FavoriteMenuItem_Click(sender As Object, e As EventArgs)
        Dim menuItem As ToolStripMenuItem = sender
        If (menuItem.Tag IsNot Nothing) AndAlso (TypeOf menuItem.Tag Is TimerProperties) Then
            createNewTimer(menuItem.Tag)
        End If
    End Sub

    ' Check if a specified favorite exists. True if it exists and False otherwise.
    Private Function favoriteExists(name As String) As Boolean
        For Each favorite As TimerProperties In favoriteTimers
            ' The comparison ignores case, so "Tea" and "TEA" count as the same favorite.
            If favorite.favoriteName.ToUpper = name.ToUpper Then Return True
        Next
        Return False
    End Function

    Private Function askFavoriteName(defaultName As String) As String
        Return InputBox("Enter a new name for this favorite timer:", "Create Favorite", defaultName).Trim
    End Function

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Using a As New frmAbout
            a.ShowDialog()
        End Using
    End Sub

    ' Create a new timer on the screen.
    Private Sub createNewTimer(properties As TimerProperties)
        ' The window gets the result of clone, not the instance held in favoriteTimers and the
        ' menu Tag.
        Dim newWindow As New frmTimer(properties.clone)
        AddHandler newWindow.requestedFavorite, AddressOf requestedFavorite
        AddHandler newWindow.timerElapsed, AddressOf timerElapsed
        newWindow.MdiParent = Me
        windowList.Add(newWindow)
        newWindow.Show()
    End Sub

    Private Sub NewTimerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewTimerToolStripMenuItem.Click

        Using a As New frmNewTimer
            If a.ShowDialog() = DialogResult.OK Then
                Dim properties As TimerProperties = a.properties
                createNewTimer(properties)
            End If
        End Using
    End Sub

    ' A timer has elapsed.
    Private Sub timerElapsed(currentTimer As TimerProperties)
        ' The icon is shown for the balloon and stays, so its double-click and menu can be used.
        ' ShowBalloonTip takes its timeout in milliseconds.
        NotifyIcon1.Visible = True
        NotifyIcon1.BalloonTipText = String.Format("The timer {0} has elapsed!", currentTimer.title)
        NotifyIcon1.ShowBalloonTip(5000)
    End Sub

    ' Add a favorite with a specified name.
    Private Sub addToFavorites(name As String, properties As TimerProperties)
        ' This overwrites favoriteName on the instance passed in, so callers pass a clone.
        properties.favoriteName = name
        favoriteTimers.Add(properties)
        showFavorites()
        saveFavorites()
    End Sub

    ' A timer request to be set as favorite.
    Public Sub requestedFavorite(properties As TimerProperties)
        Dim repeat As Boolean
        Dim defaultName As String = properties.favoriteName
        ' Use a repeat cycle to check if the name already exists and if so ask for a new name.
        Do
            repeat = False
            Dim favoriteName As String = askFavoriteName(defaultName)
            ' An empty or cancelled input ends the loop without adding anything. Only a duplicate
            ' name repeats the prompt.
            If favoriteName.Length > 0 Then
                If favoriteExists(favoriteName) Then
                    MessageBox.Show("This favorite name already exists. Please enter another name.", "Duplicate favorite name", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The rejected name becomes the next default so the user can edit it instead
                    ' of retyping.
                    defaultName = favoriteName
                    repeat = True
                Else
                    ' A clone is stored so the favorite is a separate instance from the one the
                    ' requesting window holds.
                    addToFavorites(favoriteName, properties.clone)

                End If
            End If
        Loop While repeat
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub TileVerticalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TileVerticalToolStripMenuItem.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub mnuTileHorizontal_Click(sender As Object, e As EventArgs) Handles mnuTileHorizontal.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub mnuTileCascade_Click(sender As Object, e As EventArgs) Handles mnuTileCascade.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    ' The number of timers has changed.
    Private Sub timersChanged(number As Integer)
        lblStatus.Text = String.Format("{0} opened timers", number)
    End Sub

    ' Set some properties of the NotifyIcon.
    Private Sub configureNotifyIcon()
        ' Visible is set False here although the designer sets it True, so the icon stays hidden
        ' until a timer elapses.
        NotifyIcon1.Icon = Me.Icon
        NotifyIcon1.Visible = False
        NotifyIcon1.Text = "DeadLine-IT"
    End Sub

    Private Function tryParseParameters(parameter As String, ByRef name As String) As Boolean
        ' Takes everything after "/TIMER " to the end of the joined arguments, so "/TIMER Tea
        ' Break" yields the name "Tea Break". The match is case-sensitive and not anchored at the
        ' start.
        Const pattern As String = "\/TIMER (?<name>.+)$"
        Dim reg As New System.Text.RegularExpressions.Regex(pattern)
        Dim m As System.Text.RegularExpressions.Match = reg.Match(parameter)
        If m.Success Then
            name = m.Groups("name").ToString
            Return True
        Else
            Return False
        End If
    End Function

    Private Function getCommandLineArguments() As String
        Dim args() As String = Environment.GetCommandLineArgs
        Dim cmdLine As String = ""
        If args.Count > 1 Then
            ' Index 0 is the executable path, so arguments start at 1. They are rejoined with
            ' single spaces so a name split across arguments is restored.
            For i As Integer = 1 To args.Count - 1
                If i = 1 Then
                    cmdLine += args(i)
                Else
                    cmdLine += " " + args(i)
                End If
            Next
            Return cmdLine
        Else
            Return String.Empty
        End If
    End Function

    Private Function getFavoriteByName(name As String) As TimerProperties
        For Each favorite As TimerProperties In favoriteTimers
            ' Returns the first match, ignoring case, or Nothing when no favorite has that name.
            If favorite.favoriteName.ToUpper = name.ToUpper Then Return favorite
        Next
        Return Nothing
    End Function

    ' Check if the program was launched with the /TIMER parameter. If so the favorite timer is immediately launched.
    Private Sub checkCommandLine()
        Dim name As String = ""
        Dim commandLine As String = getCommandLineArguments()
        If tryParseParameters(commandLine, name) Then
            Dim favorite As TimerProperties = getFavoriteByName(name)
            If favorite Is Nothing Then
                MessageBox.Show("The specified favorite timer could not be found.", "Timer not found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' Command-line timers run as a modal dialog on the stored favorite itself, with
                ' the favorite button hidden, rather than as MDI children.
                Using a As New frmTimer(favorite)
                    a.hideFavoriteButton = True
                    a.ShowDialog()
                End Using
            End If
            ' Ends the process whether or not the favorite was found, so a /TIMER launch never
            ' reaches the maximize step and the main window is never used.
            Environment.Exit(0)
        End If
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The handler is attached to frmTimer itself, not to one window, so every instance reports
        ' the count.
        AddHandler frmTimer.instancesChanged, AddressOf timersChanged
        lblStatus.Text = "0 opened timers"
        loadFavorites()
        showFavorites()
        configureNotifyIcon()
        ' Must stay after loadFavorites, because the /TIMER name is looked up in favoriteTimers.
        checkCommandLine()
        Me.WindowState = FormWindowState.Maximized
    End Sub


    Private Sub mnuCloseAllExpired_Click(sender As Object, e As EventArgs) Handles mnuCloseAllExpired.Click
        ' Iterate backwards through the list and close all expired timers.
        For counter As Integer = windowList.Count - 1 To 0 Step -1
            If windowList(counter) Is Nothing Then
                windowList.RemoveAt(counter)
            Else
                ' A window that is no longer visible is closed and dropped whether or not it
                ' expired. Only visible windows are checked for expiry.
                If windowList(counter).Visible Then
                    If windowList(counter).isExpired Then
                        windowList(counter).Close()
                        windowList.RemoveAt(counter)
                    End If
                Else
                    windowList(counter).Close()
                    windowList.RemoveAt(counter)
                End If
            End If
        Next
    End Sub

    ' Open the Manage Favorites dialog and save any changes.
    Private Sub ToolStripFavoriteManager_Click(sender As Object, e As EventArgs)
        ' The dialog receives the live list. The menu is rebuilt and saved only when it reports a
        ' change.
        Using a As New frmEditFavorites(favoriteTimers)
            a.ShowDialog()
            If a.collectionWasChanged Then
                showFavorites()
                saveFavorites()
            End If
        End Using
    End Sub

    ' Return the filename of the favorite file.
    Private Function getFavoriteFilename() As String
        Dim rootFolder As String
        rootFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        ' The file lives directly in the user's roaming AppData folder, for example
        ' "<AppData>\DeadLine-IT_favorites.xml".
        Return String.Format("{0}\DeadLine-IT_favorites.xml", rootFolder)
    End Function

    ' Save the favorites to disk.
    Public Sub saveFavorites()
        Try
            ' StreamWriter replaces the whole file, so the full list is written every time.
            Using a As New System.IO.StreamWriter(getFavoriteFilename)
                Dim s As New XmlSerializer(favoriteTimers.GetType)
                s.Serialize(a, favoriteTimers)
            End Using
        Catch ex As Exception
            ' On failure the changes stay in memory and the menu, but they are not on disk.
            MessageBox.Show("Unable to save favorite file: " & ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ' Load the favorites from disk.
    Public Sub loadFavorites()
        Try
            ' The list is reset before reading. A missing file or a failed read therefore leaves
            ' an empty list instead of stale entries.
            favoriteTimers = New List(Of TimerProperties)
            Dim favoriteFile As String = getFavoriteFilename()
            If IO.File.Exists(favoriteFile) Then
                Using a As New IO.StreamReader(favoriteFile)
                    Dim s As New XmlSerializer(favoriteTimers.GetType)
                    favoriteTimers = s.Deserialize(a)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to load favorite file: " & ex.Message, "File Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        NotifyIcon1.Visible = False
    End Sub

    ' Window is restored by double-clicking the notification icon.
    Private Sub NotifyIcon1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        If e.Button = MouseButtons.Left Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        Application.Exit()
    End Sub

    Private Sub notifyIcon1_MouseDown(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseDown
        If e.Button = MouseButtons.Right Then
            mnuNotifyIcon.Show(Cursor.Position)
        End If
    End Sub
End Class
