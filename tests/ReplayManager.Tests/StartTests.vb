''' <summary>
''' Checks how the program starts: an -open: start, run as its own mono process, copies a replay
''' into the game's folder and hands it to the game without a window; a replay given to the main
''' window is shown; other arguments are refused; the replay folder depends on the game's
''' registration. Tests begin with Reset, clearing earlier replays and settings.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub Open_plays_a_replay_from_elsewhere_without_a_window()
        Reset()
        Dim elsewhere As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "my games")
        Directory.CreateDirectory(elsewhere)
        WriteReplay(Path.Combine(elsewhere, "final game.rep"), Human("Alice", 2, -1))
        ' The executable path and the whole -open: argument are each quoted, since "my games"
        ' holds a space.
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ReplayManager.exe") & """ ""-open:" & elsewhere & "/final game.rep""")
        start.UseShellExecute = False
        ' Without a display any window would fail the start.
        start.EnvironmentVariables.Remove("DISPLAY")
        ' A log left from an earlier run must not satisfy the wait below.
        File.Delete(PlayedLog)
        Dim program As Process = Process.Start(start)
        Assert.True(program.WaitForExit(30000))
        Assert.Equal(0, program.ExitCode)
        Assert.True(File.Exists(Path.Combine(Replays, "final game.rep")))
        Assert.True(WaitFor(Function() File.Exists(PlayedLog)))
        ' The game gets the bare file name, not the path outside the replay folder.
        Assert.Equal({"-replay final game.rep"}, File.ReadAllLines(PlayedLog))
    End Sub

    <Fact>
    Public Sub View_shows_the_replay_and_lists_the_default_folder()
        Reset()
        Dim file As String = WriteReplay(Path.Combine(Path.GetTempPath(), "viewed.rep"), Human("Alice", 3, -1))
        Dim f As frmMain = ShowMain(file)
        Assert.Equal("tournament desert", f.lblRmapname.Text)
        Assert.Equal("Alice", Assert.Single(Names(f.lstPlayers)))
        ' The status bar names the default folder even though the replay came from the temp
        ' folder.
        Assert.EndsWith("Replays", f.StatusBar1.Panels(0).Text)
        CloseMain(f)
    End Sub

    <Fact>
    Public Sub Any_other_argument_is_refused()
        ' The test host's own arguments are not a -view: or -open: start.
        Assert.Equal({"Error in decoding file parameters"}, Answering(Sub() StartUp.main()))
    End Sub

    <Fact>
    Public Sub ReplayPath_needs_the_game_registration()
        Reset()
        ' ReplayPath reads the registration on each new instance, so it fails here and works again
        ' once the key is restored.
        WithoutGame(Sub() Assert.ThrowsAny(Of Exception)(Function() New ReplaySystem().ReplayPath))
        Assert.Equal(Replays, New ReplaySystem().ReplayPath)
    End Sub
End Class
