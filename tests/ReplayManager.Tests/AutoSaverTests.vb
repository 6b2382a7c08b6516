''' <summary>
''' Checks the autosaver in the running window, where starting and stopping it decides whether a new
''' replay in the game's folder is copied under a name built from its players, and checks the file
''' names built from the stored formats.
''' </summary>
Public Class AutoSaverTests
    <Fact>
    Public Sub Copies_each_new_game_while_started()
        Reset()
        Dim f As frmMain = ShowMain()
        Dim game As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "00000000.rep")
        Dim saved As String = Path.Combine(Replays, "Alice vs Bob on tournament desert.rep")
        ' MenuItem4 starts the autosaver and MenuItem5 stops it, as the status panel and the tray
        ' text show.
        f.MenuItem4.PerformClick()
        Assert.Equal("Active", f.StatusBar1.Panels(2).Text)
        Assert.EndsWith("Autosaver: Active", f.notify.Text)
        ' The game moves its finished replay in.
        File.Move(WriteReplay(game, Human("Alice", 2, -1), Human("Bob", 4, -1)), Path.Combine(Replays, "00000000.rep"))
        ' WaitFor polls, since the copy is made some time after the file appears.
        Assert.True(WaitFor(Function() File.Exists(saved)))

        f.MenuItem5.PerformClick()
        Assert.Equal("Inactive", f.StatusBar1.Panels(2).Text)
        Assert.EndsWith("Autosaver: Inactive", f.notify.Text)
        File.Delete(saved)
        File.Delete(Path.Combine(Replays, "00000000.rep"))
        File.Move(WriteReplay(game, Human("Alice", 2, -1), Human("Bob", 4, -1)), Path.Combine(Replays, "00000000.rep"))
        ' With the autosaver stopped, the wait gives any copy that would still be made time to
        ' show up before the check.
        Threading.Thread.Sleep(1500)
        Assert.False(File.Exists(saved))

        ' The menu item toggles both the running state and the stored Autostart setting.
        f.mnuAutosave.PerformClick()
        Assert.Equal("True", GetSetting("ReplayManager", "Autosaver", "Autostart"))
        Assert.True(f.mnuAutosave.Checked)
        Assert.Equal("Active", f.StatusBar1.Panels(2).Text)
        f.mnuAutosave.PerformClick()
        Assert.Equal("False", GetSetting("ReplayManager", "Autosaver", "Autostart"))
        Assert.Equal("Inactive", f.StatusBar1.Panels(2).Text)
        CloseMain(f)
    End Sub

    <Fact>
    Public Sub File_names_follow_the_layout_of_the_game()
        Reset()
        Dim saver As New ReplayAutoSaver
        Dim file As String = Path.Combine(Replays, "game.rep")
        ' A 1v1 without teams, numbered in slot order.
        Assert.Equal("Alice vs Bob on tournament desert", saver.CreateFileName(WriteReplay(file, Human("Alice", 2, -1), Human("Bob", 4, -1))))
        ' Two teams: the lower team's players first, each team in slot order.
        Assert.Equal("B and D vs A and C on tournament desert", saver.CreateFileName(WriteReplay(file, Human("A", 2, 1), Human("B", 3, 0), Human("C", 4, 1), Human("D", 5, 0))))
        ' Any other layout takes the "other" format.
        SaveSetting("ReplayManager", "Autosaver", "other", "%count: %p3 %faction3 %pid3 with %cash")
        ' Three players, two of them without a team, fit neither layout; the colon in the format
        ' becomes "-" and %count gives 3.
        Assert.Equal("3- Carl GLA C0A80102 with 10000", saver.CreateFileName(WriteReplay(file, Human("Alice", 2, -1), Human("Bob", 4, -1), Human("Carl", 4, 0))))
        ' Characters that Windows forbids become "-", and " 1" is added while the name is taken.
        SaveSetting("ReplayManager", "Autosaver", "1", "%p1\%p2/:*?""<>|")
        WriteReplay(Path.Combine(Replays, "Alice-Bob--------.rep"))
        WriteReplay(Path.Combine(Replays, "Alice-Bob-------- 1.rep"))
        ' The nine forbidden characters give the nine dashes, and because both the plain name and
        ' the name with " 1" exist, " 1" is added twice.
        Assert.Equal("Alice-Bob-------- 1 1", saver.CreateFileName(WriteReplay(file, Human("Alice", 2, -1), Human("Bob", 4, -1))))
    End Sub
End Class
