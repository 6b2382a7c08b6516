''' <summary>
''' Shows and stores the settings that the program reads: the folder view, the start and minimize
''' behaviour and the autosaver's file-name formats.
''' </summary>
Public Class frmConfiguration

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmConfiguration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The defaults are the ones that the reading code uses. The default folder is the game's
        ' replay folder, which stays empty when the game is not installed.
        Dim folder As String = GetSetting("ReplayManager", "FolderView", "DefaultFolder", "")
        If folder = "" Then
            Try
                folder = New ReplaySystem().ReplayPath
            Catch
            End Try
        End If
        Me.txtDefaultFolder.Text = folder
        Me.cmbFolderView.SelectedItem = GetSetting("ReplayManager", "FolderView", "FolderView", "Large icons")
        If Me.cmbFolderView.SelectedIndex < 0 Then Me.cmbFolderView.SelectedIndex = 0
        Me.cmbStartMode.SelectedItem = GetSetting("ReplayManager", "RM", "StartMode", "Normal")
        If Me.cmbStartMode.SelectedIndex < 0 Then Me.cmbStartMode.SelectedIndex = 0
        Me.cmbMinimizeTo.SelectedItem = GetSetting("ReplayManager", "RM", "MinimizeTo", "Minimize to taskbar")
        If Me.cmbMinimizeTo.SelectedIndex < 0 Then Me.cmbMinimizeTo.SelectedIndex = 0
        Me.txtFormat1.Text = GetSetting("ReplayManager", "Autosaver", "1", "%player1 vs %player2 on %map")
        Me.txtFormat2.Text = GetSetting("ReplayManager", "Autosaver", "2", "%p1 and %p2 vs %p3 and %p4 on %map")
        Me.txtFormat3.Text = GetSetting("ReplayManager", "Autosaver", "3", "%p1, %p2 and %p3 vs %p4, %p5 and %p6")
        Me.txtFormat4.Text = GetSetting("ReplayManager", "Autosaver", "4", "%p1, %p2, %p3 and %p4 vs %p5, %p6, %p7 and %p8")
        Me.txtFormatOther.Text = GetSetting("ReplayManager", "Autosaver", "other", "%playercount players on %map, at %date")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.txtDefaultFolder.Text = "" Then
            MsgBox("Please enter a default folder")
            Exit Sub
        End If
        If Me.txtFormat1.Text = "" Or Me.txtFormat2.Text = "" Or Me.txtFormat3.Text = "" Or Me.txtFormat4.Text = "" Or Me.txtFormatOther.Text = "" Then
            MsgBox("Please enter a format for every game")
            Exit Sub
        End If
        SaveSetting("ReplayManager", "FolderView", "DefaultFolder", Me.txtDefaultFolder.Text)
        SaveSetting("ReplayManager", "FolderView", "FolderView", CStr(Me.cmbFolderView.SelectedItem))
        SaveSetting("ReplayManager", "RM", "StartMode", CStr(Me.cmbStartMode.SelectedItem))
        SaveSetting("ReplayManager", "RM", "MinimizeTo", CStr(Me.cmbMinimizeTo.SelectedItem))
        SaveSetting("ReplayManager", "Autosaver", "1", Me.txtFormat1.Text)
        SaveSetting("ReplayManager", "Autosaver", "2", Me.txtFormat2.Text)
        SaveSetting("ReplayManager", "Autosaver", "3", Me.txtFormat3.Text)
        SaveSetting("ReplayManager", "Autosaver", "4", Me.txtFormat4.Text)
        SaveSetting("ReplayManager", "Autosaver", "other", Me.txtFormatOther.Text)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
