Imports System.IO

''' <summary>The program's start: Form1.GlobalForm shown, as My.Application starts it.</summary>
Public Class StartTests
    <Fact()> _
    Public Sub StartSaysLoadedAndTheUserLine()
        Form1.GlobalForm.Show()
        Chat.Pump(5, Function() Chat.Lines().Length >= 2)
        Dim said() As String = Chat.Lines()
        Assert.Contains("Loaded", said(0))
        Assert.Contains("Audio Blast", said(0))
        Assert.Contains("Tester", said(1))
        Assert.Contains("Loads: #<font color=#800000><b>1</b>", said(1))
        Assert.Equal(2, Form1.GlobalForm.PL.Items.Count)
    End Sub
End Class
