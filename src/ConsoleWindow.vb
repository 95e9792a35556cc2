Public Class ConsoleWindow
    ''' <summary>
    ''' The window that is open, if any. UpdateConsoleText runs on the miner's output threads,
    ''' where a default form instance would be a new one of that thread's.
    ''' </summary>
    Private Shared OpenWindow As ConsoleWindow
    Private Shared ConsoleLock As New Object

    Public Shared Sub UpdateConsoleText(ByVal line As String)
        SyncLock ConsoleLock
            Form1.ConsoleText += line & vbCrLf
            If OpenWindow IsNot Nothing Then
                OpenWindow.BeginInvoke(New Action(Of String)(AddressOf OpenWindow.ConsoleBox.AppendText), line & vbCrLf)
            End If
        End SyncLock
    End Sub

    Private Sub ConsoleWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SyncLock ConsoleLock
            ConsoleBox.Text = Form1.ConsoleText
            ConsoleBox.SelectionStart = ConsoleBox.TextLength
            ConsoleBox.ScrollToCaret()
            OpenWindow = Me
        End SyncLock
    End Sub

    Private Sub ConsoleWindow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        SyncLock ConsoleLock
            OpenWindow = Nothing
        End SyncLock
    End Sub
End Class
