''' <summary>
''' The command console: ProgressBar1 follows the playing track (Form1's CnslPrgs timer), ListBox1
''' holds the user's screen names (Form1.ConsoleAddSn) and a line typed in TextBox1 is said in the
''' chat room when Enter is pressed, so the chat commands answer it as if typed in the chat box.
''' </summary>
Public Class Console1
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode <> Keys.Enter Or TextBox1.Text = "" Then Exit Sub
        e.SuppressKeyPress = True
        Chatsend(TextBox1.Text)
        TextBox1.Clear()
    End Sub

    ''' <summary>Form1 fills the screen names once, at load, so closing the console only hides it.</summary>
    Private Sub Console1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub
End Class
