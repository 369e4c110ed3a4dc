''' <summary>
''' The room owner's lists, a tab each, filled by Form1: operators (name and level, Ops.lst),
''' immuned (name and "immune", Immuned.lst), ban words (BanWords.lst) and the user's screen names
''' (Screennames.lst). Add puts TextBox1 (with the level in TextBox2 for an operator) on the tab
''' shown, Remove takes off the selected entry, and the tab's file is written at once in the
''' format Form1 loads it from, and loaded into the running Form1's list.
''' </summary>
Public Class Form7
    ''' <summary>
    ''' The Operators/Immuned menu fills only the first two tabs; the other two are read here, so
    ''' that saving one of them never writes a list that was not loaded.
    ''' </summary>
    Private Sub Form7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadList(ListBox1, Application.StartupPath & "\BanWords.lst")
        LoadList(ListBox2, Application.StartupPath & "\Screennames.lst")
    End Sub

    Private Sub SaveTab()
        Dim f As Form1 = Form1.GlobalForm
        Select Case TabControl1.SelectedIndex
            Case 0
                SaveLvw(Application.StartupPath & "\Ops.lst", ListView1, "@")
                LoadLvw(f.ListView1, Application.StartupPath & "\Ops.lst", "@")
            Case 1
                SaveLvw(Application.StartupPath & "\Immuned.lst", ListView2, "@")
                LoadLvw(f.ListView2, Application.StartupPath & "\Immuned.lst", "@")
            Case 2
                SaveList(Application.StartupPath & "\BanWords.lst", ListBox1)
                LoadList(f.BanWords, Application.StartupPath & "\BanWords.lst")
            Case 3
                SaveList(Application.StartupPath & "\Screennames.lst", ListBox2)
                LoadList(f.ListBox1, Application.StartupPath & "\Screennames.lst")
                LoadAryLst(Form1.sns, Application.StartupPath & "\Screennames.lst")
        End Select
    End Sub

    Private Sub CustomGDIBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomGDIBtn1.Click
        Dim entry As String = FixScreenName(TextBox1.Text)
        If entry = "" Then Exit Sub
        Select Case TabControl1.SelectedIndex
            Case 0 : ListView1.Items.Add(New ListViewItem(New String() {entry, TextBox2.Text}))
            Case 1 : ListView2.Items.Add(New ListViewItem(New String() {entry, "immune"}))
            Case 2 : ListBox1.Items.Add(entry)
            Case 3 : ListBox2.Items.Add(entry)
        End Select
        TextBox1.Clear()
        SaveTab()
    End Sub

    Private Sub CustomGDIBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomGDIBtn2.Click
        RemoveSelected(TabControl1.SelectedTab.Controls(0))
        SaveTab()
    End Sub
End Class
