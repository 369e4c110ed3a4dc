''' <summary>
''' The preferences, filled by Form1 (LoadPrefs and the Preferences menu): the user's screen names,
''' balloon tips on (CheckBox2) or off (CheckBox3), the update check at load (CheckBox4), the
''' MySpace address, the MSN login and the default zip code for weather and gas. Save writes them
''' to Config.ini's [Settings] and Screennames.lst, and hands them to the running Form1.
''' </summary>
Public Class Prefs
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then CheckBox3.Checked = False
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked Then CheckBox2.Checked = False
    End Sub

    Private Sub CustomGDIBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomGDIBtn2.Click
        If Trim(TextBox2.Text) = "" Then Exit Sub
        ListBox1.Items.Add(FixScreenName(TextBox2.Text))
        TextBox2.Clear()
    End Sub

    Private Sub CustomGDIBtn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomGDIBtn3.Click
        RemoveSelected(ListBox1)
    End Sub

    Private Sub CustomGDIBtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomGDIBtn1.Click
        With Form1.Config
            .Save("Settings", "Balloon Tip", CStr(CheckBox2.Checked))
            .Save("Settings", "Check Update", CStr(CheckBox4.Checked))
            .Save("Settings", "myspace", TextBox4.Text)
            .Save("Settings", "MSN", TextBox3.Text)
            .Save("Settings", "WeatherGas", TextBox1.Text)
        End With
        SaveList(Application.StartupPath & "\Screennames.lst", ListBox1)
        LoadList(Form1.GlobalForm.ListBox1, Application.StartupPath & "\Screennames.lst")
        LoadAryLst(Form1.sns, Application.StartupPath & "\Screennames.lst")
        Form1.Balloon = CheckBox2.Checked
        Form1.CheckForLoadUpdate = CheckBox4.Checked
        Close()
    End Sub
End Class
