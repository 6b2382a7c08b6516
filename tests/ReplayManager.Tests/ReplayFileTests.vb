''' <summary>
''' Checks that ReplayFile reads the map, start cash, version and every kind of slot, that opening
''' again replaces the old players, and that non-replays and cut-off files raise
''' InvalidDataException; also checks how the main window shows a selected replay.
''' </summary>
Public Class ReplayFileTests
    <Fact>
    Public Sub Reads_the_setup_and_every_kind_of_player()
        Reset()
        ' The slots are a human, an open slot "O" skipped for being one character, an easy
        ' computer whose fields give colour 3 Green, faction 3 China and team 1, a human observer
        ' with colour, faction and team -1, -2 and -1, and a computer with an unknown level, which
        ' becomes Brutal Army.
        Dim replay As New ReplayFile(WriteReplay(Path.Combine(Replays, "a.rep"), Human("Alice", 2, -1), "O", "CE,3,3,1,1", "HWatcher,0A000001,8088,TT,-1,-2,-1,-1", "CB,-1,-1,2,0"))
        Assert.Equal("tournament desert", replay.MapName)
        Assert.Equal(10000, replay.StartBalance)
        Assert.Equal("1.04", replay.ReplayVersion)
        Assert.Equal(4, replay.PlayerCount)
        Dim players = replay.Players.Cast(Of ReplayFile.Player).ToArray
        Assert.Equal({"Alice", "Easy Army", "Watcher", "Brutal Army"}, players.Select(Function(p) p.Name))
        ' Computers get an empty PlayerID.
        Assert.Equal({"C0A80102", "", "0A000001", ""}, players.Select(Function(p) p.PlayerID))
        Assert.Equal({"USA", "China", "Observer", "Random"}, players.Select(Function(p) p.Faction.ToString))
        Assert.Equal({"Red", "Green", "Random", "Random"}, players.Select(Function(p) p.Color))
        Assert.Equal({"Random", "Team 1", "Random", "Team 0"}, players.Select(Function(p) p.TeamNumber))

        ' Opening another file replaces everything read before.
        replay.open(WriteReplay(Path.Combine(Replays, "b.rep"), Human("Bob", 4, 3)))
        Assert.Equal("Bob", Assert.Single(replay.Players.Cast(Of ReplayFile.Player)).Name)
        Assert.Equal("Team 3", replay.Players(0).TeamNumber)
    End Sub

    <Fact>
    Public Sub Refuses_a_file_that_is_not_a_whole_replay()
        Reset()
        Dim other As String = Path.Combine(Replays, "other.rep")
        ' Text without the GENREP start fails the first check in open.
        File.WriteAllText(other, "not a replay at all")
        Assert.Throws(Of InvalidDataException)(Function() New ReplayFile(other))
        Dim whole() As Byte = File.ReadAllBytes(WriteReplay(other, Human("Alice", 2, -1)))
        ' Cutting off the last 40 bytes must also end in InvalidDataException.
        File.WriteAllBytes(other, whole.Take(whole.Length - 40).ToArray)
        Assert.Throws(Of InvalidDataException)(Function() New ReplayFile(other))
    End Sub

    <Fact>
    Public Sub Selecting_a_replay_shows_its_information_and_faction_icons()
        Reset()
        ' The second Human argument is the faction number, so 6, 9, 12, -2 and -1 give Laser,
        ' Infantry, Demo, Observer and Random.
        WriteReplay(Path.Combine(Replays, "a.rep"), Human("Laser", 6, 0), Human("Infantry", 9, 0), Human("Demo", 12, 1), Human("Watcher", -2, -1), Human("Anyone", -1, 1))
        Dim f As frmMain = ShowMain()
        SelectItem(f.lstManager, "a.rep")
        Assert.Equal("tournament desert", f.lblRmapname.Text)
        Assert.Equal("10000$", f.lblRstartbalance.Text)
        Assert.Equal("1.04", f.lblRversion.Text)
        Assert.Equal("Original zero hour replay", f.lblRaceton.Text)
        Assert.Equal({"Laser", "Infantry", "Demo", "Watcher", "Anyone"}, Names(f.lstPlayers))
        Assert.Equal({"Laser", "Infantry", "Demo", "Observer", "Random"}, f.lstPlayers.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(2).Text))
        ' Each faction gets its own icon index in the players list.
        Assert.Equal({4, 0, 1, 2, 3}, f.lstPlayers.Items.Cast(Of ListViewItem).Select(Function(i) i.ImageIndex))
        CloseMain(f)
    End Sub
End Class
