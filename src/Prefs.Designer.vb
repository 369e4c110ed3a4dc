<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Prefs
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents CustomGDIBtn2 As Audio_Blast_2.CustomGDIBtn
    Friend WithEvents CustomGDIBtn3 As Audio_Blast_2.CustomGDIBtn
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CustomGDIBtn1 As Audio_Blast_2.CustomGDIBtn

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.CustomGDIBtn2 = New Audio_Blast_2.CustomGDIBtn()
        Me.CustomGDIBtn3 = New Audio_Blast_2.CustomGDIBtn()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CustomGDIBtn1 = New Audio_Blast_2.CustomGDIBtn()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Location = New System.Drawing.Point(12, 12)
        Me.ListBox1.Size = New System.Drawing.Size(160, 108)
        '
        'TextBox2
        '
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Location = New System.Drawing.Point(12, 128)
        Me.TextBox2.Size = New System.Drawing.Size(160, 20)
        '
        'CustomGDIBtn2
        '
        Me.CustomGDIBtn2.Name = "CustomGDIBtn2"
        Me.CustomGDIBtn2.Location = New System.Drawing.Point(12, 154)
        Me.CustomGDIBtn2.Size = New System.Drawing.Size(76, 28)
        Me.CustomGDIBtn2.Text = "Add"
        '
        'CustomGDIBtn3
        '
        Me.CustomGDIBtn3.Name = "CustomGDIBtn3"
        Me.CustomGDIBtn3.Location = New System.Drawing.Point(96, 154)
        Me.CustomGDIBtn3.Size = New System.Drawing.Size(76, 28)
        Me.CustomGDIBtn3.Text = "Remove"
        '
        'CheckBox2
        '
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Location = New System.Drawing.Point(184, 12)
        Me.CheckBox2.Size = New System.Drawing.Size(200, 20)
        Me.CheckBox2.Text = "Balloon Tips On"
        '
        'CheckBox3
        '
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Location = New System.Drawing.Point(184, 34)
        Me.CheckBox3.Size = New System.Drawing.Size(200, 20)
        Me.CheckBox3.Text = "Balloon Tips Off"
        '
        'CheckBox4
        '
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Location = New System.Drawing.Point(184, 56)
        Me.CheckBox4.Size = New System.Drawing.Size(200, 20)
        Me.CheckBox4.Text = "Check For Updates At Load"
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Label1.Location = New System.Drawing.Point(184, 87)
        Me.Label1.Size = New System.Drawing.Size(70, 16)
        Me.Label1.Text = "MySpace:"
        '
        'TextBox4
        '
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Location = New System.Drawing.Point(256, 84)
        Me.TextBox4.Size = New System.Drawing.Size(130, 20)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Location = New System.Drawing.Point(184, 113)
        Me.Label2.Size = New System.Drawing.Size(70, 16)
        Me.Label2.Text = "MSN:"
        '
        'TextBox3
        '
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Location = New System.Drawing.Point(256, 110)
        Me.TextBox3.Size = New System.Drawing.Size(130, 20)
        '
        'Label3
        '
        Me.Label3.Name = "Label3"
        Me.Label3.Location = New System.Drawing.Point(184, 139)
        Me.Label3.Size = New System.Drawing.Size(70, 16)
        Me.Label3.Text = "Zip Code:"
        '
        'TextBox1
        '
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Location = New System.Drawing.Point(256, 136)
        Me.TextBox1.Size = New System.Drawing.Size(130, 20)
        '
        'CustomGDIBtn1
        '
        Me.CustomGDIBtn1.Name = "CustomGDIBtn1"
        Me.CustomGDIBtn1.Location = New System.Drawing.Point(282, 190)
        Me.CustomGDIBtn1.Size = New System.Drawing.Size(104, 28)
        Me.CustomGDIBtn1.Text = "Save"
        '
        'Prefs
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(398, 228)
        Me.Controls.Add(Me.CustomGDIBtn1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CustomGDIBtn3)
        Me.Controls.Add(Me.CustomGDIBtn2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.ListBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Prefs"
        Me.Text = "Preferences"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
