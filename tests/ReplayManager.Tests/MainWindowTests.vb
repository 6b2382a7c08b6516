''' <summary>
''' Drives the main window through its toolbar, menus, list events and owned dialogs, then checks
''' the lists, status bar, stored settings and files. Each test begins with Reset, writes replays
''' with WriteReplay before ShowMain and ends with CloseMain. Raise calls a control's protected
''' handler by name for events that have no PerformClick. Answering runs an action while the given
''' handler answers the dialog that it opens, and returns the texts of the message boxes shown
''' meanwhile.
''' </summary>
Public Class MainWindowTests
    <Fact>
    Public Sub Browses_folders_up_update_and_select_folder()
        Reset()
        Directory.CreateDirectory(Path.Combine(Replays, "Sub"))
        WriteReplay(Path.Combine(Replays, "Sub", "inner.rep"), Human("Alice", 2, -1))
        WriteReplay(Path.Combine(Replays, "a.rep"), Human("Alice", 2, -1))
        File.WriteAllText(Path.Combine(Replays, "notes.txt"), "")
        Dim f As frmMain = ShowMain()
        ' Only the folder and the replay are listed and notes.txt is left out; the count panel
        ' counts replays only, so it reads 1 with two items listed.
        Assert.Equal({"Sub", "a.rep"}, Names(f.lstManager))
        Assert.EndsWith("Replays", f.StatusBar1.Panels(0).Text)
        Assert.Equal("Replays: 1", f.StatusBar1.Panels(1).Text)

        SelectItem(f.lstManager, "Sub")
        ' Double-clicking the selected folder opens it.
        Raise(f.lstManager, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal({"inner.rep"}, Names(f.lstManager))
        ' ToolBarButton1 goes up to the parent folder.
        Raise(f.ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(f.ToolBarButton1))
        Assert.Equal({"Sub", "a.rep"}, Names(f.lstManager))

        WriteReplay(Path.Combine(Replays, "b.rep"), Human("Alice", 2, -1))
        ' b.rep is written after the listing, so only the refresh from ToolBarButton5 makes the
        ' count 2.
        Raise(f.ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(f.ToolBarButton5))
        Assert.Equal("Replays: 2", f.StatusBar1.Panels(1).Text)

        ' A closed folder dialog still goes to its folder.
        f.brwFolder.SelectedPath = Path.Combine(Replays, "Sub")
        ' ToolBarButton2 opens the folder browser, and the answer closes it without OK.
        Answering(Sub() Raise(f.ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(f.ToolBarButton2)), Sub(d) d.Close())
        Assert.Equal({"inner.rep"}, Names(f.lstManager))

        ' An empty folder is the drive list, and a drive opens like a folder.
        f.brwFolder.SelectedPath = ""
        Answering(Sub() Raise(f.ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(f.ToolBarButton2)), Sub(d) d.Close())
        Assert.Equal("Root", f.StatusBar1.Panels(0).Text)
        ' The drive list holds the logical drives in the order the environment gives them.
        Assert.Equal(Environment.GetLogicalDrives, Names(f.lstManager))
        SelectItem(f.lstManager, Environment.GetLogicalDrives(0))
        Raise(f.lstManager, "OnDoubleClick", EventArgs.Empty)
        ' Expects the first drive to hold a tmp folder, which ties this check to the machine's
        ' root layout.
        Assert.Contains("tmp", Names(f.lstManager))
        CloseMain(f)
    End Sub

    <Fact>
    Public Sub View_styles_and_the_details_loader()
        Reset()
        WriteReplay(Path.Combine(Replays, "a.rep"), Human("Alice", 2, -1), Human("Bob", 4, -1))
        Dim f As frmMain = ShowMain()
        ' mnuList switches the list to List view.
        f.mnuList.PerformClick()
        Assert.Equal(View.List, f.lstManager.View)
        ' The loader thread must leave the list to the window's thread.
        Control.CheckForIllegalCrossThreadCalls = True
        Try
            ' ToolBarButton4 switches to Details, whose extra columns are filled later, so the
            ' test polls until the item has four sub-items: file name, player count, map and
            ' version.
            Raise(f.ToolBar1, "OnButtonClick", New ToolBarButtonClickEventArgs(f.ToolBarButton4))
            Assert.Equal(View.Details, f.lstManager.View)
            Dim item As ListViewItem = f.lstManager.Items(0)
            Assert.True(WaitFor(Function() item.SubItems.Count = 4))
            Assert.Equal({"a.rep", "2", "tournament desert", "1.04"}, item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
        Finally
            ' The flag is shared by all controls, so it is turned off again even when an assertion
            ' fails.
            Control.CheckForIllegalCrossThreadCalls = False
        End Try
        CloseMain(f)
    End Sub

    <Fact>
    Public Sub Column_clicks_sort_up_down_and_back()
        Reset()
        For Each name As String In {"b.rep", "c.rep", "a.rep"}
            WriteReplay(Path.Combine(Replays, name), Human("Carl", 3, -1), Human("Alice", 2, -1), Human("Bob", 4, -1))
        Next
        Dim f As frmMain = ShowMain()
        ' Holds the order shown before any sort, to compare with the third click.
        Dim listed() As String = Names(f.lstManager)
        ' Three clicks on the name column sort ascending, then descending, then return to the
        ' unsorted order.
        For Each expected As String() In New String()() {New String() {"a.rep", "b.rep", "c.rep"}, New String() {"c.rep", "b.rep", "a.rep"}, listed}
            Raise(f.lstManager, "OnColumnClick", New ColumnClickEventArgs(0))
            Assert.Equal(expected, Names(f.lstManager))
        Next
        SelectItem(f.lstManager, "a.rep")
        ' The players list sorts the same way, and its third click gives back slot order, the
        ' order in which the players were written.
        For Each expected As String() In New String()() {New String() {"Alice", "Bob", "Carl"}, New String() {"Carl", "Bob", "Alice"}, New String() {"Carl", "Alice", "Bob"}}
            Raise(f.lstPlayers, "OnColumnClick", New ColumnClickEventArgs(0))
            Assert.Equal(expected, Names(f.lstPlayers))
        Next
        CloseMain(f)
    End Sub

    <Fact>
    Public Sub Context_menu_runs_auto_renames_and_deletes()
        Reset()
        ' %p and %f give each player's name and faction, so factions 2 and 4 appear as USA and
        ' GLA.
        SaveSetting("ReplayManager", "Autosaver", "1", "%p1 (%f1) vs %p2 (%f2)")
        WriteReplay(Path.Combine(Replays, "a.rep"), Human("Alice", 2, -1), Human("Bob", 4, -1))
        Dim f As frmMain = ShowMain()
        SelectItem(f.lstManager, "a.rep")
        ' Both the double-click and the Run replay menu item start the game on the selected
        ' replay; PlayedLog is deleted first so that WaitFor passes only on a new start.
        For Each run As Action In {Sub() Raise(f.lstManager, "OnDoubleClick", EventArgs.Empty), AddressOf f.ctxmnuRunreplay.PerformClick}
            File.Delete(PlayedLog)
            run()
            Assert.True(WaitFor(Function() File.Exists(PlayedLog)))
            Assert.Equal({"-replay a.rep"}, File.ReadAllLines(PlayedLog))
        Next

        f.ctxmnuAutorename.PerformClick()
        ' Auto rename uses the format for a 1v1, and the list shows the new name at once.
        Assert.Equal({"Alice (USA) vs Bob (GLA).rep"}, Names(f.lstManager))
        Assert.True(File.Exists(Path.Combine(Replays, "Alice (USA) vs Bob (GLA).rep")))

        SelectItem(f.lstManager, "Alice (USA) vs Bob (GLA).rep")
        ' Deleting removes both the list entry and the file.
        f.ctxmnuDelete.PerformClick()
        Assert.Empty(f.lstManager.Items)
        Assert.Empty(Directory.GetFiles(Replays))
        CloseMain(f)
    End Sub

    <Fact>
    Public Sub Rename_asks_for_the_name_and_refuses_empty_or_taken_names()
        Reset()
        WriteReplay(Path.Combine(Replays, "a.rep"), Human("Alice", 2, -1))
        WriteReplay(Path.Combine(Replays, "taken.rep"), Human("Alice", 2, -1))
        Dim f As frmMain = ShowMain()
        SelectItem(f.lstManager, "a.rep")
        Dim shown As String = Nothing
        ' The rename window is driven from inside the answer.
        Dim messages = Answering(AddressOf f.ctxmnuRename.PerformClick,
            Sub(d)
                Dim rename As frmRename = DirectCast(d, frmRename)
                shown = rename.txtName.Text
                ' An empty name gives the first message and "taken" the second, since taken.rep
                ' exists; both leave a.rep and the window in place, while "final" renames the file
                ' and closes the window.
                For Each name As String In {"", "taken", "final"}
                    rename.txtName.Text = name
                    rename.btnOK.PerformClick()
                    If name <> "final" Then Assert.True(File.Exists(Path.Combine(Replays, "a.rep")) And rename.Visible)
                Next
            End Sub)
        ' The window showed the name without ".rep".
        Assert.Equal("a", shown)
        Assert.Equal({"Please enter a name", "Could not rename the file"}, messages)
        ' The list order is not checked, so the names are sorted before comparing.
        Assert.Equal({"final.rep", "taken.rep"}, Names(f.lstManager).OrderBy(Function(n) n))
        CloseMain(f)
    End Sub

    <Fact>
    Public Sub Configurations_stores_what_was_typed_and_refuses_empty_fields()
        Reset()
        Directory.CreateDirectory(Path.Combine(Replays, "Sub"))
        Dim f As frmMain = ShowMain()
        f.mnuConfigurations.PerformClick()
        Dim config As frmConfiguration = f.OwnedForms.OfType(Of frmConfiguration).Single
        Assert.Equal(Replays, config.txtDefaultFolder.Text)
        Assert.Equal("%player1 vs %player2 on %map", config.txtFormat1.Text)
        config.txtFormat3.Text = ""
        ' OK checks the folder before the formats and stores nothing while either is empty, so
        ' format 1 still has no stored value.
        Assert.Equal({"Please enter a format for every game"}, Answering(AddressOf config.btnOK.PerformClick))
        Assert.Equal("", GetSetting("ReplayManager", "Autosaver", "1"))
        config.txtDefaultFolder.Text = ""
        Assert.Equal({"Please enter a default folder"}, Answering(AddressOf config.btnOK.PerformClick))

        config.txtDefaultFolder.Text = Path.Combine(Replays, "Sub")
        config.txtFormat3.Text = "%p1 %p2 %p3 against %p4 %p5 %p6"
        ' The combo boxes are set by their item text, which btnOK_Click stores as it stands.
        config.cmbFolderView.SelectedItem = "Details"
        config.cmbMinimizeTo.SelectedItem = "Minimize to both"
        config.btnOK.PerformClick()
        Assert.True(config.IsDisposed)
        Assert.Equal("%p1 %p2 %p3 against %p4 %p5 %p6", GetSetting("ReplayManager", "Autosaver", "3"))
        Assert.Equal("Minimize to both", GetSetting("ReplayManager", "RM", "MinimizeTo"))
        ' StartMode was not touched, so OK stores the "Normal" that loading selected.
        Assert.Equal("Normal", GetSetting("ReplayManager", "RM", "StartMode"))
        CloseMain(f)

        ' A new window reads the stored view and default folder when it starts.
        f = ShowMain()
        Assert.Equal(View.Details, f.lstManager.View)
        Assert.EndsWith("Sub", f.StatusBar1.Panels(0).Text)
        f.mnuConfigurations.PerformClick()
        config = f.OwnedForms.OfType(Of frmConfiguration).Single
        config.txtFormat1.Text = "changed"
        ' Cancel closes without saving, so format 1 keeps the default stored by the earlier OK.
        config.btnCancel.PerformClick()
        Assert.Equal("%player1 vs %player2 on %map", GetSetting("ReplayManager", "Autosaver", "1"))
        CloseMain(f)
    End Sub

    <Fact>
    Public Sub Map_picture_and_error_details()
        Reset()
        WriteReplay(Path.Combine(Replays, "a.rep"), Human("Alice", 2, -1))
        File.WriteAllText(Path.Combine(Replays, "junk.rep"), "not a replay")
        ' The window looks for a map's picture as a .jpg named after the map, in a maps folder
        ' beside the program.
        Dim maps As String = Path.Combine(Application.StartupPath, "maps")
        ' Remembers whether the test made the folder, so that the Finally block removes only what
        ' the test made.
        Dim made As Boolean = Not Directory.Exists(maps)
        Directory.CreateDirectory(maps)
        Dim map As String = Path.Combine(maps, "tournament desert.jpg")
        Try
            Using picture As New Drawing.Bitmap(20, 10)
                picture.Save(map, Drawing.Imaging.ImageFormat.Jpeg)
            End Using
            Dim f As frmMain = ShowMain()
            SelectItem(f.lstManager, "a.rep")
            ' A width of 20 shows that the test picture is the one displayed.
            Assert.Equal(20, f.imgMap.Image.Width)

            File.WriteAllText(map, "not a picture")
            ' Raising the selection event again reloads the now corrupt picture and opens the
            ' error window.
            Raise(f.lstManager, "OnSelectedIndexChanged", EventArgs.Empty)
            Dim details As frmDebug = f.OwnedForms.OfType(Of frmDebug).Single
            Assert.Equal("error in loading players", details.lblMessage.Text)
            Assert.Contains("Exception", details.txtException.Text)
            details.btnClose.PerformClick()
            Assert.True(details.IsDisposed)
            ' The picture shown before the corrupt one stays.
            Assert.Equal(20, f.imgMap.Image.Width)

            ' a.rep is deselected first so that junk.rep is the only selection; its missing GENREP
            ' start makes ReplayFile raise InvalidDataException.
            f.lstManager.SelectedItems(0).Selected = False
            SelectItem(f.lstManager, "junk.rep")
            Assert.Contains("InvalidDataException", f.OwnedForms.OfType(Of frmDebug).Single.txtException.Text)
            CloseMain(f)
        Finally
            File.Delete(map)
            If made Then Directory.Delete(maps)
        End Try
    End Sub

    <Fact>
    Public Sub Tray_start_minimized_and_restore()
        Reset()
        SaveSetting("ReplayManager", "RM", "StartMode", "Minimized")
        SaveSetting("ReplayManager", "RM", "MinimizeTo", "Minimize to tray")
        ' The start mode and the tray setting take effect in the constructor, before the window is
        ' shown.
        Dim f As New frmMain
        Assert.Equal(FormWindowState.Minimized, f.WindowState)
        Assert.False(f.ShowInTaskbar)
        Assert.True(f.notify.Visible)
        f.Show()
        ' notify_DoubleClick is private and the tray icon can't be clicked, so the test calls it
        ' through reflection.
        f.GetType.GetMethod("notify_DoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {f.notify, EventArgs.Empty})
        Assert.Equal(FormWindowState.Normal, f.WindowState)
        CloseMain(f)
    End Sub

    <Fact>
    Public Sub First_run_stores_the_defaults_and_opens_configurations()
        Reset(firstRun:=True)
        WriteReplay(Path.Combine(Replays, "a.rep"), Human("Alice", 2, -1))
        Dim f As frmMain = ShowMain()
        ' The first start stores its defaults, including "FirsTime" as "false", and opens the
        ' configuration window over the listed folder.
        Assert.Equal("false", GetSetting("ReplayManager", "App", "FirsTime"))
        Assert.Equal(Replays, GetSetting("ReplayManager", "FolderView", "DefaultFolder"))
        Assert.Equal("Large icons", GetSetting("ReplayManager", "FolderView", "FolderView"))
        Assert.Equal("true", GetSetting("ReplayManager", "Autosaver", "Autostart"))
        Assert.True(f.OwnedForms.OfType(Of frmConfiguration).Single.Visible)
        Assert.Equal({"a.rep"}, Names(f.lstManager))
        ' Autostart stored as "true" starts the autosaver at once.
        Assert.Equal("Active", f.StatusBar1.Panels(2).Text)
        CloseMain(f)

        ' Without the game the start warns once, leaves the autosaver off and lists the drives.
        Reset(firstRun:=True)
        WithoutGame(Sub()
                        ' Answering returns exactly one message, which is how the single warning
                        ' is checked.
                        Assert.Equal({"error in retrieving Zero Hour Replay path, are you sure that it is installed"}, Answering(Sub() f = ShowMain()))
                        Assert.Equal("Inactive", f.StatusBar1.Panels(2).Text)
                        ' "Root" in the path panel means the drive list is shown.
                        Assert.Equal("Root", f.StatusBar1.Panels(0).Text)
                        CloseMain(f)
                    End Sub)
    End Sub

    <Fact>
    Public Sub About_help_and_close()
        Reset()
        ' A stand-in browser opener records the addresses that it is handed.
        Dim bin As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "bin")
        Dim opened As String = Path.Combine(bin, "opened")
        Directory.CreateDirectory(bin)
        ' The script appends the arguments of each call as one line to opened.
        File.WriteAllText(Path.Combine(bin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$@"" >> '" & opened & "'" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(bin, "xdg-open") & """").WaitForExit()
        ' Putting bin first on PATH makes this script the xdg-open that is found.
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))

        Dim f As frmMain = ShowMain()
        f.mnuHelp.PerformClick()
        Assert.True(WaitFor(Function() File.Exists(opened)))
        ' MenuItem8 opens the About window.
        f.MenuItem8.PerformClick()
        Dim about As frmAbout = f.OwnedForms.OfType(Of frmAbout).Single
        Assert.Equal("ReplayManager", about.lblName.Text)
        Assert.Equal("3.0", about.lblVersion.Text)
        Assert.Contains("Developer One", about.lblDev.Text)
        Raise(about.LinkLabel1, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(about.LinkLabel1.Links(0)))
        ' One line comes from the help menu and one from the link, so the test waits for both.
        Assert.True(WaitFor(Function() File.ReadAllLines(opened).Length = 2))
        Assert.Equal({"http://help.example/help.htm", "http://www.replaytool.example/"}, File.ReadAllLines(opened))
        about.Button1.PerformClick()
        Assert.True(about.IsDisposed)

        ' mnuClose closes and disposes the main window.
        f.mnuClose.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub
End Class
