Option Strict Off
Option Explicit On
Partial Public Class frmShowClue
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
	Friend WithEvents mnuEnhancedView As System.Windows.Forms.MenuItem
	Friend WithEvents mnuCondensedView As System.Windows.Forms.MenuItem
    Friend WithEvents lvwClueAllDetails As ExtListView.ExtListView
	Friend WithEvents mnuSaveToCSVFile As System.Windows.Forms.MenuItem
	Friend WithEvents mnuCLose As System.Windows.Forms.MenuItem
	Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
	Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lvwClueAllDetails = New ExtListView.ExtListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.mnuEnhancedView = New System.Windows.Forms.MenuItem
        Me.mnuCondensedView = New System.Windows.Forms.MenuItem
        Me.mnuSaveToCSVFile = New System.Windows.Forms.MenuItem
        Me.mnuCLose = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lvwClueAllDetails
        '
        Me.lvwClueAllDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwClueAllDetails.ContextMenu = Me.ContextMenu1
        Me.lvwClueAllDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwClueAllDetails.FullRowSelect = True
        Me.lvwClueAllDetails.GridLines = True
        Me.lvwClueAllDetails.Location = New System.Drawing.Point(0, 0)
        Me.lvwClueAllDetails.Name = "lvwClueAllDetails"
        Me.lvwClueAllDetails.Size = New System.Drawing.Size(792, 398)
        Me.lvwClueAllDetails.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.lvwClueAllDetails, "Right click for options")
        Me.lvwClueAllDetails.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "     Item     "
        Me.ColumnHeader2.Width = 200
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Details"
        Me.ColumnHeader3.Width = 600
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEnhancedView, Me.mnuCondensedView, Me.mnuSaveToCSVFile, Me.mnuCLose})
        '
        'mnuEnhancedView
        '
        Me.mnuEnhancedView.Index = 0
        Me.mnuEnhancedView.Text = "Enhanced View"
        Me.mnuEnhancedView.Visible = False
        '
        'mnuCondensedView
        '
        Me.mnuCondensedView.Index = 1
        Me.mnuCondensedView.Text = "Condensed View"
        Me.mnuCondensedView.Visible = False
        '
        'mnuSaveToCSVFile
        '
        Me.mnuSaveToCSVFile.Index = 2
        Me.mnuSaveToCSVFile.Text = "Save To CSV File"
        '
        'mnuCLose
        '
        Me.mnuCLose.Index = 3
        Me.mnuCLose.Text = "Close"
        Me.mnuCLose.Visible = False
        '
        'frmShowClue
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(792, 398)
        Me.Controls.Add(Me.lvwClueAllDetails)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmShowClue"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " View All Clues Vertically"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
