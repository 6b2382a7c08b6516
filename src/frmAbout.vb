Public Class frmAbout

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Replaces the designer placeholder text with the product name and version read from the
        ' assembly attributes.
        Me.lblName.Text = Application.ProductName
        Me.lblVersion.Text = Application.ProductVersion
        Me.lblDev.Text = "Developed by:" & Microsoft.VisualBasic.ControlChars.NewLine & _
                        "    Developer One" & Microsoft.VisualBasic.ControlChars.NewLine & _
                        "    Developer Two"
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The address repeats the designer text of LinkLabel1, so change both together.
        Try
            Process.Start("http://www.replaytool.example/")
        Catch ex As System.ComponentModel.Win32Exception
            ' Mono's shell start hands no web address on: xdg-open gives it to the browser.
            Process.Start("xdg-open", "http://www.replaytool.example/")
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
