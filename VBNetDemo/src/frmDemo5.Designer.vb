<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDemo5
    Inherits System.Windows.Forms.Form

    Friend WithEvents AxGrid1 As AxFlexCell.AxGrid
    Friend WithEvents mnuPageSetup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintPreview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuQuit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDemo5))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuPageSetup = New System.Windows.Forms.MenuItem
        Me.mnuPrintPreview = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuQuit = New System.Windows.Forms.MenuItem
        Me.AxGrid1 = New AxFlexCell.AxGrid
        CType(Me.AxGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPageSetup, Me.mnuPrintPreview, Me.MenuItem3, Me.mnuQuit})
        Me.mnuFile.Text = "&File"
        '
        'mnuPageSetup
        '
        Me.mnuPageSetup.Index = 0
        Me.mnuPageSetup.Text = "Page &Setup..."
        '
        'mnuPrintPreview
        '
        Me.mnuPrintPreview.Index = 1
        Me.mnuPrintPreview.Text = "&Print Preview..."
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.Text = "-"
        '
        'mnuQuit
        '
        Me.mnuQuit.Index = 3
        Me.mnuQuit.Text = "E&xit"
        '
        'AxGrid1
        '
        Me.AxGrid1.Enabled = True
        Me.AxGrid1.Name = "AxGrid1"
        Me.AxGrid1.OcxState = CType(resources.GetObject("AxGrid1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxGrid1.Size = New System.Drawing.Size(304, 207)
        Me.AxGrid1.TabIndex = 0
        '
        'frmDemo5
        '
        Me.AutoScale = False
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(632, 433)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.AxGrid1})
        Me.Menu = Me.MainMenu1
        Me.Name = "frmDemo5"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Demo5"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.AxGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
