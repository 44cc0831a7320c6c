Partial Class frmNewClueCollection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents txtIncidentName As System.Windows.Forms.TextBox
    Friend WithEvents btnFolder As System.Windows.Forms.Button
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnHelpInitializeIncident As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents cboUseMyDocumentsFolder As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtIncidentName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnFolder = New System.Windows.Forms.Button
        Me.btnHelpInitializeIncident = New System.Windows.Forms.Button
        Me.btnAccept = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cboUseMyDocumentsFolder = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'txtIncidentName
        '
        Me.txtIncidentName.Location = New System.Drawing.Point(144, 21)
        Me.txtIncidentName.MaxLength = 50
        Me.txtIncidentName.Name = "txtIncidentName"
        Me.txtIncidentName.Size = New System.Drawing.Size(221, 21)
        Me.txtIncidentName.TabIndex = 0
        Me.txtIncidentName.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtIncidentName, "The incident name, used for cosmetic purposes.  Maximum length of 50 characters.")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Clue Collection Name:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFolder
        '
        Me.btnFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFolder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFolder.Location = New System.Drawing.Point(56, 52)
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.Size = New System.Drawing.Size(54, 23)
        Me.btnFolder.TabIndex = 1
        Me.btnFolder.Text = "&Folder:"
        Me.ToolTip1.SetToolTip(Me.btnFolder, "This allows you to browse to a folder")
        '
        'btnHelpInitializeIncident
        '
        Me.btnHelpInitializeIncident.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelpInitializeIncident.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelpInitializeIncident.Location = New System.Drawing.Point(283, 125)
        Me.btnHelpInitializeIncident.Name = "btnHelpInitializeIncident"
        Me.btnHelpInitializeIncident.TabIndex = 4
        Me.btnHelpInitializeIncident.Text = "&Help"
        '
        'btnAccept
        '
        Me.btnAccept.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAccept.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAccept.Location = New System.Drawing.Point(57, 125)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.TabIndex = 2
        Me.btnAccept.Text = "&Accept"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(170, 125)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "&Cancel"
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(120, 54)
        Me.txtFolder.MaxLength = 100
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(257, 21)
        Me.txtFolder.TabIndex = 12
        Me.txtFolder.TabStop = False
        Me.txtFolder.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtFolder, "The base folder to store the incident files.  These files are stored in a subfold" & _
                "er of this folder, with the same name as the filename.")
        '
        'cboUseMyDocumentsFolder
        '
        Me.cboUseMyDocumentsFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboUseMyDocumentsFolder.Location = New System.Drawing.Point(66, 84)
        Me.cboUseMyDocumentsFolder.Name = "cboUseMyDocumentsFolder"
        Me.cboUseMyDocumentsFolder.Size = New System.Drawing.Size(173, 24)
        Me.cboUseMyDocumentsFolder.TabIndex = 13
        Me.cboUseMyDocumentsFolder.Text = "&Use My Documents Folder"
        '
        'frmNewClueCollection
        '
        Me.AcceptButton = Me.btnAccept
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(414, 165)
        Me.Controls.Add(Me.cboUseMyDocumentsFolder)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.txtIncidentName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.btnHelpInitializeIncident)
        Me.Controls.Add(Me.btnFolder)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewClueCollection"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "  New Clue Collection"
        Me.ResumeLayout(False)

    End Sub

End Class
