Partial Class frmDemo6
Inherits System.Windows.Forms.Form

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

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuPrintPreview As System.Windows.Forms.MenuItem
	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
	Friend WithEvents mnuQuit As System.Windows.Forms.MenuItem
    Friend WithEvents AxGrid1 As AxFlexCell.AxGrid
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDemo6))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuPrintPreview = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuQuit = New System.Windows.Forms.MenuItem()
        Me.AxGrid1 = New AxFlexCell.AxGrid()
        CType(Me.AxGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile})
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrintPreview, Me.MenuItem3, Me.mnuQuit})
        Me.mnuFile.Text = "&File"
        '
        'mnuPrintPreview
        '
        Me.mnuPrintPreview.Index = 0
        Me.mnuPrintPreview.Text = "&Print Preview"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'mnuQuit
        '
        Me.mnuQuit.Index = 2
        Me.mnuQuit.Text = "E&xit"
        '
        'AxGrid1
        '
        Me.AxGrid1.Enabled = true
        Me.AxGrid1.Name = "AxGrid1"
        Me.AxGrid1.OcxState = CType(resources.GetObject("AxGrid1.OcxState"),System.Windows.Forms.AxHost.State)
        Me.AxGrid1.Size = New System.Drawing.Size(240, 128)
        Me.AxGrid1.TabIndex = 0
        '
        'frmDemo6
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(392, 233)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.AxGrid1})
        Me.Menu = Me.MainMenu1
        Me.Name = "frmDemo6"
        Me.Text = "Demo6"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.AxGrid1, System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub

End Class
