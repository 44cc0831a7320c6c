Partial Class frmNewClue
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TimePickerStart = New System.Windows.Forms.DateTimePicker
        Me.DatePickerStart = New System.Windows.Forms.DateTimePicker
        Me.btnAccept = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtOptionalNotes = New System.Windows.Forms.TextBox
        Me.txtOperationaPeriod = New _miveVia.ExtendedTextbox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtXRef = New System.Windows.Forms.TextBox
        Me.TimePickerPrepared = New System.Windows.Forms.DateTimePicker
        Me.DatePickerPrepared = New System.Windows.Forms.DateTimePicker
        Me.txtImageName = New System.Windows.Forms.TextBox
        Me.btnImageLocation = New System.Windows.Forms.Button
        Me.txtActionTaken = New System.Windows.Forms.TextBox
        Me.cboInstructionsToTeam = New System.Windows.Forms.ComboBox
        Me.cboAuthenticityOfClue = New System.Windows.Forms.ComboBox
        Me.cboClueResolved = New System.Windows.Forms.ComboBox
        Me.cboImageName = New System.Windows.Forms.ComboBox
        Me.cboPhoto = New System.Windows.Forms.ComboBox
        Me.txtOther = New System.Windows.Forms.TextBox
        Me.btnPhoto = New System.Windows.Forms.Button
        Me.cboClueFound = New System.Windows.Forms.ComboBox
        Me.cboTeamThatLocatedClue = New System.Windows.Forms.ComboBox
        Me.cboPersonThatLocatedClue = New System.Windows.Forms.ComboBox
        Me.cboCoordinatesOfFind = New System.Windows.Forms.ComboBox
        Me.cboPhotographer = New System.Windows.Forms.ComboBox
        Me.cboPreparedBy = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TimePickerStart
        '
        Me.TimePickerStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TimePickerStart.Location = New System.Drawing.Point(271, 24)
        Me.TimePickerStart.Name = "TimePickerStart"
        Me.TimePickerStart.ShowUpDown = True
        Me.TimePickerStart.Size = New System.Drawing.Size(86, 21)
        Me.TimePickerStart.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TimePickerStart, "The time in military or non-military time")
        '
        'DatePickerStart
        '
        Me.DatePickerStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DatePickerStart.Location = New System.Drawing.Point(167, 24)
        Me.DatePickerStart.Name = "DatePickerStart"
        Me.DatePickerStart.Size = New System.Drawing.Size(102, 21)
        Me.DatePickerStart.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.DatePickerStart, "The date in month/day/year format")
        '
        'btnAccept
        '
        Me.btnAccept.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAccept.Location = New System.Drawing.Point(210, 448)
        Me.btnAccept.Name = "btnAccept"
        Me.btnAccept.TabIndex = 5
        Me.btnAccept.Text = "&Accept"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(346, 448)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "&Cancel"
        '
        'txtOptionalNotes
        '
        Me.txtOptionalNotes.Location = New System.Drawing.Point(167, 136)
        Me.txtOptionalNotes.Multiline = True
        Me.txtOptionalNotes.Name = "txtOptionalNotes"
        Me.txtOptionalNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOptionalNotes.Size = New System.Drawing.Size(568, 48)
        Me.txtOptionalNotes.TabIndex = 8
        Me.txtOptionalNotes.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOptionalNotes, "Optional notes on the find. For example, the age of the clue,  the fact that it w" & _
                "as found wedged into the fork of a tree about four feet off the ground")
        '
        'txtOperationaPeriod
        '
        Me.txtOperationaPeriod._DecimalPoint = False
        Me.txtOperationaPeriod._HighlightText = False
        Me.txtOperationaPeriod._KeyStrokes = _miveVia.ExtendedTextbox.KeystrokeOption.All
        Me.txtOperationaPeriod._MinusSign = False
        Me.txtOperationaPeriod._ThousandsSeparator = False
        Me.txtOperationaPeriod._TrimSpaces = True
        Me.txtOperationaPeriod.Location = New System.Drawing.Point(504, 24)
        Me.txtOperationaPeriod.Name = "txtOperationaPeriod"
        Me.txtOperationaPeriod.Size = New System.Drawing.Size(47, 21)
        Me.txtOperationaPeriod.TabIndex = 2
        Me.txtOperationaPeriod.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOperationaPeriod, "The operational period when the clue was found")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(576, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 23)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "XRef"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Label11, "Cross reference to paperwork")
        '
        'txtXRef
        '
        Me.txtXRef.Location = New System.Drawing.Point(618, 24)
        Me.txtXRef.Name = "txtXRef"
        Me.txtXRef.Size = New System.Drawing.Size(117, 21)
        Me.txtXRef.TabIndex = 3
        Me.txtXRef.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtXRef, "Cross reference to paperwork")
        '
        'TimePickerPrepared
        '
        Me.TimePickerPrepared.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TimePickerPrepared.Location = New System.Drawing.Point(608, 392)
        Me.TimePickerPrepared.Name = "TimePickerPrepared"
        Me.TimePickerPrepared.ShowUpDown = True
        Me.TimePickerPrepared.Size = New System.Drawing.Size(86, 21)
        Me.TimePickerPrepared.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.TimePickerPrepared, "The time in military time")
        '
        'DatePickerPrepared
        '
        Me.DatePickerPrepared.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DatePickerPrepared.Location = New System.Drawing.Point(504, 392)
        Me.DatePickerPrepared.Name = "DatePickerPrepared"
        Me.DatePickerPrepared.Size = New System.Drawing.Size(102, 21)
        Me.DatePickerPrepared.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.DatePickerPrepared, "The date in month/day/year format")
        '
        'txtImageName
        '
        Me.txtImageName.Location = New System.Drawing.Point(544, 192)
        Me.txtImageName.Name = "txtImageName"
        Me.txtImageName.Size = New System.Drawing.Size(192, 21)
        Me.txtImageName.TabIndex = 13
        Me.txtImageName.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtImageName, "The location of the clue's image")
        '
        'btnImageLocation
        '
        Me.btnImageLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnImageLocation.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImageLocation.Location = New System.Drawing.Point(440, 192)
        Me.btnImageLocation.Name = "btnImageLocation"
        Me.btnImageLocation.Size = New System.Drawing.Size(104, 23)
        Me.btnImageLocation.TabIndex = 12
        Me.btnImageLocation.Text = "&Image Filename"
        Me.ToolTip1.SetToolTip(Me.btnImageLocation, "This puts the name of imported image into the adjacent textbox")
        '
        'txtActionTaken
        '
        Me.txtActionTaken.Location = New System.Drawing.Point(163, 48)
        Me.txtActionTaken.Multiline = True
        Me.txtActionTaken.Name = "txtActionTaken"
        Me.txtActionTaken.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtActionTaken.Size = New System.Drawing.Size(568, 48)
        Me.txtActionTaken.TabIndex = 2
        Me.txtActionTaken.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtActionTaken, "The action taken")
        '
        'cboInstructionsToTeam
        '
        Me.cboInstructionsToTeam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInstructionsToTeam.Items.AddRange(New Object() {"Protect and Wait", "Protect, Mark, and Leave", "Collect", "Disregard", "Other"})
        Me.cboInstructionsToTeam.Location = New System.Drawing.Point(163, 16)
        Me.cboInstructionsToTeam.Name = "cboInstructionsToTeam"
        Me.cboInstructionsToTeam.Size = New System.Drawing.Size(208, 23)
        Me.cboInstructionsToTeam.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cboInstructionsToTeam, "The team instructions.")
        '
        'cboAuthenticityOfClue
        '
        Me.cboAuthenticityOfClue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAuthenticityOfClue.Items.AddRange(New Object() {"Unknown", "Almost surely authentic ", "Probably authentic ", "Even chance authentic/not authentic ", "Probably not authentic ", "Almost surely not authentic"})
        Me.cboAuthenticityOfClue.Location = New System.Drawing.Point(523, 104)
        Me.cboAuthenticityOfClue.Name = "cboAuthenticityOfClue"
        Me.cboAuthenticityOfClue.Size = New System.Drawing.Size(208, 23)
        Me.cboAuthenticityOfClue.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cboAuthenticityOfClue, "The estimated authenticity of the clue")
        '
        'cboClueResolved
        '
        Me.cboClueResolved.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClueResolved.Items.AddRange(New Object() {"No", "Yes", "Pending"})
        Me.cboClueResolved.Location = New System.Drawing.Point(163, 104)
        Me.cboClueResolved.Name = "cboClueResolved"
        Me.cboClueResolved.Size = New System.Drawing.Size(104, 23)
        Me.cboClueResolved.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.cboClueResolved, "The resolution")
        '
        'cboImageName
        '
        Me.cboImageName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImageName.Location = New System.Drawing.Point(608, 432)
        Me.cboImageName.Name = "cboImageName"
        Me.cboImageName.Size = New System.Drawing.Size(192, 23)
        Me.cboImageName.Sorted = True
        Me.cboImageName.TabIndex = 20
        Me.cboImageName.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cboImageName, "The location of the clue's image")
        Me.cboImageName.Visible = False
        '
        'cboPhoto
        '
        Me.cboPhoto.Items.AddRange(New Object() {"No", "Yes", "Pending"})
        Me.cboPhoto.Location = New System.Drawing.Point(48, 192)
        Me.cboPhoto.Name = "cboPhoto"
        Me.cboPhoto.Size = New System.Drawing.Size(80, 23)
        Me.cboPhoto.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.cboPhoto, "Is there a photo of the clue?")
        '
        'txtOther
        '
        Me.txtOther.Location = New System.Drawing.Point(379, 16)
        Me.txtOther.Name = "txtOther"
        Me.txtOther.Size = New System.Drawing.Size(352, 21)
        Me.txtOther.TabIndex = 1
        Me.txtOther.Text = ""
        Me.ToolTip1.SetToolTip(Me.txtOther, "To be completed if ""Other"" is selected under the Instructions To Team")
        '
        'btnPhoto
        '
        Me.btnPhoto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPhoto.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPhoto.Location = New System.Drawing.Point(8, 192)
        Me.btnPhoto.Name = "btnPhoto"
        Me.btnPhoto.Size = New System.Drawing.Size(40, 23)
        Me.btnPhoto.TabIndex = 9
        Me.btnPhoto.Text = "&Photo"
        Me.ToolTip1.SetToolTip(Me.btnPhoto, "This allows you to import an image.")
        '
        'cboClueFound
        '
        Me.cboClueFound.Location = New System.Drawing.Point(168, 104)
        Me.cboClueFound.MaxDropDownItems = 10
        Me.cboClueFound.MaxLength = 25
        Me.cboClueFound.Name = "cboClueFound"
        Me.cboClueFound.Size = New System.Drawing.Size(192, 23)
        Me.cboClueFound.Sorted = True
        Me.cboClueFound.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.cboClueFound, "A brief description of the clue.  Limited to 25 characters.")
        '
        'cboTeamThatLocatedClue
        '
        Me.cboTeamThatLocatedClue.Location = New System.Drawing.Point(168, 72)
        Me.cboTeamThatLocatedClue.MaxDropDownItems = 15
        Me.cboTeamThatLocatedClue.MaxLength = 25
        Me.cboTeamThatLocatedClue.Name = "cboTeamThatLocatedClue"
        Me.cboTeamThatLocatedClue.Size = New System.Drawing.Size(192, 23)
        Me.cboTeamThatLocatedClue.Sorted = True
        Me.cboTeamThatLocatedClue.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cboTeamThatLocatedClue, "The team that located the clue.  Limited to 25 characters.")
        '
        'cboPersonThatLocatedClue
        '
        Me.cboPersonThatLocatedClue.Location = New System.Drawing.Point(543, 72)
        Me.cboPersonThatLocatedClue.MaxDropDownItems = 15
        Me.cboPersonThatLocatedClue.MaxLength = 25
        Me.cboPersonThatLocatedClue.Name = "cboPersonThatLocatedClue"
        Me.cboPersonThatLocatedClue.Size = New System.Drawing.Size(192, 23)
        Me.cboPersonThatLocatedClue.Sorted = True
        Me.cboPersonThatLocatedClue.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.cboPersonThatLocatedClue, "The person who located the clue.  Limited to 25 characters.")
        '
        'cboCoordinatesOfFind
        '
        Me.cboCoordinatesOfFind.Location = New System.Drawing.Point(543, 104)
        Me.cboCoordinatesOfFind.MaxDropDownItems = 15
        Me.cboCoordinatesOfFind.MaxLength = 25
        Me.cboCoordinatesOfFind.Name = "cboCoordinatesOfFind"
        Me.cboCoordinatesOfFind.Size = New System.Drawing.Size(192, 23)
        Me.cboCoordinatesOfFind.Sorted = True
        Me.cboCoordinatesOfFind.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cboCoordinatesOfFind, "The location where the clue was found.   Limited to 25 characters.")
        '
        'cboPhotographer
        '
        Me.cboPhotographer.Location = New System.Drawing.Point(232, 192)
        Me.cboPhotographer.MaxLength = 100
        Me.cboPhotographer.Name = "cboPhotographer"
        Me.cboPhotographer.Size = New System.Drawing.Size(192, 23)
        Me.cboPhotographer.Sorted = True
        Me.cboPhotographer.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.cboPhotographer, "The person who photographed the clue")
        '
        'cboPreparedBy
        '
        Me.cboPreparedBy.Location = New System.Drawing.Point(163, 392)
        Me.cboPreparedBy.MaxLength = 100
        Me.cboPreparedBy.Name = "cboPreparedBy"
        Me.cboPreparedBy.Size = New System.Drawing.Size(192, 23)
        Me.cboPreparedBy.Sorted = True
        Me.cboPreparedBy.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cboPreparedBy, "The person who prepared this document")
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(159, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Month/day/year"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(55, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Clue Found"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnHelp
        '
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(482, 448)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "&Help"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(47, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 23)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Date/Time Located"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(15, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(144, 23)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Team That Located Clue"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(383, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(149, 23)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Person That Located Clue"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(368, 104)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(160, 23)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Clue Location/Coordinates"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(31, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 23)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Instructions To Team"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(384, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 23)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Authenticity Of Clue"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(15, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(144, 48)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Detailed Clue Description or Notes"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(384, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 23)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Operational Period"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(59, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Action Taken"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(31, 104)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(128, 23)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Clue Resolved"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnPhoto)
        Me.GroupBox1.Controls.Add(Me.btnImageLocation)
        Me.GroupBox1.Controls.Add(Me.txtImageName)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.cboPhoto)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtXRef)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtOptionalNotes)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtOperationaPeriod)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TimePickerStart)
        Me.GroupBox1.Controls.Add(Me.DatePickerStart)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.cboClueFound)
        Me.GroupBox1.Controls.Add(Me.cboTeamThatLocatedClue)
        Me.GroupBox1.Controls.Add(Me.cboPersonThatLocatedClue)
        Me.GroupBox1.Controls.Add(Me.cboCoordinatesOfFind)
        Me.GroupBox1.Controls.Add(Me.cboPhotographer)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(750, 224)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Details "
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(144, 192)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 23)
        Me.Label18.TabIndex = 25
        Me.Label18.Text = "Photographer"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtOther)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.cboClueResolved)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.txtActionTaken)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.cboInstructionsToTeam)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cboAuthenticityOfClue)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(8, 232)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(750, 136)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Actions "
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(40, 392)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(120, 23)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "Prepared By"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(496, 416)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Month/day/year"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(376, 392)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(120, 23)
        Me.Label16.TabIndex = 34
        Me.Label16.Text = "Date/Time Prepared"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmNewClue
        '
        Me.AcceptButton = Me.btnAccept
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(766, 476)
        Me.ControlBox = False
        Me.Controls.Add(Me.cboPreparedBy)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TimePickerPrepared)
        Me.Controls.Add(Me.DatePickerPrepared)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAccept)
        Me.Controls.Add(Me.cboImageName)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewClue"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Edit Clue"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAccept As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TimePickerStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents DatePickerStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtOther As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboInstructionsToTeam As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboClueResolved As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboImageName As System.Windows.Forms.ComboBox
    Friend WithEvents txtActionTaken As System.Windows.Forms.TextBox
    Friend WithEvents cboAuthenticityOfClue As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtXRef As System.Windows.Forms.TextBox
    Friend WithEvents txtOperationaPeriod As _miveVia.ExtendedTextbox
    Friend WithEvents txtOptionalNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label

    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TimePickerPrepared As System.Windows.Forms.DateTimePicker
    Friend WithEvents DatePickerPrepared As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboPhoto As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnImageLocation As System.Windows.Forms.Button
    Friend WithEvents btnPhoto As System.Windows.Forms.Button
    Friend WithEvents cboClueFound As System.Windows.Forms.ComboBox
    Friend WithEvents cboTeamThatLocatedClue As System.Windows.Forms.ComboBox
    Friend WithEvents cboPersonThatLocatedClue As System.Windows.Forms.ComboBox
    Friend WithEvents cboCoordinatesOfFind As System.Windows.Forms.ComboBox
    Friend WithEvents cboPhotographer As System.Windows.Forms.ComboBox
    Friend WithEvents cboPreparedBy As System.Windows.Forms.ComboBox
    Friend WithEvents txtImageName As System.Windows.Forms.TextBox
End Class
