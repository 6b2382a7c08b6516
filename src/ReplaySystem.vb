''' <summary>
''' Finds the game's replay folder from the game's registration and plays replays in the game.
''' </summary>
Public Class ReplaySystem
    Private Const GameKey As String = "SOFTWARE\Electronic Arts\EA Games\Command and Conquer Generals Zero Hour"

    ' Reads a value of the game's registration, raising an exception when the game is not
    ' registered.
    Private Function GameSetting(ByVal name As String) As String
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(GameKey)
        If key Is Nothing Then Throw New InvalidOperationException("The game is not installed")
        Dim value As Object = key.GetValue(name)
        key.Close()
        If value Is Nothing Then Throw New InvalidOperationException("The game's registration has no " & name)
        Return CStr(value)
    End Function

    ''' <summary>
    ''' The game's replay folder: My Documents\(UserDataLeafName)\Replays.
    ''' </summary>
    Public ReadOnly Property ReplayPath() As String
        Get
            ' Joined with the system's separator: Mono's FileSystemWatcher does not map "\".
            Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), GameSetting("UserDataLeafName"), "Replays")
        End Get
    End Property

    ''' <summary>
    ''' The game plays only replays in its own replay folder, so a replay from elsewhere is copied
    ''' there first. The game is started and not waited for.
    ''' </summary>
    Public Sub RunReplay(ByVal filename As String)
        Dim name As String = filename.Substring(filename.LastIndexOfAny("\/".ToCharArray) + 1)
        Dim target As String = ReplayPath & "\" & name
        If FullPath(filename) <> FullPath(target) Then
            IO.File.Copy(filename, target, True)
        End If
        Process.Start(GameSetting("InstallPath") & "\generals.exe", "-replay """ & name & """")
    End Sub

    Private Function FullPath(ByVal path As String) As String
        Return IO.Path.GetFullPath(path.Replace("\", IO.Path.DirectorySeparatorChar))
    End Function
End Class
