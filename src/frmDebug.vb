Public Class frmDebug

    Public Sub New(ByVal ex As Exception, ByVal message As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.lblMessage.Text = message
        Me.txtException.Text = ex.ToString
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
