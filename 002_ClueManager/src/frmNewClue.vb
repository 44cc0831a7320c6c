''' <summary>
''' Lets the user enter or edit the details of one clue, named by the clue number passed to the
''' constructor, and saves them to that clue's own file. On load it fills the free-text combo boxes
''' with the distinct values already recorded across all clues. It then finds the clue's slot in the
''' shared myClueDetails array with GetWhichtimeline and either copies the stored fields into the
''' controls or sets defaults for a new clue. Accept checks the required fields, writes every
''' control back into the same slot, turns the slot into text with ConstructStringForFile, writes it
''' to a file in FolderSaveName named by the clue number, and asks the manager and log forms to
''' refresh. The shared functions let other code find a clue and build its file text without opening
''' the form, and a FileDialogExtender is given every window message the form receives.
''' </summary>
Public Class frmNewClue
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Clue number given to the string constructor; it is both the key GetWhichtimeline matches
    ''' case-insensitively and the base name of the file the clue is saved to.
    ''' </summary>
    Private mClueFilename As String
    ''' <summary>
    ''' Set to True in Load when the clue already has stored details, so the form is editing rather
    ''' than creating.
    ''' </summary>
    Private mblnEditing As Boolean = False
    ''' <summary>
    ''' Sees each window message after the base form has processed it (see WndProc), and is switched
    ''' to thumbnail view on load and before the image import dialog.
    ''' </summary>
    Private _extender As New FileDialogExtender()

    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
    ''' <summary>
    ''' Stores the clue number and appends it to the caption, so clue number 12 adds " (Clue Number
    ''' 12)" to the existing title.
    ''' </summary>
    Public Sub New(ByVal Timeline As String)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mClueFilename = Timeline
        Me.Text = Me.Text & " (Clue Number " & mClueFilename & ")"
    End Sub

    Private Sub frmNewClue_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _extender.Enabled = True
        _extender.DialogViewType = FileDialogExtender.DialogViewTypes.Thumbnails

        ' Accept saves the pickers' Text and Load reads it back, so these formats shape the date
        ' and time strings that end up in the clue file.
        DatePickerStart.CustomFormat = "MM/dd/yyyy"
        DatePickerPrepared.CustomFormat = "MM/dd/yyyy"
        ' MilitaryTime picks 24-hour display such as 14:30 or 12-hour display with AM/PM such as
        ' 02:30 PM for both time pickers; either form is later turned back into a value by
        ' DateTime.Parse.
        If MilitaryTime Then
            TimePickerStart.CustomFormat = "HH:mm"
            TimePickerPrepared.CustomFormat = "HH:mm"
        Else
            TimePickerStart.CustomFormat = "hh:mm tt"
            TimePickerPrepared.CustomFormat = "hh:mm tt"
        End If

        cboClueFound.MaxDropDownItems = 23

        ' The Fill calls only add suggestion items, so the Text assignments below still show a
        ' saved value whether or not it appears in the list.
        FillCluesFoundComboBox()
        FillTeamThatLocatedClueComboBox()
        FillPersonThatLocatedClueComboBox()
        FillCoordinatesOfFindComboBox()
        FillPhotographerComboBox()
        FillPreparedByComboBox()

        ' Load reads from this slot and Accept writes back to the same index, found by the clue
        ' number.
        Dim i As Integer = GetWhichtimeline(mClueFilename)
        ' Accept sets DetailsExist when a clue is saved, so a clue saved before reopens with its
        ' fields filled in, while a fresh slot gets the defaults below.
        If myClueDetails(i).DetailsExist Then
            mblnEditing = True
            With myClueDetails(i)
                DatePickerStart.Text = .DateLocated
                ' The stored time is the picker Text written by Accept, for example 14:30 or 02:30
                ' PM, and DateTime.Parse turns it back into a value for the picker.
                TimePickerStart.Value = DateTime.Parse(.TimeLocated)
                txtOperationaPeriod.Text = .OperationaPeriod
                txtXRef.Text = .XRef
                cboTeamThatLocatedClue.Text = .TeamThatLocatedClue
                cboPersonThatLocatedClue.Text = .PersonThatLocatedClue
                cboClueFound.Text = .ClueFound
                cboCoordinatesOfFind.Text = .CoordinatesOfFind
                txtOptionalNotes.Text = .OptionalNotes
                ' Fixed-choice boxes are restored by exact text match; a stored value missing from
                ' the list makes FindStringExact return -1, which leaves no item selected.
                SetComboBox(.Photo, cboPhoto)
                cboPhotographer.Text = .Photographer
                txtImageName.Text = .ImageLocation
                SetComboBox(.InstructionsToTeam, cboInstructionsToTeam)
                txtOther.Text = .Other
                SetComboBox(.AuthenticityOfClue, cboAuthenticityOfClue)
                txtActionTaken.Text = .ActionTaken
                SetComboBox(.ClueResolved, cboClueResolved)
                cboPreparedBy.Text = .PreparedBy
                DatePickerPrepared.Text = .DatePrepared
                TimePickerPrepared.Value = DateTime.Parse(.TimePrepared)
            End With
        Else
            ' Moving from no selection to the first item raises SelectedIndexChanged, so the photo
            ' and Other handlers enable or disable their fields to match these defaults.
            cboInstructionsToTeam.SelectedIndex = 0
            cboAuthenticityOfClue.SelectedIndex = 0
            cboClueResolved.SelectedIndex = 0
            cboPhoto.SelectedIndex = 0
            ' An OperationalPeriod of zero means Accept has no remembered whole-number period, so
            ' the box is left empty.
            If OperationalPeriod <> 0 Then txtOperationaPeriod.Text = OperationalPeriod.ToString
            cboPersonThatLocatedClue.Text = "Unknown"
            cboCoordinatesOfFind.Text = "To Be Determined"
        End If
        ' The Help button opens editclue.htm in the help file, so it is disabled when HelpExists
        ' is false.
        btnHelp.Enabled = HelpExists
    End Sub
    ''' <summary>
    ''' Unlike the other Fill methods, this list joins the fixed CluesFound entries with the
    ''' description of each existing clue, fixed entries first. For example, 3 fixed entries and 5
    ''' clues give an 8-element array. The array goes to CreateList.RemoveUniqueAgencyDuplicates,
    ''' whose NumberInList and UniqueMembers hold the reduced list. With no clues at all, the method
    ''' returns before even the fixed entries are added.
    ''' </summary>
    Private Sub FillCluesFoundComboBox()
        Dim bUnique As Boolean = True
        Dim j As Integer

        If NumberOfClues = 0 Then Exit Sub
        ' An upper bound of NumberOfClues - 1 + CluesFound.Length gives exactly NumberOfClues +
        ' CluesFound.Length elements.
        Dim strTemp(NumberOfClues - 1 + CluesFound.Length) As String

        For j = 0 To CluesFound.Length - 1
            strTemp(j) = CluesFound(j)
        Next
        For j = 0 To NumberOfClues - 1
            strTemp(j + CluesFound.Length) = myClueDetails(j).ClueFound
        Next

        If strTemp.Length = 0 Then Exit Sub

        CreateList.RemoveUniqueAgencyDuplicates(strTemp)
        NumberInList = CreateList.NumberInList
        ' When CreateList reports -1 the method stops without adding any items.
        If NumberInList = -1 Then Exit Sub
        ReDim UniqueMembers(NumberInList - 1)
        UniqueMembers = CreateList.UniqueMembers

        For j = 0 To UniqueMembers.Length - 1
            ' Empty or whitespace-only values are skipped, so blank fields from earlier clues are
            ' not offered as choices.
            If UniqueMembers(j).Trim.Length > 0 Then cboClueFound.Items.Add(UniqueMembers(j)) : bUnique = False
        Next
        If bUnique Then Exit Sub
    End Sub
    ''' <summary>
    ''' Same steps as FillCluesFoundComboBox, but the source is just the TeamThatLocatedClue of each
    ''' existing clue. NumberInList and UniqueMembers are form fields that all six Fill methods
    ''' share and overwrite in turn.
    ''' </summary>
    Private Sub FillTeamThatLocatedClueComboBox()
        Dim bUnique As Boolean = True
        Dim j As Integer

        If NumberOfClues = 0 Then Exit Sub
        Dim strTemp(NumberOfClues - 1) As String

        For j = 0 To NumberOfClues - 1
            strTemp(j) = myClueDetails(j).TeamThatLocatedClue
        Next

        If strTemp.Length = 0 Then Exit Sub

        CreateList.RemoveUniqueAgencyDuplicates(strTemp)
        NumberInList = CreateList.NumberInList
        If NumberInList = -1 Then Exit Sub
        ReDim UniqueMembers(NumberInList - 1)
        UniqueMembers = CreateList.UniqueMembers

        For j = 0 To UniqueMembers.Length - 1
            If UniqueMembers(j).Trim.Length > 0 Then cboTeamThatLocatedClue.Items.Add(UniqueMembers(j)) : bUnique = False
        Next
        If bUnique Then Exit Sub
    End Sub
    ''' <summary>
    ''' Same steps as FillTeamThatLocatedClueComboBox, taking PersonThatLocatedClue from each
    ''' existing clue.
    ''' </summary>
    Private Sub FillPersonThatLocatedClueComboBox()
        Dim bUnique As Boolean = True
        Dim j As Integer

        If NumberOfClues = 0 Then Exit Sub
        Dim strTemp(NumberOfClues - 1) As String

        For j = 0 To NumberOfClues - 1
            strTemp(j) = myClueDetails(j).PersonThatLocatedClue
        Next

        If strTemp.Length = 0 Then Exit Sub

        CreateList.RemoveUniqueAgencyDuplicates(strTemp)
        NumberInList = CreateList.NumberInList
        If NumberInList = -1 Then Exit Sub
        ReDim UniqueMembers(NumberInList - 1)
        UniqueMembers = CreateList.UniqueMembers

        For j = 0 To UniqueMembers.Length - 1
            If UniqueMembers(j).Trim.Length > 0 Then cboPersonThatLocatedClue.Items.Add(UniqueMembers(j)) : bUnique = False
        Next
        If bUnique Then Exit Sub
    End Sub
    ''' <summary>
    ''' Same steps as FillTeamThatLocatedClueComboBox, taking CoordinatesOfFind from each existing
    ''' clue.
    ''' </summary>
    Private Sub FillCoordinatesOfFindComboBox()
        Dim bUnique As Boolean = True
        Dim j As Integer

        If NumberOfClues = 0 Then Exit Sub
        Dim strTemp(NumberOfClues - 1) As String

        For j = 0 To NumberOfClues - 1
            strTemp(j) = myClueDetails(j).CoordinatesOfFind
        Next

        If strTemp.Length = 0 Then Exit Sub

        CreateList.RemoveUniqueAgencyDuplicates(strTemp)
        NumberInList = CreateList.NumberInList
        If NumberInList = -1 Then Exit Sub
        ReDim UniqueMembers(NumberInList - 1)
        UniqueMembers = CreateList.UniqueMembers

        For j = 0 To UniqueMembers.Length - 1
            If UniqueMembers(j).Trim.Length > 0 Then cboCoordinatesOfFind.Items.Add(UniqueMembers(j)) : bUnique = False
        Next
        If bUnique Then Exit Sub
    End Sub
    ''' <summary>
    ''' Same steps as FillTeamThatLocatedClueComboBox, taking Photographer from each existing clue.
    ''' </summary>
    Private Sub FillPhotographerComboBox()
        Dim bUnique As Boolean = True
        Dim j As Integer

        If NumberOfClues = 0 Then Exit Sub
        Dim strTemp(NumberOfClues - 1) As String

        For j = 0 To NumberOfClues - 1
            strTemp(j) = myClueDetails(j).Photographer
        Next

        If strTemp.Length = 0 Then Exit Sub

        CreateList.RemoveUniqueAgencyDuplicates(strTemp)
        NumberInList = CreateList.NumberInList
        If NumberInList = -1 Then Exit Sub
        ReDim UniqueMembers(NumberInList - 1)
        UniqueMembers = CreateList.UniqueMembers

        For j = 0 To UniqueMembers.Length - 1
            If UniqueMembers(j).Trim.Length > 0 Then cboPhotographer.Items.Add(UniqueMembers(j)) : bUnique = False
        Next
        If bUnique Then Exit Sub
    End Sub
    ''' <summary>
    ''' Same steps as FillTeamThatLocatedClueComboBox, taking PreparedBy from each existing clue.
    ''' </summary>
    Private Sub FillPreparedByComboBox()
        Dim bUnique As Boolean = True
        Dim j As Integer

        If NumberOfClues = 0 Then Exit Sub
        Dim strTemp(NumberOfClues - 1) As String

        For j = 0 To NumberOfClues - 1
            strTemp(j) = myClueDetails(j).PreparedBy
        Next

        If strTemp.Length = 0 Then Exit Sub

        CreateList.RemoveUniqueAgencyDuplicates(strTemp)
        NumberInList = CreateList.NumberInList
        If NumberInList = -1 Then Exit Sub
        ReDim UniqueMembers(NumberInList - 1)
        UniqueMembers = CreateList.UniqueMembers

        For j = 0 To UniqueMembers.Length - 1
            If UniqueMembers(j).Trim.Length > 0 Then cboPreparedBy.Items.Add(UniqueMembers(j)) : bUnique = False
        Next
        If bUnique Then Exit Sub
    End Sub
    ''' <summary>
    ''' Selects the item whose text matches strTemp exactly, ignoring case as FindStringExact does;
    ''' with no match the index becomes -1 and nothing is selected.
    ''' </summary>
    Private Sub SetComboBox(ByVal strTemp As String, ByVal cbo As ComboBox)
        cbo.SelectedIndex = cbo.FindStringExact(strTemp)
    End Sub

    ''' <summary>
    ''' Results of the latest CreateList call, copied out and overwritten by each Fill method.
    ''' </summary>
    Private NumberInList As Integer, UniqueMembers() As String

    ''' <summary>
    ''' The base form processes each message first, and only then is the same message handed to the
    ''' extender.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        _extender.WndProc(m)
    End Sub
    ''' <summary>
    ''' The checks run in order and stop at the first empty required field, putting focus on it.
    ''' Each required combo text is trimmed in place first, so a value of spaces counts as empty.
    ''' Nothing is stored until every check has passed.
    ''' </summary>
    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        cboTeamThatLocatedClue.Text = cboTeamThatLocatedClue.Text.Trim
        If cboTeamThatLocatedClue.Text.Length = 0 Then
            MsgBox("Please supply the name of the Team That Located Clue.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Title)
            cboTeamThatLocatedClue.Focus()
            Exit Sub
        End If
        cboPersonThatLocatedClue.Text = cboPersonThatLocatedClue.Text.Trim
        If cboPersonThatLocatedClue.Text.Length = 0 Then
            MsgBox("Please supply the name of then Person That Located Clue.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Title)
            cboPersonThatLocatedClue.Focus()
            Exit Sub
        End If
        cboClueFound.Text = cboClueFound.Text.Trim
        If cboClueFound.Text.Length = 0 Then
            MsgBox("Please supply a Clue Description.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Title)
            cboClueFound.Focus()
            Exit Sub
        End If
        cboCoordinatesOfFind.Text = cboCoordinatesOfFind.Text.Trim
        If cboCoordinatesOfFind.Text.Length = 0 Then
            MsgBox("Please supply the Coordinates Of Find.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Title)
            cboCoordinatesOfFind.Focus()
            Exit Sub
        End If
        cboPreparedBy.Text = cboPreparedBy.Text.Trim
        If cboPreparedBy.Text.Length = 0 Then
            MsgBox("Please supply the Preparer's name.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Title)
            cboPreparedBy.Focus()
            Exit Sub
        End If

        Dim i As Integer

        i = GetWhichtimeline(mClueFilename)
        ' When no slot has this clue number, the save is abandoned before anything is written.
        If i = -1 Then MsgBox("ERROR in WhichTimeLine") : Exit Sub
        myClueDetails(i).ClueNumber = mClueFilename
        ' Dates and times are kept as the pickers' display text, which Load puts back into the
        ' pickers.
        myClueDetails(i).DateLocated = DatePickerStart.Text
        myClueDetails(i).TimeLocated = TimePickerStart.Text
        txtOperationaPeriod.Text = txtOperationaPeriod.Text.Trim
        ' A non-empty period also becomes the default for the next new clue. For example, entering
        ' 3 here makes the next new clue open with 3 filled in. An empty period is saved as Blank
        ' and leaves the default unchanged. A period that is not a whole number, such as II, is
        ' saved as typed and clears the default.
        If txtOperationaPeriod.Text.Length = 0 Then txtOperationaPeriod.Text = Blank Else Integer.TryParse(txtOperationaPeriod.Text, OperationalPeriod)

        myClueDetails(i).OperationaPeriod = txtOperationaPeriod.Text
        txtXRef.Text = txtXRef.Text.Trim
        ' Optional text fields that end up empty are stored as Blank rather than left empty.
        If txtXRef.Text.Length = 0 Then txtXRef.Text = Blank
        myClueDetails(i).XRef = txtXRef.Text
        myClueDetails(i).TeamThatLocatedClue = cboTeamThatLocatedClue.Text
        myClueDetails(i).PersonThatLocatedClue = cboPersonThatLocatedClue.Text
        myClueDetails(i).ClueFound = cboClueFound.Text
        myClueDetails(i).CoordinatesOfFind = cboCoordinatesOfFind.Text
        ' Line breaks become spaces because ConstructStringWithoutClueNumberForFile writes one
        ' field per line, and a break inside the notes would push every later field down a line.
        ' The KeyPress handler blocks Enter, but text that does not come from typing, such as
        ' pasted text, can still hold breaks.
        txtOptionalNotes.Text = txtOptionalNotes.Text.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ").Trim
        If txtOptionalNotes.Text.Length = 0 Then txtOptionalNotes.Text = Blank
        myClueDetails(i).OptionalNotes = txtOptionalNotes.Text
        ' Fixed-choice boxes save the text of their selected item, which Load matches back through
        ' SetComboBox.
        myClueDetails(i).Photo = CStr(cboPhoto.SelectedItem)
        cboPhotographer.Text = cboPhotographer.Text.Trim
        If cboPhotographer.Text.Length = 0 Then cboPhotographer.Text = Blank
        myClueDetails(i).Photographer = cboPhotographer.Text
        txtImageName.Text = txtImageName.Text.Trim
        If txtImageName.Text.Length = 0 Then txtImageName.Text = Blank
        myClueDetails(i).ImageLocation = txtImageName.Text
        myClueDetails(i).InstructionsToTeam = CStr(cboInstructionsToTeam.SelectedItem)
        txtOther.Text = txtOther.Text.Trim
        If txtOther.Text.Length = 0 Then txtOther.Text = Blank
        myClueDetails(i).Other = txtOther.Text
        myClueDetails(i).AuthenticityOfClue = CStr(cboAuthenticityOfClue.SelectedItem)
        txtActionTaken.Text = txtActionTaken.Text.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ").Trim
        If txtActionTaken.Text.Length = 0 Then txtActionTaken.Text = Blank
        myClueDetails(i).ActionTaken = txtActionTaken.Text
        myClueDetails(i).ClueResolved = CStr(cboClueResolved.SelectedItem)
        myClueDetails(i).PreparedBy = cboPreparedBy.Text
        myClueDetails(i).DatePrepared = DatePickerPrepared.Text
        myClueDetails(i).TimePrepared = TimePickerPrepared.Text

        ' DetailsExist is set so the next Load of this clue opens with its stored values; the file
        ' text is built from the slot alone, so every field above must be assigned before this
        ' call.
        myClueDetails(i).DetailsExist = True
        Dim DataToBeWritten As String = ConstructStringForFile(i)

        ' The file sits in FolderSaveName and is named from the clue number; frmClueManager then
        ' refreshes its own view of this slot.
        FileOperations.WriteFile(FileOperations.CombinePathAndBaseFileName(FolderSaveName, mClueFilename), DataToBeWritten)
        frmClueManager.UpdateClueDetails(i)

        ' frmClueLog.UpdateLog is called only when the manager's ClueLogForm exists, while the
        ' UpdateLog flag is set to True in either case.
        If Not IsNothing(frmClueManager.ClueLogForm) Then frmClueLog.UpdateLog()
        UpdateLog = True

        Me.Close()
    End Sub
    ''' <summary>
    ''' Puts the clue number line in front of the field lines, so a saved clue is 21 CrLf-ended
    ''' lines: the number followed by the 20 fields.
    ''' </summary>
    Public Shared Function ConstructStringForFile(ByVal WhichTimeline As Integer) As String
        ' This line is the only one that is different from ConstructStringWithout(...)
        Dim DataToBeWritten As String = myClueDetails(WhichTimeline).ClueNumber & vbCrLf

        DataToBeWritten &= ConstructStringWithoutClueNumberForFile(WhichTimeline)
        Return DataToBeWritten
    End Function
    ''' <summary>
    ''' Builds 20 lines, each ending in CrLf, one per field in a fixed order. That order is the
    ''' layout of the saved file, so changing it changes the file format. ClueResolved is written
    ''' before AuthenticityOfClue, which is not the order in which Accept assigns them. Values are
    ''' written as stored, so any field holding a line break would shift the lines after it.
    ''' </summary>
    Public Shared Function ConstructStringWithoutClueNumberForFile(ByVal WhichTimeline As Integer) As String
        Dim DataToBeWritten As String = myClueDetails(WhichTimeline).DateLocated & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).TimeLocated & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).OperationaPeriod & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).XRef & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).TeamThatLocatedClue & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).PersonThatLocatedClue & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).ClueFound & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).CoordinatesOfFind & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).OptionalNotes & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).Photo & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).Photographer & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).ImageLocation & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).InstructionsToTeam & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).Other & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).ActionTaken & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).ClueResolved & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).AuthenticityOfClue & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).PreparedBy & vbCrLf
        DataToBeWritten &= myClueDetails(WhichTimeline).DatePrepared & vbCrLf

        DataToBeWritten &= myClueDetails(WhichTimeline).TimePrepared & vbCrLf
        Return DataToBeWritten
    End Function
    ''' <summary>
    ''' Scans the first NumberOfClues slots and compares clue numbers without regard to case, so a12
    ''' matches A12. It returns the index of the first match, or -1 when none matches.
    ''' </summary>
    Public Shared Function GetWhichtimeline(ByVal TFilename As String) As Integer
        Dim j As Integer
        For j = 0 To NumberOfClues - 1
            If myClueDetails(j).ClueNumber.ToLower = TFilename.ToLower Then
                Return j
            End If
        Next j
        Return -1
    End Function
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' A throwaway form whose control has been created serves as the parent for the help window,
    ''' which opens at the editclue.htm topic of the help file in the application folder.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim dummyF As New Form
        dummyF.CreateControl()
        Help.ShowHelp(dummyF, ApplicationFolder & HelpFileName, "editclue.htm")
    End Sub
    ''' <summary>
    ''' Enter is marked handled so the description box ignores it, and focus stays on the box.
    ''' </summary>
    Private Sub cboClueFound_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboClueFound.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            cboClueFound.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The Other text can be edited only while the instruction is Other; any other choice clears
    ''' it, so Accept then stores Blank for that field.
    ''' </summary>
    Private Sub cboInstructionsToTeam_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInstructionsToTeam.SelectedIndexChanged
        If CStr(cboInstructionsToTeam.SelectedItem) = "Other" Then
            txtOther.Enabled = True
        Else
            txtOther.Enabled = False
            txtOther.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Choosing No disables and clears the photographer and image name and disables both image
    ''' buttons, so Accept saves Blank for them. Any other choice turns them back on but keeps
    ''' whatever text they hold.
    ''' </summary>
    Private Sub cboPhoto_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPhoto.SelectedIndexChanged
        If CStr(cboPhoto.SelectedItem) = "No" Then
            Me.cboPhotographer.Enabled = False
            Me.txtImageName.Enabled = False
            Me.btnImageLocation.Enabled = False
            Me.cboPhotographer.Text = ""
            Me.txtImageName.Text = ""
            Me.btnPhoto.Enabled = False
        Else
            Me.cboPhotographer.Enabled = True
            Me.txtImageName.Enabled = True
            Me.btnImageLocation.Enabled = True
            Me.btnPhoto.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Lists the base names of jpg, bmp, gif, tif and tiff files in FolderSaveName in a drop-down
    ''' that takes the place of the image name box. Names are grouped by extension in that order,
    ''' and the current name is preselected when found, otherwise the first entry. The choice is
    ''' copied back to the text box when the mouse leaves the drop-down.
    ''' </summary>
    Private Sub btnBrowseOld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ImagesJpg() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.jpg")
        Dim ImagesBMP() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.bmp")
        Dim ImagesGif() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.gif")
        Dim ImagesTif() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.tif")
        Dim ImagesTiff() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.tiff")

        Dim i As Integer
        ' With no images to offer, the message is shown and the image name box is left as it was.
        If ImagesJpg.Length + ImagesBMP.Length + ImagesGif.Length + ImagesTif.Length + ImagesTiff.Length = 0 Then
            MsgBox("No image files in " & FolderSaveName, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Title)
            Exit Sub
        End If

        cboImageName.Items.Clear()
        For i = 0 To ImagesJpg.Length - 1
            cboImageName.Items.Add(FileOperations.GetBaseFileName(ImagesJpg(i)))
        Next
        For i = 0 To ImagesBMP.Length - 1
            cboImageName.Items.Add(FileOperations.GetBaseFileName(ImagesBMP(i)))
        Next
        For i = 0 To ImagesGif.Length - 1
            cboImageName.Items.Add(FileOperations.GetBaseFileName(ImagesGif(i)))
        Next
        For i = 0 To ImagesTif.Length - 1
            cboImageName.Items.Add(FileOperations.GetBaseFileName(ImagesTif(i)))
        Next
        For i = 0 To ImagesTiff.Length - 1
            cboImageName.Items.Add(FileOperations.GetBaseFileName(ImagesTiff(i)))
        Next

        Dim j As Integer = cboImageName.FindStringExact(txtImageName.Text)
        If j = -1 Then
            cboImageName.SelectedIndex = 0
        Else
            cboImageName.SelectedIndex = j
        End If
        txtImageName.Visible = False
        cboImageName.Visible = True
    End Sub
    ''' <summary>
    ''' Runs the same check for image files, then lets frmAddImage pick one. The result comes back
    ''' through the shared ImageFileName, and an empty value leaves the current name alone. The
    ''' drop-down is hidden either way.
    ''' </summary>
    Private Sub btnImageLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImageLocation.Click
        Dim ImagesJpg() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.jpg")
        Dim ImagesBMP() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.bmp")
        Dim ImagesGif() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.gif")
        Dim ImagesTif() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.tif")
        Dim ImagesTiff() As String = System.IO.Directory.GetFiles(FolderSaveName, "*.tiff")
        If ImagesJpg.Length + ImagesBMP.Length + ImagesGif.Length + ImagesTif.Length + ImagesTiff.Length = 0 Then
            MsgBox("No image files in " & FolderSaveName, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Title)
            Exit Sub
        End If
        Dim HowToChooseImage As New frmAddImage()
        HowToChooseImage.Icon = Me.Icon
        HowToChooseImage.ShowDialog()
        HowToChooseImage.Dispose()

        If ImageFileName <> "" Then
            txtImageName.Visible = True
            txtImageName.Text = ImageFileName
        End If
        cboImageName.Visible = False
    End Sub
    ''' <summary>
    ''' Leaving the drop-down copies its selection into txtImageName and brings the text box back in
    ''' its place.
    ''' </summary>
    Private Sub cboImageName_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboImageName.MouseLeave
        txtImageName.Text = CStr(cboImageName.SelectedItem)
        txtImageName.Visible = True
        cboImageName.Visible = False
    End Sub
    ''' <summary>
    ''' Imports a picture by copying it into FolderSaveName under its own base name; it does not
    ''' change the clue's image name. If a file of that name already exists, the user is told and
    ''' nothing is copied. The copy is tried only when EnoughRoomToCopy allows it, and a failed copy
    ''' is reported in a message instead of being raised.
    ''' </summary>
    Private Sub btnPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPhoto.Click
        _extender.Enabled = True
        _extender.DialogViewType = FileDialogExtender.DialogViewTypes.Thumbnails

        Dim FileLoader As New OpenFileDialog
        FileLoader.InitialDirectory = System.Environment.CurrentDirectory
        FileLoader.Title = "Import Image"
        FileLoader.Filter = "JPEG files (*.jpg)|*.jpg|GIF files (*.gif)|*.gif|Bitmap files (*.bmp)|*.bmp|TIFF files (*.tif)|*.tif"
        FileLoader.FilterIndex = 1
        ' The dialog starts in the process's current directory, and RestoreDirectory sets that
        ' directory back once the dialog closes.
        FileLoader.RestoreDirectory = True
        If FileLoader.ShowDialog = DialogResult.OK Then
            ' Check to see if enough free space in FolderSaveName.
            FileOperations.FreeSpaceWarning()

            Dim fullFileNameWithPath As String = FileLoader.FileName
            ' The copy keeps the chosen file's base name, so two pictures with the same name in
            ' different folders map to the same target and the second one is refused.
            Dim fileNameToImportTo As String = FileOperations.CombinePathAndBaseFileName(FolderSaveName, FileOperations.GetBaseFileName(fullFileNameWithPath))

            If FileOperations.FileExists(fileNameToImportTo) Then
                MsgBox(fileNameToImportTo & " already exists.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Title)
            ElseIf FileOperations.EnoughRoomToCopy(fullFileNameWithPath, fileNameToImportTo) Then
                Try
                    ' Copy the image file to our Import folder.
                    System.IO.File.Copy(fullFileNameWithPath, fileNameToImportTo)
                    MsgBox("Successfully copied " & fullFileNameWithPath & " to " & fileNameToImportTo, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Title)
                Catch ex As Exception
                    MsgBox("Unable to copy " & fullFileNameWithPath, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Title)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter is discarded in both note boxes because each saved field must stay on one line; Accept
    ''' also replaces any line breaks that still get in.
    ''' </summary>
    Private Sub txtOptionalNotes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOptionalNotes.KeyPress, txtActionTaken.KeyPress
        If e.KeyChar = ControlChars.Cr Then e.Handled = True
    End Sub

End Class
