' Lists drives, folders and .rep replay files in one list view, shows the map, start balance,
' version and players of the selected replay, and switches a replay autosaver on and off. Navigate
' is the one way between folders: it fills the list with logical drives or calls
' LoadFilesAndFolders. Every item's Tag holds "<index>*<path>", and ImageIndex tells folder (0),
' replay (1) and drive (2) apart; the click, context-menu and sort code all rely on both. In
' Details view a background thread opens each replay and adds columns through Invoke. Settings go
' through GetSetting and SaveSetting under "ReplayManager", and CurrentFolder is the folder that
' refreshes and file actions reload.
Imports System.Threading


Public Class frmMain
    ''' <summary>
    ''' Every loader thread started by StartLoadingInformation, in start order. Entries are only
    ''' added, never removed; ReadInformation walks this list to abort loaders that are still
    ''' running.
    ''' </summary>
    Private threads As New ArrayList
    Private sys As New ReplaySystem
    Private saver As New ReplayAutoSaver
    ''' <summary>
    ''' Either the "root" marker, which stands for the drive list, or the folder last passed to
    ''' Navigate or LoadFilesAndFolders. Refresh, rename, delete and Up all start from it.
    ''' </summary>
    Private CurrentFolder As String = "root"

    ''' <summary>
    ''' Opens the window for browsing. When the stored StartMode is "Minimized", it applies the
    ''' MinimizeTo setting the same way frmMain_Deactivate does: tray only, taskbar and tray, or
    ''' (for any other value) taskbar only.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'Dit is vereist voor Windows Form-ontwerper
        InitializeComponent()
        Application.EnableVisualStyles()
        Application.DoEvents()

        If GetSetting("ReplayManager", "RM", "StartMode", "Normal") = "Minimized" Then
            Me.WindowState = FormWindowState.Minimized
            If GetSetting("ReplayManager", "RM", "MinimizeTo", "Minimize to taskbar") = "Minimize to tray" Then
                Me.ShowInTaskbar = False
                notify.Visible = True
            ElseIf GetSetting("ReplayManager", "RM", "MinimizeTo", "Minimize to taskbar") = "Minimize to both" Then
                Me.ShowInTaskbar = True
                notify.Visible = True
            Else
                Me.ShowInTaskbar = True
                notify.Visible = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Opens the window with one replay's details already shown. This path skips the StartMode and
    ''' MinimizeTo handling of the parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal replayFilename As String)

        MyBase.New()

        'Dit is vereist voor Windows Form-ontwerper
        InitializeComponent()
        Application.EnableVisualStyles()
        Application.DoEvents()
        ' Runs before Load, so the detail panel is filled before frmMain_Load navigates the file
        ' list to the default folder.
        LoadReplayInformation(replayFilename)
    End Sub

#Region " Menu "
    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        Close()
    End Sub
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The stored string is converted to Boolean. The block writes "false" at its end, so it
        ' runs on the first start only.
        If GetSetting("ReplayManager", "App", "FirsTime", "true") Then
            'This is the first time the program is ran, let's setup some things and open the configurations
            Try
                SaveSetting("ReplayManager", "FolderView", "DefaultFolder", Me.sys.ReplayPath)
                SaveSetting("ReplayManager", "FolderView", "FolderView", "Large icons")
            Catch
                MsgBox("error in retrieving Zero Hour Replay path, are you sure that it is installed")
            End Try
            SaveSetting("ReplayManager", "Autosaver", "Autostart", "true")
            SaveSetting("ReplayManager", "App", "FirsTime", "false")
            ' Shown as an owned, non-modal form, so loading goes on while the configuration window
            ' is open.
            Dim a As New frmConfiguration
            Me.AddOwnedForm(a)
            a.Show()
        End If

        ' Sets the list's view and the matching menu radio marks from the stored name. An empty or
        ' unknown value gives large icons.
        Select Case GetSetting("ReplayManager", "FolderView", "FolderView", "")
            Case "Large icons"
                Me.lstManager.View = View.LargeIcon
                mnuLargeicons.RadioCheck = True
                mnuSmallicons.RadioCheck = False
                mnuList.RadioCheck = False
                mnuDetails.RadioCheck = False
            Case "Small icons"
                Me.lstManager.View = View.SmallIcon
                mnuLargeicons.RadioCheck = False
                mnuSmallicons.RadioCheck = True
                mnuList.RadioCheck = False
                mnuDetails.RadioCheck = False
            Case "List"
                Me.lstManager.View = View.List
                mnuLargeicons.RadioCheck = False
                mnuSmallicons.RadioCheck = False
                mnuList.RadioCheck = True
                mnuDetails.RadioCheck = False
            Case "Details"
                Me.lstManager.View = View.Details
                mnuLargeicons.RadioCheck = False
                mnuSmallicons.RadioCheck = False
                mnuList.RadioCheck = False
                mnuDetails.RadioCheck = True
            Case Else
                Me.lstManager.View = View.LargeIcon
                mnuLargeicons.RadioCheck = True
                mnuSmallicons.RadioCheck = False
                mnuList.RadioCheck = False
                mnuDetails.RadioCheck = False
        End Select
        ' The game's replay path, or "" when it cannot be read: the autosaver, which watches it,
        ' then stays inactive, and with no saved default folder the drive list is shown.
        Dim replayPath As String = ""
        Try
            replayPath = Me.sys.ReplayPath
        Catch
        End Try
        ' The same stored text decides the menu check and the start below. It may be "true" from
        ' the first run or "True"/"False" from mnuAutosave_Click; the conversion accepts both.
        Me.mnuAutosave.Checked = GetSetting("ReplayManager", "Autosaver", "Autostart", "true")
        If GetSetting("ReplayManager", "Autosaver", "Autostart", "true") AndAlso replayPath <> "" Then
            Me.saver.Start()
            StatusBar1.Panels(2).Text = "Active"
            notify.Text = Application.ProductName + " (" + Application.ProductVersion + ")" + ControlChars.CrLf + "Autosaver: Active"
        Else
            Me.saver.Stop()
            StatusBar1.Panels(2).Text = "Inactive"
            notify.Text = Application.ProductName + " (" + Application.ProductVersion + ")" + ControlChars.CrLf + "Autosaver: Inactive"
        End If
        ' A saved DefaultFolder wins over the replay path. An empty result reaches Navigate, which
        ' treats "" like "root".
        Me.Navigate(GetSetting("ReplayManager", "FolderView", "DefaultFolder", replayPath))
    End Sub
    Private Sub mnuConfigurations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConfigurations.Click
        Dim a As New frmConfiguration
        Me.AddOwnedForm(a)
        a.Show()
    End Sub
#End Region

#Region " Load replay information "
    ''' <summary>
    ''' Fills the detail panel and the player list from one replay file. A missing file only raises
    ''' a message, and any error while reading it opens frmDebug instead of ending the program.
    ''' </summary>
    Public Sub LoadReplayInformation(ByVal Filename As String)
        If Not IO.File.Exists(Filename) Then
            MsgBox("The selected file doesn't exist", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try
            Dim replay As New ReplayFile(Filename)
            lblRmapname.Text = replay.MapName
            lblRstartbalance.Text = replay.StartBalance & "$"
            lblRversion.Text = replay.ReplayVersion
            ' The label depends only on this comparison of the version with "1.0".
            If replay.ReplayVersion < "1.0" Then
                lblRaceton.Text = "Probably aceton replay"
            Else
                lblRaceton.Text = "Original zero hour replay"
            End If
            ' Counts only the players that are not Nothing, so each Tag is the player's position
            ' among the shown rows. The comparer restores that order when sorting is None.
            Dim count As Integer = 0

            lstPlayers.Items.Clear()
            Dim P As ReplayFile.Player
            For Each P In replay.Players
                If Not IsNothing(P) Then

                    Dim pitem As New ListViewItem
                    pitem.Text = P.Name
                    pitem.SubItems.Add(P.PlayerID)
                    pitem.SubItems.Add(P.Faction.ToString.Replace("_", " "))
                    pitem.SubItems.Add(P.Color)
                    pitem.SubItems.Add(P.TeamNumber)
                    pitem.Tag = count
                    Me.lstPlayers.Items.Add(pitem)
                    count += 1
                    ' The faction picks the icon: USA factions 4, China factions 0, GLA factions
                    ' 1, Observer 2, and Random or anything else 3.
                    If P.Faction = ReplayFile.Player.enumFaction.Air_Force Or P.Faction = ReplayFile.Player.enumFaction.Laser Or P.Faction = ReplayFile.Player.enumFaction.Super_Weapons Or P.Faction = ReplayFile.Player.enumFaction.USA Then
                        pitem.ImageIndex = 4
                    ElseIf P.Faction = ReplayFile.Player.enumFaction.China Or P.Faction = ReplayFile.Player.enumFaction.Infantry Or P.Faction = ReplayFile.Player.enumFaction.Nuke Or P.Faction = ReplayFile.Player.enumFaction.Tank Then
                        pitem.ImageIndex = 0
                    ElseIf P.Faction = ReplayFile.Player.enumFaction.GLA Or P.Faction = ReplayFile.Player.enumFaction.Demo Or P.Faction = ReplayFile.Player.enumFaction.Stealth Or P.Faction = ReplayFile.Player.enumFaction.Toxic Then
                        pitem.ImageIndex = 1
                    ElseIf P.Faction = ReplayFile.Player.enumFaction.Observer Then
                        pitem.ImageIndex = 2
                    ElseIf P.Faction = ReplayFile.Player.enumFaction.Random Then
                        pitem.ImageIndex = 3
                    Else
                        pitem.ImageIndex = 3
                    End If


                End If
            Next
            ' With no maps folder the picture is not touched, so the previous replay's map stays.
            ' With the folder but no "<MapName>.jpg" in it, imgtmp's picture is shown.
            If System.IO.Directory.Exists(Application.StartupPath & "\maps\") Then
                If System.IO.File.Exists(Application.StartupPath & "\maps\" & replay.MapName & ".jpg") Then
                    ' Read through a stream: Mono's Bitmap(path) does not map "\" in paths. Image.FromStream
                    ' refuses bytes that are no picture, so the previous picture stays.
                    imgMap.Image = System.Drawing.Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(Application.StartupPath & "\maps\" & replay.MapName & ".jpg")))
                Else
                    imgMap.Image = Me.imgtmp.Image
                End If
            End If
        Catch ex As Exception
            Dim debugForm As New frmDebug(ex, "error in loading players")
            Me.AddOwnedForm(debugForm)
            debugForm.Show()
        End Try
    End Sub
#End Region

#Region " FilesAndFolders Manager "
    ''' <summary>
    ''' Lists the subfolders and then the .rep files of one folder. The index before "*" in each Tag
    ''' runs on from folders into files, so it records the full listing order that the comparer
    ''' restores.
    ''' </summary>
    Private Sub LoadFilesAndFolders(ByVal path As String)
        ' Paths are split at "\" below. Mono joins paths with "/", so its separators become "\".
        path = path.Replace("/", "\")
        Me.lstManager.Items.Clear()
        ' Set before the existence check, so a missing folder still becomes CurrentFolder, and
        ' Update tries it again.
        Me.CurrentFolder = path
        StatusBar1.Panels(0).Text = Me.CurrentFolder
        If Not System.IO.Directory.Exists(path) Then
            MsgBox("Folder does not exist")
            Exit Sub
        End If
        Dim count As Integer = 0


        Dim folder As String
        For Each folder In System.IO.Directory.GetDirectories(path)
            folder = folder.Replace("\/", "\").Replace("/", "\")
            Dim item As New ListViewItem
            ' Removes the parent path and every "\" to leave the name. Example: path "C:\Games"
            ' and folder "C:\Games\Maps" give "\Maps", then "Maps".
            item.Text = folder.Replace(path, "").Replace("\", "")
            item.ImageIndex = 0
            ' Folder paths get a trailing "\". This lets OneFolderUp find the parent by the "\"
            ' before the last name.
            item.Tag = count & "*" & folder & "\"
            Me.lstManager.Items.Add(item)
            count += 1
        Next
        ' Lets the window repaint between the folder pass and the file pass.
        Application.DoEvents()

        Dim filecount As Integer = 0
        Dim file As String
        For Each file In System.IO.Directory.GetFiles(path, "*.rep")
            file = file.Replace("\/", "\").Replace("/", "\")
            Dim item As New ListViewItem
            item.Text = file.Replace(path, "").Replace("\", "")
            item.ImageIndex = 1
            item.Tag = count & "*" & file
            Me.lstManager.Items.Add(item)
            count += 1
            filecount += 1
        Next
        StatusBar1.Panels(1).Text = "Replays: " & filecount
        ' Only Details view shows the extra columns, so only that view starts a background loader.
        If Me.lstManager.View = View.Details Then
            Me.StartLoadingInformation()
        End If
    End Sub
    ''' <summary>
    ''' Shows the drive list for "root" in any case, or for an empty path, and otherwise the
    ''' folder's contents.
    ''' </summary>
    Private Sub Navigate(ByVal path As String)
        Me.CurrentFolder = path
        ' In VB an empty string equals Nothing, so "" also takes this branch.
        If path.ToLower = "root" Or path = Nothing Then
            'Show logical drives
            Me.lstManager.Items.Clear()
            Me.StatusBar1.Panels(0).Text = "Root"
            Dim count As Integer = 0
            Dim drive As String
            For Each drive In System.Environment.GetLogicalDrives
                Dim item As New ListViewItem
                item.Text = drive
                ' Drives get ImageIndex 2 and the same "<index>*<path>" Tag, so a double-click
                ' goes to Navigate with the drive's root, such as "C:\".
                item.Tag = count & "*" & drive
                item.ImageIndex = 2
                Me.lstManager.Items.Add(item)
                count += 1
            Next
        Else
            Me.LoadFilesAndFolders(path)
        End If
    End Sub
    ''' <summary>
    ''' Returns no value; it only navigates. Nothing happens at the root.
    ''' </summary>
    Private Function OneFolderUp() As String
        If Not CurrentFolder.ToLower = "root" Then
            Dim arr() As String = CurrentFolder.Split("\".ToCharArray())
            ' Two parts means one "\" between the drive and the end, as in "C:\" split into "C:"
            ' and "", so the step up is the drive list.
            If arr.Length = 2 Then
                Me.Navigate("Root")
            Else
                Dim deel As String
                ' Char i-1 is tested, so the last char, a trailing "\" included, is skipped. Mid is
                ' 1-based, so when char i-1 is "\" the first i-1 chars are kept. Example:
                ' "C:\Games\" (9 chars) stops at i = 4 and gives "C:\".
                For i As Integer = Len(CurrentFolder) To 1 Step -1
                    If Mid(CurrentFolder, i - 1, 1) = "\" Then
                        deel = CurrentFolder.Substring(0, i - 1)
                        Exit For
                    End If
                Next
                Me.Navigate(deel)
            End If
        End If
    End Function
    ''' <summary>
    ''' The thread joins the list before it starts. This way the copy that its own ReadInformation
    ''' takes at the end holds it, and that walk reaches the current thread.
    ''' </summary>
    Public Sub StartLoadingInformation()
        Dim a As New Threading.Thread(AddressOf ReadInformation)
        SyncLock threads
            threads.Add(a)
        End SyncLock
        a.Priority = ThreadPriority.BelowNormal
        a.Start()
    End Sub
    ''' <summary>
    ''' Opens each listed replay and appends three sub-items: player count, map name and version.
    ''' One ReplayFile object is reopened for every file.
    ''' </summary>
    Private Sub ReadInformation()
        Try
            Dim replay As ReplayFile
            replay = New ReplayFile
            Dim pos() As String = Nothing
            ' The list belongs to the window's thread: this thread goes through a copy of its items
            ' made there, and fills each item there through Invoke.
            For Each item As ListViewItem In CType(Me.Invoke(New Func(Of ArrayList)(Function() New ArrayList(Me.lstManager.Items))), ArrayList)
                ' ImageIndex 1 marks replays, so folders and drives are skipped.
                If item.ImageIndex = 1 Then
                    pos = CStr(item.Tag).Split("*".ToCharArray)
                    Try
                        replay.open(pos(1))
                    Catch ex As Exception
                        ' An unreadable replay gets no details. The replays after it still do.
                        Continue For
                    End Try
                    ' Invoke waits until the delegate has run, so the values read are those of
                    ' this file before open moves on to the next one.
                    Me.Invoke(New MethodInvoker(Sub()
                                                    item.SubItems.Add(replay.PlayerCount)
                                                    item.SubItems.Add(replay.MapName)
                                                    item.SubItems.Add(replay.ReplayVersion)
                                                End Sub))
                End If
            Next
        Catch : End Try
        ' Loaders are listed in start order. This aborts the older live loaders, whose listing is
        ' gone, and then the current thread, which ends here: the newer loaders after it go on.
        ' The list is copied under its lock, as the window's thread adds to it.
        Dim loaders() As Object
        SyncLock threads
            loaders = threads.ToArray
        End SyncLock
        For Each runningThread As Threading.Thread In loaders
            If runningThread.IsAlive = True Then
                runningThread.Abort()
            End If
        Next
    End Sub
#End Region

#Region " View changing "
    ''' <summary>
    ''' These menu handlers set only the view. The toolbar and Load also set the radio marks.
    ''' </summary>
    Private Sub mnuLargeicons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLargeicons.Click
        Me.lstManager.View = View.LargeIcon
    End Sub
    Private Sub mnuSmallicons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSmallicons.Click
        Me.lstManager.View = View.SmallIcon
    End Sub
    Private Sub mnuList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuList.Click
        Me.lstManager.View = View.List
    End Sub
    ''' <summary>
    ''' Switching to Details starts a new loader, because the extra columns come from it.
    ''' </summary>
    Private Sub mnuDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDetails.Click
        Me.lstManager.View = View.Details
        Me.StartLoadingInformation()
    End Sub
#End Region

#Region " Toolbar "
    ''' <summary>
    ''' Buttons are told apart by their Text, so changing a caption stops its action.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Select Case e.Button.Text
            Case "View style"
                ' Each click moves Details to large icons, then small icons, then list, then
                ' Details again. Only the step into Details starts a loader.
                If Me.lstManager.View = View.Details Then
                    Me.lstManager.View = View.LargeIcon
                    mnuLargeicons.RadioCheck = True
                    mnuSmallicons.RadioCheck = False
                    mnuList.RadioCheck = False
                    mnuDetails.RadioCheck = False
                ElseIf Me.lstManager.View = View.LargeIcon Then
                    Me.lstManager.View = View.SmallIcon
                    mnuLargeicons.RadioCheck = False
                    mnuSmallicons.RadioCheck = True
                    mnuList.RadioCheck = False
                    mnuDetails.RadioCheck = False
                ElseIf Me.lstManager.View = View.SmallIcon Then
                    Me.lstManager.View = View.List
                    mnuLargeicons.RadioCheck = False
                    mnuSmallicons.RadioCheck = False
                    mnuList.RadioCheck = True
                    mnuDetails.RadioCheck = False
                ElseIf Me.lstManager.View = View.List Then
                    Me.lstManager.View = View.Details
                    mnuLargeicons.RadioCheck = False
                    mnuSmallicons.RadioCheck = False
                    mnuList.RadioCheck = False
                    mnuDetails.RadioCheck = True
                    Me.StartLoadingInformation()
                End If
            Case "Update"
                Me.Navigate(Me.CurrentFolder)
            Case "Up"
                Me.OneFolderUp()
            Case "Select folder"
                ' Navigates to SelectedPath whatever the dialog returns.
                Me.brwFolder.ShowDialog()
                Me.Navigate(Me.brwFolder.SelectedPath)
        End Select
    End Sub
#End Region

#Region " Column sorting "
    ''' <summary>
    ''' Each click moves Ascending to Descending, then None, then Ascending again, whichever column
    ''' was clicked. A new comparer for that column is set and the list is sorted.
    ''' </summary>
    Private Sub lstPlayers_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstPlayers.ColumnClick
        If Me.lstPlayers.Sorting = SortOrder.Ascending Then
            Me.lstPlayers.Sorting = SortOrder.Descending
        ElseIf Me.lstPlayers.Sorting = SortOrder.Descending Then
            Me.lstPlayers.Sorting = SortOrder.None
        Else
            Me.lstPlayers.Sorting = SortOrder.Ascending
        End If
        'Assign the ListViewItemComparer to the ListView.
        Me.lstPlayers.ListViewItemSorter = New ListViewItemComparer(e.Column)
        Me.lstPlayers.Sort()
    End Sub
    ''' <summary>
    ''' Compares two player rows as text in the chosen column. Column 0 is the item's own text. The
    ''' direction is read from the owning ListView, so the comparer keeps no direction of its own.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private col As Integer
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            If CType(x, ListViewItem).ListView.Sorting = SortOrder.Ascending Then
                Return String.Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
            ElseIf CType(x, ListViewItem).ListView.Sorting = SortOrder.Descending Then
                Return String.Compare(CType(y, ListViewItem).SubItems(col).Text, CType(x, ListViewItem).SubItems(col).Text)
            Else
                ' With no sort order it compares the Tags, the row positions from
                ' LoadReplayInformation, turned into text.
                Return String.Compare(CType(CType(x, ListViewItem).Tag, String), CType(CType(y, ListViewItem).Tag, String))
            End If
        End Function
    End Class
    Private Sub lstManager_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstManager.ColumnClick
        If Me.lstManager.Sorting = SortOrder.Ascending Then
            Me.lstManager.Sorting = SortOrder.Descending
        ElseIf Me.lstManager.Sorting = SortOrder.Descending Then
            Me.lstManager.Sorting = SortOrder.None
        Else
            Me.lstManager.Sorting = SortOrder.Ascending
        End If
        'Assign the ListViewItemComparer to the ListView.
        Me.lstManager.ListViewItemSorter = New ListViewItemComparerAdv(e.Column)
        Me.lstManager.Sort()
    End Sub
    ''' <summary>
    ''' Compares manager rows by column text. Folders, drives, and replays before their details load
    ''' have no sub-items past column 0, so the text reads as a single space.
    ''' </summary>
    Public Class ListViewItemComparerAdv
        Implements IComparer
        Private col As Integer
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            Dim xValue As String, yValue As String

            ' Ascending compares x to y, and Descending compares y to x. The length test gives the
            ' same result in both branches.
            If CType(x, ListViewItem).ListView.Sorting = SortOrder.Ascending Then
                Try
                    xValue = CType(x, ListViewItem).SubItems(col).Text
                Catch
                    xValue = " "
                End Try

                Try
                    yValue = CType(y, ListViewItem).SubItems(col).Text
                Catch
                    yValue = " "
                End Try

                If xValue.Length = 1 Then
                    Return String.Compare(xValue, yValue)
                Else


                    Return String.Compare(xValue, yValue)


                End If
            ElseIf CType(x, ListViewItem).ListView.Sorting = SortOrder.Descending Then
                Try
                    xValue = CType(x, ListViewItem).SubItems(col).Text
                Catch
                    xValue = " "
                End Try

                Try
                    yValue = CType(y, ListViewItem).SubItems(col).Text
                Catch
                    yValue = " "
                End Try

                If xValue.Length = 1 Then
                    Return String.Compare(yValue, xValue)
                Else

                    Return String.Compare(yValue, xValue)
                End If


            Else
                Dim xData() As String, yData() As String
                xData = CType(CType(x, ListViewItem).Tag, String).Split("*".ToCharArray)
                yData = CType(CType(y, ListViewItem).Tag, String).Split("*".ToCharArray)


                ' Tags are "<index>*<path>", so xData(0) is the index. It compares as a number, so
                ' the listing order comes back at any length.
                Return CInt(xData(0)).CompareTo(CInt(yData(0)))
            End If
        End Function
    End Class

    ''' <summary>
    ''' Only the first selected item counts. Only replays load details; folders and drives leave the
    ''' panel as it is.
    ''' </summary>
    Private Sub lstManager_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstManager.SelectedIndexChanged
        If lstManager.SelectedItems.Count < 1 Then Exit Sub
        If Me.lstManager.SelectedItems(0).ImageIndex = 1 Then
            Dim pos() As String = CStr(lstManager.SelectedItems(0).Tag).Split("*".ToCharArray)
            LoadReplayInformation(pos(1))
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Folders and drives open through Navigate with the path from the Tag, and replays are started
    ''' with sys.RunReplay.
    ''' </summary>
    Private Sub lstManager_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstManager.DoubleClick
        If lstManager.SelectedItems.Count < 1 Then Exit Sub
        If Me.lstManager.SelectedItems(0).ImageIndex <> 1 Then
            Dim pos() As String = CStr(lstManager.SelectedItems(0).Tag).Split("*".ToCharArray)
            Navigate(pos(1))
        ElseIf Me.lstManager.SelectedItems(0).ImageIndex = 1 Then
            Dim pos() As String = CStr(lstManager.SelectedItems(0).Tag).Split("*".ToCharArray)
            sys.RunReplay(pos(1))
        End If
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Dim f As New frmAbout
        Me.AddOwnedForm(f)
        f.Show()
    End Sub

    ''' <summary>
    ''' Starts the autosaver for this session only. The Autostart setting and the mnuAutosave check
    ''' stay as they are.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Me.saver.Start()
        StatusBar1.Panels(2).Text = "Active"
        notify.Text = Application.ProductName + " (" + Application.ProductVersion + ")" + ControlChars.CrLf + "Autosaver: Active"
    End Sub

    ''' <summary>
    ''' Stops the autosaver without changing the Autostart setting.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Me.saver.Stop()
        StatusBar1.Panels(2).Text = "Inactive"
        notify.Text = Application.ProductName + " (" + Application.ProductVersion + ")" + ControlChars.CrLf + "Autosaver: Inactive"
    End Sub

    ''' <summary>
    ''' Flips the stored Autostart value and then acts on what it reads back. Example: stored "true"
    ''' gives b = False, "False" is saved, and the saver stops and the check clears.
    ''' </summary>
    Private Sub mnuAutosave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutosave.Click
        Dim b As Boolean = Not CBool(GetSetting("ReplayManager", "Autosaver", "Autostart", "true"))
        SaveSetting("ReplayManager", "Autosaver", "Autostart", b.ToString)
        If CBool(GetSetting("ReplayManager", "Autosaver", "Autostart", "true")) Then
            Me.saver.Start()
            StatusBar1.Panels(2).Text = "Active"
            notify.Text = Application.ProductName + " (" + Application.ProductVersion + ")" + ControlChars.CrLf + "Autosaver: Active"
        Else
            Me.saver.Stop()
            StatusBar1.Panels(2).Text = "Inactive"
            notify.Text = Application.ProductName + " (" + Application.ProductVersion + ")" + ControlChars.CrLf + "Autosaver: Inactive"
        End If
        Me.mnuAutosave.Checked = CBool(GetSetting("ReplayManager", "Autosaver", "Autostart", "true"))
    End Sub

#Region " Files "
    ''' <summary>
    ''' Every context item is enabled only when the first selected item is a replay; otherwise all
    ''' of them are disabled.
    ''' </summary>
    Private Sub ctxFiles_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxFiles.Popup
        If lstManager.SelectedItems.Count >= 1 Then
            If Me.lstManager.SelectedItems(0).ImageIndex = 1 Then
                Dim a As MenuItem
                For Each a In Me.ctxFiles.MenuItems
                    a.Enabled = True
                Next
            Else
                Dim a As MenuItem
                For Each a In Me.ctxFiles.MenuItems

                    a.Enabled = False
                Next
            End If
        Else
            Dim a As MenuItem
            For Each a In Me.ctxFiles.MenuItems
                a.Enabled = False
            Next
        End If
    End Sub

    Private Sub ctxmnuRunreplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxmnuRunreplay.Click
        If lstManager.SelectedItems.Count < 1 Then Exit Sub
        If Me.lstManager.SelectedItems(0).ImageIndex = 1 Then
            Dim pos() As String = CStr(lstManager.SelectedItems(0).Tag).Split("*".ToCharArray)
            sys.RunReplay(pos(1))
        End If
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the rename window closes, so the refresh lists the result.
    ''' </summary>
    Private Sub ctxmnuRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxmnuRename.Click
        If lstManager.SelectedItems.Count < 1 Then Exit Sub
        If Me.lstManager.SelectedItems(0).ImageIndex = 1 Then
            Dim pos() As String = CStr(lstManager.SelectedItems(0).Tag).Split("*".ToCharArray)
            Dim renameForm As New frmRename(pos(1))
            Me.AddOwnedForm(renameForm)
            renameForm.ShowDialog()
            Me.Navigate(Me.CurrentFolder)
        End If
    End Sub

    Private Sub ctxmnuAutorename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxmnuAutorename.Click
        If lstManager.SelectedItems.Count < 1 Then Exit Sub
        If Me.lstManager.SelectedItems(0).ImageIndex = 1 Then
            Dim pos() As String = CStr(lstManager.SelectedItems(0).Tag).Split("*".ToCharArray)
            Dim folder As String
            ' LastIndexOf is 0-based, so adding 1 gives the length up to and including the last
            ' "\". Example: "C:\R\a.rep" has the last "\" at 4, so Mid(…, 1, 5) gives "C:\R\".
            folder = Mid(pos(1), 1, pos(1).LastIndexOf("\") + 1)
            Try
                ' The new name comes from the autosaver's CreateFileName. A failing move, for
                ' example to a name already taken, only shows a message, and the list is reloaded
                ' either way.
                IO.File.Move(pos(1), folder & saver.CreateFileName(pos(1)) & ".rep")
            Catch ex As Exception
                MsgBox("Could not rename the file")
            End Try
            Me.Navigate(Me.CurrentFolder)
        End If
    End Sub

    ''' <summary>
    ''' The folder is reloaded whether or not the delete worked.
    ''' </summary>
    Private Sub ctxmnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxmnuDelete.Click
        If lstManager.SelectedItems.Count < 1 Then Exit Sub
        If Me.lstManager.SelectedItems(0).ImageIndex = 1 Then
            Dim pos() As String = CStr(lstManager.SelectedItems(0).Tag).Split("*".ToCharArray)
            Try
                IO.File.Delete(pos(1))
            Catch ex As Exception
                MsgBox("Could delete selected file")
            End Try
            Me.Navigate(Me.CurrentFolder)
        End If
    End Sub

#End Region

#Region " Systray "

    ''' <summary>
    ''' Restoring the window makes frmMain_Activated show the taskbar button again and hide the tray
    ''' icon.
    ''' </summary>
    Private Sub notify_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles notify.DoubleClick
        Me.WindowState = FormWindowState.Normal
    End Sub

    ''' <summary>
    ''' Minimizing deactivates the form, so the MinimizeTo setting is applied here: tray only, both,
    ''' or (for any other value) taskbar only.
    ''' </summary>
    Private Sub frmMain_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        If Me.WindowState = FormWindowState.Minimized Then
            If GetSetting("ReplayManager", "RM", "MinimizeTo", "Minimize to taskbar") = "Minimize to tray" Then
                Me.ShowInTaskbar = False
                notify.Visible = True
            ElseIf GetSetting("ReplayManager", "RM", "MinimizeTo", "Minimize to taskbar") = "Minimize to both" Then
                Me.ShowInTaskbar = True
                notify.Visible = True
            Else
                Me.ShowInTaskbar = True
                notify.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a restored (Normal) window resets this; a maximized one keeps its current taskbar and
    ''' tray state.
    ''' </summary>
    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If Me.WindowState = FormWindowState.Normal Then
            Me.ShowInTaskbar = True
            notify.Visible = False
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opens the help page with the shell's default handler.
    ''' </summary>
    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Try
            Process.Start("http://help.example/help.htm")
        Catch ex As System.ComponentModel.Win32Exception
            ' Mono's shell start hands no web address on: xdg-open gives it to the browser.
            Process.Start("xdg-open", "http://help.example/help.htm")
        End Try
    End Sub
End Class
