''' <summary>
''' Checks frmMain as it first appears and the About dialog opened from its Help menu.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub StartShowsNoTimersAndTheFavoritesMenu()
        Run(Sub()
                ' With the favorites file gone, the menu holds only Manage Favorites, a separator
                ' and a disabled placeholder.
                IO.File.Delete(FavoritesFile)
                Dim main As New frmMain
                main.Show()
                Assert.Equal("0 opened timers", main.lblStatus.Text)
                Dim items = main.mnuFavorites.DropDownItems.Cast(Of ToolStripItem).ToList()
                Assert.Equal("Manage Favorites", items(0).Text)
                Assert.IsType(Of ToolStripSeparator)(items(1))
                Assert.Equal("No Favorites Defined", items(2).Text)
                Assert.False(items(2).Enabled)
                Assert.Equal(3, items.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub HelpAboutShowsTheDialogAndEscapeClosesIt()
        Run(Sub()
                Dim main As New frmMain
                main.Show()
                Dim about As frmAbout = Nothing
                ' The callback keeps the dialog and presses Escape, which frmAbout's
                ' escapeKeyListener turns into a close, so the form must be disposed once the menu
                ' click returns.
                Expect(Sub(f)
                           about = DirectCast(f, frmAbout)
                           Press(f, Keys.Escape)
                       End Sub)
                main.AboutToolStripMenuItem.PerformClick()
                Assert.Equal("DeadLine-IT", about.lblTitle.Text)
                Assert.StartsWith("Version 1.0", about.lblVersion.Text)
                Assert.True(about.IsDisposed)
            End Sub)
    End Sub
End Class
