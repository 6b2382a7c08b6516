Module StartUp
    <STAThread()> _
    Sub main()
        ' With no arguments, the main window opens empty.
        If FindArgument() = Nothing Then
            ' no arguments
            Application.EnableVisualStyles()
            Application.DoEvents()
            Application.Run(New frmMain)

        ElseIf FindArgument().Length > 5 Then
            ' Only the text before the first colon is checked. Remove(0, 6) strips the
            ' six-character "-view:" or "-open:" prefix.
            Dim param() As String = FindArgument().Split(":"c)
            ' handle the file
            If param(0) = "-view" Then
                Application.EnableVisualStyles()
                Application.DoEvents()
                Application.Run(New frmMain(FindArgument().Remove(0, 6).Trim))
            ElseIf param(0) = "-open" Then
                ' replay click, run and exit
                Dim sys As New ReplaySystem
                ' The replay plays without any window, and main then returns.
                sys.RunReplay(FindArgument().Remove(0, 6).Trim)
            Else
                MsgBox("Error in decoding file parameters")
            End If
        Else
            ' silly argument
        End If

    End Sub

    Private Function FindArgument() As String
        ' Arguments are joined again with spaces so that a path split at its spaces comes back
        ' whole. The result keeps one trailing space, which the file starts trim, and it is
        ' Nothing when there are no arguments.
        For i As Integer = 1 To Environment.GetCommandLineArgs.Length - 1
            FindArgument &= CStr(Environment.GetCommandLineArgs.GetValue(i)) & " "
        Next
    End Function
End Module
