Option Strict Off
Option Explicit On
Partial Class frmShowClueHorizontally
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

    'Do not modify the following code using the code editor.
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuSaveLogAsCSVFile As System.Windows.Forms.MenuItem
    Friend WithEvents lvwShowClue As ExtListView.ExtListView
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lvwShowClue = New ExtListView.ExtListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.mnuSaveLogAsCSVFile = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'lvwShowClue
        '
        Me.lvwShowClue.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lvwShowClue.ContextMenu = Me.ContextMenu1
        Me.lvwShowClue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwShowClue.FullRowSelect = True
        Me.lvwShowClue.GridLines = True
        Me.lvwShowClue.Location = New System.Drawing.Point(0, 0)
        Me.lvwShowClue.Name = "lvwShowClue"
        Me.lvwShowClue.Size = New System.Drawing.Size(792, 504)
        Me.lvwShowClue.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lvwShowClue, "See Context Menu for choices")
        Me.lvwShowClue.View = System.Windows.Forms.View.Details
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
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSaveLogAsCSVFile})
        '
        'mnuSaveLogAsCSVFile
        '
        Me.mnuSaveLogAsCSVFile.Index = 0
        Me.mnuSaveLogAsCSVFile.Text = "Save To CSV File"
        '
        'frmShowClueHorizontally
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(792, 504)
        Me.Controls.Add(Me.lvwShowClue)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmShowClueHorizontally"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " View All Clues Horizontally"
        Me.ResumeLayout(False)

    End Sub

End Class
