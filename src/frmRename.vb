''' <summary>
''' Renames a replay within its folder: the constructor shows the current name without its
''' extension, and OK moves the file to the typed name plus ".rep", closing the form only when the
''' move succeeds.
''' </summary>
Public Class frmRename
    Private filename As String

    Public Sub New(ByVal filename As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.filename = filename
        Dim name As String = filename.Substring(filename.LastIndexOfAny("\/".ToCharArray) + 1)
        ' Drops the last four characters, the length of ".rep", so "a.rep" shows "a".
        Me.txtName.Text = name.Substring(0, name.Length - ".rep".Length)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.txtName.Text = "" Then
            MsgBox("Please enter a name")
            Exit Sub
        End If
        ' The folder keeps everything up to and including the last separator.
        Dim folder As String = filename.Substring(0, filename.LastIndexOfAny("\/".ToCharArray) + 1)
        Try
            ' Moving onto a name that already exists throws, so a taken name shows the message and
            ' keeps the form open.
            IO.File.Move(filename, folder & Me.txtName.Text & ".rep")
        Catch ex As Exception
            MsgBox("Could not rename the file")
            Exit Sub
        End Try
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
