' Shows every loaded clue record as one row of a list view, with one column for each entry in
' ClueNames, and can export those rows to a CSV file. When the form loads it calls UpdateLog.
' UpdateLog rebuilds the columns and rows from the first NumberOfClues entries of myClueDetails,
' sorts them by the first column with ListViewComparer, fits the column widths and shades
' alternate rows. The save menu item passes the list view to PrintAllToCSVFile. That method builds
' a header line from ClueNames and one quoted line per row, then writes the text through
' FileOpsReadWriteText.
Option Strict Off
Option Explicit On
Imports System.Collections
Imports System.Windows.Forms
Public Class frmShowClueHorizontally

    Private blnClueNumberAscending As Boolean = False
    Private blnClueResolvedAscending As Boolean = False
    Private blnClueDateAscending As Boolean = False
    Private blnClueFoundAscending As Boolean = False
    Private blnTeamAscending As Boolean = False
    Private blnCoordinatesAscending As Boolean = False
    Public Shared mfrmCLueLog As System.Windows.Forms.Form

    Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub frmShowClueHorizontally_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UpdateLog()      'Update log and display settings

    End Sub
    Private Sub AddTitles()
        ' Clear removes both columns and items, so each rebuild starts empty and never doubles the
        ' columns or rows.
        lvwShowClue.Clear()
        For i As Integer = 0 To ClueNames.Length - 1
            lvwShowClue.Columns.Add(ClueNames(i), 60, HorizontalAlignment.Left)
        Next
    End Sub

    Private Sub UpdateLog()

        Me.lvwShowClue.BeginUpdate()
        AddTitles()
        Dim objListItem As ListViewItem
        Dim j As Integer
        ' ClueNumber becomes the item text, which is column 0, and the other fields follow as
        ' subitems in this fixed order. That order has to match ClueNames or the headers will
        ' label the wrong data.
        For i As Integer = 0 To NumberOfClues - 1
            objListItem = lvwShowClue.Items.Add((myClueDetails(i).ClueNumber))
            objListItem.SubItems.Add(myClueDetails(i).DateLocated)
            objListItem.SubItems.Add(myClueDetails(i).TimeLocated)
            objListItem.SubItems.Add(myClueDetails(i).OperationaPeriod)
            objListItem.SubItems.Add(myClueDetails(i).XRef)
            objListItem.SubItems.Add(myClueDetails(i).TeamThatLocatedClue)
            objListItem.SubItems.Add(myClueDetails(i).PersonThatLocatedClue)
            objListItem.SubItems.Add(myClueDetails(i).ClueFound)
            objListItem.SubItems.Add(myClueDetails(i).CoordinatesOfFind)
            objListItem.SubItems.Add(myClueDetails(i).OptionalNotes)
            objListItem.SubItems.Add(myClueDetails(i).Photo)
            objListItem.SubItems.Add(myClueDetails(i).Photographer)
            objListItem.SubItems.Add(myClueDetails(i).ImageLocation)
            objListItem.SubItems.Add(myClueDetails(i).InstructionsToTeam)
            objListItem.SubItems.Add(myClueDetails(i).Other)
            objListItem.SubItems.Add(myClueDetails(i).ActionTaken)
            objListItem.SubItems.Add(myClueDetails(i).ClueResolved)
            objListItem.SubItems.Add(myClueDetails(i).AuthenticityOfClue)
            objListItem.SubItems.Add(myClueDetails(i).PreparedBy)
            objListItem.SubItems.Add(myClueDetails(i).DatePrepared)
            objListItem.SubItems.Add(myClueDetails(i).TimePrepared)
        Next
        ' Setting a sorter sorts the rows at once by the text in column 0, ignoring case.
        Me.lvwShowClue.ListViewItemSorter = New ListViewComparer(0)


        If lvwShowClue.Columns.Count > 0 Then
            For j = 0 To lvwShowClue.Columns.Count - 1
                ' A width of -2 tells the ListView to size each column to fit the wider of its
                ' header and its contents.
                lvwShowClue.Columns(j).Width = -2
            Next
        End If

        'Sets colors of adjacent lines to help eyeballing
        Dim objLVIS As System.Windows.Forms.ListViewItem
        ' Shading runs after sorting so that Index follows the displayed order, giving rows 0, 2
        ' and 4 AliceBlue and rows 1, 3 and 5 White.
        For Each objLVIS In lvwShowClue.Items
            If objLVIS.Index Mod 2 = 0 Then
                objLVIS.BackColor = Color.AliceBlue
            Else
                objLVIS.BackColor = Color.White
            End If
        Next

        ' The BeginUpdate call at the start of this method pairs with this EndUpdate, so the
        ' control does not redraw while every row is added.
        Me.lvwShowClue.EndUpdate()
        Me.lvwShowClue.Update()
        Me.lvwShowClue.Show()


    End Sub

    Private Sub PrintAllToCSVFile(ByVal lvw As System.Windows.Forms.ListView)

        Dim objLVI As ListViewItem
        Dim dlgSave As New System.Windows.Forms.SaveFileDialog

        ' An empty list shows a warning and returns before any dialog opens or any file is
        ' written.
        If lvw.Items.Count = 0 Then
            MsgBox("Nothing to save", vbOKOnly + vbExclamation, Title)
            Exit Sub
        End If

        Dim TextToWrite As String

        ' The header line goes first, then one line per item, and every line ends in CrLf.
        TextToWrite &= MakeResourceStringTitleForCSVFile(objLVI) & ControlChars.CrLf

        For Each objLVI In lvw.Items
            TextToWrite &= MakeResourceStringForCSVFile(objLVI) & ControlChars.CrLf
        Next
        FileOperations.FreeSpaceWarning()
        'Using this to write the text to the CSV File



        Dim FileOps As FileOpsReadWriteText = New FileOpsReadWriteText("csv", "Text", dlgSave)
        FileOps.TextSave = TextToWrite
        Dim FileName As String
        ' The Boolean result of FileSaveText decides which message box appears, and on success it
        ' reports the chosen path.
        If FileOps.FileSaveText = True Then
            FileName = FileOps.FileNameAndPath
            MsgBox(FileName & " created", vbOKOnly + vbInformation, Title)
            Exit Sub
        Else
            MsgBox("Unable to save file" & FileName, vbOKOnly + vbInformation, Title)
            Exit Sub
        End If


    End Sub
    Private Function MakeResourceStringTitleForCSVFile(ByVal li As System.Windows.Forms.ListViewItem) As String

        Dim sep As String = ","
        ' Header names are joined with commas as they stand, without the quoting that data fields
        ' get.
        Dim pieces(ClueNames.Length - 1) As String

        Dim i As Integer

        For i = 0 To ClueNames.Length - 1
            pieces(i) = ClueNames(i)
        Next

        MakeResourceStringTitleForCSVFile = Join(pieces, sep)
    End Function

    Private Function MakeResourceStringForCSVFile(ByVal li As System.Windows.Forms.ListViewItem) As String

        Dim sep As String = ","
        Dim pieces(li.SubItems.Count - 1) As String

        Dim i As Integer

        For i = 0 To li.SubItems.Count - 1
            ' Each field is wrapped in double quotes and any quote inside it is doubled, so a"b is
            ' written as "a""b". This keeps commas and quotes inside a single field.
            pieces(i) = """" & Replace(li.SubItems(i).Text, """", """""") & """"
        Next

        MakeResourceStringForCSVFile = Join(pieces, sep)
    End Function

    Private Sub mnuSaveLogAsCSVFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveLogAsCSVFile.Click
        PrintAllToCSVFile(lvwShowClue)
    End Sub


End Class
''' <summary>
''' Orders two ListViewItems by the lowercased text of one column and returns 1, -1 or 0. The
''' comparison is plain string comparison, so numbers sort as text and "10" comes before "9".
''' </summary>
Friend Class ListViewComparer
    Implements System.Collections.IComparer

    Private m_ColumnNumber As Integer
    Private m_SortOrder As System.Windows.Forms.SortOrder

    Public Sub New(ByVal column_number As Integer)
        ' The column index has to exist in every item's SubItems, because indexing past the end
        ' throws while sorting.
        m_ColumnNumber = column_number
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Dim item_x As System.Windows.Forms.ListViewItem = CType(x, System.Windows.Forms.ListViewItem)
        Dim item_y As System.Windows.Forms.ListViewItem = CType(y, System.Windows.Forms.ListViewItem)
        Dim string_x As String = item_x.SubItems(m_ColumnNumber).Text.ToLower
        Dim string_y As String = item_y.SubItems(m_ColumnNumber).Text.ToLower
        If string_x > string_y Then
            Return 1
        ElseIf string_x < string_y Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class
