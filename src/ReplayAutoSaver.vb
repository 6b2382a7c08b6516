' Watches the replay folder for one fixed working replay file and, when it is created or changed,
' copies it to a new file whose name is built from the replay's contents. Start creates a
' FileSystemWatcher on sys.ReplayPath and sends its Created and Changed events to handleFile.
' handleFile switches events off, then Discover waits until the file can be opened, reads it as a
' ReplayFile and hands it to CopyFile before switching events back on. CopyFile takes its target
' name from CreateFileName, which fills a template kept in the settings with player, team, map and
' date values.
Imports System.IO
Public Class ReplayAutoSaver
    Private fsObserve As System.IO.FileSystemWatcher
    ''' <summary>
    ''' sys supplies ReplayPath, which serves both as the watched folder and as the folder the
    ''' copies are written to.
    ''' </summary>
    Dim sys As New ReplaySystem

    ''' <summary>
    ''' Only Start and Stop change this flag, and nothing in this class reads it except the property
    ''' below.
    ''' </summary>
    Private _running As Boolean = False
    Public ReadOnly Property running() As Boolean
        Get
            Return _running
        End Get
    End Property

    ''' <summary>
    ''' Each call builds a new watcher, so Stop followed by Start works even though Stop disposes
    ''' the old one.
    ''' </summary>
    Sub Start()
        _running = True
        fsObserve = New System.IO.FileSystemWatcher
        fsObserve.Path = sys.ReplayPath
        ' The filter is an exact file name, so other replays in the folder raise no events,
        ' including the copies this class writes there.
        fsObserve.Filter = "00000000.rep"
        fsObserve.EnableRaisingEvents = True
        AddHandler fsObserve.Changed, AddressOf handleFile
        AddHandler fsObserve.Created, AddressOf handleFile
    End Sub
    Sub [Stop]()
        _running = False
        If Not fsObserve Is Nothing Then
            ' The field is not cleared after Dispose; a later Start replaces it with a new
            ' watcher.
            fsObserve.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' The watcher is switched off first so that further notifications arriving while this replay
    ''' is handled do not start more copies; Discover switches it back on when it finishes.
    ''' </summary>
    Private Sub handleFile(ByVal [source] As Object, ByVal e As FileSystemEventArgs)
        fsObserve.EnableRaisingEvents = False
        Discover()
    End Sub
    Private Sub Discover()
        ' The loop retries until the file opens without an IOException, for example while another
        ' process still holds it open. There is no delay between tries apart from
        ' Application.DoEvents. If the file has gone, OpenOrCreate creates an empty one, so the
        ' loop still ends.
        Do
            Try
                Dim f As FileStream
                f = New FileStream(sys.ReplayPath & "\00000000.rep", FileMode.OpenOrCreate)
                f.Close()
            Catch ex As IOException
                ' do nothing, continue
                Application.DoEvents()
                Continue Do
            End Try
            Exit Do
        Loop
        ' The file is read only after the open succeeds. CopyFile uses only the path it carries.
        Dim rp As New ReplayFile(sys.ReplayPath & "\00000000.rep")
        CopyFile(rp)
        ' Events are switched back on only after the copy, so the next save of the working file is
        ' seen again.
        fsObserve.EnableRaisingEvents = True
    End Sub

    Private Sub CopyFile(ByVal replay As ReplayFile)
        ' The target is ReplayPath\<name>.rep. CreateFileName returns only the bare name, already
        ' made unique against this folder.
        Dim target As String = sys.ReplayPath + "\" + CreateFileName(replay.Filename) + ".rep"
        Try
            ' File.Copy does not overwrite, so an existing target would throw. Any failure only
            ' shows a message, and the working file stays as it is.
            System.IO.File.Copy(sys.ReplayPath & "\00000000.rep", target)
        Catch ex As System.Exception
            MsgBox("failed to copy the replay file")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a name without folder or extension. It opens its own ReplayFile from the given path,
    ''' counts the players on each team and picks a template from the settings by player count and
    ''' team count. It then fills in the placeholders, replaces characters Windows does not allow in
    ''' file names, and appends " 1" until no file in the folder has that name.
    ''' </summary>
    Function CreateFileName(ByVal filename As String) As String
        Dim replay As New ReplayFile(filename)

        ' The keys match the TeamNumber strings of the players. A TeamNumber outside these keys is
        ' added as a new entry with count 1, because CInt(Nothing) is 0, and the rest of the
        ' method ignores it.
        Dim playersPerTeam As New Hashtable
        playersPerTeam.Add("Team 0", 0)
        playersPerTeam.Add("Team 1", 0)
        playersPerTeam.Add("Team 2", 0)
        playersPerTeam.Add("Team 3", 0)
        playersPerTeam.Add("Team 4", 0)
        playersPerTeam.Add("Team 5", 0)
        playersPerTeam.Add("Team 6", 0)
        playersPerTeam.Add("Team 7", 0)
        playersPerTeam.Add("Random", 0)

        For Each pl As ReplayFile.Player In replay.Players
            playersPerTeam(pl.TeamNumber) = CInt(playersPerTeam(pl.TeamNumber)) + 1
        Next

        Dim teamcount As Integer = 0
        Dim team As String
        ' team collects each counted slot number followed by a quote, so players on teams 1 and 3
        ' give teamcount 2 and team = 1"3". With any Random player present, every empty slot is
        ' counted too, so teamcount becomes 8.
        For i As Integer = 0 To 7
            If CInt(playersPerTeam("Team " & CStr(i))) > 0 Then
                teamcount += 1
                team &= CStr(i) & ControlChars.Quote
            ElseIf CInt(playersPerTeam("Random")) > 0 Then
                ' if there is a random player in the replay deal with him
                teamcount += 1
                team &= CStr(i) & ControlChars.Quote
            End If
        Next

        Dim format As String
        ' The first branch handles exactly two players who are both Random. In that case teamcount
        ' is 8 and names(0) is "0", so both Random players pass the test and become %player1 and
        ' %player2.
        If replay.PlayerCount = 2 And CInt(playersPerTeam("Random")) = 2 Then
            ' GetSetting reads the Visual Basic application settings for ReplayManager\Autosaver.
            ' The default text is used when the key has not been saved.
            format = GetSetting("ReplayManager", "Autosaver", "1", "%player1 vs %player2 on %map")
            Dim cp As Single = 1
            Dim names() As String = team.Split(ControlChars.Quote)
            For Each pl As ReplayFile.Player In replay.Players
                If pl.TeamNumber = "Team " & names(0) Or pl.TeamNumber = "Random" Then
                    ' Each player gets both long and short forms of the placeholders with its
                    ' number. Numbers run from 1 across the first loop and continue in the second.
                    format = format.Replace("%player" & CStr(cp), pl.Name)
                    format = format.Replace("%p" & CStr(cp), pl.Name)
                    format = format.Replace("%faction" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%f" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%playerid" & CStr(cp), pl.PlayerID)
                    format = format.Replace("%pid" & CStr(cp), pl.PlayerID)
                    cp += 1
                End If
            Next
        ElseIf replay.PlayerCount = 2 And teamcount = 2 Then
            ' With two players on two different teams, the player on the first-listed team becomes
            ' number 1 and the other becomes number 2.
            format = GetSetting("ReplayManager", "Autosaver", "1", "%player1 vs %player2 on %map")
            Dim cp As Single = 1
            Dim names() As String = team.Split(ControlChars.Quote)
            For Each pl As ReplayFile.Player In replay.Players
                If pl.TeamNumber = "Team " & names(0) Or pl.TeamNumber = "Random" Then
                    format = format.Replace("%player" & CStr(cp), pl.Name)
                    format = format.Replace("%p" & CStr(cp), pl.Name)
                    format = format.Replace("%faction" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%f" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%playerid" & CStr(cp), pl.PlayerID)
                    format = format.Replace("%pid" & CStr(cp), pl.PlayerID)
                    cp += 1
                End If
            Next
            For Each pl As ReplayFile.Player In replay.Players
                If pl.TeamNumber = "Team " & names(1) Then
                    format = format.Replace("%player" & CStr(cp), pl.Name)
                    format = format.Replace("%p" & CStr(cp), pl.Name)
                    format = format.Replace("%faction" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%f" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%playerid" & CStr(cp), pl.PlayerID)
                    format = format.Replace("%pid" & CStr(cp), pl.PlayerID)
                    cp += 1
                End If
            Next
        ElseIf replay.PlayerCount = 4 And teamcount = 2 Then
            ' With four, six or eight players on exactly two teams, the first team fills %p1
            ' upwards and the second team continues the numbering. The templates come from
            ' settings 2, 3 and 4.
            format = GetSetting("ReplayManager", "Autosaver", "2", "%p1 and %p2 vs %p3 and %p4 on %map")
            Dim cp As Single = 1
            Dim names() As String = team.Split(ControlChars.Quote)
            For Each pl As ReplayFile.Player In replay.Players
                If pl.TeamNumber = "Team " & names(0) Or pl.TeamNumber = "Random" Then
                    format = format.Replace("%player" & CStr(cp), pl.Name)
                    format = format.Replace("%p" & CStr(cp), pl.Name)
                    format = format.Replace("%faction" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%f" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%playerid" & CStr(cp), pl.PlayerID)
                    format = format.Replace("%pid" & CStr(cp), pl.PlayerID)
                    cp += 1
                End If
            Next
            For Each pl As ReplayFile.Player In replay.Players
                If pl.TeamNumber = "Team " & names(1) Or pl.TeamNumber = "Random" Then
                    format = format.Replace("%player" & CStr(cp), pl.Name)
                    format = format.Replace("%p" & CStr(cp), pl.Name)
                    format = format.Replace("%faction" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%f" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%playerid" & CStr(cp), pl.PlayerID)
                    format = format.Replace("%pid" & CStr(cp), pl.PlayerID)
                    cp += 1
                End If
            Next
        ElseIf replay.PlayerCount = 6 And teamcount = 2 Then
            format = GetSetting("ReplayManager", "Autosaver", "3", "%p1, %p2 and %p3 vs %p4, %p5 and %p6")
            Dim cp As Single = 1
            Dim names() As String = team.Split(ControlChars.Quote)
            For Each pl As ReplayFile.Player In replay.Players
                If pl.TeamNumber = "Team " & names(0) Or pl.TeamNumber = "Random" Then
                    format = format.Replace("%player" & CStr(cp), pl.Name)
                    format = format.Replace("%p" & CStr(cp), pl.Name)
                    format = format.Replace("%faction" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%f" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%playerid" & CStr(cp), pl.PlayerID)
                    format = format.Replace("%pid" & CStr(cp), pl.PlayerID)
                    cp += 1
                End If
            Next
            For Each pl As ReplayFile.Player In replay.Players
                If pl.TeamNumber = "Team " & names(1) Or pl.TeamNumber = "Random" Then
                    format = format.Replace("%player" & CStr(cp), pl.Name)
                    format = format.Replace("%p" & CStr(cp), pl.Name)
                    format = format.Replace("%faction" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%f" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%playerid" & CStr(cp), pl.PlayerID)
                    format = format.Replace("%pid" & CStr(cp), pl.PlayerID)
                    cp += 1
                End If
            Next
        ElseIf replay.PlayerCount = 8 And teamcount = 2 Then
            format = GetSetting("ReplayManager", "Autosaver", "4", "%p1, %p2, %p3 and %p4 vs %p5, %p6, %p7 and %p8")
            Dim cp As Single = 1
            Dim names() As String = team.Split(ControlChars.Quote)
            For Each pl As ReplayFile.Player In replay.Players
                If pl.TeamNumber = "Team " & names(0) Or pl.TeamNumber = "Random" Then
                    format = format.Replace("%player" & CStr(cp), pl.Name)
                    format = format.Replace("%p" & CStr(cp), pl.Name)
                    format = format.Replace("%faction" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%f" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%playerid" & CStr(cp), pl.PlayerID)
                    format = format.Replace("%pid" & CStr(cp), pl.PlayerID)
                    cp += 1
                End If
            Next
            For Each pl As ReplayFile.Player In replay.Players
                If pl.TeamNumber = "Team " & names(1) Or pl.TeamNumber = "Random" Then
                    format = format.Replace("%player" & CStr(cp), pl.Name)
                    format = format.Replace("%p" & CStr(cp), pl.Name)
                    format = format.Replace("%faction" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%f" & CStr(cp), pl.Faction.ToString)
                    format = format.Replace("%playerid" & CStr(cp), pl.PlayerID)
                    format = format.Replace("%pid" & CStr(cp), pl.PlayerID)
                    cp += 1
                End If
            Next

        Else
            ' Every other case numbers the players in list order, whatever their team.
            format = GetSetting("ReplayManager", "Autosaver", "other", "%playercount players on %map, at %date")
            Dim cp As Single = 1
            For Each pl As ReplayFile.Player In replay.Players
                format = format.Replace("%player" & CStr(cp), pl.Name)
                format = format.Replace("%p" & CStr(cp), pl.Name)
                format = format.Replace("%faction" & CStr(cp), pl.Faction.ToString)
                format = format.Replace("%f" & CStr(cp), pl.Faction.ToString)
                format = format.Replace("%playerid" & CStr(cp), pl.PlayerID)
                format = format.Replace("%pid" & CStr(cp), pl.PlayerID)
                cp += 1
            Next
        End If

        format = format.Replace("%map", replay.MapName)
        ' Now.ToString follows the current culture and usually contains separators such as "/" and
        ' ":". The replacements below turn these into "-".
        format = format.Replace("%date", Now.ToString)
        format = format.Replace("%cash", replay.StartBalance.ToString)
        ' %playercount must be replaced before %count. Otherwise "%count" would turn
        ' "%playercount" into "%player" followed by the number.
        format = format.Replace("%playercount", replay.PlayerCount.ToString)
        format = format.Replace("%count", replay.PlayerCount.ToString)

        ' Each character Windows forbids in file names becomes "-", so a map or player name cannot
        ' add folders or break the path.
        format = format.Replace("\", "-")
        format = format.Replace("/", "-")
        format = format.Replace(":", "-")
        format = format.Replace("*", "-")
        format = format.Replace("?", "-")
        format = format.Replace(ControlChars.Quote, "-")
        format = format.Replace("<", "-")
        format = format.Replace(">", "-")
        format = format.Replace("|", "-")

        ' Each clash adds another " 1". If "A vs B on Map" exists, the name tried next is "A vs B
        ' on Map 1", then "A vs B on Map 1 1".
        Do While System.IO.File.Exists(sys.ReplayPath + "\" + format + ".rep")
            format &= " 1"
        Loop

        Return format
    End Function
End Class
