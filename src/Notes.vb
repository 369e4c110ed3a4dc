''' <summary>The saved notes (notes.lst), one an item in ListBox1; Form1 fills and saves the list.</summary>
Public Class Notes
End Class
