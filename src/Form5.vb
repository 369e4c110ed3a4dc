''' <summary>
''' The tracks that the p command matched when more than one did (Form1 fills ListBox1).
''' </summary>
Public Class Form5
End Class
