''' <summary>
''' Owner-draws each ListBox1 entry in black 9-point Times New Roman over the standard background,
''' bold when its text contains "("; selection changes do nothing.
''' </summary>
Public Class Form6
    Private Sub ListBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem
        e.DrawBackground()
        ' InStr gives a 1-based position or 0, so "Total (net)" yields 7 and draws bold, while
        ' "Total" yields 0 and stays regular.
        Using itemFont As New Font("Times New Roman", 9, If(InStr(CStr(ListBox1.Items(e.Index)), "(") <> 0, FontStyle.Bold, FontStyle.Regular))
            e.Graphics.DrawString(CStr(ListBox1.Items(e.Index)), itemFont, Brushes.Black, e.Bounds.X, e.Bounds.Y)
        End Using
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub
End Class
