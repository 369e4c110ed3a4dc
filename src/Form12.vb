''' <summary>
''' The applications (apps.lst, "name|path", started by load), the folders (dirs.lst, "name|path",
''' opened by dir) and the music directories (Directories.lst, scanned by Form1_Load), a tab each,
''' filled by Form1. Add puts the name and path (a directory needs only the path) on the tab shown,
''' Remove takes off the selected entry, and the tab's file is written at once.
''' </summary>
Public Class Form12
    Private Sub SaveTab()
        Select Case TabControl1.SelectedIndex
            Case 0 : SaveLvw(Application.StartupPath & "\apps.lst", ListView1, "|")
            Case 1 : SaveLvw(Application.StartupPath & "\dirs.lst", ListView2, "|")
            Case 2 : SaveList(Application.StartupPath & "\Directories.lst", ListBox1)
        End Select
    End Sub

    Private Sub CustomGDIBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomGDIBtn1.Click
        Dim name As String = Trim(TextBox1.Text), pth As String = Trim(TextBox2.Text)
        If pth = "" Or (name = "" And TabControl1.SelectedIndex < 2) Then Exit Sub
        Select Case TabControl1.SelectedIndex
            Case 0 : ListView1.Items.Add(New ListViewItem(New String() {name, pth}))
            Case 1 : ListView2.Items.Add(New ListViewItem(New String() {name, pth}))
            Case 2 : ListBox1.Items.Add(pth)
        End Select
        TextBox1.Clear()
        TextBox2.Clear()
        SaveTab()
    End Sub

    Private Sub CustomGDIBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomGDIBtn2.Click
        RemoveSelected(TabControl1.SelectedTab.Controls(0))
        SaveTab()
    End Sub

    ''' <summary>An application is a file; a folder and a music directory are folders.</summary>
    Private Sub CustomGDIBtn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomGDIBtn3.Click
        If TabControl1.SelectedIndex = 0 Then
            Using dlg As New OpenFileDialog
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then TextBox2.Text = dlg.FileName
            End Using
        Else
            Using dlg As New FolderBrowserDialog
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then TextBox2.Text = dlg.SelectedPath
            End Using
        End If
    End Sub
End Class
