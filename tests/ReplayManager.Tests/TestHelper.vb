<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the game stand-in registered under the tests' own HOME, replays written
''' in the game's layout, and the main window driven without hanging on its modal windows.
''' </summary>
Friend Module TestHelper
    Public ReadOnly Repo As String = FindRepo()
    Public ReadOnly Replays As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "Game Data", "Replays")
    Public ReadOnly PlayedLog As String = Path.Combine(Repo, "stubs", "game", "played.log")
    Private registered As Boolean

    Private Function FindRepo() As String
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(dir, "stubs", "register-game"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        Loop
        Return dir
    End Function

    ''' <summary>
    ''' Registers the game stand-in once, then empties the replay folder and the stored settings,
    ''' marking the first run as done.
    ''' </summary>
    Public Sub Reset(Optional ByVal firstRun As Boolean = False)
        If Not registered Then
            ' The settings live under HOME: refuse to touch a user's own.
            Assert.StartsWith(Path.GetTempPath().TrimEnd("/"c), Environment.GetEnvironmentVariable("HOME"))
            Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Environment.GetEnvironmentVariable("HOME"), "registry"))
            Process.Start(New ProcessStartInfo(Path.Combine(Repo, "stubs", "register-game")) With {.UseShellExecute = False}).WaitForExit()
            registered = True
        End If
        For Each entry As String In Directory.GetFileSystemEntries(Replays)
            If Directory.Exists(entry) Then Directory.Delete(entry, True) Else File.Delete(entry)
        Next
        Try
            DeleteSetting("ReplayManager")
        Catch
        End Try
        If Not firstRun Then SaveSetting("ReplayManager", "App", "FirsTime", "false")
        SaveSetting("ReplayManager", "Autosaver", "Autostart", "false")
    End Sub

    ''' <summary>
    ''' Writes a replay in the game's layout. A slot is "H" name,address,port,flags,color,faction,
    ''' position,team; "C" difficulty,color,faction,position,team; "O" or "X".
    ''' </summary>
    ' Runs action with the game's registration removed, as on a machine without the game.
    Public Sub WithoutGame(ByVal action As Action)
        Const GameKey As String = "SOFTWARE\Electronic Arts\EA Games\Command and Conquer Generals Zero Hour"
        Dim key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(GameKey)
        Dim values = key.GetValueNames.ToDictionary(Function(n) n, Function(n) key.GetValue(n))
        key.Close()
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree(GameKey)
        Try
            action()
        Finally
            key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(GameKey)
            For Each v In values
                key.SetValue(v.Key, v.Value)
            Next
            key.Close()
        End Try
    End Sub

    Public Function WriteReplay(ByVal file As String, ByVal ParamArray slots() As String) As String
        Dim data As New MemoryStream
        Dim w As New BinaryWriter(data)
        w.Write(Text.Encoding.ASCII.GetBytes("GENREP"))
        w.Write(New Byte(12 + 2 + 8 - 1) {})
        w.Write(Text.Encoding.Unicode.GetBytes("Last Replay" & ChrW(0)))
        w.Write(New Byte(15) {})
        w.Write(Text.Encoding.Unicode.GetBytes("Version 1.04" & ChrW(0) & "Mar 10 2005" & ChrW(0)))
        w.Write(New Byte(11) {})
        Dim all As New List(Of String)(slots)
        Do While all.Count < 8 : all.Add("X") : Loop
        w.Write(Text.Encoding.ASCII.GetBytes("M=00maps/tournament desert/tournament desert.map;MC=1A2B;MS=1;SD=2;C=100;SR=0;SC=10000;O=N;S=" & String.Join(":", all) & ";" & Chr(0) & "commands"))
        IO.File.WriteAllBytes(file, data.ToArray)
        Return file
    End Function

    Public Function Human(ByVal name As String, ByVal faction As Integer, ByVal team As Integer) As String
        Return "H" & name & ",C0A80102,8088,TT,1," & faction & ",0," & team
    End Function

    Public Function ShowMain(Optional ByVal replay As String = Nothing) As frmMain
        Dim f As frmMain = If(replay Is Nothing, New frmMain, New frmMain(replay))
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Sub CloseMain(ByVal f As frmMain)
        f.MenuItem5.PerformClick()
        f.Dispose()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs action, closing each message box that it opens and keeping its text. answer is given
    ''' each other modal window once.
    ''' </summary>
    Public Function Answering(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType.Name = "MessageBoxForm" Then
                                       texts.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                       f.Close()
                                   ElseIf f.Modal AndAlso answer IsNot Nothing AndAlso answered.Add(f) Then
                                       ' Outside the tick, so that the message boxes it opens are closed too.
                                       f.BeginInvoke(answer, f)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
        Return texts
    End Function

    ' Raises a control's event the way a user's action does, through its protected On... method.
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, New Type() {e.GetType}, Nothing).Invoke(target, New Object() {e})
    End Sub

    Public Function Names(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
    End Function

    Public Sub SelectItem(ByVal list As ListView, ByVal text As String)
        list.Items.Cast(Of ListViewItem).First(Function(i) i.Text = text).Selected = True
        Application.DoEvents()
    End Sub

    ' Pumps messages until done is true or ten seconds pass.
    Public Function WaitFor(ByVal done As Func(Of Boolean)) As Boolean
        Dim until As Date = Now.AddSeconds(10)
        Do Until done() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Return done()
    End Function
End Module
