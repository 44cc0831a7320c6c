Partial Class frmClueLog
    Inherits System.Windows.Forms.Form

    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintLog As System.Windows.Forms.MenuItem
    Friend WithEvents lvwClueLog As ExtListView.ExtListView
    Friend WithEvents mnuSaveLogAsTXTFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveLogAsCSVFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmClueLog))
        Me.lvwClueLog = New ExtListView.ExtListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.mnuPrintLog = New System.Windows.Forms.MenuItem
        Me.mnuSaveLogAsTXTFile = New System.Windows.Forms.MenuItem
        Me.mnuSaveLogAsCSVFile = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'lvwClueLog
        '
        Me.lvwClueLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvwClueLog.ContextMenu = Me.ContextMenu1
        Me.lvwClueLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwClueLog.FullRowSelect = True
        Me.lvwClueLog.GridLines = True
        Me.lvwClueLog.Location = New System.Drawing.Point(0, 0)
        Me.lvwClueLog.Name = "lvwClueLog"
        Me.lvwClueLog.Size = New System.Drawing.Size(792, 504)
        Me.lvwClueLog.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lvwClueLog, "See Context Menu for choices")
        Me.lvwClueLog.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Clue #"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Clue Found"
        Me.ColumnHeader2.Width = 164
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Team "
        Me.ColumnHeader3.Width = 122
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Date/Time"
        Me.ColumnHeader4.Width = 183
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Coordinates"
        Me.ColumnHeader5.Width = 164
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Resolved"
        Me.ColumnHeader6.Width = 177
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPrintLog, Me.mnuSaveLogAsTXTFile, Me.mnuSaveLogAsCSVFile, Me.MenuItem1, Me.mnuClose, Me.mnuHelp})
        '
        'mnuPrintLog
        '
        Me.mnuPrintLog.Index = 0
        Me.mnuPrintLog.Text = "Print Log"
        '
        'mnuSaveLogAsTXTFile
        '
        Me.mnuSaveLogAsTXTFile.Index = 1
        Me.mnuSaveLogAsTXTFile.Text = "Save Log As TXT File"
        '
        'mnuSaveLogAsCSVFile
        '
        Me.mnuSaveLogAsCSVFile.Index = 2
        Me.mnuSaveLogAsCSVFile.Text = "Save Log As CSV File"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        '
        'mnuClose
        '
        Me.mnuClose.Index = 4
        Me.mnuClose.Text = "Close"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 5
        Me.mnuHelp.Text = "Help"
        '
        'frmClueLog
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(792, 504)
        Me.Controls.Add(Me.lvwClueLog)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmClueLog"
        Me.Text = " Clue Log"
        Me.ResumeLayout(False)

    End Sub

End Class
