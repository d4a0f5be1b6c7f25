<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuDemo5 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuDemo4 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
	Friend WithEvents mnuQuit As System.Windows.Forms.MenuItem
	Friend WithEvents AxGrid1 As AxFlexCell.AxGrid
	Friend WithEvents mnuDemo3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDemo2 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuDemo As System.Windows.Forms.MenuItem
	Friend WithEvents mnuDemo1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDemo6 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuDemo7 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuQuit = New System.Windows.Forms.MenuItem
        Me.mnuDemo = New System.Windows.Forms.MenuItem
        Me.mnuDemo1 = New System.Windows.Forms.MenuItem
        Me.mnuDemo2 = New System.Windows.Forms.MenuItem
        Me.mnuDemo3 = New System.Windows.Forms.MenuItem
        Me.mnuDemo4 = New System.Windows.Forms.MenuItem
        Me.mnuDemo5 = New System.Windows.Forms.MenuItem
        Me.mnuDemo6 = New System.Windows.Forms.MenuItem
        Me.mnuDemo7 = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.AxGrid1 = New AxFlexCell.AxGrid
        CType(Me.AxGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuDemo, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuQuit})
        Me.mnuFile.Text = "&File"
        '
        'mnuQuit
        '
        Me.mnuQuit.Index = 0
        Me.mnuQuit.Text = "E&xit"
        '
        'mnuDemo
        '
        Me.mnuDemo.Index = 1
        Me.mnuDemo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDemo1, Me.mnuDemo2, Me.mnuDemo3, Me.mnuDemo4, Me.mnuDemo5, Me.mnuDemo6, Me.mnuDemo7})
        Me.mnuDemo.Text = "&Demo"
        '
        'mnuDemo1
        '
        Me.mnuDemo1.Index = 0
        Me.mnuDemo1.Text = "Demo1"
        '
        'mnuDemo2
        '
        Me.mnuDemo2.Index = 1
        Me.mnuDemo2.Text = "Demo2"
        '
        'mnuDemo3
        '
        Me.mnuDemo3.Index = 2
        Me.mnuDemo3.Text = "Demo3"
        '
        'mnuDemo4
        '
        Me.mnuDemo4.Index = 3
        Me.mnuDemo4.Text = "Demo4"
        '
        'mnuDemo5
        '
        Me.mnuDemo5.Index = 4
        Me.mnuDemo5.Text = "Demo5"
        '
        'mnuDemo6
        '
        Me.mnuDemo6.Index = 5
        Me.mnuDemo6.Text = "Demo6"
        '
        'mnuDemo7
        '
        Me.mnuDemo7.Index = 6
        Me.mnuDemo7.Text = "Demo7"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 2
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAbout})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 0
        Me.mnuAbout.Text = "&About FlexCell Grid Control..."
        '
        'AxGrid1
        '
        Me.AxGrid1.Enabled = True
        Me.AxGrid1.Location = New System.Drawing.Point(112, 40)
        Me.AxGrid1.Name = "AxGrid1"
        Me.AxGrid1.OcxState = CType(resources.GetObject("AxGrid1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxGrid1.Size = New System.Drawing.Size(152, 88)
        Me.AxGrid1.TabIndex = 0
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(376, 209)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.AxGrid1})
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.Text = "FlexCell Grid Control VB.Net Demo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.AxGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
