''' <summary>
''' The chatsend editor: one of the twelve templates in Custom.ini's [ chatsends] section is picked
''' in ComboBox1, its line edited in TextBox1 and written back by Save. Bck and rpt read the file
''' at each send, and ss copies it into a style, so a saved line is used from then on.
''' </summary>
Public Class Form3
    Private Custom As New INI(Application.StartupPath & "\Custom.ini")

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        TextBox1.Text = Custom.Read(" chatsends", ComboBox1.Text, "")
    End Sub

    Private Sub CustomGDIBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomGDIBtn1.Click
        ' Line breaks would end the INI line, so the template is kept on one line.
        Custom.Save(" chatsends", ComboBox1.Text, Replace(Replace(TextBox1.Text, vbCr, ""), vbLf, " "))
    End Sub
End Class
