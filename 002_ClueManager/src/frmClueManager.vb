' Runs the main window of a clue-tracking program: a list of clue numbers and a two-column details
' list that shows the record of the selected clue. Both lists are views over shared module-level
' state (myClueDetails, NumberOfClues, IncidentName, FolderSaveName, IncidentInProgress), which
' the dialogs opened from the menus change; after each dialog the handlers rebuild the lists from
' that state. Selecting a clue by click, arrow key or selection change goes through DoClick to
' GetSummaryFromString, which finds the record's index with frmNewClue.GetWhichtimeline and copies
' its fields into the details rows through the shared UpdateClueDetails. Load must run first: it
' reads settings, allocates the record array, builds both lists and publishes them in
' mlvwClueDetails and mlvwClueNumber. Printing, text export and CSV export all serialize whatever
' the details list currently shows.
Option Explicit On

Imports System.IO
Imports System.Net
Imports Microsoft.Win32.Registry
Imports System.Runtime.InteropServices
Imports ExtListView

''' <summary>
''' Main form; most of its state lives in shared globals rather than fields, so other forms see the
''' same records and the same two list views.
''' </summary>
Public Class frmClueManager

    Public Sub New()
        ' InitializeComponent must run before any handler touches the designer controls such as
        ' lvwClueNumber or the menus.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Full path of the image to print; mnuPrintClue_Click sets it before PrintImage, and
    ''' PrintDocument1_PrintPage reads it when the page is rendered.
    ''' </summary>
    Private mImageFileName As String
    ''' <summary>
    ''' Receives every window message through the WndProc override; its Enabled flag is switched on
    ''' before image import so that dialog opens in thumbnail view, and switched off before the open
    ''' and save dialogs.
    ''' </summary>
    Private _extender As New FileDialogExtender
    ''' <summary>
    ''' Used only for printing the clue image; the clue text is printed through a separate TextPrint
    ''' object in PrintListView.
    ''' </summary>
    Private PrintDocument1 As New System.Drawing.Printing.PrintDocument

    Private Sub frmClueManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Thumbnail view is on by default and is switched off by the handlers that show the open
        ' or save dialogs.
        _extender.Enabled = True
        _extender.DialogViewType = FileDialogExtender.DialogViewTypes.Thumbnails

        If Not mydebug.IsXP() Then
            Dim answer As MsgBoxResult

            answer = MsgBox("This computer is not a Windows XP machine, so Clue Manager may not run properly.  Continue anyway?", MsgBoxStyle.OkCancel, Title)
            ' End stops the process at once, so OnClosing and its SaveIni are skipped when the
            ' user cancels here.
            If answer = MsgBoxResult.Cancel Then End
        End If

        ' The settings file sits in the application folder; when it is missing GetIni is skipped
        ' and the globals keep their defaults.
        IniFilename = CombinePathAndBaseFileName(ApplicationFolder, CMIniFilename)
        If FileExists(IniFilename) Then
            GetIni()
        End If

        ' Other forms reach this window through mfrmClueManager.
        mfrmClueManager = Me
        ' Without any installed printer the print menu stays disabled for the whole session.
        If Not frmSelectPrinter.PrinterExists() Then mnuPrintClue.Enabled = False

        ' InitializeMenus runs after GetIni because it copies MilitaryTime into the menu check
        ' mark, and before any incident exists it hides both lists.
        InitializeMenus()
        InitializeData()

        CheckHelpExists()

        ' The Shared UpdateClueDetails has no instance to work from, so it writes through these
        ' global references; they must be set before any selection can call it.
        mlvwClueDetails = lvwClueDetails
        mlvwClueNumber = lvwClueNumber

        ControlContextMenuItems()
        ' The clue-number list first gets placeholder numbers 001 up to the maximum;
        ' UpdateListViews replaces them once a collection is created or opened.
        FillClueNumbers()
        FillClueDetails()
        CheckForWC3()
        CheckForSARTCards()
        CheckForICSSAR()
        CheckForCommManager()
        ' True marks a startup check, which stays silent on connection failures and when no newer
        ' version exists.
        CheckForUpdates(True)

        ' The splash is modal, so Load does not finish until it is closed.
        LoadSplash()
    End Sub

    Private Sub LoadSplash()
        Dim splash As New frmSplash

        splash.Icon = Me.Icon
        splash.Text = Title
        splash.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent

        splash.ShowDialog()
    End Sub

    ''' <summary>
    ''' Checks two fixed install locations in order, the plain Program Files folder before the x86
    ''' one; the first hit sets both the executable path and its folder, and no hit leaves the path
    ''' empty.
    ''' </summary>
    Private Sub CheckForWC3()
        Dim path As String

        path = "C:\Program Files\WCASIE3\WCASIE3.exe"
        If FileExists(path) Then
            WC3EXEFilePath = path
            WC3EXEFolder = "C:\Program Files\WCASIE3\"
        Else
            path = "C:\Program Files (x86)\WCASIE3\WCASIE3.exe"

            If FileExists(path) Then
                WC3EXEFilePath = path
                WC3EXEFolder = "C:\Program Files (x86)\WCASIE3\"
            Else
                WC3EXEFilePath = ""
            End If
        End If

        ' The menu entry is shown only when the program was found, so the launch handler never
        ' runs with an empty path.
        If WC3EXEFilePath.Length = 0 Then
            mnuRunWC3.Visible = False
        Else
            mnuRunWC3.Visible = True
            mnuRunWC3.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same two-location probe as CheckForWC3, for the SAR T-Cards program and its menu entry.
    ''' </summary>
    Private Sub CheckForSARTCards()
        Dim path As String

        path = "C:\Program Files\SARTCards\SARTCards.exe"
        If FileExists(path) Then
            SARTCardsEXEFilePath = path
            SARTCardsEXEFolder = "C:\Program Files\SARTCards\"
        Else
            path = "C:\Program Files (x86)\SARTCards\SARTCards.exe"

            If FileExists(path) Then
                SARTCardsEXEFilePath = path
                SARTCardsEXEFolder = "C:\Program Files (x86)\SARTCards\"
            Else
                SARTCardsEXEFilePath = ""
            End If
        End If

        If SARTCardsEXEFilePath.Length = 0 Then
            mnuRunSARTCards.Visible = False
        Else
            mnuRunSARTCards.Visible = True
            mnuRunSARTCards.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same two-location probe as CheckForWC3, for the ICS-SAR program and its menu entry.
    ''' </summary>
    Private Sub CheckForICSSAR()
        Dim path As String

        path = "C:\Program Files\ICS-SAR\ICS-SAR.exe"
        If FileExists(path) Then
            ICSSAREXEFilePath = path
            ICSSAREXEFolder = "C:\Program Files\ICS-SAR\"
        Else
            path = "C:\Program Files (x86)\ICS-SAR\ICS-SAR.exe"

            If FileExists(path) Then
                ICSSAREXEFilePath = path
                ICSSAREXEFolder = "C:\Program Files (x86)\ICS-SAR\"
            Else
                ICSSAREXEFilePath = ""
            End If
        End If

        If ICSSAREXEFilePath.Length = 0 Then
            mnuRunICSSAR.Visible = False
        Else
            mnuRunICSSAR.Visible = True
            mnuRunICSSAR.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the record array from scratch, discarding every loaded clue.
    ''' </summary>
    Private Sub InitializeData()
        Dim which As Integer

        ' The bounds 0 To MaximumNumberOfClues give MaximumNumberOfClues + 1 slots; with a maximum
        ' of 3, indices 0 to 3 exist and the loop below resets 0 to 2, leaving the top index to
        ' later InitializeOneData calls such as those in CloseUpTimeline.
        ReDim myClueDetails(0 To MaximumNumberOfClues)
        For which = 0 To MaximumNumberOfClues - 1
            InitializeOneData(which)
        Next which
    End Sub

    ''' <summary>
    ''' Replaces one slot with a fresh record rather than clearing the old one, so no earlier
    ''' reference to that slot's record is shared with the new one.
    ''' </summary>
    Private Sub InitializeOneData(ByVal whichone As Integer)
        myClueDetails(whichone) = New ClueDetails

        ' ClueNumber and DateLocated are set to empty strings because callers use ToLower and
        ' Length on them; DetailsExist False makes print and save report that there is nothing to
        ' output.
        myClueDetails(whichone).ClueNumber = ""
        myClueDetails(whichone).DateLocated = ""
        myClueDetails(whichone).DetailsExist = False

    End Sub

    ''' <summary>
    ''' Fills the number list with zero-padded numbers: index 0 becomes 1 and shows as 001, index 11
    ''' becomes 12 and shows as 012.
    ''' </summary>
    Private Sub FillClueNumbers()
        Dim i As Integer
        Dim str As String
        Dim number As Integer

        ' Clear removes items and columns alike, so the list starts empty each time.
        lvwClueNumber.Clear()

        ' BeginUpdate and EndUpdate suppress repainting while the items are added one by one.
        lvwClueNumber.BeginUpdate()

        For i = 0 To MaximumNumberOfClues - 1
            number = i + 1
            str = number.ToString("d3")
            lvwClueNumber.Items.Add(str)
        Next i

        lvwClueNumber.EndUpdate()
        lvwClueNumber.Refresh()

    End Sub

    ''' <summary>
    ''' Rebuilds the details list: one row per entry of ClueNames holding the label in column 0 and
    ''' an empty value cell in column 1.
    ''' </summary>
    Private Sub FillClueDetails()
        Dim i As Integer
        Dim columni As Integer

        ' Clear also drops the columns, which is why the two designer headers are added back right
        ' after it.
        lvwClueDetails.Clear()

        lvwClueDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        lvwClueDetails.BeginUpdate()

        For i = 0 To ClueNames.Length - 1
            lvwClueDetails.Items.Add(ClueNames(i))
        Next i

        ' The value cells must exist before UpdateClueDetails writes SubItems(1) of each row.
        AddClueDetails()

        lvwClueDetails.EndUpdate()
        lvwClueDetails.Refresh()

        ' set column widths
        For columni = 1 To lvwClueDetails.Columns.Count - 1
            ' Column 0 with the labels keeps its designer width; the others get -2, which asks the
            ' ListView to size the column automatically.
            lvwClueDetails.Columns.Item(columni).Width = -2
        Next
    End Sub
    ''' <summary>
    ''' Gives rows 0 through 20 their value cell; ClueNames must have at least 21 entries or
    ''' Items(n) throws, and rows after index 20 get no value cell.
    ''' </summary>
    Private Sub AddClueDetails()

        lvwClueDetails.Items(0).SubItems.Add(Blank)
        lvwClueDetails.Items(1).SubItems.Add(Blank)
        lvwClueDetails.Items(2).SubItems.Add(Blank)
        lvwClueDetails.Items(3).SubItems.Add(Blank)
        lvwClueDetails.Items(4).SubItems.Add(Blank)
        lvwClueDetails.Items(5).SubItems.Add(Blank)
        lvwClueDetails.Items(6).SubItems.Add(Blank)
        lvwClueDetails.Items(7).SubItems.Add(Blank)
        lvwClueDetails.Items(8).SubItems.Add(Blank)
        lvwClueDetails.Items(9).SubItems.Add(Blank)
        lvwClueDetails.Items(10).SubItems.Add(Blank)
        lvwClueDetails.Items(11).SubItems.Add(Blank)
        lvwClueDetails.Items(12).SubItems.Add(Blank)
        lvwClueDetails.Items(13).SubItems.Add(Blank)
        lvwClueDetails.Items(14).SubItems.Add(Blank)
        lvwClueDetails.Items(15).SubItems.Add(Blank)
        lvwClueDetails.Items(16).SubItems.Add(Blank)
        lvwClueDetails.Items(17).SubItems.Add(Blank)
        lvwClueDetails.Items(18).SubItems.Add(Blank)
        lvwClueDetails.Items(19).SubItems.Add(Blank)
        lvwClueDetails.Items(20).SubItems.Add(Blank)

    End Sub

    ''' <summary>
    ''' Shows the new-collection dialog modally; that dialog is expected to set IncidentInProgress,
    ''' and only then are the menus enabled and the lists shown.
    ''' </summary>
    Private Sub InitializeIncident()
        Dim NewClueCollection As New frmNewClueCollection

        NewClueCollection.Icon = Me.Icon
        ' Refreshing the menus before the dialog puts them in their current state while it is
        ' open.
        InitializeMenus()

        NewClueCollection.ShowDialog()
        ' The dialog is disposed right after ShowDialog, so its results are read from the globals
        ' it set, not from the form.
        NewClueCollection.Dispose()
        If IncidentInProgress Then
            InitializeMenus()
            ShowListViews()
        End If

    End Sub

    ''' <summary>
    ''' Enables menus in two tiers: IncidentInProgress gates the collection and image menus, and
    ''' ClueNumberExists gates the clue log and decides whether the lists stay visible.
    ''' </summary>
    Private Sub InitializeMenus()
        Dim enable As Boolean

        If IncidentInProgress Then
            enable = True
        Else
            enable = False
            ' With no incident the name is blanked so the title and prompts show no stale
            ' collection.
            IncidentName = ""
        End If

        mnuClues.Enabled = enable
        mnuCloseClueCollection.Enabled = enable
        mnuRenameClueCollection.Enabled = enable
        mnuImage.Enabled = enable
        mnuExportClueCollection.Enabled = enable

        If ClueNumberExists Then
            enable = True
        Else
            enable = False
            ' Hiding the lists here keeps the placeholder numbers out of view until a real
            ' collection is loaded.
            HideListViews()
        End If

        mnuGenerateClueLog.Enabled = enable
        ' Keeps the check mark in line with the MilitaryTime setting read from the ini file.
        mnuMilitaryTime.Checked = MilitaryTime
    End Sub

    ''' <summary>
    ''' Enables Help Topics only when the help file exists beside the program, and records the
    ''' result in HelpExists for other forms.
    ''' </summary>
    Private Sub CheckHelpExists()
        Dim path As String
        Dim answer As Boolean

        ' help topics
        path = CombinePathAndBaseFileName(ApplicationFolder, HelpFileName)
        If Not System.IO.File.Exists(path) Then
            answer = False
        Else
            answer = True
        End If

        mnuHelpTopics.Enabled = answer
        HelpExists = answer

    End Sub

    ''' <summary>
    ''' Runs for every close request, from mnuExit or the window's close box; No cancels the close,
    ''' Yes saves the settings before the window goes.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Dim answer As MsgBoxResult

        answer = MsgBox("Are you sure you want to exit?", MsgBoxStyle.YesNo, Title)
        If answer = MsgBoxResult.No Then
            e.Cancel = True
        Else
            SaveIni()
        End If
    End Sub

    ''' <summary>
    ''' The clue log is offered only when at least one loaded clue has a located date, checked each
    ''' time the menu opens.
    ''' </summary>
    Private Sub mnuClues_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClues.Popup
        If ClueNumbersEmpty() Then
            mnuGenerateClueLog.Enabled = False
        Else
            mnuGenerateClueLog.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' With a collection open, Yes closes it and clears all records before the new-collection
    ''' dialog runs, and the lists are rebuilt even if that dialog was cancelled; No leaves the open
    ''' collection untouched.
    ''' </summary>
    Private Sub mnuCreateClueCollection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreateClueCollection.Click
        If IncidentInProgress Then
            Dim answer As MsgBoxResult

            answer = MsgBox("You already have an incident in progress.  Do you want to start a new incident?", MsgBoxStyle.YesNo, Title)
            If answer = MsgBoxResult.Yes Then
                IncidentInProgress = False
                CloseOpenIncident()
                InitializeIncident()
                UpdateListViews()
                ShowFormTitle()
            End If
        Else
            ' Without an open collection the lists are rebuilt only if the dialog actually started
            ' one.
            ShowFormTitle()
            InitializeIncident()
            If IncidentInProgress Then
                UpdateListViews()
                ShowFormTitle()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Declining the prompt keeps the current collection; accepting closes it before the open
    ''' dialog appears, so a cancelled open leaves no collection loaded.
    ''' </summary>
    Private Sub mnuOpenClueCollection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenClueCollection.Click
        Dim answer As MsgBoxResult

        If IncidentInProgress Then
            answer = MsgBox("You already have a Clue Collection in progress.  Do you want to open a different Clue Collection?", MsgBoxStyle.YesNo, Title)
            If answer <> MsgBoxResult.Yes Then Exit Sub
            CloseOpenIncident()
        End If
        InitializeMenus()

        ' The open dialog should show the normal file view, not thumbnails.
        _extender.Enabled = False
        ' OpenIncident fills the globals from the chosen file and reports success; only then are
        ' menus, title and lists refreshed.
        If OpenIncident(OpenFileDialog1) Then
            InitializeMenus()
            ShowFormTitle()
            UpdateListViews()
        End If
   
    End Sub

    ''' <summary>
    ''' Adds one clue through the physical-clue dialog, which reports Cancel or success through the
    ''' global Success and updates NumberOfClues and myClueDetails itself.
    ''' </summary>
    Private Sub mnuNewPhyscialClue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewPhyscialClue.Click
        Dim newclue As frmNewPhysicalClue

        ' The limit check uses >, so it blocks only once the count is already above
        ' MaximumNumberOfClues.
        If NumberOfClues > MaximumNumberOfClues Then
            MsgBox("Maximum number of clues reached.", MsgBoxStyle.Information, Title)
            Exit Sub
        End If

        newclue = New frmNewPhysicalClue
        newclue.Icon = Me.Icon
        newclue.ShowDialog(Me)
        newclue.Dispose()

        If Success = MenuReturnValues.Cancel Then
            Exit Sub
        End If

        If NumberOfClues >= 1 Then
            ShowFormTitle()
            UpdateListViews()
            ' An open clue log window is refreshed so it lists the new clue.
            If Not IsNothing(ClueLogForm) Then frmClueLog.UpdateLog()
        End If

    End Sub

    ''' <summary>
    ''' Handles both the menu item and a double-click on a clue number; EditData opens the editor
    ''' for the selected clue.
    ''' </summary>
    Private Sub mnuAddClueDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddClueDetails.Click, lvwClueNumber.DoubleClick
        EditData()
    End Sub

    ''' <summary>
    ''' Closing only resets the in-memory state and the lists; files already written stay on disk.
    ''' </summary>
    Private Sub mnuCloseClueCollection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseClueCollection.Click
        Dim answer As MsgBoxResult

        answer = MsgBox("Are you sure you want to close " & IncidentName & "?", MsgBoxStyle.YesNo, Title)
        If answer = MsgBoxResult.Yes Then
            CloseOpenIncident()
            InitializeMenus()

        End If
    End Sub

    ''' <summary>
    ''' The rename dialog gets the current name and updates IncidentName itself; the title is
    ''' rebuilt only when the name actually changed.
    ''' </summary>
    Private Sub mnuRenameClueCollection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRenameClueCollection.Click
        Dim formincident As frmRenameClueCollection
        Dim oldincident As String

        oldincident = IncidentName

        formincident = New frmRenameClueCollection(IncidentName)
        formincident.Icon = Me.Icon

        formincident.ShowDialog(Me)
        formincident.Dispose()

        If IncidentName <> oldincident Then
            If ClueNumberExists Then
                ' With clues present the title also shows the selected clue number, matching the
                ' form DoClick gives it.
                Me.Text = " " & Title & " (" & IncidentName & ": " & lvwClueNumber.SelectedItems(0).Text & ") "
            Else
                ShowFormTitle()
            End If
        End If

    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim dlg As New frmAbout

        dlg.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' A throwaway Form with a created handle serves as the parent window that Help.ShowHelp needs;
    ''' main.htm is the topic opened inside the help file.
    ''' </summary>
    Private Sub mnuHelpTopics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpTopics.Click
        Dim frm As New Form

        frm.CreateControl()
        System.Windows.Forms.Help.ShowHelp(frm, ApplicationFolder & HelpFileName, "main.htm")


    End Sub

    ''' <summary>
    ''' Deletes the selected clue: removes it from the number list, deletes its file, compacts the
    ''' record array and rewrites the incident file that lists the clue numbers.
    ''' </summary>
    Private Sub mnuDeleteClue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteClue.Click
        Dim answer As MsgBoxResult
        Dim i As Integer
        Dim LogPath As String
        Dim entry As String
        Dim whichtimeline As Integer
        Dim incident As String

        ' Without a selected clue there is nothing to delete.
        If lvwClueNumber.SelectedItems.Count <= 0 Then Exit Sub

        entry = lvwClueNumber.SelectedItems(0).Text

        whichtimeline = frmNewClue.GetWhichtimeline(entry)

        answer = MsgBox("Confirm delete the clue '" + lvwClueNumber.SelectedItems(0).Text + "'", MsgBoxStyle.YesNo, Title)
        If answer = MsgBoxResult.Yes Then
            lvwClueNumber.SelectedItems(0).Remove()
            ' Each clue is stored in FolderSaveName in a file named after its clue number.
            DeleteFile(CombinePathAndBaseFileName(FolderSaveName, entry))

            ' The count drops before CloseUpTimeline runs, and CloseUpTimeline relies on that
            ' lower value.
            NumberOfClues = NumberOfClues - 1

            ' The incident file holds the collection name on its first line followed by one clue
            ' number per line.
            LogPath = CombinePathAndBaseFileName(FolderSaveName, IncidentFilename)

            If NumberOfClues = 0 Then
                ' With no clues left the file keeps only the name, slot 0 is reset and the details
                ' list goes back to empty value cells.
                WriteFile(LogPath, IncidentName & vbCrLf)
                InitializeOneData(0)
                FillClueDetails()
                ShowFormTitle()
            Else
                ' Compaction must come first so the first NumberOfClues slots no longer contain
                ' the deleted number; deleting B from A, B, C leaves A, C and writes the name line
                ' followed by A and C.
                CloseUpTimeline(entry)
                incident = IncidentName & vbCrLf
                For i = 0 To NumberOfClues - 1
                    incident = incident & myClueDetails(i).ClueNumber & vbCrLf
                Next
                WriteFile(LogPath, incident)
                Me.lvwClueNumber.Focus()
                Me.lvwClueNumber.Update()
                ' Selecting the first remaining clue and loading its summary keeps the details
                ' list from showing the deleted record.
                lvwClueNumber.Items(0).Selected = True
                GetSummaryFromString(lvwClueNumber.SelectedItems(0).Text)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prints the selected clue's details as text and then, if its Image Location row names a file,
    ''' the image on a separate job.
    ''' </summary>
    Private Sub mnuPrintClue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintClue.Click
        Dim entry As String
        Dim ImageFileName As String
        Dim whichtimeline As Integer

        If lvwClueNumber.SelectedItems.Count > 0 Then
            entry = lvwClueNumber.SelectedItems(0).Text

            whichtimeline = frmNewClue.GetWhichtimeline(entry)

            ' A record whose DetailsExist is False has nothing worth printing, so the user is told
            ' and nothing is sent.
            If Not myClueDetails(whichtimeline).DetailsExist Then
                MsgBox("Nothing to print", MsgBoxStyle.Information, Title)
                Exit Sub
            End If
        End If

        ' A cancelled printer choice prints neither the details nor the image.
        If Not PrintListView() Then Exit Sub

        ' The image name is read from the details list, not the record, so it matches what the
        ' user sees; it is relative to FolderSaveName.
        ImageFileName = GetImageFilenameFromListView()
        If ImageFileName.Trim() <> "" Then
            Me.mImageFileName = CombinePathAndBaseFileName(FolderSaveName, ImageFileName)
            PrintImage()
        End If
    End Sub

    ''' <summary>
    ''' Linear search of the details rows for the one labelled Image Location; returns its value
    ''' cell, or an empty string when the list is empty or no row has that label.
    ''' </summary>
    Private Function GetImageFilenameFromListView() As String
        Dim i As Integer
        Dim lvi As System.Windows.Forms.ListViewItem
        Dim ImageFileName As String

        ImageFileName = ""

        If lvwClueDetails.Items.Count = 0 Then Return ""

        For i = 0 To lvwClueDetails.Items.Count - 1
            lvi = lvwClueDetails.Items(i)

            If lvi.Text = "Image Location" Then
                ImageFileName = lvi.SubItems(1).Text
                Return ImageFileName
            End If
        Next i
        Return ImageFileName
    End Function

    ''' <summary>
    ''' Hooks the page handler and sends the image to the printer chosen in frmSelectPrinter; a
    ''' failure in Print, including one raised while loading the image in the page handler, is
    ''' reported with the image path.
    ''' </summary>
    Private Sub PrintImage()
        AddHandler PrintDocument1.PrintPage, AddressOf Me.PrintDocument1_PrintPage
        PrintDocument1.PrinterSettings.PrinterName = Globals.SelectedPrinter
        Try
            PrintDocument1.Print()
        Catch ex As Exception
            MsgBox("Unable to print " & mImageFileName, MsgBoxStyle.Exclamation, Title)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the image at a fixed height of 488 with its width scaled to keep the aspect ratio,
    ''' centred on the paper, with the file path written at the top left.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim PicY, PicX, WidthI, HeightI As Integer
        Dim PictureRectangle As System.Drawing.Rectangle

        Dim Caption As String
        Dim Myimage As Image

        ' Image.FromFile keeps the file open until the image is disposed, which is done right
        ' after drawing.
        Myimage = Image.FromFile(mImageFileName)

        PictureBox1.Size = New Size(784, 488)

        PictureBox1.Image = Myimage
        ' Width follows from the fixed height: a 1600 by 1200 image gives 488 * 1600 / 1200 =
        ' 650.67, which CInt turns into 651.
        PictureBox1.Width = CInt(PictureBox1.Height * PictureBox1.Image.Width / PictureBox1.Image.Height)

        WidthI = PictureBox1.Width
        HeightI = PictureBox1.Height

        Dim Papersize As System.Drawing.Printing.PaperSize = PrintDocument1.DefaultPageSettings.PaperSize

        ' Paper sizes are in hundredths of an inch; on 850 wide paper a 651 wide image gets PicX =
        ' CInt(199 / 2) = CInt(99.5) = 100, while an image wider than the paper starts at 0.
        If WidthI < Papersize.Width Then
            PicX = CInt((Papersize.Width - WidthI) / 2)
        Else
            PicX = 0
        End If

        ' Same centring vertically: 1100 tall paper gives PicY = (1100 - 488) / 2 = 306.
        If HeightI < Papersize.Height Then
            PicY = CInt((Papersize.Height - HeightI) / 2)
        Else
            PicY = 0
        End If
        Papersize = Nothing

        PictureRectangle = New Drawing.Rectangle(PicX, PicY, WidthI, HeightI)

        e.Graphics.DrawImage(PictureBox1.Image, PictureRectangle)
        ' The picture box is only used for sizing; it lets go of the image before the image is
        ' disposed.
        PictureBox1.Image = Nothing
        Myimage.Dispose()
        Caption = mImageFileName
        e.Graphics.DrawString(Caption, New Font("Arial", 12), Brushes.Black, 10, 10)

    End Sub

    Private Sub mnuGenerateClueLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGenerateClueLog.Click
        GenerateClueLog()
    End Sub

    ''' <summary>
    ''' Renames the selected clue through frmRenameClueNumber, which gets both the number and the
    ''' record index, then rebuilds title and lists from the changed records.
    ''' </summary>
    Private Sub mnuRenameClueNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRenameClueNumber.Click
        Dim formadd As frmRenameClueNumber
        Dim entry As String
        Dim whichtimeline As Integer

        If lvwClueNumber.SelectedItems.Count > 0 Then

            entry = lvwClueNumber.SelectedItems(0).Text
            whichtimeline = frmNewClue.GetWhichtimeline(entry)

            ' GetWhichtimeline returns -1 when no record has this clue number, and the dialog must
            ' not get that index.
            If whichtimeline = -1 Then
                MsgBox("Error in mnuRenameSubjectArea", MsgBoxStyle.OkOnly, Nothing)
                Exit Sub
            End If

            formadd = New frmRenameClueNumber(entry, whichtimeline)
            formadd.Icon = Me.Icon

            formadd.ShowDialog(Me)
            formadd.Dispose()

            ShowFormTitle()
            UpdateListViews()
        End If
    End Sub

    ''' <summary>
    ''' Same throwaway-parent pattern as mnuHelpTopics_Click, opening the credits topic.
    ''' </summary>
    Private Sub mnuCredits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCredits.Click
        Dim frm As New Form

        frm.CreateControl()
        System.Windows.Forms.Help.ShowHelp(frm, ApplicationFolder & HelpFileName, "credits.htm")
    End Sub

    ''' <summary>
    ''' Same throwaway-parent pattern as mnuHelpTopics_Click, opening the clue-number help topic.
    ''' </summary>
    Private Sub mnuCMHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCMHelp.Click
        Dim frm As New Form

        frm.CreateControl()
        System.Windows.Forms.Help.ShowHelp(frm, ApplicationFolder & HelpFileName, "CMClueNumber.htm")

    End Sub

#Region " Control Summary Clicks "
    ''' <summary>
    ''' Called at Load and on every right mouse-down so the context menu matches the selection at
    ''' that moment.
    ''' </summary>
    Private Sub ControlContextMenuItems()

        ControlContextMnuTimeLines(Me.lvwClueNumber, Me.ContextMenuClueNumber)

    End Sub

    ''' <summary>
    ''' Shows all items of the context menu when the list has a selection and hides all of them when
    ''' it has none.
    ''' </summary>
    Private Sub ControlContextMnuTimeLines(ByVal lvw As System.Windows.Forms.ListView, ByVal cm As System.Windows.Forms.ContextMenu)
        Dim mi As System.Windows.Forms.MenuItem

        If lvw.SelectedItems.Count = 0 Then
            For Each mi In cm.MenuItems
                mi.Visible = False
            Next
        Else
            For Each mi In cm.MenuItems
                mi.Visible = True
            Next
        End If
    End Sub

#End Region

#Region " ContextMenu Clicks "
    ''' <summary>
    ''' Delete is offered only while at least one clue exists.
    ''' </summary>
    Private Sub ContextMenuClueNumber_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenuClueNumber.Popup

        If NumberOfClues = 0 Then
            mnuDeleteClue.Enabled = False
        Else
            mnuDeleteClue.Enabled = True
        End If

    End Sub
#End Region

    Private Sub lvwClueNumber_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwClueNumber.MouseDown
        ' Only a right press refreshes the context menu; left clicks are handled through Click and
        ' SelectedIndexChanged.
        If e.Button = MouseButtons.Right Then ControlContextMenuItems()
    End Sub

    Private Sub lvwClueNumber_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwClueNumber.KeyUp
        ' Arrow keys move the selection, so the details are refreshed; SelectedIndexChanged also
        ' calls DoClick, so one move can refresh the same cells twice.
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Then
            DoClick()
        End If
    End Sub

    Private Sub lvwClueNumber_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwClueNumber.Click
        DoClick()
    End Sub

    Private Sub lvwClueNumber_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwClueNumber.SelectedIndexChanged
        DoClick()
    End Sub

    Private Sub lvwClueNumber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwClueNumber.KeyDown
        ' Enter opens the editor for the selected clue, the same as a double-click.
        If e.KeyCode = Keys.Enter Then EditData()
    End Sub

    ''' <summary>
    ''' Copies every field of one record into the value column of the details list; the parameter is
    ''' an array index, not the clue number text, and must be a valid slot in myClueDetails.
    ''' </summary>
    Public Shared Sub UpdateClueDetails(ByVal ClueNumber As Integer)
        Dim lvw As Windows.Forms.ListViewItem

        ' Rows are addressed by ClueDetailsNumber values, so that enumeration's order must match
        ' the row order built from ClueNames; a mismatch would put values beside the wrong labels.
        lvw = mlvwClueDetails.Items(ClueDetailsNumber.ClueNumber)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).ClueNumber

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.DateLocated)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).DateLocated

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.TimeLocated)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).TimeLocated

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.XRef)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).XRef

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.TeamThatLocatedClue)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).TeamThatLocatedClue

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.OperationaPeriod)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).OperationaPeriod

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.PersonThatLocatedClue)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).PersonThatLocatedClue

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.ClueFound)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).ClueFound

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.CoordinatesOfFind)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).CoordinatesOfFind

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.OptionalNotes)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).OptionalNotes

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.Photo)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).Photo

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.Photographer)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).Photographer

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.ImageLocation)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).ImageLocation

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.InstructionsToTeam)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).InstructionsToTeam

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.Other)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).Other

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.ActionTaken)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).ActionTaken

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.ClueResolved)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).ClueResolved

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.AuthenticityOfClue)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).AuthenticityOfClue

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.PreparedBy)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).PreparedBy

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.DatePrepared)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).DatePrepared

        lvw = mlvwClueDetails.Items(ClueDetailsNumber.TimePrepared)
        lvw.SubItems(1).Text = myClueDetails(ClueNumber).TimePrepared
    End Sub

    ''' <summary>
    ''' Arrow keys in the details list act like a click on the newly selected row, which opens the
    ''' editor or the image viewer.
    ''' </summary>
    Private Sub lvwClueDetails_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwClueDetails.KeyUp
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Then
            DoDetailsClick()
        End If
    End Sub

    Private Sub lvwClueDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwClueDetails.Click
        DoDetailsClick()

    End Sub

    ''' <summary>
    ''' The title shows the collection name in parentheses while one is open and only the program
    ''' title otherwise.
    ''' </summary>
    Private Sub ShowFormTitle()
        If IncidentInProgress Then
            Me.Text = " " & Title & " (" & IncidentName & ")"
        Else
            Me.Text = " " + Title
        End If
    End Sub

    Private Sub HideListViews()
        lvwClueNumber.Hide()
        lvwClueDetails.Hide()
    End Sub

    ''' <summary>
    ''' Selecting the first item raises SelectedIndexChanged, which loads that clue into the details
    ''' list through DoClick.
    ''' </summary>
    Private Sub ShowListViews()
        lvwClueNumber.Show()
        lvwClueNumber.BringToFront()
        lvwClueDetails.Show()
        lvwClueDetails.BringToFront()

        lvwClueNumber.Select()
        lvwClueNumber.Focus()

        If lvwClueNumber.Items.Count > 0 Then lvwClueNumber.Items(0).Selected = True
    End Sub

#Region " List Views "
    ''' <summary>
    ''' Rebuilds the number list from the records and reloads each record from its clue file, then
    ''' shows the lists and the summary of the selected clue.
    ''' </summary>
    Private Sub UpdateListViews()
        Dim i As Integer
        Dim entry As String
        Dim filename As String
        Dim whichtimeline As Integer

        ' Clearing removes the column header as well, so the Clue # column is added back before
        ' the items.
        ClearClueNumbers()

        lvwClueNumber.Columns.Add("  Clue #", 85, HorizontalAlignment.Left)

        If NumberOfClues > 0 Then
            lvwClueNumber.BeginUpdate()

            For i = 0 To NumberOfClues - 1

                lvwClueNumber.Items.Add(myClueDetails(i).ClueNumber)

                ' The clue file is named after the clue number; LoadTimeline reads it into the
                ' slot that GetWhichtimeline finds for that number.
                entry = myClueDetails(i).ClueNumber
                filename = CombinePathAndBaseFileName(FolderSaveName, entry)
                whichtimeline = frmNewClue.GetWhichtimeline(myClueDetails(i).ClueNumber)
                LoadTimeline(filename, whichtimeline)

            Next i

            lvwClueNumber.EndUpdate()
        End If

        ShowListViews()

        ' Refreshes the title and the details for whatever ShowListViews selected.
        DoClick()

    End Sub

#End Region

    ''' <summary>
    ''' Asks for a printer and prints the title block plus the details list in Courier New 8
    ''' portrait; returns False only when the printer dialog is not confirmed.
    ''' </summary>
    Private Function PrintListView() As Boolean
        Dim selectprinter As frmSelectPrinter
        Dim pdat As System.Windows.Forms.DialogResult
        Dim strHeader As String
        Dim strBody As String

        selectprinter = New frmSelectPrinter
        selectprinter.Icon = Me.Icon

        pdat = selectprinter.ShowDialog()
        selectprinter.Dispose()

        ' Any result other than OK, such as closing the dialog, counts as a cancel.
        If pdat <> System.Windows.Forms.DialogResult.OK Then
            Return False
        End If

        Try
            strHeader = ConstructTitle()
            strBody = ConstructStringFromListView()
            Dim myprint As New TextPrint(strHeader & strBody)

            myprint.DefaultPageSettings.Landscape = False

            myprint.PrinterSettings.PrinterName = Globals.SelectedPrinter

            myprint.Font = New Font("courier new", 8)
            myprint.Print()
        Catch objException As Exception
            ' A printing error is shown, but True is still returned, so the caller goes on to
            ' print the image.
            MessageBox.Show(objException.Message)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Turns each details row into one text line: the label with a colon, then every cell followed
    ''' by a space; a row labelled Date Located with value 1/2 becomes "Date Located: 1/2 " plus
    ''' CRLF.
    ''' </summary>
    Private Function ConstructStringFromListView() As String
        Dim i, j As Integer
        Dim lvi As System.Windows.Forms.ListViewItem
        Dim strline, str As String

        ' Starting from Nothing works because VB string concatenation treats Nothing as an empty
        ' string.
        strline = Nothing
        If lvwClueDetails.Items.Count = 0 Then Return ""

        For i = 0 To lvwClueDetails.Items.Count - 1
            lvi = lvwClueDetails.Items(i)

            For j = 0 To lvi.SubItems.Count - 1
                str = lvi.SubItems(j).Text
                If j = 0 Then str = str & ":"
                strline = strline & str & " "
            Next j

            strline = strline & vbCrLf
        Next i

        Return strline
    End Function

    ''' <summary>
    ''' Builds four labelled header lines (collection name, folder, current date and time, program
    ''' title and version) followed by a blank line.
    ''' </summary>
    Private Function ConstructTitle() As String
        Dim str As String

        str = "Clue Collection Name: " & IncidentName & vbCrLf
        str = str & "Clue Collection Location: " & FolderSaveName & vbCrLf
        str = str & "Date and Time: " & GetDateAndTime() & vbCrLf
        str = str & "Prepared Using: " & Title & " Version " & Globals.Version & vbCrLf

        str = str & vbCrLf

        Return str
    End Function

    ''' <summary>
    ''' Returns True when none of the first NumberOfClues records has a located date, and also when
    ''' there are no clues at all.
    ''' </summary>
    Private Function ClueNumbersEmpty() As Boolean
        Dim i As Integer
        For i = 0 To NumberOfClues - 1
            If myClueDetails(i).DateLocated.Length > 0 Then Return False
        Next

        Return True
    End Function


    ''' <summary>
    ''' Resets all collection state in memory and hides the lists; nothing is saved or deleted on
    ''' disk.
    ''' </summary>
    Private Sub CloseOpenIncident()

        IncidentInProgress = False
        IncidentName = Nothing
        NumberOfClues = 0

        ClueNumberExists = False

        lvwClueNumber.Clear()

        ' InitializeMenus runs after the flags are cleared so it disables the collection menus and
        ' hides the lists.
        InitializeMenus()
        ' The record array is rebuilt so no data from the closed collection survives.
        InitializeData()

        HideListViews()
        ShowFormTitle()
    End Sub

#Region " Item Click Actions "

    ''' <summary>
    ''' Shows the selected clue number in the title and loads its record into the details list; does
    ''' nothing when the list is empty or nothing is selected.
    ''' </summary>
    Private Sub DoClick()
        Dim thestring As String

        If lvwClueNumber.Items.Count = 0 Then Exit Sub

        If lvwClueNumber.SelectedItems.Count = 0 Then Exit Sub
        thestring = lvwClueNumber.SelectedItems(0).Text
        If thestring = "" Or thestring.Length = 0 Then Exit Sub

        Me.Text = " " & Title & " (" & IncidentName & ": Clue Number " & thestring & ") "
        GetSummaryFromString(thestring)
    End Sub

    ''' <summary>
    ''' Reacts to a details row: on the Image Location row it opens the image, on any other row it
    ''' opens the clue editor.
    ''' </summary>
    Private Sub DoDetailsClick()
        Dim thestring As String
        Dim imagefilename As String

        If lvwClueDetails.Items.Count = 0 Then Exit Sub

        If lvwClueDetails.SelectedItems.Count = 0 Then Exit Sub
        thestring = lvwClueDetails.SelectedItems(0).Text

        If thestring = "" Or thestring.Length = 0 Then Exit Sub

        If thestring = "Image Location" Then

            imagefilename = lvwClueDetails.SelectedItems(0).SubItems(1).Text
            ' The Blank placeholder and an empty cell both mean no image yet, so the editor opens
            ' to let the user set one.
            If imagefilename = Globals.Blank Then

                EditData()
                Exit Sub
            End If

            If imagefilename.Length = 0 Then
                EditData()
                Exit Sub
            End If

            imagefilename = CombinePathAndBaseFileName(FolderSaveName, imagefilename)

            ' A named image that no longer exists in the collection folder opens nothing.
            If FileExists(imagefilename) Then
                Dim viewimage As New frmViewImage(imagefilename)
                viewimage.Icon = Me.Icon
                viewimage.ShowDialog()
                viewimage.Dispose()
            End If
        Else
            EditData()
        End If
    End Sub

    ''' <summary>
    ''' The argument is the clue number text, the same string that names the clue's file; it selects
    ''' the record whose fields fill the details list.
    ''' </summary>
    Private Sub GetSummaryFromString(ByVal FileName As String)
        Dim item As Windows.Forms.ListViewItem
        Dim number As Integer
        Dim whichtimeline As Integer

        ' With no clues there is no record to show, so the details list keeps its current
        ' contents.
        If NumberOfClues = 0 Then Exit Sub

        whichtimeline = frmNewClue.GetWhichtimeline(FileName)

        UpdateClueDetails(whichtimeline)

        ' this changes the background color of every other row to AliceBlue
        For Each item In lvwClueDetails.Items
            ' Even rows (0, 2, 4) get AliceBlue and odd rows white, so the stripes stay right
            ' whatever was there before.
            If (item.Index Mod 2 = 0) Then
                item.BackColor = Color.AliceBlue
            Else
                item.BackColor = Color.White
            End If
        Next

        ' set column widths
        For number = 1 To lvwClueDetails.Columns.Count - 1
            lvwClueDetails.Columns.Item(number).Width = -2
        Next

    End Sub

    Private Sub ClearClueNumbers()
        lvwClueNumber.Clear()
    End Sub

    ''' <summary>
    ''' Opens the clue editor for the selected clue number; the column widths are recalculated
    ''' afterwards because edited values may be longer or shorter.
    ''' </summary>
    Private Sub EditData()
        Dim formadd As frmNewClue
        Dim entry As String
        Dim number As Integer

        If lvwClueNumber.SelectedItems.Count = 0 Then Exit Sub

        entry = lvwClueNumber.SelectedItems(0).Text
        If entry = "" Or entry.Length = 0 Then Exit Sub

        ' The editor gets the clue number text and finds its own record from it.
        formadd = New frmNewClue(entry)
        formadd.Icon = Me.Icon
        formadd.ShowDialog(Me)
        formadd.Dispose()

        ' set column widths
        For number = 1 To lvwClueDetails.Columns.Count - 1
            lvwClueDetails.Columns.Item(number).Width = -2
        Next

    End Sub

    ''' <summary>
    ''' Closes the gap left by a deleted clue by copying each later record one slot down, then
    ''' resets the last slot; called after NumberOfClues was already lowered by one.
    ''' </summary>
    Private Sub CloseUpTimeline(ByVal entry As String)
        Dim i, j As Integer
        ' The bound NumberOfClues is the old last index, since the count was decremented first;
        ' the match ignores case.
        For i = 0 To NumberOfClues
            If entry.ToLower = myClueDetails(i).ClueNumber.ToLower Then
                ' When the deleted clue was the last one, there is nothing to shift and its slot
                ' is simply reset.
                If i = NumberOfClues Then
                    InitializeOneData(NumberOfClues)
                    Exit Sub
                End If

                ' For A, B, C with B deleted, NumberOfClues is 2 and i is 1: slot 1 receives C's
                ' fields, then slot 2 is reset, leaving A, C and an empty slot.
                For j = i To NumberOfClues - 1
                    ' Fields are copied one by one, so any field added to the clue record must be
                    ' added here too or the deleted clue's value stays in that slot.
                    myClueDetails(j).ClueNumber = myClueDetails(j + 1).ClueNumber
                    myClueDetails(j).DateLocated = myClueDetails(j + 1).DateLocated
                    myClueDetails(j).TimeLocated = myClueDetails(j + 1).TimeLocated


                    myClueDetails(j).OperationaPeriod = myClueDetails(j + 1).OperationaPeriod
                    myClueDetails(j).XRef = myClueDetails(j + 1).XRef
                    myClueDetails(j).TeamThatLocatedClue = myClueDetails(j + 1).TeamThatLocatedClue
                    myClueDetails(j).PersonThatLocatedClue = myClueDetails(j + 1).PersonThatLocatedClue
                    myClueDetails(j).ClueFound = myClueDetails(j + 1).ClueFound
                    myClueDetails(j).CoordinatesOfFind = myClueDetails(j + 1).CoordinatesOfFind
                    myClueDetails(j).OptionalNotes = myClueDetails(j + 1).OptionalNotes
                    myClueDetails(j).Photo = myClueDetails(j + 1).Photo
                    myClueDetails(j).Photographer = myClueDetails(j + 1).Photographer
                    myClueDetails(j).ImageLocation = myClueDetails(j + 1).ImageLocation
                    myClueDetails(j).InstructionsToTeam = myClueDetails(j + 1).InstructionsToTeam
                    myClueDetails(j).Other = myClueDetails(j + 1).Other
                    myClueDetails(j).ActionTaken = myClueDetails(j + 1).ActionTaken
                    myClueDetails(j).ClueResolved = myClueDetails(j + 1).ClueResolved
                    myClueDetails(j).AuthenticityOfClue = myClueDetails(j + 1).AuthenticityOfClue
                    myClueDetails(j).PreparedBy = myClueDetails(j + 1).PreparedBy
                    myClueDetails(j).DatePrepared = myClueDetails(j + 1).DatePrepared
                    myClueDetails(j).TimePrepared = myClueDetails(j + 1).TimePrepared
                    myClueDetails(j).DetailsExist = myClueDetails(j + 1).DetailsExist
                Next j

                InitializeOneData(NumberOfClues)
                Exit Sub
            End If
        Next i

        ' Even without a match, the slot just past the new count is reset.
        InitializeOneData(NumberOfClues)
    End Sub

#End Region

    ''' <summary>
    ''' Holds the one clue log window; it is shared so other code can check it and reuse it instead
    ''' of opening a second log.
    ''' </summary>
    Public Shared WithEvents ClueLogForm As frmClueLog
    ''' <summary>
    ''' Brings an existing log window back to normal size and to the front, or creates and shows a
    ''' new non-modal log when none exists or the old one was disposed by closing it.
    ''' </summary>
    Private Sub GenerateClueLog()

        If Not IsNothing(ClueLogForm) Then
            If Not ClueLogForm.IsDisposed Then
                ' form exists and hasn't been disposed. (May or may not be open.)
                ClueLogForm.WindowState = FormWindowState.Normal
                ClueLogForm.BringToFront()
            Else
                ' form has been disposed so "new" a new instance
                ClueLogForm = New frmClueLog
                ClueLogForm.Show()
            End If
        Else
            ' Form was never created
            ClueLogForm = New frmClueLog
            ClueLogForm.Show()
        End If

    End Sub

    ''' <summary>
    ''' The setting is saved to the ini file immediately, not only on exit.
    ''' </summary>
    Private Sub mnuMilitaryTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMilitaryTime.Click
        mnuMilitaryTime.Checked = Not mnuMilitaryTime.Checked
        MilitaryTime = mnuMilitaryTime.Checked
        SaveIni()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies an image the user picks into the collection folder under its original file name,
    ''' refusing to overwrite an existing file and copying only when there is enough free space.
    ''' </summary>
    Private Sub mnuImportImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportImage.Click
        Dim dlg As OpenFileDialog
        Dim sourcefile As String
        Dim destfile As String

        ' Image import is the one dialog meant to open in thumbnail view.
        _extender.Enabled = True
        _extender.DialogViewType = FileDialogExtender.DialogViewTypes.Thumbnails

        dlg = New OpenFileDialog

        With dlg
            .InitialDirectory = Environment.CurrentDirectory
            .Title = "Import Image"
            ' Four image types are offered with JPEG as the first filter; FilterIndex counts from
            ' 1.
            .Filter = "JPEG files (*.jpg)|*.jpg|GIF files (*.gif)|*.gif|Bitmap files (*.bmp)|*.bmp|TIFF files (*.tif)|*.tif"
            .FilterIndex = 1
            .RestoreDirectory = True
        End With

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' FreeSpaceWarning runs before the copy so the user hears about low space even when
            ' the copy still fits.
            FreeSpaceWarning()

            sourcefile = dlg.FileName
            ' The destination is FolderSaveName plus the source's base file name, so two images
            ' with the same name from different folders collide.
            destfile = CombinePathAndBaseFileName(FolderSaveName, GetBaseFileName(sourcefile))

            If FileExists(destfile) Then
                MsgBox(destfile & " already exists.", MsgBoxStyle.Information, Title)
                Exit Sub
            End If

            ' EnoughRoomToCopy decides whether to attempt the copy; a failed copy is reported
            ' without details.
            If EnoughRoomToCopy(sourcefile, destfile) Then
                Try
                    File.Copy(sourcefile, destfile)
                    MsgBox("Successfully copied " & sourcefile & " to " & destfile, MsgBoxStyle.Exclamation, Title)
                Catch objException As Exception
                    MsgBox("Unable to copy " & sourcefile, MsgBoxStyle.Exclamation, Title)
                End Try
            End If
        End If

    End Sub

    Private Sub mnuExportClueCollection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportClueCollection.Click
        Dim export As New frmExport

        export.Icon = Me.Icon
        export.ShowDialog()
        export.Dispose()


    End Sub

    ''' <summary>
    ''' Every message goes to the base form first and then to the extender, which is how the
    ''' extender reaches the file dialogs this form opens.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)

        Me._extender.WndProc(m)
    End Sub
    ''' <summary>
    ''' Opens the image viewer without a file, unlike DoDetailsClick, which passes one.
    ''' </summary>
    Private Sub mnuViewImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewImage.Click
        Dim view As New frmViewImage

        view.Icon = Me.Icon
        view.ShowDialog()
        view.Dispose()
    End Sub

    Private Sub mnuPrintAllClues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintAllClues.Click

    End Sub

    ''' <summary>
    ''' Saves the details list as a text file, after the same DetailsExist check that printing uses
    ''' for the selected clue.
    ''' </summary>
    Private Sub mnuSaveClueAsTXTFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveClueAsTXTFile.Click
        Dim entry As String
        Dim whichtimeline As Integer

        ' The save dialog should show the normal file view, not thumbnails.
        _extender.Enabled = False

        If lvwClueNumber.SelectedItems.Count > 0 Then
            entry = lvwClueNumber.SelectedItems(0).Text

            whichtimeline = frmNewClue.GetWhichtimeline(entry)

            If Not myClueDetails(whichtimeline).DetailsExist Then
                MsgBox("Nothing to save", MsgBoxStyle.Information, Title)
                Exit Sub
            End If
        End If

        SaveListViewTXT(entry)
    End Sub

    ''' <summary>
    ''' Writes the same title block and row lines as the printed output; FileOpsReadWriteText shows
    ''' SaveFileDialog1 for the txt extension and performs the write.
    ''' </summary>
    Private Sub SaveListViewTXT(ByVal entry As String)

        Dim strFile, strFileName As String
        Dim objSaveText As FileOpsReadWriteText
        Dim msg As String

        Try
            strFile = ConstructTitle()
            strFile = strFile & ConstructStringFromListView()

            objSaveText = New FileOpsReadWriteText("txt", "Text", SaveFileDialog1)
            objSaveText.TextSave = strFile

            If objSaveText.FileSaveText() = True Then
                strFileName = objSaveText.FileName
                ' The message adds .txt to the FileName value it reports.
                msg = "Clue #" & entry & " " & "saved as " & strFileName & ".txt"
                MsgBox(msg, MsgBoxStyle.Exclamation, Title)
            Else
                MsgBox("Unable to save clue", MsgBoxStyle.Exclamation, Title)
            End If

        Catch objException As Exception
            MessageBox.Show(objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the text export, writing CSV instead.
    ''' </summary>
    Private Sub mnuSaveClueAsCSVFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveClueAsCSVFile.Click
        Dim entry As String
        Dim whichtimeline As Integer

        _extender.Enabled = False

        If lvwClueNumber.SelectedItems.Count > 0 Then
            entry = lvwClueNumber.SelectedItems(0).Text

            whichtimeline = frmNewClue.GetWhichtimeline(entry)

            If Not myClueDetails(whichtimeline).DetailsExist Then
                MsgBox("Nothing to save", MsgBoxStyle.Information, Title)
                Exit Sub
            End If
        End If
        SaveListViewCSV(entry)
    End Sub

    ''' <summary>
    ''' Writes the CSV title block followed by the CSV rows through FileOpsReadWriteText with the
    ''' csv extension; any exception's message is shown.
    ''' </summary>
    Private Sub SaveListViewCSV(ByVal entry As String)
        Dim strFile, strFileName As String
        Dim objSaveText As FileOpsReadWriteText
        Dim msg As String

        Try
            strFile = ConstructCSVTitle()
            strFile = strFile & ConstructCSVStringFromListView()

            objSaveText = New FileOpsReadWriteText("csv", "Text", SaveFileDialog1)
            objSaveText.TextSave = strFile

            If objSaveText.FileSaveText() = True Then
                strFileName = objSaveText.FileName
                msg = "Clue #" & entry & " " & "saved as " & strFileName & ".csv"
                MsgBox(msg, MsgBoxStyle.Exclamation, Title)
            Else
                MsgBox("Unable to save clue", MsgBoxStyle.Exclamation, Title)
            End If

        Catch objException As Exception
            MessageBox.Show(objException.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same four header lines as ConstructTitle, with a comma between label and value; these values
    ''' are written as they are.
    ''' </summary>
    Private Function ConstructCSVTitle() As String
        Dim str As String

        str = "Clue Collection Name," & IncidentName & vbCrLf
        str = str & "Clue Collection Location," & FolderSaveName & vbCrLf
        str = str & "Date and Time," & GetDateAndTime() & vbCrLf
        str = str & "Prepared Using," & Title & " Version " & Globals.Version & vbCrLf

        str = str & vbCrLf

        Return str
    End Function

    ''' <summary>
    ''' Turns each details row into a CSV line: every cell is wrapped in double quotes with inner
    ''' quotes doubled, and a comma follows the label cell, so a row becomes "label","value".
    ''' </summary>
    Private Function ConstructCSVStringFromListView() As String
        Dim i, j As Integer
        Dim lvi As System.Windows.Forms.ListViewItem
        Dim str, strline As String

        strline = Nothing
        If lvwClueDetails.Items.Count = 0 Then Return ""

        For i = 0 To lvwClueDetails.Items.Count - 1
            lvi = lvwClueDetails.Items(i)

            For j = 0 To lvi.SubItems.Count - 1
                ' A value of He said "hi" becomes "He said ""hi""", the usual CSV escaping that
                ' keeps embedded quotes inside the field.
                str = """" & Replace(lvi.SubItems(j).Text, """", """""") & """"
                If j = 0 Then str = str & ","
                strline = strline & str
            Next j

            strline = strline & vbCrLf
        Next i

        Return strline
    End Function

    ''' <summary>
    ''' Copies the selected clue into a new clue: its data without the number prefills the
    ''' physical-clue dialog, and after the new number is assigned the editor opens on the copy.
    ''' </summary>
    Private Sub mnuDuplicateClue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDuplicateClue.Click
        Dim entry As String
        Dim formnew As frmNewPhysicalClue
        Dim formclue As frmNewClue
        Dim str As String
        Dim whichtimeline As Integer
        Dim newnumber As String

        If lvwClueNumber.SelectedItems.Count = 0 Then Exit Sub

        entry = lvwClueNumber.SelectedItems(0).Text
        If entry = "" Or entry.Length = 0 Then Exit Sub

        If NumberOfClues > MaximumNumberOfClues Then
            MsgBox("Maximum number of clues reached.", MsgBoxStyle.Information, Title)
            Exit Sub
        End If

        whichtimeline = frmNewClue.GetWhichtimeline(entry)
        ' -1 means no record has the selected number, so there is nothing to copy.
        If whichtimeline = -1 Then
            MsgBox("ERROR in WhichTimeLine", MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        End If

        ' The clue number is left out so the new clue gets its own number from the dialog.
        str = frmNewClue.ConstructStringWithoutClueNumberForFile(whichtimeline)

        formnew = New frmNewPhysicalClue(str)
        formnew.Icon = Me.Icon
        formnew.ShowDialog(Me)
        formnew.Dispose()

        If Success = MenuReturnValues.Cancel Then
            Exit Sub
        End If

        ' NewNumber is read after the dialog closes; it names the clue just created.
        newnumber = frmNewPhysicalClue.NewNumber

        If NumberOfClues >= 1 Then
            ShowFormTitle()
            UpdateListViews()
            If Not IsNothing(ClueLogForm) Then frmClueLog.UpdateLog()
        End If

        ' The editor opens on the new clue, letting the user change the copied values right away.
        formclue = New frmNewClue(newnumber)
        formclue.Icon = Me.Icon
        formclue.ShowDialog(Me)
        formclue.Dispose()

        ' set column widths
        Dim number As Integer
        For number = 1 To lvwClueDetails.Columns.Count - 1
            lvwClueDetails.Columns.Item(number).Width = -2
        Next

    End Sub

    Private Sub mnuViewClues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewClues.Click
        Dim showclue As New frmShowClue

        showclue.Icon = Me.Icon

        showclue.ShowDialog()
        showclue.Dispose()

    End Sub

    ''' <summary>
    ''' Asks for confirmation, then starts the program with its own folder as the current directory,
    ''' which the started process inherits as its working directory, and restores the previous
    ''' directory afterwards.
    ''' </summary>
    Private Sub mnuRunWC3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRunWC3.Click
        Dim Msg As String
        Dim ProgramPath As String
        Dim oldfolder As String

        Msg = "You are about to open Win C.A.S.I.E. III, which is not part of Clue Manager. Continue?" & vbCr & vbCr
        If MsgBox(Msg, MsgBoxStyle.YesNo, Title) = MsgBoxResult.Yes Then
            ProgramPath = WC3EXEFilePath
            Try
                'save Clue Manager's folder
                oldfolder = Directory.GetCurrentDirectory()

                ' open wc3 folder
                Directory.SetCurrentDirectory(WC3EXEFolder)

                ' Any failure to switch folders or start the program is ignored without a message.
                Process.Start(ProgramPath)


                ' set folder back to Clue Manager's
                Directory.SetCurrentDirectory(oldfolder)
            Catch objException As Exception
            End Try
        End If
    End Sub

    Private Sub mnuSendEmailToClueManagerAuthor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendEmailToClueManagerAuthor.Click
        ' Opens a new email message to the fixed support address with the program version in the
        ' subject and an empty body.
        Email.Open("author@mail.example", "Clue Manager - Version " & Globals.Version, "")
    End Sub

    Private Sub mnuCheckForUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCheckForUpdates.Click

        ' False marks a manual check, which reports every outcome, including no connection and
        ' being up to date.
        CheckForUpdates(False)

    End Sub

    ''' <summary>
    ''' Compares the version published online with Globals.Version as decimal numbers and offers the
    ''' download only when the published one is larger.
    ''' </summary>
    Private Sub CheckForUpdates(ByVal blnStartup As Boolean)
        Dim newversion_str As String
        Dim newversion_dbl As Double
        Dim oldversion_dbl As Double
        Dim msg As String
        Dim answer As MsgBoxResult

        ' A version that is not a number marks a special build, which is never checked; only a
        ' manual check says so.
        If Not TestInput.IsNumber(Globals.Version) Then
            ' if this is a special version, don't bother updating
            If Not blnStartup Then MsgBox("This is a special version. Cannot check for update.", MsgBoxStyle.Information, Title)
            Exit Sub
        End If

        newversion_str = CheckForUpdate(blnStartup)

        ' CheckForUpdate returns Nothing on failure and has already shown the error for a manual
        ' check.
        If newversion_str = Nothing Then Exit Sub

        If TestInput.IsNumber(newversion_str) = False Then
            If blnStartup = False Then
                MsgBox("Unable to connect to the web to check for update.", MsgBoxStyle.Information, Title)
            End If
            Exit Sub
        End If

        ' Both sides are compared as Double: installed 2.5 with published 2.6 offers the download,
        ' and published 2.5 or lower counts as up to date.
        newversion_dbl = CDbl(newversion_str)
        oldversion_dbl = CDbl(Globals.Version)

        msg = "Your version of Clue Manager: " & Globals.Version & "." & vbCr
        msg = msg & "Latest version of Clue Manager: " & newversion_str & "." & vbCr
        If newversion_dbl <= oldversion_dbl Then
            ' there is NO new version
            If blnStartup = False Then
                '   the new version IS equal to or less than the old version
                msg = msg & "You have the latest version."
                MsgBox(msg, MsgBoxStyle.Information, Title)
            End If
        Else
            ' a later version is available
            msg = msg & "A later version of Clue Manager is available. Do you wish to download it?"
            answer = MsgBox(msg, MsgBoxStyle.YesNo, Title)
            If answer <> MsgBoxResult.Yes Then Exit Sub
            ' answer=yes, so download new version
            Try
                MsgBox("After you download the latest version, you should close this version before installing the new version.", MsgBoxStyle.Information, Title)

                ' The download link opens through the shell, normally in the default browser; the
                ' user then installs by hand.
                System.Diagnostics.Process.Start("http://downloads.example/ClueManager/InstallClueManager.zip")

            Catch objException As Exception
                MsgBox("Unable to connect to the web.", MsgBoxStyle.Information, Title)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Downloads the version text file and returns its whole content unchanged; on any exception it
    ''' returns Nothing and shows the error only for a manual check.
    ''' </summary>
    Public Shared Function CheckForUpdate(ByVal blnStartup As Boolean) As String
        Dim objHTTP As New WebClient
        Dim objStream As StreamReader

        Dim strResponse As String

        Try
            objStream = New StreamReader(objHTTP.OpenRead("http://updates.example/Documents/ClueManagerVersion.txt"))
            strResponse = objStream.ReadToEnd

            objStream.Close()
            CheckForUpdate = strResponse
        Catch objException As Exception
            If blnStartup = False Then
                ' Inside the Catch, the VB Err object describes the exception just caught.
                MsgBox(Err.Description)
            End If
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same confirm, switch folder, start and restore pattern as mnuRunWC3_Click, for SAR T-Cards.
    ''' </summary>
    Private Sub mnuRunSARTCards_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRunSARTCards.Click
        Dim Msg As String
        Dim ProgramPath As String
        Dim oldfolder As String

        Msg = "You are about to open SAR T-Cards, which is not part of Clue Manager. Continue?" & vbCr & vbCr
        If MsgBox(Msg, MsgBoxStyle.YesNo, Title) = MsgBoxResult.Yes Then
            ProgramPath = SARTCardsEXEFilePath
            Try
                'save Clue Manager's folder
                oldfolder = Directory.GetCurrentDirectory()

                ' open SARTCards folder
                Directory.SetCurrentDirectory(SARTCardsEXEFolder)

                Process.Start(ProgramPath)

                ' set folder back to Clue Manager's
                Directory.SetCurrentDirectory(oldfolder)
            Catch objException As Exception
            End Try
        End If
    End Sub

    Private Sub mnuViewAllCluesHorizontally_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewAllCluesHorizontally.Click
        Dim showclues As New frmShowClueHorizontally

        showclues.Icon = Me.Icon

        showclues.ShowDialog()
        showclues.Dispose()

    End Sub

    Private Sub lvwClueDetails_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwClueDetails.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Same confirm, switch folder, start and restore pattern as mnuRunWC3_Click, for ICS-SAR.
    ''' </summary>
    Private Sub mnuRunICSSAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRunICSSAR.Click
        Dim Msg As String
        Dim ProgramPath As String
        Dim oldfolder As String

        Msg = "You are about to open ICS-SAR, which is not part of Clue Manager. Continue?" & vbCr & vbCr
        If MsgBox(Msg, MsgBoxStyle.YesNo, Title) = MsgBoxResult.Yes Then
            ProgramPath = ICSSAREXEFilePath
            Try
                'save Clue Manager's folder
                oldfolder = Directory.GetCurrentDirectory()

                ' open ICS-SAR folder
                Directory.SetCurrentDirectory(ICSSAREXEFolder)

                Process.Start(ProgramPath)

                ' set folder back to Clue Manager's
                Directory.SetCurrentDirectory(oldfolder)
            Catch objException As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same confirm, switch folder, start and restore pattern as mnuRunWC3_Click, for Comm Manager.
    ''' </summary>
    Private Sub mnuRunCommManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRunCommManager.Click
        Dim Msg As String
        Dim ProgramPath As String
        Dim oldfolder As String

        Msg = "You are about to open Comm Manager, which is not part of Win C.A.S.I.E. III. Continue?" & vbCr & vbCr
        If MsgBox(Msg, MsgBoxStyle.YesNo, Title) = MsgBoxResult.Yes Then
            ProgramPath = CommManagerEXEFilePath
            Try
                'save Clue Manager's folder
                oldfolder = Directory.GetCurrentDirectory()

                ' open Comm Manager folder
                Directory.SetCurrentDirectory(CommManagerEXEFolder)

                Process.Start(ProgramPath)

                ' set folder back to Clue Manager's
                Directory.SetCurrentDirectory(oldfolder)
            Catch objException As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same two-location probe as CheckForWC3, for Comm Manager; its menu entry is visible only
    ''' when the executable was found.
    ''' </summary>
    Private Sub CheckForCommManager()
        Dim path As String

        path = "C:\Program Files\CommManager\CommManager.exe"
        If FileExists(path) Then
            CommManagerEXEFilePath = path
            CommManagerEXEFolder = "C:\Program Files\CommManager\"
        Else
            path = "C:\Program Files (x86)\CommManager\CommManager.exe"

            If FileExists(path) Then
                CommManagerEXEFilePath = path
                CommManagerEXEFolder = "C:\Program Files (x86)\CommManager\"
            Else
                CommManagerEXEFilePath = ""
            End If
        End If

        If CommManagerEXEFilePath.Length = 0 Then
            mnuRunCommManager.Visible = False
        Else
            mnuRunCommManager.Visible = True
            mnuRunCommManager.Enabled = True
        End If
    End Sub
End Class
