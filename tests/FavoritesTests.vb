''' <summary>
''' Drives the favorites feature through frmMain's Favorites menu, timer windows and the
''' frmEditFavorites dialog, checking what is listed, saved, deleted and found by name. StartWith
''' deletes the favorites file and then adds each named pair through requestedFavorite, answering
''' its name prompt, so every test begins from a known set. Manage opens the dialog from menu item 0
''' and hands it to a callback that ends with Close. Persistence is checked by starting a second
''' frmMain and reading its menu, whose first two entries are Manage Favorites and a separator,
''' followed by the favorites themselves.
''' </summary>
Public Class FavoritesTests

    ''' <summary>
    ''' Builds a countdown favorite titled Tea; the seconds count is what the manage list later
    ''' shows, as in Tea|Timer|90, and what a timer opened from the menu turns into a progress
    ''' maximum of seconds × 1000.
    ''' </summary>
    Private Shared Function Countdown(seconds As Integer) As TimerProperties
        Return New TimerProperties("Tea", seconds, True, 0, frmNewTimer.timerFormat.SECONDS, False, "", False, False, 0, False, False)
    End Function

    ''' <summary>
    ''' Only title and isStopWatch are set; the manage list shows such a favorite with no interval
    ''' column, as Walk|Stopwatch.
    ''' </summary>
    Private Shared Function StopwatchTimer() As TimerProperties
        Return New TimerProperties With {.title = "Walk", .isStopWatch = True}
    End Function

    ''' <summary>A fresh start with the given favorites, added as a timer window asks for them.</summary>
    Private Shared Function StartWith(ParamArray favorites() As Tuple(Of String, TimerProperties)) As frmMain
        ' Removing the file first means the frmMain started below loads no favorites left behind
        ' by an earlier test.
        IO.File.Delete(FavoritesFile)
        Dim main = TimerWindowTests.StartMain()
        For Each favorite In favorites
            ' The name is queued before requestedFavorite runs, because the prompt it answers
            ' opens during that call.
            ExpectInput(favorite.Item1)
            main.requestedFavorite(favorite.Item2)
        Next
        Return main
    End Function

    Private Shared Function MenuTexts(main As frmMain) As String()
        Return main.mnuFavorites.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray()
    End Function

    Private Shared Function Rows(dialog As frmEditFavorites) As String()
        ' Each row flattens to its subitem texts joined by |, so a row reads name|type|interval.
        Return dialog.lstFavorites.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray()
    End Function

    ''' <summary>Opens Favorites > Manage Favorites, and manage works in it.</summary>
    Private Shared Sub Manage(main As frmMain, manage As Action(Of frmEditFavorites))
        ' The callback is registered before the click that opens the dialog, so it runs while the
        ' dialog is showing; pressing cmdClose at its end lets that click return.
        Expect(Sub(f)
                   manage(DirectCast(f, frmEditFavorites))
                   DirectCast(f, frmEditFavorites).cmdClose.PerformClick()
               End Sub)
        ' Item 0 of the Favorites menu is Manage Favorites, as MainWindowTests also asserts.
        main.mnuFavorites.DropDownItems(0).PerformClick()
    End Sub

    Private Shared Sub RightClick(list As ListView)
        ' A right-button mouse down is raised through the protected OnMouseDown; in the tests
        ' below this is what brings up conFavoriteOptions.
        Invoke(list, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
    End Sub

    <Fact>
    Public Sub AddAsFavoriteAsksForANewNameAndSavesIt()
        Run(Sub()
                Dim main = StartWith()
                Dim timer = TimerWindowTests.OpenTimer(main, Sub(d)
                                                                 d.optCustomTime.Checked = True
                                                                 d.inpCustomTime.Text = "90"
                                                             End Sub)
                ExpectInput("Tea")
                timer.lblFavorites.PerformClick()
                Dim captions As New List(Of String)
                ' The first prompt took Tea; this second click tries TEA, which differs only in
                ' case yet is refused with a Duplicate favorite name box, and the prompt that
                ' follows gets an empty name, which leaves the list unchanged.
                ExpectInput("TEA")
                Expect(DialogResult.OK, captions)
                ExpectInput("")
                timer.lblFavorites.PerformClick()
                ' Only one message box appears, so the empty name ends the prompt without a
                ' warning of its own.
                Assert.Equal({"Duplicate favorite name"}, captions)
                Assert.Equal({"Manage Favorites", "", "Tea"}, MenuTexts(main))
                ' A fresh frmMain reads the same single favorite, showing the name was written to
                ' the favorites file.
                Assert.Equal({"Manage Favorites", "", "Tea"}, MenuTexts(TimerWindowTests.StartMain()))
            End Sub)
    End Sub

    <Fact>
    Public Sub FavoriteMenuItemOpensATimerWithItsSettings()
        Run(Sub()
                Dim main = StartWith(Tuple.Create("Tea", Countdown(90)))
                ' Index 2 is the first favorite, after Manage Favorites and the separator.
                main.mnuFavorites.DropDownItems(2).PerformClick()
                Dim timer = DirectCast(main.MdiChildren.Single(), frmTimer)
                Assert.Equal("Tea", timer.Text)
                ' 90 seconds become a progress maximum of 90000, one step per millisecond.
                Assert.Equal(90000, timer.prgBar.Maximum)
                Assert.Equal("1 opened timers", main.lblStatus.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ManageFavoritesListsThemAndDeletesAfterAsking()
        Run(Sub()
                Dim main = StartWith(Tuple.Create("Tea", Countdown(90)), Tuple.Create("Walk", StopwatchTimer()))
                Dim listed As String() = Nothing
                Dim left As New List(Of Integer)
                Dim captions As New List(Of String)
                Manage(main, Sub(dialog)
                                 listed = Rows(dialog)
                                 dialog.lstFavorites.Items(0).Selected = True
                                 ' With Tea selected, Delete is answered No, so the count stays 2.
                                 Expect(DialogResult.No, captions)
                                 dialog.cmdDelete.PerformClick()
                                 left.Add(dialog.lstFavorites.Items.Count)
                                 Expect(DialogResult.Yes, captions)
                                 ' The Delete key in the list asks the same question; Yes removes
                                 ' the selected row, leaving 1.
                                 Press(dialog.lstFavorites, Keys.Delete)
                                 left.Add(dialog.lstFavorites.Items.Count)
                                 dialog.lstFavorites.Items(0).Selected = True
                                 ' After the right-click the context menu must be showing, and its
                                 ' Delete item asks once more; Yes leaves 0.
                                 RightClick(dialog.lstFavorites)
                                 Assert.True(dialog.conFavoriteOptions.Visible)
                                 Expect(DialogResult.Yes, captions)
                                 dialog.mnuDelete.PerformClick()
                                 left.Add(dialog.lstFavorites.Items.Count)
                             End Sub)
                Assert.Equal({"Tea|Timer|90", "Walk|Stopwatch"}, listed)
                Assert.Equal({2, 1, 0}, left)
                Assert.Equal(Enumerable.Repeat("Delete favorite", 3), captions)
                ' With no favorites left, the placeholder entry comes back at the end of the menu,
                ' both here and in a new frmMain that reads the saved file.
                Assert.Equal("No Favorites Defined", MenuTexts(main).Last())
                Assert.Equal("No Favorites Defined", MenuTexts(TimerWindowTests.StartMain()).Last())
            End Sub)
    End Sub

    <Fact>
    Public Sub ShortcutRunsTheFavoriteWithTIMERAndDeletingAsksAboutIt()
        Run(Sub()
                Dim main = StartWith(Tuple.Create("Tea Break", Countdown(90)), Tuple.Create("Walk", StopwatchTimer()))
                ' Both shortcuts go into the test folder, so their existence can be checked after
                ' each delete.
                Dim teaLink = IO.Path.Combine(Folder, "tea.lnk")
                Dim walkLink = IO.Path.Combine(Folder, "walk.lnk")
                Dim shortcut As String() = Nothing
                Dim left As New List(Of String)
                Dim captions As New List(Of String)
                Manage(main, Sub(dialog)
                                 dialog.lstFavorites.Items(0).Selected = True
                                 ' ExpectSave supplies the path for the save prompt that Create
                                 ' Shortcut opens.
                                 ExpectSave(teaLink)
                                 dialog.cmdCreateShortcut.PerformClick()
                                 ' The shortcut file holds name=value lines, so the Arguments line
                                 ' can be matched directly.
                                 shortcut = IO.File.ReadAllLines(teaLink)
                                 dialog.lstFavorites.Items(1).Selected = True
                                 RightClick(dialog.lstFavorites)
                                 ExpectSave(walkLink)
                                 dialog.mnuCreateShortcut.PerformClick()
                                 ' Each pass selects the first row and answers Yes to deleting the
                                 ' favorite, then gives answer to the Delete shortcut? question:
                                 ' Cancel keeps both favorite and link, No deletes Tea Break but
                                 ' keeps tea.lnk, and Yes deletes Walk together with walk.lnk,
                                 ' which the third entry records as an empty list, True, False.
                                 For Each answer In {DialogResult.Cancel, DialogResult.No, DialogResult.Yes}
                                     dialog.lstFavorites.Items(0).Selected = True
                                     Expect(DialogResult.Yes)
                                     Expect(answer, captions)
                                     dialog.cmdDelete.PerformClick()
                                     left.Add($"{String.Join(",", Rows(dialog).Select(Function(r) r.Split("|"c)(0)))} {IO.File.Exists(teaLink)} {IO.File.Exists(walkLink)}")
                                 Next
                             End Sub)
                ' The argument is /TIMER followed by the favorite name as stored, spaces included
                ' and unquoted.
                Assert.Contains("Arguments=/TIMER Tea Break", shortcut)
                Assert.Equal({"Tea Break,Walk True True", "Walk True True", " True False"}, left)
                Assert.Equal(Enumerable.Repeat("Delete shortcut?", 3), captions)
            End Sub)
    End Sub

    <Fact>
    Public Sub TimerArgumentFindsTheFavoriteByItsName()
        Run(Sub()
                Dim main = StartWith(Tuple.Create("Tea Break", Countdown(90)))
                ' The second slot receives the name that tryParseParameters puts out through its
                ' by-reference parameter, and it is read back from the array.
                Dim parsed As Object() = {"/TIMER tea break", Nothing}
                Assert.True(Invoke(main, "tryParseParameters", parsed))
                ' Lookup ignores case: tea break from the command line finds the favorite saved as
                ' Tea Break.
                Assert.Equal("Tea Break", DirectCast(Invoke(main, "getFavoriteByName", parsed(1)), TimerProperties).favoriteName)
                ' An unknown name gives Nothing rather than an exception.
                Assert.Null(Invoke(main, "getFavoriteByName", "Coffee"))
                ' Arguments without /TIMER make the parse return False.
                Assert.False(Invoke(main, "tryParseParameters", New Object() {"--port 4711", Nothing}))
            End Sub)
    End Sub
End Class
