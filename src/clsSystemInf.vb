''' <summary>The system information object that Form1 holds.</summary>
Public Class clsSystemInf
End Class
