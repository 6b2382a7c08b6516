Partial Public Class frmConfiguration
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblDefaultFolder As System.Windows.Forms.Label
    Friend WithEvents txtDefaultFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblFolderView As System.Windows.Forms.Label
    Friend WithEvents cmbFolderView As System.Windows.Forms.ComboBox
    Friend WithEvents lblStartMode As System.Windows.Forms.Label
    Friend WithEvents cmbStartMode As System.Windows.Forms.ComboBox
    Friend WithEvents lblMinimizeTo As System.Windows.Forms.Label
    Friend WithEvents cmbMinimizeTo As System.Windows.Forms.ComboBox
    Friend WithEvents lblFormat1 As System.Windows.Forms.Label
    Friend WithEvents txtFormat1 As System.Windows.Forms.TextBox
    Friend WithEvents lblFormat2 As System.Windows.Forms.Label
    Friend WithEvents txtFormat2 As System.Windows.Forms.TextBox
    Friend WithEvents lblFormat3 As System.Windows.Forms.Label
    Friend WithEvents txtFormat3 As System.Windows.Forms.TextBox
    Friend WithEvents lblFormat4 As System.Windows.Forms.Label
    Friend WithEvents txtFormat4 As System.Windows.Forms.TextBox
    Friend WithEvents lblFormatOther As System.Windows.Forms.Label
    Friend WithEvents txtFormatOther As System.Windows.Forms.TextBox
    Friend WithEvents lblFormats As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblDefaultFolder = New System.Windows.Forms.Label
        Me.txtDefaultFolder = New System.Windows.Forms.TextBox
        Me.lblFolderView = New System.Windows.Forms.Label
        Me.cmbFolderView = New System.Windows.Forms.ComboBox
        Me.lblStartMode = New System.Windows.Forms.Label
        Me.cmbStartMode = New System.Windows.Forms.ComboBox
        Me.lblMinimizeTo = New System.Windows.Forms.Label
        Me.cmbMinimizeTo = New System.Windows.Forms.ComboBox
        Me.lblFormat1 = New System.Windows.Forms.Label
        Me.txtFormat1 = New System.Windows.Forms.TextBox
        Me.lblFormat2 = New System.Windows.Forms.Label
        Me.txtFormat2 = New System.Windows.Forms.TextBox
        Me.lblFormat3 = New System.Windows.Forms.Label
        Me.txtFormat3 = New System.Windows.Forms.TextBox
        Me.lblFormat4 = New System.Windows.Forms.Label
        Me.txtFormat4 = New System.Windows.Forms.TextBox
        Me.lblFormatOther = New System.Windows.Forms.Label
        Me.txtFormatOther = New System.Windows.Forms.TextBox
        Me.lblFormats = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblDefaultFolder
        '
        Me.lblDefaultFolder.Location = New System.Drawing.Point(8, 15)
        Me.lblDefaultFolder.Name = "lblDefaultFolder"
        Me.lblDefaultFolder.Size = New System.Drawing.Size(120, 20)
        Me.lblDefaultFolder.TabIndex = 0
        Me.lblDefaultFolder.Text = "Default folder:"
        '
        'txtDefaultFolder
        '
        Me.txtDefaultFolder.Location = New System.Drawing.Point(136, 12)
        Me.txtDefaultFolder.Name = "txtDefaultFolder"
        Me.txtDefaultFolder.Size = New System.Drawing.Size(296, 20)
        Me.txtDefaultFolder.TabIndex = 1
        '
        'lblFolderView
        '
        Me.lblFolderView.Location = New System.Drawing.Point(8, 43)
        Me.lblFolderView.Name = "lblFolderView"
        Me.lblFolderView.Size = New System.Drawing.Size(120, 20)
        Me.lblFolderView.TabIndex = 2
        Me.lblFolderView.Text = "Folder view:"
        '
        'cmbFolderView
        '
        Me.cmbFolderView.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFolderView.Items.AddRange(New Object() {"Large icons", "Small icons", "List", "Details"})
        Me.cmbFolderView.Location = New System.Drawing.Point(136, 40)
        Me.cmbFolderView.Name = "cmbFolderView"
        Me.cmbFolderView.Size = New System.Drawing.Size(296, 20)
        Me.cmbFolderView.TabIndex = 3
        '
        'lblStartMode
        '
        Me.lblStartMode.Location = New System.Drawing.Point(8, 71)
        Me.lblStartMode.Name = "lblStartMode"
        Me.lblStartMode.Size = New System.Drawing.Size(120, 20)
        Me.lblStartMode.TabIndex = 4
        Me.lblStartMode.Text = "Start mode:"
        '
        'cmbStartMode
        '
        Me.cmbStartMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStartMode.Items.AddRange(New Object() {"Normal", "Minimized"})
        Me.cmbStartMode.Location = New System.Drawing.Point(136, 68)
        Me.cmbStartMode.Name = "cmbStartMode"
        Me.cmbStartMode.Size = New System.Drawing.Size(296, 20)
        Me.cmbStartMode.TabIndex = 5
        '
        'lblMinimizeTo
        '
        Me.lblMinimizeTo.Location = New System.Drawing.Point(8, 99)
        Me.lblMinimizeTo.Name = "lblMinimizeTo"
        Me.lblMinimizeTo.Size = New System.Drawing.Size(120, 20)
        Me.lblMinimizeTo.TabIndex = 6
        Me.lblMinimizeTo.Text = "Minimize to:"
        '
        'cmbMinimizeTo
        '
        Me.cmbMinimizeTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMinimizeTo.Items.AddRange(New Object() {"Minimize to taskbar", "Minimize to tray", "Minimize to both"})
        Me.cmbMinimizeTo.Location = New System.Drawing.Point(136, 96)
        Me.cmbMinimizeTo.Name = "cmbMinimizeTo"
        Me.cmbMinimizeTo.Size = New System.Drawing.Size(296, 20)
        Me.cmbMinimizeTo.TabIndex = 7
        '
        'lblFormat1
        '
        Me.lblFormat1.Location = New System.Drawing.Point(8, 149)
        Me.lblFormat1.Name = "lblFormat1"
        Me.lblFormat1.Size = New System.Drawing.Size(120, 20)
        Me.lblFormat1.TabIndex = 8
        Me.lblFormat1.Text = "1 vs 1:"
        '
        'txtFormat1
        '
        Me.txtFormat1.Location = New System.Drawing.Point(136, 146)
        Me.txtFormat1.Name = "txtFormat1"
        Me.txtFormat1.Size = New System.Drawing.Size(296, 20)
        Me.txtFormat1.TabIndex = 9
        '
        'lblFormat2
        '
        Me.lblFormat2.Location = New System.Drawing.Point(8, 177)
        Me.lblFormat2.Name = "lblFormat2"
        Me.lblFormat2.Size = New System.Drawing.Size(120, 20)
        Me.lblFormat2.TabIndex = 10
        Me.lblFormat2.Text = "2 vs 2:"
        '
        'txtFormat2
        '
        Me.txtFormat2.Location = New System.Drawing.Point(136, 174)
        Me.txtFormat2.Name = "txtFormat2"
        Me.txtFormat2.Size = New System.Drawing.Size(296, 20)
        Me.txtFormat2.TabIndex = 11
        '
        'lblFormat3
        '
        Me.lblFormat3.Location = New System.Drawing.Point(8, 205)
        Me.lblFormat3.Name = "lblFormat3"
        Me.lblFormat3.Size = New System.Drawing.Size(120, 20)
        Me.lblFormat3.TabIndex = 12
        Me.lblFormat3.Text = "3 vs 3:"
        '
        'txtFormat3
        '
        Me.txtFormat3.Location = New System.Drawing.Point(136, 202)
        Me.txtFormat3.Name = "txtFormat3"
        Me.txtFormat3.Size = New System.Drawing.Size(296, 20)
        Me.txtFormat3.TabIndex = 13
        '
        'lblFormat4
        '
        Me.lblFormat4.Location = New System.Drawing.Point(8, 233)
        Me.lblFormat4.Name = "lblFormat4"
        Me.lblFormat4.Size = New System.Drawing.Size(120, 20)
        Me.lblFormat4.TabIndex = 14
        Me.lblFormat4.Text = "4 vs 4:"
        '
        'txtFormat4
        '
        Me.txtFormat4.Location = New System.Drawing.Point(136, 230)
        Me.txtFormat4.Name = "txtFormat4"
        Me.txtFormat4.Size = New System.Drawing.Size(296, 20)
        Me.txtFormat4.TabIndex = 15
        '
        'lblFormatOther
        '
        Me.lblFormatOther.Location = New System.Drawing.Point(8, 261)
        Me.lblFormatOther.Name = "lblFormatOther"
        Me.lblFormatOther.Size = New System.Drawing.Size(120, 20)
        Me.lblFormatOther.TabIndex = 16
        Me.lblFormatOther.Text = "Other games:"
        '
        'txtFormatOther
        '
        Me.txtFormatOther.Location = New System.Drawing.Point(136, 258)
        Me.txtFormatOther.Name = "txtFormatOther"
        Me.txtFormatOther.Size = New System.Drawing.Size(296, 20)
        Me.txtFormatOther.TabIndex = 17
        '
        'lblFormats
        '
        Me.lblFormats.Location = New System.Drawing.Point(8, 122)
        Me.lblFormats.Name = "lblFormats"
        Me.lblFormats.Size = New System.Drawing.Size(424, 16)
        Me.lblFormats.TabIndex = 18
        Me.lblFormats.Text = "Autosaver file names:"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(276, 290)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 19
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(357, 290)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Cancel"
        '
        'frmConfiguration
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(440, 322)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblFormats)
        Me.Controls.Add(Me.txtFormatOther)
        Me.Controls.Add(Me.lblFormatOther)
        Me.Controls.Add(Me.txtFormat4)
        Me.Controls.Add(Me.lblFormat4)
        Me.Controls.Add(Me.txtFormat3)
        Me.Controls.Add(Me.lblFormat3)
        Me.Controls.Add(Me.txtFormat2)
        Me.Controls.Add(Me.lblFormat2)
        Me.Controls.Add(Me.txtFormat1)
        Me.Controls.Add(Me.lblFormat1)
        Me.Controls.Add(Me.cmbMinimizeTo)
        Me.Controls.Add(Me.lblMinimizeTo)
        Me.Controls.Add(Me.cmbStartMode)
        Me.Controls.Add(Me.lblStartMode)
        Me.Controls.Add(Me.cmbFolderView)
        Me.Controls.Add(Me.lblFolderView)
        Me.Controls.Add(Me.txtDefaultFolder)
        Me.Controls.Add(Me.lblDefaultFolder)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfiguration"
        Me.Text = "Configurations"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
