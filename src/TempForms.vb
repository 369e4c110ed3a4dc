' TEMPORARY shells so the build runs while the real forms are written; the forms' author deletes this file.
Public Class Form3 : Inherits Form : End Class
Public Class Form5 : Inherits Form : Public ListBox1 As New ListBox : End Class
Public Class Notes : Inherits Form : Public ListBox1 As New ListBox : End Class
Public Class Form7 : Inherits Form
    Public ListView1 As New ListView, ListView2 As New ListView, ListBox1 As New ListBox, ListBox2 As New ListBox, TabControl1 As New TabControl
End Class
Public Class Form12 : Inherits Form
    Public ListView1 As New ListView, ListView2 As New ListView, ListBox1 As New ListBox, TabControl1 As New TabControl
End Class
Public Class Prefs : Inherits Form
    Public ListBox1 As New ListBox, CheckBox2 As New CheckBox, CheckBox3 As New CheckBox, CheckBox4 As New CheckBox, TextBox1 As New TextBox, TextBox3 As New TextBox, TextBox4 As New TextBox
End Class
Public Class Console1 : Inherits Form : Public ProgressBar1 As New ProgressBar : End Class
Public Class Updater : Inherits Form
    Public Sub getupdates()
    End Sub
End Class
Partial Public Class Form1
    Sub ConsoleAddSn()
    End Sub
End Class
