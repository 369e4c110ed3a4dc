''' <summary>Frees the memory the process no longer uses.</summary>
Public Class clsMemory
    Public Shared Sub Flush()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub
End Class
