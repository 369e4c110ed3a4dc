<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form12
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
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents CustomGDIBtn1 As Audio_Blast_2.CustomGDIBtn
    Friend WithEvents CustomGDIBtn2 As Audio_Blast_2.CustomGDIBtn
    Friend WithEvents CustomGDIBtn3 As Audio_Blast_2.CustomGDIBtn

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.CustomGDIBtn1 = New Audio_Blast_2.CustomGDIBtn()
        Me.CustomGDIBtn2 = New Audio_Blast_2.CustomGDIBtn()
        Me.CustomGDIBtn3 = New Audio_Blast_2.CustomGDIBtn()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(380, 220)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ListView1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Applications"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ListView2)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Folders"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ListBox1)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Music Directories"
        '
        'ListView1
        '
        Me.ListView1.Columns.Add("Name", 120)
        Me.ListView1.Columns.Add("Path", 230)
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Name = "ListView1"
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ListView2
        '
        Me.ListView2.Columns.Add("Name", 120)
        Me.ListView2.Columns.Add("Path", 230)
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Name = "ListView2"
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ListBox1
        '
        Me.ListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.Name = "ListBox1"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 243)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.Text = "Name:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(56, 240)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(336, 20)
        Me.TextBox1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 271)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.Text = "Path:"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(56, 268)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(250, 20)
        Me.TextBox2.TabIndex = 2
        '
        'CustomGDIBtn3
        '
        Me.CustomGDIBtn3.Location = New System.Drawing.Point(312, 266)
        Me.CustomGDIBtn3.Name = "CustomGDIBtn3"
        Me.CustomGDIBtn3.Size = New System.Drawing.Size(80, 24)
        Me.CustomGDIBtn3.Text = "Browse..."
        '
        'CustomGDIBtn1
        '
        Me.CustomGDIBtn1.Location = New System.Drawing.Point(12, 298)
        Me.CustomGDIBtn1.Name = "CustomGDIBtn1"
        Me.CustomGDIBtn1.Size = New System.Drawing.Size(104, 28)
        Me.CustomGDIBtn1.Text = "Add"
        '
        'CustomGDIBtn2
        '
        Me.CustomGDIBtn2.Location = New System.Drawing.Point(288, 298)
        Me.CustomGDIBtn2.Name = "CustomGDIBtn2"
        Me.CustomGDIBtn2.Size = New System.Drawing.Size(104, 28)
        Me.CustomGDIBtn2.Text = "Remove"
        '
        'Form12
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(404, 336)
        Me.Controls.Add(Me.CustomGDIBtn2)
        Me.Controls.Add(Me.CustomGDIBtn1)
        Me.Controls.Add(Me.CustomGDIBtn3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form12"
        Me.Text = "Applications, Folders And Music Directories"
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
