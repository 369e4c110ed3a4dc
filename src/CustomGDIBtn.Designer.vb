Partial Class CustomGDIBtn
	Inherits System.Windows.Forms.UserControl

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If

		MyBase.Dispose(disposing)
	End Sub

#Region " Windows Form Designer generated code "
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
		' 
		' CustomGDIBtn
		' 
		Me.Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, System.Byte.MinValue)
		Me.Name = "CustomGDIBtn"
		Me.Size = New System.Drawing.Size(104, 28)

	End Sub
#End Region
End Class
