''' <summary>
''' The tracks that the p command matched when more than one did (Form1 fills ListBox1). A double
''' click plays the chosen track and closes the window.
''' </summary>
Public Class Form5
    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        With Form1.GlobalForm
            .PL.SelectedIndex = .PL.Items.IndexOf(ListBox1.SelectedItem)
            If .PL.SelectedIndex >= 0 Then .PlaySelected()
        End With
        Close()
    End Sub
End Class
