''' <summary>
''' Shows every clue in a six-column list view, lets the user re-sort it by clicking a column
''' header, and exports it as printed text, a padded text file or a CSV file. On load the form hands
''' its list view to the shared mlvwClueLog so that the shared UpdateLog and SortByColumn can
''' rebuild it. UpdateLog fills rows from myClueDetails and then re-sorts them by the column and
''' direction saved in LastSortItem and LastSortAscending. Each column keeps its own direction flag,
''' flipped after every sort on that column so repeated clicks alternate. The print and file exports
''' read rows straight from the list view, so they follow the current sort order.
''' </summary>
Public Class frmClueLog

    ''' <summary>
    ''' Per-column direction flags passed to SortByColumn and flipped after each use; all start
    ''' False, which picks the ascending comparer, so the first click on a column sorts ascending.
    ''' </summary>
    Dim blnClueNumberAscending As Boolean = False
    Dim blnClueResolvedAscending As Boolean = False
    Dim blnClueDateAscending As Boolean = False
    Dim blnClueFoundAscending As Boolean = False
    Dim blnTeamAscending As Boolean = False
    Dim blnCoordinatesAscending As Boolean = False
    Public Shared mfrmCLueLog As Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmClueLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Globals.mfrmClueLog = Me     'associate the viewable portion of the window with the global form reference
        Globals.UpdateLog = False
        mlvwClueLog = lvwClueLog  'allows the rest of the program reference the listview name when searching in clue manager
        LastSortItem = ClueDetailsNumber.ClueNumber 'keeps track of column to sort by (has to listed BEFORE UpdateLog is called
        LastSortAscending = blnClueNumberAscending  'tells us if we are going to be sortying asc or desc
        UpdateLog()
        ' Flipping after the initial ascending sort makes the first header click on the clue
        ' number column sort descending, reversing what is shown.
        blnClueNumberAscending = Not blnClueNumberAscending
    End Sub

    Private Sub mnuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClose.Click
        ' Closing through BeginInvoke defers it until the menu click handler has returned, so the
        ' form is not disposed while its own menu event is still running.
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        'to display the help screen when app does not compile with the project
        Dim f1 As New Form
        ' A throwaway form serves as the help window's parent; CreateControl forces its handle to
        ' exist before ShowHelp opens the cluelog.htm topic inside the file at ApplicationFolder &
        ' HelpFileName.
        f1.CreateControl()
        Help.ShowHelp(f1, ApplicationFolder & HelpFileName, "cluelog.htm")
    End Sub

    Private Sub mnuPrintLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintLog.Click
        PrintListView()
    End Sub

    ''' <summary>
    ''' A single click only selects a row.
    ''' </summary>
    Private Sub lvwClueLog_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwClueLog.DoubleClick
        ' DoMyClick ignores the double-click when no row is selected.
        DoMyClick()
    End Sub

    Private Sub lvwClueLog_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwClueLog.ColumnClick
        ' Column indexes follow the order in which AddTitles adds the headers; each case sorts
        ' with that column's current flag and then flips it so the next click reverses. Any other
        ' index only shows a message box.
        Select Case e.Column
            Case 0  'clue number column
                SortByColumn(blnClueNumberAscending, ClueDetailsNumber.ClueNumber)
                blnClueNumberAscending = Not blnClueNumberAscending
            Case 1  'clue found column
                SortByColumn(blnClueFoundAscending, ClueDetailsNumber.ClueFound)
                blnClueFoundAscending = Not blnClueFoundAscending
            Case 2  'team that located the clue
                SortByColumn(blnTeamAscending, ClueDetailsNumber.TeamThatLocatedClue)
                blnTeamAscending = Not blnTeamAscending
            Case 3  'time column (use date here)
                SortByColumn(blnClueDateAscending, ClueDetailsNumber.DateLocated)
                blnClueDateAscending = Not blnClueDateAscending
            Case 4  'coordinates column
                SortByColumn(blnCoordinatesAscending, ClueDetailsNumber.CoordinatesOfFind)
                blnCoordinatesAscending = Not blnCoordinatesAscending
            Case 5  'resolved column
                SortByColumn(blnClueResolvedAscending, ClueDetailsNumber.ClueResolved)
                blnClueResolvedAscending = Not blnClueResolvedAscending
            Case Else
                MsgBox("Under construction", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Title)
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the list from its own cell text, not from myClueDetails, so column 3 holds the
    ''' joined date and time and that combined text is what gets sorted. Every row must have six
    ''' subitems. It sorts by whichever column WhichColumn gives; Descending True
    ''' picks the descending comparer.
    ''' </summary>
    Public Shared Sub SortByColumn(ByVal Descending As Boolean, ByVal WhichColumn As ClueDetailsNumber)
        ' Rows are read back into an ArrayList of ClueDetails because the comparers passed to Sort
        ' order those values rather than list view rows.
        Dim mListClueDetails As New ArrayList
        Dim lvi As ListViewItem
        Dim h As Integer
        Dim i As Integer
        Dim cd As ClueDetails 'current clue
        For i = 0 To mlvwClueLog.Items.Count - 1
            lvi = mlvwClueLog.Items(i)
            cd.ClueNumber = lvi.SubItems(0).Text
            cd.ClueFound = lvi.SubItems(1).Text
            cd.TeamThatLocatedClue = lvi.SubItems(2).Text
            cd.DateLocated = lvi.SubItems(3).Text
            cd.CoordinatesOfFind = lvi.SubItems(4).Text
            cd.ClueResolved = lvi.SubItems(5).Text
            mListClueDetails.Add(cd)
            ' cd is replaced after each Add so the next row starts from a fresh ClueDetails.
            cd = New ClueDetails
        Next
        ' The column and direction are saved so that the next UpdateLog, which adds rows in stored
        ' order, restores this same sort. LastSortAscending receives the Descending argument as
        ' is, so it holds True when the descending comparer was used.
        LastSortItem = WhichColumn
        Select Case WhichColumn
            Case ClueDetailsNumber.ClueNumber
                If Descending = True Then
                    mListClueDetails.Sort(New CompareClueNumbersDescending)
                    LastSortAscending = Descending
                Else
                    mListClueDetails.Sort(New CompareClueNumbersAscending)
                    LastSortAscending = Descending
                End If
            Case ClueDetailsNumber.ClueFound
                If Descending = True Then
                    mListClueDetails.Sort(New CompareClueFoundDescending)
                    LastSortAscending = Descending
                Else
                    mListClueDetails.Sort(New CompareClueFoundAscending)
                    LastSortAscending = Descending
                End If
            Case ClueDetailsNumber.TeamThatLocatedClue
                If Descending = True Then
                    mListClueDetails.Sort(New CompareTeamDescending)
                    LastSortAscending = Descending
                Else
                    mListClueDetails.Sort(New CompareTeamAscending)
                    LastSortAscending = Descending
                End If
            Case ClueDetailsNumber.DateLocated
                If Descending = True Then
                    mListClueDetails.Sort(New CompareClueDateDescending)
                    LastSortAscending = Descending
                Else
                    mListClueDetails.Sort(New CompareClueDateAscending)
                    LastSortAscending = Descending
                End If
            Case ClueDetailsNumber.CoordinatesOfFind
                If Descending = True Then
                    mListClueDetails.Sort(New CompareCoordinatesDescending)
                    LastSortAscending = Descending
                Else
                    mListClueDetails.Sort(New CompareCoordinatesAscending)
                    LastSortAscending = Descending
                End If
            Case ClueDetailsNumber.ClueResolved
                If Descending = True Then
                    mListClueDetails.Sort(New CompareClueResolvedDescending)
                    LastSortAscending = Descending
                Else
                    mListClueDetails.Sort(New CompareClueResolvedAscending)
                    LastSortAscending = Descending
                End If
        End Select
        ' AddTitles clears both rows and columns, so mListClueDetails is the only source for the
        ' rows re-added below.
        AddTitles() 'add back column headings
        Dim myEnum As IEnumerator
        myEnum = mListClueDetails.GetEnumerator
        Dim cd1 As ClueDetails
        ' h is the index of the row just added; it matches Items(h) because AddTitles emptied the
        ' list.
        h = 0
        While (myEnum.MoveNext)
            cd1 = CType(myEnum.Current, ClueDetails)
            Dim itmx As ListViewItem = mlvwClueLog.Items.Add(cd1.ClueNumber)
            itmx.SubItems.Add(cd1.ClueFound)
            itmx.SubItems.Add(cd1.TeamThatLocatedClue)
            itmx.SubItems.Add(cd1.DateLocated)
            itmx.SubItems.Add(cd1.CoordinatesOfFind)
            itmx.SubItems.Add(cd1.ClueResolved)
            ' Only the exact texts "No" (red) and "Pending" (green) change a row's colour; any
            ' other resolved value keeps the default colour.
            If cd1.ClueResolved = "No" Then
                mlvwClueLog.Items(h).ForeColor = Color.Red
            ElseIf cd1.ClueResolved = "Pending" Then
                mlvwClueLog.Items(h).ForeColor = Color.Green
            End If
            h = h + 1
        End While
        If mlvwClueLog.Columns.Count > 0 Then
            For i = 0 To mlvwClueLog.Columns.Count - 1
                ' A width of -2 makes each column auto-size to fit its header and its contents.
                mlvwClueLog.Columns(i).Width = -2
            Next
        End If
        mlvwClueLog.Show()
    End Sub

    Public Shared Sub AddTitles()
        ' Clear removes every column as well as every row, so the six headers are added again in
        ' the fixed order that the column-click indexes and SortByColumn's subitem indexes rely
        ' on.
        mlvwClueLog.Clear()
        mlvwClueLog.Columns.Add("Clue #", 60, HorizontalAlignment.Left)
        mlvwClueLog.Columns.Add("Clue Found", 190, HorizontalAlignment.Left)
        mlvwClueLog.Columns.Add("Team ", 190, HorizontalAlignment.Left)
        mlvwClueLog.Columns.Add("Date/Time", 140, HorizontalAlignment.Left)
        mlvwClueLog.Columns.Add("Coordinates", 190, HorizontalAlignment.Left)
        mlvwClueLog.Columns.Add("Resolved", 90, HorizontalAlignment.Left)
    End Sub
    ''' <summary>
    ''' Builds one text line per row, padding each cell to its column width from w and ending it
    ''' with " | ", so columns line up in a fixed-width font; for example, a width of 6 turns "12"
    ''' into "12     | ". An empty list gives an empty string.
    ''' </summary>
    Private Function ConstructStringFromListView(ByVal w() As Integer) As String
        Dim lvi As ListViewItem
        Dim rtn As String
        Dim s As String
        Dim i As Integer
        Dim j As Integer
        If lvwClueLog.Items.Count = 0 Then
            Return ""
        End If
        For i = 0 To lvwClueLog.Items.Count - 1  'this is the ListView items (i.e., rows)
            lvi = lvwClueLog.Items(i)
            For j = 0 To lvi.SubItems.Count - 1 'this is the columns of the ListView
                s = lvi.SubItems(j).Text.PadRight(w(j)) & " | "
                rtn = rtn & s
            Next
            rtn = rtn & vbCrLf
        Next
        Return rtn
    End Function

    ''' <summary>
    ''' Refills from myClueDetails for indices 0 to NumberOfClues - 1, joining date and time into
    ''' one cell. It then calls SortByColumn, which reads these rows back and rebuilds them in the
    ''' saved order. BeginUpdate and EndUpdate hold off redrawing during both passes.
    ''' </summary>
    Public Shared Sub UpdateLog()  'clears the listview and repopulates it
        mlvwClueLog.BeginUpdate()
        AddTitles()        'add back column headings
        Dim i As Integer
        Dim itmx As ListViewItem
        For i = 0 To NumberOfClues - 1
            itmx = mlvwClueLog.Items.Add(myClueDetails(i).ClueNumber) 'clue number
            itmx.SubItems.Add(myClueDetails(i).ClueFound) 'clue found
            itmx.SubItems.Add(myClueDetails(i).TeamThatLocatedClue)  'team that found it
            itmx.SubItems.Add(myClueDetails(i).DateLocated & " " & myClueDetails(i).TimeLocated) 'time and date it was found
            itmx.SubItems.Add(myClueDetails(i).CoordinatesOfFind) 'location it was found
            itmx.SubItems.Add(myClueDetails(i).ClueResolved)  'clue resolved yes/no?
            If myClueDetails(i).ClueResolved = "No" Then
                mlvwClueLog.Items(i).ForeColor = Color.Red
            ElseIf myClueDetails(i).ClueResolved = "Pending" Then
                mlvwClueLog.Items(i).ForeColor = Color.Green
            End If
        Next
        SortByColumn(LastSortAscending, LastSortItem)
        If mlvwClueLog.Columns.Count > 0 Then
            For i = 0 To mlvwClueLog.Columns.Count - 1
                mlvwClueLog.Columns(i).Width = -2
            Next
        End If
        mlvwClueLog.EndUpdate()
        mlvwClueLog.Update()
        mlvwClueLog.Show()
    End Sub

    ''' <summary>
    ''' Searches the clue manager's list mlvwClueNumber for the first row whose first cell matches
    ''' ClueNumber exactly as text, and selects it; nothing happens when NumberOfClues is zero or no
    ''' row matches.
    ''' </summary>
    Public Shared Sub ShowClue(ByVal ClueNumber As String)
        Dim i As Integer
        If NumberOfClues = 0 Then
            Return
        End If
        For i = 0 To mlvwClueNumber.Items.Count - 1
            If mlvwClueNumber.Items(i).SubItems(0).Text = ClueNumber Then
                mlvwClueNumber.Items(i).Selected = True
                Exit For
            End If
        Next
    End Sub

    Private Sub DoMyClick()
        If lvwClueLog.SelectedItems.Count = 0 Then
            Return
        End If
        ' The clue manager is raised first so the selection made by ShowClue is visible; the
        ' selected row's Text is its first cell, the clue number.
        mfrmClueManager.BringToFront()
        ShowClue(lvwClueLog.SelectedItems(0).Text)
    End Sub

    Private Sub PrintListView()
        Dim lst As Integer
        Dim text As String
        Dim w() As Integer   'array to hold the individual column widths
        Dim fd As New frmSelectPrinter
        fd.Icon = Me.Icon
        ' Nothing prints unless the printer dialog returns OK; the chosen printer is then taken
        ' from SelectedPrinter.
        If fd.ShowDialog() = DialogResult.OK Then
        Else
            Exit Sub
        End If
        Try

            text = ConstructTitle()
            ' ReDim takes an upper bound, so w has Columns.Count + 1 slots; only the first
            ' Columns.Count are filled and read.
            ReDim w(lvwClueLog.Columns.Count)
            For lst = 0 To lvwClueLog.Columns.Count - 1
                w(lst) = GetWidth(lst)
            Next
            text = text & MakeHeaderForPrinting(w) & vbCrLf & vbCrLf
            text = text & ConstructStringFromListView(w)
            Dim tp As New TextPrint(text)
            ' Landscape and the fixed-width Courier New font keep the padded columns aligned on
            ' paper; any error from building or printing is shown as a message instead of
            ' propagating.
            tp.DefaultPageSettings.Landscape = True
            tp.PrinterSettings.PrinterName = SelectedPrinter
            tp.Font = New Font("courier new", 8)
            tp.Print()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Header block used by both printing and the text file: incident name, save folder, current
    ''' date and time and program version, followed by a blank line.
    ''' </summary>
    Private Function ConstructTitle() As String
        Dim rtn As String
        rtn = "CLUE LOG" & vbCrLf
        rtn = rtn & "Clue Collection Name: " & IncidentName & vbCrLf
        rtn = rtn & "Clue Collection Location: " & FolderSaveName & vbCrLf
        rtn = rtn & "Date and Time: " & GetDateAndTime() & vbCrLf
        rtn = rtn & "Prepared Using: " & Title & " Version " & Globals.Version & vbCrLf
        rtn = rtn & vbCrLf
        Return rtn
    End Function

    ''' <summary>
    ''' Pads each header to its column's width so the headers line up with the rows from
    ''' ConstructStringFromListView.
    ''' </summary>
    Private Function MakeHeaderForPrinting(ByVal w() As Integer) As String
        Dim s As String
        Dim rtn As String
        Dim i As Integer
        For i = 0 To lvwClueLog.Columns.Count - 1
            s = lvwClueLog.Columns(i).Text.PadRight(w(i)) & " | "
            rtn = rtn & s
        Next
        Return rtn
    End Function

    ''' <summary>
    ''' Returns the longest text in the column, header included, so padding never cuts a cell; for
    ''' example, the header "Clue Found" (10) with cells of 8 and 19 characters gives 19. An empty
    ''' list gives the header's length.
    ''' </summary>
    Private Function GetWidth(ByVal column As Integer) As Integer 'loops through each value in a column to get the max width
        Dim itm As ListViewItem
        Dim maxlength As Integer = 0
        Dim length As Integer = 0
        If lvwClueLog.Items.Count = 0 Then
            Return lvwClueLog.Columns(column).Text.Length
        End If
        length = lvwClueLog.Columns(column).Text.Length
        If length > maxlength Then
            maxlength = length
        End If
        ' Column 5 always gets 8, the length of "Resolved", without checking its cells.
        If column = 5 Then
            Return "Resolved".Length
        End If
        Dim i As Integer
        For i = 0 To lvwClueLog.Items.Count - 1
            itm = lvwClueLog.Items(i)
            length = itm.SubItems(column).Text.Length
            If length > maxlength Then
                maxlength = length
            End If
        Next
        Return maxlength
    End Function

    ''' <summary>
    ''' Builds the same text as printing, then hands it to FileOpsReadWriteText with
    ''' SaveFileDialog1; which message appears depends on FileSaveText returning True, and
    ''' FileNameAndPath supplies the path shown.
    ''' </summary>
    Private Sub mnuSaveLogAsTXTFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveLogAsTXTFile.Click
        Dim lst As Integer
        Dim text As String
        Dim w() As Integer   'array to hold the individual column widths
        Try
            text = ConstructTitle()
            ReDim w(lvwClueLog.Columns.Count)
            For lst = 0 To lvwClueLog.Columns.Count - 1
                w(lst) = GetWidth(lst)
            Next
            text = text & MakeHeaderForPrinting(w) & vbCrLf & vbCrLf
            text = text & ConstructStringFromListView(w)
            Dim f1 As New FileOpsReadWriteText("txt", "Text", SaveFileDialog1)
            f1.TextSave = text
            If f1.FileSaveText = True Then
                MsgBox("Clue Log saved as " & f1.FileNameAndPath, MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Title)
            Else
                MsgBox("Unable to save Clue Log", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Title)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the text save, but the title, header and rows are comma-separated, no column
    ''' widths are needed, and the "csv" extension goes to FileOpsReadWriteText.
    ''' </summary>
    Private Sub mnuSaveLogAsCSVFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveLogAsCSVFile.Click
        Try
            Dim text As String = ConstructCSVTitle()
            text = text & MakeCSVHeaderForPrinting() & vbCrLf & vbCrLf
            text = text & ConstructCSVStringFromListView()
            Dim f1 As New FileOpsReadWriteText("csv", "Text", SaveFileDialog1)
            f1.TextSave = text
            If f1.FileSaveText = True Then
                MsgBox("Clue Log saved as " & f1.FileNameAndPath, MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Title)
            Else
                MsgBox("Unable to save Clue Log", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Title)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same fields as ConstructTitle, with a comma between each label and value so they land in two
    ''' cells.
    ''' </summary>
    Private Function ConstructCSVTitle() As String 'title to save clue log as csv format
        Dim rtn As String
        rtn = "CLUE LOG" & vbCrLf
        rtn = rtn & "Clue Collection Name," & IncidentName & vbCrLf
        rtn = rtn & "Clue Collection Location," & FolderSaveName & vbCrLf
        rtn = rtn & "Date and Time," & GetDateAndTime() & vbCrLf
        rtn = rtn & "Prepared Using," & Title & " Version " & Globals.Version & vbCrLf
        rtn = rtn & vbCrLf
        Return rtn
    End Function
    Private Function ConstructCSVStringFromListView() As String
        Dim lvi As ListViewItem
        Dim rtn As String
        Dim s As String
        Dim i As Integer
        Dim j As Integer
        If lvwClueLog.Items.Count = 0 Then
            Return ""
        End If
        For i = 0 To lvwClueLog.Items.Count - 1  'this is the ListView items (i.e., rows)
            lvi = lvwClueLog.Items(i)
            For j = 0 To lvi.SubItems.Count - 1 'this is the columns of the ListView
                ' Each cell is wrapped in double quotes with inner quotes doubled, then followed
                ' by a comma, so every row ends with a trailing comma; for example, He said "go"
                ' becomes "He said ""go""",.
                s = """" & Replace(lvi.SubItems(j).Text, """", """""") & ""","
                rtn = rtn & s
            Next
            rtn = rtn & vbCrLf
        Next
        Return rtn
    End Function
    ''' <summary>
    ''' Header names are written unquoted, each followed by a comma, matching the trailing comma on
    ''' every data row.
    ''' </summary>
    Private Function MakeCSVHeaderForPrinting() As String 'for csv file
        Dim s As String
        Dim rtn As String
        Dim i As Integer
        For i = 0 To lvwClueLog.Columns.Count - 1
            s = lvwClueLog.Columns(i).Text & ","
            rtn = rtn & s
        Next
        Return rtn
    End Function

    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup

    End Sub
End Class
