' Shows the details of every clue side by side in a ListView, with one column per clue listed in
' mlvwClueNumber and one row per entry of ClueNames, and can export that grid as a CSV file.
' Loading the form and the condensed-view menu both rebuild the grid with auto-sized clue columns,
' while the enhanced view keeps the fixed 200-pixel widths. Clue values come from the shared
' myClueDetails array, located through frmNewClue.GetWhichtimeline. The CSV export reads back what
' the grid displays, so it reflects whichever view was last built.
Option Strict On
Option Explicit On
Public Class frmShowClue

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

    Private Sub frmShowClue_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
            InitializeListView(True)
	End Sub
	
	
	
	''' <summary>
	''' Rebuilds the whole grid on every call. Clear removes both columns and items, so switching
	''' views never duplicates anything. BeginUpdate and EndUpdate bracket the work so the control
	''' repaints only once.
	''' </summary>
	Private Sub InitializeListView(ByVal blnNormal As Boolean)
		Dim IRow As Integer
		Dim ICol As Integer
		Dim IWhichClue As Integer
		Dim lvwi As ListViewItem

		lvwClueAllDetails.Clear()
		lvwClueAllDetails.BeginUpdate()
		lvwClueAllDetails.Columns.Add("Item", 200, HorizontalAlignment.Left)
		For IRow = 0 To mlvwClueNumber.Items.Count - 1
			lvwClueAllDetails.Columns.Add("Clue " & mlvwClueNumber.Items(IRow).Text, 200, HorizontalAlignment.Left)
		Next IRow
		' Each entry of ClueNames becomes one row, and its index picks the field in the Select
		' Case below, so ClueNames must stay in the order of ClueDetailsNumber.
		For ICol = 0 To ClueNames.Length - 1
			lvwi = lvwClueAllDetails.Items.Add(ClueNames(ICol))
			' The clue index runs to NumberOfClues but is read from mlvwClueNumber, so each value
			' lands under the matching header only while NumberOfClues equals the number of items
			' in that list.
			For IRow = 0 To NumberOfClues - 1
				' Turns the clue number shown in mlvwClueNumber into the index of that clue's
				' record in myClueDetails.
				IWhichClue = frmNewClue.GetWhichtimeline(mlvwClueNumber.Items(IRow).Text)
				' ICol is matched against the ClueDetailsNumber values. A row whose index has no
				' case gets no sub-items, so that row would be shorter than the others.
				Select Case ICol
					Case ClueDetailsNumber.ClueNumber
						lvwi.SubItems.Add(myClueDetails(IWhichClue).ClueNumber)
					Case ClueDetailsNumber.DateLocated
						lvwi.SubItems.Add(myClueDetails(IWhichClue).DateLocated)
					Case ClueDetailsNumber.TimeLocated
						lvwi.SubItems.Add(myClueDetails(IWhichClue).TimeLocated)
					Case ClueDetailsNumber.OperationaPeriod
						lvwi.SubItems.Add(myClueDetails(IWhichClue).OperationaPeriod)
					Case ClueDetailsNumber.XRef
						lvwi.SubItems.Add(myClueDetails(IWhichClue).XRef)
					Case ClueDetailsNumber.TeamThatLocatedClue
						lvwi.SubItems.Add(myClueDetails(IWhichClue).TeamThatLocatedClue)
					Case ClueDetailsNumber.PersonThatLocatedClue
						lvwi.SubItems.Add(myClueDetails(IWhichClue).PersonThatLocatedClue)
					Case ClueDetailsNumber.ClueFound
						lvwi.SubItems.Add(myClueDetails(IWhichClue).ClueFound)
					Case ClueDetailsNumber.CoordinatesOfFind
						lvwi.SubItems.Add(myClueDetails(IWhichClue).CoordinatesOfFind)
					Case ClueDetailsNumber.OptionalNotes
						lvwi.SubItems.Add(myClueDetails(IWhichClue).OptionalNotes)
					Case ClueDetailsNumber.Photo
						lvwi.SubItems.Add(myClueDetails(IWhichClue).Photo)
					Case ClueDetailsNumber.Photographer
						lvwi.SubItems.Add(myClueDetails(IWhichClue).Photographer)
					Case ClueDetailsNumber.ImageLocation
						lvwi.SubItems.Add(myClueDetails(IWhichClue).ImageLocation)
                    Case ClueDetailsNumber.InstructionsToTeam
                        lvwi.SubItems.Add(myClueDetails(IWhichClue).InstructionsToTeam)
					Case ClueDetailsNumber.Other
						lvwi.SubItems.Add(myClueDetails(IWhichClue).Other)
					Case ClueDetailsNumber.ActionTaken
						lvwi.SubItems.Add(myClueDetails(IWhichClue).ActionTaken)
					Case ClueDetailsNumber.ClueResolved
						lvwi.SubItems.Add(myClueDetails(IWhichClue).ClueResolved)
					Case ClueDetailsNumber.AuthenticityOfClue
						lvwi.SubItems.Add(myClueDetails(IWhichClue).AuthenticityOfClue)
					Case ClueDetailsNumber.PreparedBy
						lvwi.SubItems.Add(myClueDetails(IWhichClue).PreparedBy)
					Case ClueDetailsNumber.DatePrepared
						lvwi.SubItems.Add(myClueDetails(IWhichClue).DatePrepared)
					Case ClueDetailsNumber.TimePrepared
						lvwi.SubItems.Add(myClueDetails(IWhichClue).TimePrepared)
				End Select
			Next IRow
		Next ICol
		If blnNormal Then
			' Starts at 1 so the "Item" label column keeps its 200-pixel width. A width of -2
			' makes each clue column size itself to fit both its header and its contents.
			For IRow = 1 To lvwClueAllDetails.Columns.Count - 1
				lvwClueAllDetails.Columns(IRow).Width = -2
			Next IRow
		End If
		For Each lvwi In lvwClueAllDetails.Items
			' Bands the rows: rows 0, 2 and 4 are AliceBlue, and rows 1 and 3 are White.
			If lvwi.Index Mod 2 = 0 Then
				lvwi.BackColor = System.Drawing.Color.AliceBlue
			Else
				lvwi.BackColor = System.Drawing.Color.White
			End If
		Next lvwi
		lvwClueAllDetails.EndUpdate()
		lvwClueAllDetails.Update()
		lvwClueAllDetails.Show()
	End Sub
	
	
	Private Sub mnuEnhancedView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuEnhancedView.Click
		InitializeListView(False)
	End Sub
	
	Private Sub mnuCondensedView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCondensedView.Click
		InitializeListView(True)
	End Sub
	
	Private Sub mnuCLose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCLose.Click
		Me.Close()
	End Sub
	
	
	Private Sub mnuSaveToCSVFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaveToCSVFile.Click
		PrintAllToCSVFile(lvwClueAllDetails)
	End Sub
	
	
	
	
	Private Sub PrintAllToCSVFile(ByVal lvw As ListView)
		Dim strFileName As String
		Dim lvwi As ListViewItem
		Dim myTextFileOps As FileOpsReadWriteText
		Dim dlgSaveFile As New SaveFileDialog
		' An empty grid shows a message and returns before any dialog opens.
		If lvw.Items.Count = 0 Then
			MsgBox("Nothing to save", vbOKOnly Or vbExclamation, Title)
			Exit Sub
		End If
		Dim strSaveToCSV As String
		' The header is built from mlvwClueNumber. lvwi is still Nothing here, and the function
		' does not read it.
		strSaveToCSV = strSaveToCSV & MakeResourceStringTitleForCSVFile(lvwi) & vbNewLine
		For Each lvwi In lvw.Items
			strSaveToCSV = strSaveToCSV & MakeResourceStringForCSVFile(lvwi) & vbNewLine
		Next
		FreeSpaceWarning()
		myTextFileOps = New FileOpsReadWriteText("csv", "Text", dlgSaveFile)
		myTextFileOps.TextSave = strSaveToCSV
		' The Boolean result of FileSaveText decides which message the user sees.
		If myTextFileOps.FileSaveText() Then
			strFileName = myTextFileOps.FileNameAndPath
			MsgBox(strFileName & " created", vbOKOnly Or MsgBoxStyle.Information, Title)
			Exit Sub
		Else
			MsgBox("Unable to save file" & strFileName, vbOKOnly Or MsgBoxStyle.Information, Title)
			Exit Sub
		End If
	End Sub
	
	
	Private Function MakeResourceStringTitleForCSVFile(ByVal li As ListViewItem) As String
		Dim sDelimeter As String = ","
        Dim allStrings() As String
        ' ReDim to Count gives Count+1 slots: slot 0 holds "Item" and each clue takes the next
        ' slot. With 3 clues this gives "Item,Clue 1,Clue 2,Clue 3", where the numbers are the
        ' clue numbers shown in mlvwClueNumber. Header fields are written without quotes.
        ReDim allStrings(mlvwClueNumber.Items.Count)
        allStrings(0) = "Item"
		For i As Integer = 0 To mlvwClueNumber.Items.Count - 1
			allStrings(i + 1) = "Clue " & mlvwClueNumber.Items(i).Text
		Next
		Return String.Join(sDelimeter, allStrings)
	End Function
	
	
	
	Private Function MakeResourceStringForCSVFile(ByVal li As ListViewItem) As String
		Dim sDelimeter As String = ","
		Dim allStrings(li.SubItems.Count - 1) As String
		For i As Integer = 0 To li.SubItems.Count - 1
			' Each field is wrapped in quotes, and any quotes inside it are doubled. For example,
			' He said "hi" is written as "He said ""hi""", so commas and quotes inside the text
			' stay in one field. Sub-item 0 is the row label taken from ClueNames.
			allStrings(i) = """" & Replace(li.SubItems(i).Text, """", """""") & """"
		Next
		Return String.Join(sDelimeter, allStrings)
	End Function
End Class
