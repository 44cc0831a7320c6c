Partial Class frmClueManager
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
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCreateClueCollection As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpenClueCollection As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRunSARTCards As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRenameClueCollection As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCloseClueCollection As System.Windows.Forms.MenuItem
    Friend WithEvents lvwClueNumber As ExtListView.ExtListView
    Friend WithEvents ContextMenuClueNumber As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuAddInformationalClue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCMHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuClues As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lvwClueDetails As ExtListView.ExtListView
    Friend WithEvents mnuRunWC3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNewPhyscialClue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewAllCluesHorizontally As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAddClueDetails As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeleteClue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewClues As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDuplicateClue As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveClueAsCSVFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGenerateClueLog As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpTopics As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCredits As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents mnuRunICSSAR As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveClueAsTXTFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintAllClues As System.Windows.Forms.MenuItem
    Friend WithEvents mnuViewImage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrintClue As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImage As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuExportClueCollection As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportImage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRenameClueNumber As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMilitaryTime As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCheckForUpdates As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSendEmailToClueManagerAuthor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRunCommManager As System.Windows.Forms.MenuItem
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmClueManager))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuCreateClueCollection = New System.Windows.Forms.MenuItem
        Me.mnuOpenClueCollection = New System.Windows.Forms.MenuItem
        Me.mnuCloseClueCollection = New System.Windows.Forms.MenuItem
        Me.mnuRenameClueCollection = New System.Windows.Forms.MenuItem
        Me.mnuExportClueCollection = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuClues = New System.Windows.Forms.MenuItem
        Me.mnuNewPhyscialClue = New System.Windows.Forms.MenuItem
        Me.mnuPrintAllClues = New System.Windows.Forms.MenuItem
        Me.mnuAddInformationalClue = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.mnuGenerateClueLog = New System.Windows.Forms.MenuItem
        Me.mnuViewAllCluesHorizontally = New System.Windows.Forms.MenuItem
        Me.mnuViewClues = New System.Windows.Forms.MenuItem
        Me.mnuImage = New System.Windows.Forms.MenuItem
        Me.mnuViewImage = New System.Windows.Forms.MenuItem
        Me.mnuImportImage = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuMilitaryTime = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpTopics = New System.Windows.Forms.MenuItem
        Me.mnuCheckForUpdates = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuSendEmailToClueManagerAuthor = New System.Windows.Forms.MenuItem
        Me.mnuRunICSSAR = New System.Windows.Forms.MenuItem
        Me.mnuRunSARTCards = New System.Windows.Forms.MenuItem
        Me.mnuRunWC3 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuCredits = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.lvwClueNumber = New ExtListView.ExtListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ContextMenuClueNumber = New System.Windows.Forms.ContextMenu
        Me.mnuAddClueDetails = New System.Windows.Forms.MenuItem
        Me.mnuPrintClue = New System.Windows.Forms.MenuItem
        Me.mnuDuplicateClue = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuSaveClueAsTXTFile = New System.Windows.Forms.MenuItem
        Me.mnuSaveClueAsCSVFile = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuDeleteClue = New System.Windows.Forms.MenuItem
        Me.mnuRenameClueNumber = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuCMHelp = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.lvwClueDetails = New ExtListView.ExtListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.mnuRunCommManager = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuClues, Me.mnuImage, Me.MenuItem3, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCreateClueCollection, Me.mnuOpenClueCollection, Me.mnuCloseClueCollection, Me.mnuRenameClueCollection, Me.mnuExportClueCollection, Me.MenuItem4, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuCreateClueCollection
        '
        Me.mnuCreateClueCollection.Index = 0
        Me.mnuCreateClueCollection.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.mnuCreateClueCollection.Text = "&Create Clue Collection"
        '
        'mnuOpenClueCollection
        '
        Me.mnuOpenClueCollection.Index = 1
        Me.mnuOpenClueCollection.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpenClueCollection.Text = "&Open Clue Collection"
        '
        'mnuCloseClueCollection
        '
        Me.mnuCloseClueCollection.Index = 2
        Me.mnuCloseClueCollection.Text = "C&lose Clue Collection"
        '
        'mnuRenameClueCollection
        '
        Me.mnuRenameClueCollection.Index = 3
        Me.mnuRenameClueCollection.Text = "&Rename Clue Collection"
        '
        'mnuExportClueCollection
        '
        Me.mnuExportClueCollection.Index = 4
        Me.mnuExportClueCollection.Text = "&Export Clue Collection"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 5
        Me.MenuItem4.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 6
        Me.mnuExit.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.mnuExit.Text = "E&xit"
        '
        'mnuClues
        '
        Me.mnuClues.Index = 1
        Me.mnuClues.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNewPhyscialClue, Me.mnuPrintAllClues, Me.mnuAddInformationalClue, Me.MenuItem12, Me.mnuGenerateClueLog, Me.mnuViewAllCluesHorizontally, Me.mnuViewClues})
        Me.mnuClues.Text = "&Clues"
        '
        'mnuNewPhyscialClue
        '
        Me.mnuNewPhyscialClue.Index = 0
        Me.mnuNewPhyscialClue.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.mnuNewPhyscialClue.Text = "&Add New Clue"
        '
        'mnuPrintAllClues
        '
        Me.mnuPrintAllClues.Index = 1
        Me.mnuPrintAllClues.Text = "Print All Clues"
        Me.mnuPrintAllClues.Visible = False
        '
        'mnuAddInformationalClue
        '
        Me.mnuAddInformationalClue.Index = 2
        Me.mnuAddInformationalClue.Text = "Add Informational Clue"
        Me.mnuAddInformationalClue.Visible = False
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 3
        Me.MenuItem12.Text = "-"
        '
        'mnuGenerateClueLog
        '
        Me.mnuGenerateClueLog.Index = 4
        Me.mnuGenerateClueLog.Shortcut = System.Windows.Forms.Shortcut.CtrlG
        Me.mnuGenerateClueLog.Text = "&Generate Clue Log"
        '
        'mnuViewAllCluesHorizontally
        '
        Me.mnuViewAllCluesHorizontally.Index = 5
        Me.mnuViewAllCluesHorizontally.Text = "View All Clues &Horizontally"
        '
        'mnuViewClues
        '
        Me.mnuViewClues.Index = 6
        Me.mnuViewClues.Text = "&View All Clues Vertically"
        '
        'mnuImage
        '
        Me.mnuImage.Index = 2
        Me.mnuImage.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewImage, Me.mnuImportImage})
        Me.mnuImage.Text = "&Image"
        '
        'mnuViewImage
        '
        Me.mnuViewImage.Index = 0
        Me.mnuViewImage.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.mnuViewImage.Text = "Open Image &Viewer"
        '
        'mnuImportImage
        '
        Me.mnuImportImage.Index = 1
        Me.mnuImportImage.Text = "&Import Image"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 3
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMilitaryTime})
        Me.MenuItem3.Text = "&Preferences"
        '
        'mnuMilitaryTime
        '
        Me.mnuMilitaryTime.Index = 0
        Me.mnuMilitaryTime.Text = "&Military Time"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 4
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpTopics, Me.mnuCheckForUpdates, Me.MenuItem7, Me.mnuSendEmailToClueManagerAuthor, Me.mnuRunICSSAR, Me.mnuRunCommManager, Me.mnuRunSARTCards, Me.mnuRunWC3, Me.MenuItem6, Me.mnuCredits, Me.mnuAbout})
        Me.mnuHelp.Text = "&Help"
        '
        'mnuHelpTopics
        '
        Me.mnuHelpTopics.Index = 0
        Me.mnuHelpTopics.Text = "&Help Topics"
        '
        'mnuCheckForUpdates
        '
        Me.mnuCheckForUpdates.Index = 1
        Me.mnuCheckForUpdates.Text = "Check For &Updates"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 2
        Me.MenuItem7.Text = "-"
        '
        'mnuSendEmailToClueManagerAuthor
        '
        Me.mnuSendEmailToClueManagerAuthor.Index = 3
        Me.mnuSendEmailToClueManagerAuthor.Text = "&Send Email To Clue Manager Author"
        '
        'mnuRunICSSAR
        '
        Me.mnuRunICSSAR.Index = 4
        Me.mnuRunICSSAR.Text = "Run &ICS-SAR"
        Me.mnuRunICSSAR.Visible = False
        '
        'mnuRunSARTCards
        '
        Me.mnuRunSARTCards.Index = 6
        Me.mnuRunSARTCards.Text = "Run SAR &T-Cards"
        Me.mnuRunSARTCards.Visible = False
        '
        'mnuRunWC3
        '
        Me.mnuRunWC3.Index = 7
        Me.mnuRunWC3.Text = "&Run Win C.A.S.I.E. III"
        Me.mnuRunWC3.Visible = False
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 8
        Me.MenuItem6.Text = "-"
        '
        'mnuCredits
        '
        Me.mnuCredits.Index = 9
        Me.mnuCredits.Text = "&Credits"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 10
        Me.mnuAbout.Text = "&About"
        '
        'lvwClueNumber
        '
        Me.lvwClueNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvwClueNumber.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvwClueNumber.ContextMenu = Me.ContextMenuClueNumber
        Me.lvwClueNumber.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwClueNumber.FullRowSelect = True
        Me.lvwClueNumber.GridLines = True
        Me.lvwClueNumber.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwClueNumber.Location = New System.Drawing.Point(0, 0)
        Me.lvwClueNumber.MultiSelect = False
        Me.lvwClueNumber.Name = "lvwClueNumber"
        Me.lvwClueNumber.Size = New System.Drawing.Size(96, 479)
        Me.lvwClueNumber.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwClueNumber.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lvwClueNumber, "See Context Menu for choices")
        Me.lvwClueNumber.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "  Clue #"
        Me.ColumnHeader1.Width = 85
        '
        'ContextMenuClueNumber
        '
        Me.ContextMenuClueNumber.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAddClueDetails, Me.mnuPrintClue, Me.mnuDuplicateClue, Me.MenuItem5, Me.mnuSaveClueAsTXTFile, Me.mnuSaveClueAsCSVFile, Me.MenuItem2, Me.mnuDeleteClue, Me.mnuRenameClueNumber, Me.MenuItem1, Me.mnuCMHelp})
        '
        'mnuAddClueDetails
        '
        Me.mnuAddClueDetails.Index = 0
        Me.mnuAddClueDetails.Text = "Edit Clue"
        '
        'mnuPrintClue
        '
        Me.mnuPrintClue.Index = 1
        Me.mnuPrintClue.Text = "Print Clue"
        '
        'mnuDuplicateClue
        '
        Me.mnuDuplicateClue.Index = 2
        Me.mnuDuplicateClue.Text = "Duplicate Clue"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'mnuSaveClueAsTXTFile
        '
        Me.mnuSaveClueAsTXTFile.Index = 4
        Me.mnuSaveClueAsTXTFile.Text = "Save Clue As TXT File"
        '
        'mnuSaveClueAsCSVFile
        '
        Me.mnuSaveClueAsCSVFile.Index = 5
        Me.mnuSaveClueAsCSVFile.Text = "Save Clue As CSV File"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 6
        Me.MenuItem2.Text = "-"
        '
        'mnuDeleteClue
        '
        Me.mnuDeleteClue.Index = 7
        Me.mnuDeleteClue.Text = "Delete Clue"
        '
        'mnuRenameClueNumber
        '
        Me.mnuRenameClueNumber.Index = 8
        Me.mnuRenameClueNumber.Text = "Renumber Clue"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 9
        Me.MenuItem1.Text = "-"
        '
        'mnuCMHelp
        '
        Me.mnuCMHelp.Index = 10
        Me.mnuCMHelp.Text = "Help"
        '
        'lvwClueDetails
        '
        Me.lvwClueDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwClueDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwClueDetails.FullRowSelect = True
        Me.lvwClueDetails.GridLines = True
        Me.lvwClueDetails.Location = New System.Drawing.Point(104, 0)
        Me.lvwClueDetails.Name = "lvwClueDetails"
        Me.lvwClueDetails.Size = New System.Drawing.Size(680, 479)
        Me.lvwClueDetails.TabIndex = 1
        Me.lvwClueDetails.View = System.Windows.Forms.View.Details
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
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(504, 352)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'mnuRunCommManager
        '
        Me.mnuRunCommManager.Index = 5
        Me.mnuRunCommManager.Text = "Run Comm Manager"
        Me.mnuRunCommManager.Visible = False
        '
        'frmClueManager
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(792, 483)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lvwClueDetails)
        Me.Controls.Add(Me.lvwClueNumber)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.Name = "frmClueManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Clue Manager "
        Me.ResumeLayout(False)

    End Sub

End Class
