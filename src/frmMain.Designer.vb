Imports System.Threading


Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overschrijft dispose aan om de componentlijst op te schonen
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            'Ruim alle threads op
            Dim runningThread As Thread
            For Each runningThread In threads
                If runningThread.IsAlive = True Then
                    runningThread.Abort()
                End If
            Next

            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)

    End Sub

    'Vereist door de Windows Form-ontwerper
    Private components As System.ComponentModel.IContainer


    'LET OP: De volgende procedure is vereist door de Windows Form-ontwerper
    'Kan worden aangepast met de Windows Form-ontwerper.  
    'Gebruik hiervoor niet de code-editor.
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents imglstFactions As System.Windows.Forms.ImageList
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConfigurations As System.Windows.Forms.MenuItem
    Friend WithEvents imglstFoldersFile As System.Windows.Forms.ImageList
    Friend WithEvents cmlhTeam As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmlhColor1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmhSide1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmhplayerid As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmhPLayer As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstPlayers As System.Windows.Forms.ListView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRversion As System.Windows.Forms.Label
    Friend WithEvents lblRstartbalance As System.Windows.Forms.Label
    Friend WithEvents lblRmapname As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblsc As System.Windows.Forms.Label
    Friend WithEvents lblmn As System.Windows.Forms.Label
    Friend WithEvents lstManager As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlToolbar As System.Windows.Forms.Panel
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents pnlPLayers As System.Windows.Forms.Panel
    Friend WithEvents pnlMapinfo As System.Windows.Forms.Panel
    Friend WithEvents Splitter As System.Windows.Forms.Splitter
    Friend WithEvents pnlFiles As System.Windows.Forms.Panel
    Friend WithEvents ctxmnuViews As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuSmallicons As System.Windows.Forms.MenuItem
    Friend WithEvents mnuList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDetails As System.Windows.Forms.MenuItem
    Friend WithEvents mnuLargeicons As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents imglstFoldersFileSmall As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents brwFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutosave As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ctxFiles As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents lblRaceton As System.Windows.Forms.Label
    Friend WithEvents ctxmnuRunreplay As System.Windows.Forms.MenuItem
    Friend WithEvents ctxmnuRename As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ctxmnuAutorename As System.Windows.Forms.MenuItem
    Friend WithEvents ctxmnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents notify As System.Windows.Forms.NotifyIcon
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents imgtmp As System.Windows.Forms.PictureBox
    Friend WithEvents imgMap As System.Windows.Forms.PictureBox
    Friend WithEvents imglstTools As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(".rep")
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.imglstFactions = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuConfigurations = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuAutosave = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.imglstFoldersFile = New System.Windows.Forms.ImageList(Me.components)
        Me.cmlhTeam = New System.Windows.Forms.ColumnHeader
        Me.cmlhColor1 = New System.Windows.Forms.ColumnHeader
        Me.clmhSide1 = New System.Windows.Forms.ColumnHeader
        Me.clmhplayerid = New System.Windows.Forms.ColumnHeader
        Me.clmhPLayer = New System.Windows.Forms.ColumnHeader
        Me.pnlMapinfo = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.imgMap = New System.Windows.Forms.PictureBox
        Me.lblRaceton = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblRversion = New System.Windows.Forms.Label
        Me.lblRstartbalance = New System.Windows.Forms.Label
        Me.lblRmapname = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblsc = New System.Windows.Forms.Label
        Me.lblmn = New System.Windows.Forms.Label
        Me.imgtmp = New System.Windows.Forms.PictureBox
        Me.Splitter = New System.Windows.Forms.Splitter
        Me.pnlPLayers = New System.Windows.Forms.Panel
        Me.lstPlayers = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.pnlFiles = New System.Windows.Forms.Panel
        Me.lstManager = New System.Windows.Forms.ListView
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ctxFiles = New System.Windows.Forms.ContextMenu
        Me.ctxmnuRunreplay = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.ctxmnuAutorename = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.ctxmnuRename = New System.Windows.Forms.MenuItem
        Me.ctxmnuDelete = New System.Windows.Forms.MenuItem
        Me.imglstFoldersFileSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlToolbar = New System.Windows.Forms.Panel
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ctxmnuViews = New System.Windows.Forms.ContextMenu
        Me.mnuLargeicons = New System.Windows.Forms.MenuItem
        Me.mnuSmallicons = New System.Windows.Forms.MenuItem
        Me.mnuList = New System.Windows.Forms.MenuItem
        Me.mnuDetails = New System.Windows.Forms.MenuItem
        Me.imglstTools = New System.Windows.Forms.ImageList(Me.components)
        Me.brwFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.notify = New System.Windows.Forms.NotifyIcon(Me.components)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMapinfo.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlPLayers.SuspendLayout()
        Me.pnlFiles.SuspendLayout()
        Me.pnlToolbar.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 408)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(688, 22)
        Me.StatusBar1.TabIndex = 4
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Text = "Path"
        Me.StatusBarPanel1.Width = 492
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Text = "Replays: XX"
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.Text = "INACTIVE"
        Me.StatusBarPanel3.ToolTipText = "Autosave status"
        Me.StatusBarPanel3.Width = 80
        '
        'imglstFactions
        '
        Me.imglstFactions.ImageSize = New System.Drawing.Size(16, 16)
        Me.imglstFactions.ImageStream = CType(resources.GetObject("imglstFactions.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstFactions.TransparentColor = System.Drawing.Color.Transparent
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem3, Me.MenuItem2, Me.MenuItem6})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuClose})
        Me.MenuItem1.Text = "File"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 0
        Me.mnuClose.Text = "Close"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConfigurations})
        Me.MenuItem3.Text = "Settings"
        '
        'mnuConfigurations
        '
        Me.mnuConfigurations.Index = 0
        Me.mnuConfigurations.Text = "Configurations"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAutosave, Me.MenuItem9, Me.MenuItem4, Me.MenuItem5})
        Me.MenuItem2.Text = "Autosaver"
        '
        'mnuAutosave
        '
        Me.mnuAutosave.Checked = True
        Me.mnuAutosave.Index = 0
        Me.mnuAutosave.Text = "Autostart"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.Text = "-"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "Start Autosave"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "Stop Autosave"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 3
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp, Me.MenuItem7, Me.MenuItem8})
        Me.MenuItem6.Text = "Help"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Text = "Online help"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.Text = "-"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 2
        Me.MenuItem8.Text = "About"
        '
        'imglstFoldersFile
        '
        Me.imglstFoldersFile.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.imglstFoldersFile.ImageSize = New System.Drawing.Size(32, 32)
        Me.imglstFoldersFile.ImageStream = CType(resources.GetObject("imglstFoldersFile.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstFoldersFile.TransparentColor = System.Drawing.Color.Transparent
        '
        'cmlhTeam
        '
        Me.cmlhTeam.Text = "Team"
        Me.cmlhTeam.Width = 59
        '
        'cmlhColor1
        '
        Me.cmlhColor1.Text = "Color"
        Me.cmlhColor1.Width = 59
        '
        'clmhSide1
        '
        Me.clmhSide1.Text = "General"
        Me.clmhSide1.Width = 120
        '
        'clmhplayerid
        '
        Me.clmhplayerid.Text = "PlayerID"
        Me.clmhplayerid.Width = 79
        '
        'clmhPLayer
        '
        Me.clmhPLayer.Text = "Player name"
        Me.clmhPLayer.Width = 133
        '
        'pnlMapinfo
        '
        Me.pnlMapinfo.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMapinfo.Controls.Add(Me.GroupBox1)
        Me.pnlMapinfo.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlMapinfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlMapinfo.Name = "pnlMapinfo"
        Me.pnlMapinfo.Size = New System.Drawing.Size(200, 408)
        Me.pnlMapinfo.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = ((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left)
        Me.GroupBox1.Controls.Add(Me.imgMap)
        Me.GroupBox1.Controls.Add(Me.lblRaceton)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblRversion)
        Me.GroupBox1.Controls.Add(Me.lblRstartbalance)
        Me.GroupBox1.Controls.Add(Me.lblRmapname)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblsc)
        Me.GroupBox1.Controls.Add(Me.lblmn)
        Me.GroupBox1.Controls.Add(Me.imgtmp)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(184, 392)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Quick information"
        '
        'imgMap
        '
        Me.imgMap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgMap.Image = CType(resources.GetObject("imgMap.Image"), System.Drawing.Image)
        Me.imgMap.Location = New System.Drawing.Point(8, 24)
        Me.imgMap.Name = "imgMap"
        Me.imgMap.Size = New System.Drawing.Size(168, 136)
        Me.imgMap.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgMap.TabIndex = 18
        Me.imgMap.TabStop = False
        '
        'lblRaceton
        '
        Me.lblRaceton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRaceton.Location = New System.Drawing.Point(16, 336)
        Me.lblRaceton.Name = "lblRaceton"
        Me.lblRaceton.Size = New System.Drawing.Size(160, 23)
        Me.lblRaceton.TabIndex = 17
        Me.lblRaceton.Text = "no replay selected"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 312)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 23)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Replay type:"
        '
        'lblRversion
        '
        Me.lblRversion.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRversion.Location = New System.Drawing.Point(16, 288)
        Me.lblRversion.Name = "lblRversion"
        Me.lblRversion.Size = New System.Drawing.Size(160, 23)
        Me.lblRversion.TabIndex = 14
        Me.lblRversion.Text = "no replay selected"
        '
        'lblRstartbalance
        '
        Me.lblRstartbalance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRstartbalance.Location = New System.Drawing.Point(16, 240)
        Me.lblRstartbalance.Name = "lblRstartbalance"
        Me.lblRstartbalance.Size = New System.Drawing.Size(160, 23)
        Me.lblRstartbalance.TabIndex = 13
        Me.lblRstartbalance.Text = "no replay selected"
        '
        'lblRmapname
        '
        Me.lblRmapname.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRmapname.Location = New System.Drawing.Point(16, 192)
        Me.lblRmapname.Name = "lblRmapname"
        Me.lblRmapname.Size = New System.Drawing.Size(160, 23)
        Me.lblRmapname.TabIndex = 12
        Me.lblRmapname.Text = "no replay selected"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 264)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 23)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Version"
        '
        'lblsc
        '
        Me.lblsc.Location = New System.Drawing.Point(8, 216)
        Me.lblsc.Name = "lblsc"
        Me.lblsc.Size = New System.Drawing.Size(88, 23)
        Me.lblsc.TabIndex = 10
        Me.lblsc.Text = "Cash amount:"
        '
        'lblmn
        '
        Me.lblmn.Location = New System.Drawing.Point(8, 168)
        Me.lblmn.Name = "lblmn"
        Me.lblmn.Size = New System.Drawing.Size(88, 23)
        Me.lblmn.TabIndex = 9
        Me.lblmn.Text = "Mapname:"
        '
        'imgtmp
        '
        Me.imgtmp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgtmp.Image = CType(resources.GetObject("imgtmp.Image"), System.Drawing.Image)
        Me.imgtmp.Location = New System.Drawing.Point(8, 24)
        Me.imgtmp.Name = "imgtmp"
        Me.imgtmp.Size = New System.Drawing.Size(168, 136)
        Me.imgtmp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgtmp.TabIndex = 8
        Me.imgtmp.TabStop = False
        '
        'Splitter
        '
        Me.Splitter.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Splitter.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Splitter.Location = New System.Drawing.Point(200, 152)
        Me.Splitter.MinSize = 152
        Me.Splitter.Name = "Splitter"
        Me.Splitter.Size = New System.Drawing.Size(488, 4)
        Me.Splitter.TabIndex = 23
        Me.Splitter.TabStop = False
        '
        'pnlPLayers
        '
        Me.pnlPLayers.BackColor = System.Drawing.SystemColors.Control
        Me.pnlPLayers.Controls.Add(Me.lstPlayers)
        Me.pnlPLayers.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPLayers.DockPadding.All = 8
        Me.pnlPLayers.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlPLayers.Location = New System.Drawing.Point(200, 0)
        Me.pnlPLayers.Name = "pnlPLayers"
        Me.pnlPLayers.Size = New System.Drawing.Size(488, 152)
        Me.pnlPLayers.TabIndex = 25
        '
        'lstPlayers
        '
        Me.lstPlayers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lstPlayers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPlayers.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstPlayers.FullRowSelect = True
        Me.lstPlayers.LargeImageList = Me.imglstFactions
        Me.lstPlayers.Location = New System.Drawing.Point(8, 8)
        Me.lstPlayers.Name = "lstPlayers"
        Me.lstPlayers.Size = New System.Drawing.Size(472, 136)
        Me.lstPlayers.SmallImageList = Me.imglstFactions
        Me.lstPlayers.TabIndex = 12
        Me.lstPlayers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Player name"
        Me.ColumnHeader1.Width = 178
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "PlayerID"
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Faction"
        Me.ColumnHeader3.Width = 77
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Color"
        Me.ColumnHeader4.Width = 67
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Team"
        Me.ColumnHeader5.Width = 66
        '
        'pnlFiles
        '
        Me.pnlFiles.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFiles.Controls.Add(Me.lstManager)
        Me.pnlFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFiles.DockPadding.All = 8
        Me.pnlFiles.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFiles.Location = New System.Drawing.Point(200, 188)
        Me.pnlFiles.Name = "pnlFiles"
        Me.pnlFiles.Size = New System.Drawing.Size(488, 220)
        Me.pnlFiles.TabIndex = 27
        '
        'lstManager
        '
        Me.lstManager.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.lstManager.ContextMenu = Me.ctxFiles
        Me.lstManager.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstManager.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstManager.FullRowSelect = True
        Me.lstManager.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1})
        Me.lstManager.LargeImageList = Me.imglstFoldersFile
        Me.lstManager.Location = New System.Drawing.Point(8, 8)
        Me.lstManager.Name = "lstManager"
        Me.lstManager.Size = New System.Drawing.Size(472, 204)
        Me.lstManager.SmallImageList = Me.imglstFoldersFileSmall
        Me.lstManager.TabIndex = 13
        Me.lstManager.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Filename"
        Me.ColumnHeader6.Width = 200
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Player count"
        Me.ColumnHeader7.Width = 83
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Map name"
        Me.ColumnHeader8.Width = 111
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Version"
        Me.ColumnHeader9.Width = 74
        '
        'ctxFiles
        '
        Me.ctxFiles.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctxmnuRunreplay, Me.MenuItem10, Me.ctxmnuAutorename, Me.MenuItem13, Me.ctxmnuRename, Me.ctxmnuDelete})
        '
        'ctxmnuRunreplay
        '
        Me.ctxmnuRunreplay.Index = 0
        Me.ctxmnuRunreplay.Text = "Run replay"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 1
        Me.MenuItem10.Text = "-"
        '
        'ctxmnuAutorename
        '
        Me.ctxmnuAutorename.Index = 2
        Me.ctxmnuAutorename.Text = "Auto rename"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 3
        Me.MenuItem13.Text = "-"
        '
        'ctxmnuRename
        '
        Me.ctxmnuRename.Index = 4
        Me.ctxmnuRename.Text = "Rename"
        '
        'ctxmnuDelete
        '
        Me.ctxmnuDelete.Index = 5
        Me.ctxmnuDelete.Text = "Delete"
        '
        'imglstFoldersFileSmall
        '
        Me.imglstFoldersFileSmall.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.imglstFoldersFileSmall.ImageSize = New System.Drawing.Size(16, 16)
        Me.imglstFoldersFileSmall.ImageStream = CType(resources.GetObject("imglstFoldersFileSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstFoldersFileSmall.TransparentColor = System.Drawing.Color.Transparent
        '
        'pnlToolbar
        '
        Me.pnlToolbar.BackColor = System.Drawing.SystemColors.Control
        Me.pnlToolbar.Controls.Add(Me.ToolBar1)
        Me.pnlToolbar.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlToolbar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlToolbar.Location = New System.Drawing.Point(200, 156)
        Me.pnlToolbar.Name = "pnlToolbar"
        Me.pnlToolbar.Size = New System.Drawing.Size(488, 32)
        Me.pnlToolbar.TabIndex = 26
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.AutoSize = False
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton5, Me.ToolBarButton2, Me.ToolBarButton3, Me.ToolBarButton4})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.imglstTools
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(488, 32)
        Me.ToolBar1.TabIndex = 0
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 1
        Me.ToolBarButton1.Text = "Up"
        Me.ToolBarButton1.ToolTipText = "One level up"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 2
        Me.ToolBarButton5.Text = "Update"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 0
        Me.ToolBarButton2.Text = "Select folder"
        Me.ToolBarButton2.ToolTipText = "Select another folder to view"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.DropDownMenu = Me.ctxmnuViews
        Me.ToolBarButton4.ImageIndex = 3
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButton4.Text = "View style"
        Me.ToolBarButton4.ToolTipText = "Select a folder view"
        '
        'ctxmnuViews
        '
        Me.ctxmnuViews.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuLargeicons, Me.mnuSmallicons, Me.mnuList, Me.mnuDetails})
        '
        'mnuLargeicons
        '
        Me.mnuLargeicons.Index = 0
        Me.mnuLargeicons.Text = "Large icons"
        '
        'mnuSmallicons
        '
        Me.mnuSmallicons.Index = 1
        Me.mnuSmallicons.Text = "Small icons"
        '
        'mnuList
        '
        Me.mnuList.Index = 2
        Me.mnuList.Text = "List"
        '
        'mnuDetails
        '
        Me.mnuDetails.Index = 3
        Me.mnuDetails.Text = "Details"
        '
        'imglstTools
        '
        Me.imglstTools.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imglstTools.ImageSize = New System.Drawing.Size(16, 16)
        Me.imglstTools.ImageStream = CType(resources.GetObject("imglstTools.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstTools.TransparentColor = System.Drawing.Color.Transparent
        '
        'brwFolder
        '
        Me.brwFolder.Description = "Select a folder to browse for ZH replays"
        Me.brwFolder.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'notify
        '
        Me.notify.Icon = CType(resources.GetObject("notify.Icon"), System.Drawing.Icon)
        Me.notify.Text = "Mofo"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(688, 430)
        Me.Controls.Add(Me.pnlFiles)
        Me.Controls.Add(Me.pnlToolbar)
        Me.Controls.Add(Me.Splitter)
        Me.Controls.Add(Me.pnlPLayers)
        Me.Controls.Add(Me.pnlMapinfo)
        Me.Controls.Add(Me.StatusBar1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMain
        Me.MinimumSize = New System.Drawing.Size(552, 464)
        Me.Name = "frmMain"
        Me.Text = "Replay Manager 3.0"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMapinfo.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlPLayers.ResumeLayout(False)
        Me.pnlFiles.ResumeLayout(False)
        Me.pnlToolbar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
