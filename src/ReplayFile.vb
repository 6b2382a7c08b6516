''' <summary>
''' Reads the header and the game setup of a replay file: the map, the start cash, the game version
''' and the players of the occupied slots.
''' </summary>
Public Class ReplayFile
    Public Filename As String
    Public MapName As String
    Public StartBalance As Integer
    Public ReplayVersion As String
    ' The occupied slots in slot order, each a Player.
    Public Players As New ArrayList

    Public Class Player
        ' The values are the faction numbers that the game writes in the setup.
        Public Enum enumFaction
            Observer = -2
            Random = -1
            USA = 2
            China = 3
            GLA = 4
            Super_Weapons = 5
            Laser = 6
            Air_Force = 7
            Tank = 8
            Infantry = 9
            Nuke = 10
            Toxic = 11
            Demo = 12
            Stealth = 13
        End Enum

        Public Name As String
        Public PlayerID As String
        Public Faction As enumFaction
        Public Color As String
        Public TeamNumber As String
    End Class

    Private Shared ReadOnly ColorNames() As String = {"Gold", "Red", "Blue", "Green", "Orange", "Cyan", "Purple", "Pink"}

    Public Sub New()
    End Sub

    Public Sub New(ByVal filename As String)
        open(filename)
    End Sub

    Public ReadOnly Property PlayerCount() As Integer
        Get
            Return Players.Count
        End Get
    End Property

    ''' <summary>
    ''' Reads the file, replacing everything read before. A file that is not a replay, or that ends
    ''' before its game setup, raises an InvalidDataException.
    ''' </summary>
    Public Sub open(ByVal filename As String)
        Me.Filename = filename
        MapName = ""
        StartBalance = 0
        ReplayVersion = ""
        Players = New ArrayList

        Dim data() As Byte = IO.File.ReadAllBytes(filename)
        If data.Length < 6 OrElse Text.Encoding.ASCII.GetString(data, 0, 6) <> "GENREP" Then
            Throw New IO.InvalidDataException(filename & " is not a replay file")
        End If
        ' Magic, start time, end time, frame count, desync and quit flags, eight disconnect flags.
        Dim pos As Integer = 6 + 12 + 2 + 8
        ReadUnicode(data, pos)
        pos += 16
        Dim version() As String = ReadUnicode(data, pos).Trim().Split(" "c)
        ReplayVersion = version(version.Length - 1)
        ReadUnicode(data, pos)
        pos += 12

        Dim ending As Integer = Array.IndexOf(data, CByte(0), Math.Min(pos, data.Length))
        If ending < 0 Then Throw New IO.InvalidDataException(filename & " ends before its game setup")
        For Each pair As String In Text.Encoding.ASCII.GetString(data, pos, ending - pos).Split(";"c)
            Dim equals As Integer = pair.IndexOf("=")
            If equals < 0 Then Continue For
            Dim value As String = pair.Substring(equals + 1)
            Select Case pair.Substring(0, equals)
                Case "M"
                    MapName = value.Substring(value.LastIndexOf("/") + 1)
                    If MapName.ToLower.EndsWith(".map") Then MapName = MapName.Substring(0, MapName.Length - 4)
                Case "SC"
                    StartBalance = CInt(value)
                Case "S"
                    ReadSlots(value)
            End Select
        Next
    End Sub

    Private Sub ReadSlots(ByVal slots As String)
        For Each slot As String In slots.Split(":"c)
            If slot.Length < 2 Then Continue For
            Dim fields() As String = slot.Substring(1).Split(","c)
            Dim pl As New Player
            ' Fields after the name: a human has address, port and flags before the colour, a
            ' computer has none.
            Dim first As Integer
            If slot.StartsWith("H") Then
                pl.Name = fields(0)
                pl.PlayerID = fields(1)
                first = 4
            ElseIf slot.StartsWith("C") Then
                Select Case fields(0)
                    Case "E" : pl.Name = "Easy Army"
                    Case "M" : pl.Name = "Medium Army"
                    Case "H" : pl.Name = "Hard Army"
                    Case Else : pl.Name = "Brutal Army"
                End Select
                pl.PlayerID = ""
                first = 1
            Else
                Continue For
            End If
            Dim color As Integer = CInt(fields(first))
            If color >= 0 And color < ColorNames.Length Then
                pl.Color = ColorNames(color)
            Else
                pl.Color = "Random"
            End If
            pl.Faction = CType(CInt(fields(first + 1)), Player.enumFaction)
            Dim team As Integer = CInt(fields(first + 3))
            If team < 0 Then
                pl.TeamNumber = "Random"
            Else
                pl.TeamNumber = "Team " & team
            End If
            Players.Add(pl)
        Next
    End Sub

    ' Reads a UTF-16LE text ended by a 0 character and moves pos past it.
    Private Function ReadUnicode(ByVal data() As Byte, ByRef pos As Integer) As String
        Dim start As Integer = pos
        Do
            If pos + 1 >= data.Length Then Throw New IO.InvalidDataException("the replay ends before its game setup")
            If data(pos) = 0 And data(pos + 1) = 0 Then Exit Do
            pos += 2
        Loop
        pos += 2
        Return Text.Encoding.Unicode.GetString(data, start, pos - 2 - start)
    End Function
End Class
