Imports System.IO

Public Class TimerProperties
    ''- All properties of a timer that are significant for the favorites list are included in this class.
    Private _favoriteName As String, _useNotification As Boolean, _title As String, _interval As Integer, _useProgressbar As Boolean, _useSound As Boolean, _secondFormat As frmNewTimer.timerFormat,
        _isStopWatch As Boolean, _isIntelliTimer As Boolean, _intelliTimerDate As Long, _selectedSound As String, _showFractional As Boolean, _toTimeMode As Boolean

    Public Property favoriteName As String
        Get
            Return _favoriteName
        End Get
        Set(value As String)
            _favoriteName = value
        End Set
    End Property
    Public Property useNotification As Boolean
        Get
            Return _useNotification
        End Get
        Set(value As Boolean)
            _useNotification = value
        End Set
    End Property
    Public Property title As String
        Get
            Return _title
        End Get
        Set(value As String)
            _title = value
        End Set
    End Property
    Public Property interval As Integer
        Get
            Return _interval
        End Get
        Set(value As Integer)
            _interval = value
        End Set
    End Property
    Public Property useProgressbar As Boolean
        Get
            Return _useProgressbar
        End Get
        Set(value As Boolean)
            _useProgressbar = value
        End Set
    End Property
    Public Property useSound As Boolean
        Get
            Return _useSound
        End Get
        Set(value As Boolean)
            _useSound = value
        End Set
    End Property
    Public Property secondFormat As frmNewTimer.timerFormat
        Get
            Return _secondFormat
        End Get
        Set(value As frmNewTimer.timerFormat)
            _secondFormat = value
        End Set
    End Property
    Public Property isStopWatch As Boolean
        Get
            Return _isStopWatch
        End Get
        Set(value As Boolean)
            _isStopWatch = value
        End Set
    End Property
    Public Property isIntelliTimer As Boolean
        Get
            Return _isIntelliTimer
        End Get
        Set(value As Boolean)
            _isIntelliTimer = value
        End Set
    End Property
    Public Property intelliTimerDate As Long
        Get
            Return _intelliTimerDate
        End Get
        Set(value As Long)
            _intelliTimerDate = value
        End Set
    End Property
    Public Property selectedSound As String
        Get
            Return _selectedSound
        End Get
        Set(value As String)
            _selectedSound = value
        End Set
    End Property
    Public Property showFractional As Boolean
        Get
            Return _showFractional
        End Get
        Set(value As Boolean)
            _showFractional = value
        End Set
    End Property
    Public Property toTimeMode As Boolean
        Get
            Return _toTimeMode
        End Get
        Set(value As Boolean)
            _toTimeMode = value
        End Set
    End Property
    Public Property hyperlinkFile As String = ""
    Public Function getFavoriteType() As String
        ''- Returns the type of timer as a string
        If isStopWatch = True Then Return "Stopwatch"
        If isIntelliTimer = True Then Return "IntelliTimer"
        Return "Timer"
    End Function
    Public Sub New()
        ''- Constructor without parameters
    End Sub
    Public Sub New(title As String, interval As Integer, useProgressbar As Boolean, useSound As Integer, secondFormat As frmNewTimer.timerFormat, isStopWatch As Boolean, selectedSound As String, useNotification As Boolean, isIntelliTimer As Boolean,
                   intelliTimerDate As Long, showFractional As Boolean, toTimeMode As Boolean)
        ''- Constructor, you can define the timer properties at creation.
        Me.title = title
        Me.interval = interval
        Me.useProgressbar = useProgressbar
        ' The Integer argument is converted to Boolean: 0 gives False and any other value gives
        ' True. The Boolean passed by clone arrives as 0 or -1 and converts back unchanged.
        Me.useSound = useSound
        Me.secondFormat = secondFormat
        Me.isStopWatch = isStopWatch
        Me.selectedSound = selectedSound
        Me.useNotification = useNotification
        Me.isIntelliTimer = isIntelliTimer
        Me.intelliTimerDate = intelliTimerDate
        Me.showFractional = showFractional
        Me.toTimeMode = toTimeMode
    End Sub
    Public Function clone() As TimerProperties
        ''- Creates a clone of the current object and returns the result.
        Return New TimerProperties(title, interval, useProgressbar, useSound, secondFormat, isStopWatch, selectedSound, useNotification, isIntelliTimer, intelliTimerDate, showFractional, toTimeMode)
    End Function
End Class

Public Class frmEditFavorites
    ''- This class manages the structure in Favorites.
    Dim esc As New escapeKeyListener(Me, True)
    Private Property favorites As New List(Of TimerProperties)
    ''' <summary>
    ''' This is set only when a delete has completed. Creating a shortcut does not set it.
    ''' </summary>
    Private usedDeleteFeature As Boolean
    ''- Delete checker variable
    Public ReadOnly Property collectionWasChanged As Boolean
        Get
            Return (usedDeleteFeature)
            ''- Check if the delete button was used
        End Get
    End Property
    Public Sub New(favorites As List(Of TimerProperties))
        ''- Ths form requires a list of favorites (passed using the constructor) to manage.

        ' This call is required by the designer.
        InitializeComponent()
        ' Only the reference is kept, so deletions and shortcut paths change the caller's own list
        ' and need no copy handed back.
        Me.favorites = favorites

    End Sub
    Private Sub showFavorites()
        ''- This sub displays the contents of favorites in the listview.
        lstFavorites.Items.Clear()
        ' With no list, the view is simply left empty. No row can then be selected, so the delete
        ' path never reaches the Nothing list.
        If favorites IsNot Nothing Then
            For Each item As TimerProperties In favorites
                ''- Start adding listview items
                Dim ListItem As New ListViewItem
                ' The Tag holds the same object as the list entry, not a copy, which is what lets
                ' deleteSelectedItem remove it by reference.
                ListItem.Tag = item
                ''- Add object (Cast to TimerProperties)
                ListItem.Text = item.favoriteName
                ''- ListView Column 1>the name
                ListItem.SubItems.Add(item.getFavoriteType)
                ''- ListView column 2>the type
                If item.isStopWatch = False AndAlso item.isIntelliTimer = False Then ListItem.SubItems.Add(CStr(item.interval))
                ''- ListView column 3>the interval (the intelliTimer does not have an interval property)
                lstFavorites.Items.Add(ListItem)
            Next
        End If
    End Sub
    Private Function getSelectedIndex(ByVal lst As ListView) As Integer
        ''- This function returns the index of the item selected.
        If lst.SelectedIndices.Count > 0 Then
            ''- The controller checks if the index is valid
            Return lst.SelectedIndices(0)
        Else
            ' -1 means no selection. Because MultiSelect is off, at most one row can ever be
            ' selected.
            Return -1
        End If
    End Function
    Private Sub initializeList()
        ''- Configures the listview and its columns
        With Me.lstFavorites
            .View = View.Details
            .GridLines = True
            .HideSelection = False
            .FullRowSelect = True
            ' This runs once from Load. Calling it again would add a second set of columns.
            .Columns.Add("Name", 300, HorizontalAlignment.Left)
            ' Adds a column with the "Name" header to a Windows Forms ListView.
            .Columns.Add("Type", 100, HorizontalAlignment.Left)
            ' Adds a column with the "Type" header to a Windows Forms ListView.
            .Columns.Add("Interval", 50, HorizontalAlignment.Left)
            ' Adds a column with the "Interval" header to a Windows Forms ListView.
            .MultiSelect = False
        End With
    End Sub
    Private Sub frmEditFavorites_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Columns must exist before rows are added, or the detail view shows no cells. Buttons are
        ' evaluated last, because nothing is selected yet.
        initializeList()
        showFavorites()
        evaluateButtons()
    End Sub
    Private Sub deleteFile(filename As String)
        ''- This function deletes a file
        Try
            File.Delete(filename)
        Catch ex As Exception
            MessageBox.Show("Unable to delete the file. You will need to delete the file yourself", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub deleteSelectedItem()
        Dim index As Integer = getSelectedIndex(lstFavorites)
        ''- This sub deletes selected items from the collection.
        If index > -1 Then
            Dim result As DialogResult
            ''- Validates the item index, asks the user to cofirm the delete action.
            result = MessageBox.Show("Are you sure you want to delete the selected favorite?", "Delete favorite", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If result = DialogResult.Yes Then

                Dim timer As TimerProperties = CType(lstFavorites.Items(index).Tag, TimerProperties)
                If timer.hyperlinkFile <> "" Then
                    If File.Exists(timer.hyperlinkFile) Then
                        ''- Asks the user if the shortcut needs to be deleted or not
                        result = MessageBox.Show("You have created a shortcut for this timer. Do you want to delete the shortcut as well?", "Delete shortcut?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button3)
                        Select Case result
                            ' Cancel on the shortcut question drops the whole delete, and the
                            ' favorite stays. No deletes the favorite but keeps the shortcut file.
                            Case DialogResult.Cancel
                                Exit Sub
                            Case DialogResult.Yes
                                ' If the file cannot be removed, deleteFile only warns, and the
                                ' favorite is still deleted below.
                                deleteFile(timer.hyperlinkFile)
                            Case DialogResult.No
                        End Select
                    End If
                End If
                ' Remove finds the entry by reference, because TimerProperties does not override
                ' Equals, so this removes the very object stored in the row's Tag. The list and
                ' the listview are both shrunk here, which keeps row indexes matching list
                ' positions.
                favorites.Remove(timer)
                lstFavorites.Items(index).Remove()
                usedDeleteFeature = True
            End If
        End If
    End Sub
    Private Sub lstFavorites_KeyDown(sender As Object, e As KeyEventArgs) Handles lstFavorites.KeyDown
        If e.KeyCode = Keys.Delete Then
            ''- This sub manages the delete key
            deleteSelectedItem()
        End If
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Setting DialogResult closes the modal form. Every close returns Cancel, so callers read
        ' collectionWasChanged to learn about edits.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        ''- The delete button calls the delete sub
        deleteSelectedItem()
    End Sub
    Private Function askFilename() As String
        ''- This function asks the user for a shortcut location and returns the full path to the file.
        With dlgSave
            .FileName = "*.lnk"
            .Filter = "(Windows Shortcuts)|*.lnk"
            ' Save overwrites an existing .lnk file without asking, so any confirmation has to
            ' happen in this dialog.
            .OverwritePrompt = True
            .Title = "Select a destination file"
            ' A cancelled dialog returns String.Empty, which the caller checks for before creating
            ' anything.
            If .ShowDialog = DialogResult.OK Then Return .FileName Else Return String.Empty
        End With
    End Function
    Private Function generateParameter(parameter As String) As String
        ''- This function returns a command line parameter for the shortcut
        Return String.Format("/TIMER {0}", parameter)
    End Function
    Private Function getExecutableName() As String
        ''- This function returns the name of the executable file.
        Return Process.GetCurrentProcess().MainModule.FileName()
    End Function
    Private Sub createFavoriteShortcut()
        ''- Attempts to create a shortcut for the selected favorite
        Dim index As Integer = getSelectedIndex(lstFavorites)
        'Creates a shortcut for an executable file
        If index > -1 Then
            ''- Create the shortcut
            Dim filename As String
            filename = askFilename()
            If filename <> String.Empty Then
                Try
                    Dim timerobj As TimerProperties = CType(lstFavorites.Items(index).Tag, TimerProperties)
                    CreateShortCut(getExecutableName(), filename, "Deadline-IT Link", generateParameter(timerobj.favoriteName))
                    ' This is recorded only after Save returned without throwing, so a failed
                    ' shortcut leaves the earlier path in place.
                    timerobj.hyperlinkFile = filename
                    ExplorerIntegration.selectFileInWindowsExplorer(filename)
                Catch ex As Exception
                    MessageBox.Show("An error occured while creating the link: " & ex.Message, "Link Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try
            End If
        End If
    End Sub

    Private Sub cmdCreateShortcut_Click(sender As Object, e As EventArgs) Handles cmdCreateShortcut.Click
        createFavoriteShortcut()
    End Sub
    Private Sub CreateShortCut(ByVal target As String, ByVal FileName As String, ByVal Title As String, ByVal arguments As String)
        ''- This sub creates a windows shortcut
        Dim wsh As New IWshRuntimeLibrary.WshShell
        With CType(wsh.CreateShortcut(FileName), IWshRuntimeLibrary.IWshShortcut)
            'Sets the location and the file to which the shortcut will link to
            .TargetPath = target

            'Sets that your application will start normally
            .WindowStyle = 1
            .Description = Title

            'Sets the active/default folder
            .WorkingDirectory = Application.StartupPath
            .IconLocation = target

            'This is for if you want to add some arguments Usually Null
            .Arguments = arguments

            'Shortcuts Save Method:
            .Save()
        End With
    End Sub
    Private Sub evaluateButtons()
        ''- This sub evaluates the conditions under which the command buttons and menus are enabled and disabled.
        Dim state As Boolean = (getSelectedIndex(lstFavorites) > -1)
        cmdCreateShortcut.Enabled = state
        cmdDelete.Enabled = state
    End Sub

    Private Sub lstFavorites_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFavorites.SelectedIndexChanged
        evaluateButtons()
    End Sub

    Private Sub lstFavorites_MouseDown(sender As Object, e As MouseEventArgs) Handles lstFavorites.MouseDown
        If e.Button = MouseButtons.Right Then
            conFavoriteOptions.Show(Cursor.Position)
        End If
    End Sub

    Private Sub mnuDelete_Click(sender As Object, e As EventArgs) Handles mnuDelete.Click
        deleteSelectedItem()
    End Sub

    Private Sub mnuCreateShortcut_Click(sender As Object, e As EventArgs) Handles mnuCreateShortcut.Click
        createFavoriteShortcut()
    End Sub
End Class
