' A dialog that takes a clue number, checks it, creates that clue's file in the save folder, and
' records the number in the shared clue table and in the incident log. The Accept handler runs its
' checks in this order: a number is present, it lies between 1 and MaximumNumberOfClues, it is
' zero-padded to three digits, FileNameOK accepts it, myClueDetails does not already hold it, and
' no file of that name exists on disk. When the form is built with a details string, it copies a
' clue: the new file gets the number line followed by those details, and the shared NewNumber
' holds the number. The handlers report their result through the shared Success value.
Imports _miveVia.ExtendedTextbox

Partial Public Class frmNewPhysicalClue

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' This is copy mode. The details string becomes the body of the new clue file, below its
    ''' number line.
    ''' </summary>
    Public Sub New(ByVal Details As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mDetails = Details
        mblnDuplicate = True
    End Sub

#End Region

#Region " General Methods "
    Private mDetails As String = ""
    Private mblnDuplicate As Boolean = False
    ''' <summary>
    ''' It is Shared, so it outlives the form instance. Accept sets it to the new number in copy
    ''' mode and to an empty string otherwise.
    ''' </summary>
    Public Shared NewNumber As String

    Private Sub frmNewPhysicalClue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnHelpInitializeIncident.Enabled = HelpExists
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Success = MenuReturnValues.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelpInitializeIncident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpInitializeIncident.Click
        ' A throwaway Form whose handle has been created serves as the parent control that
        ' Help.ShowHelp requires.
        Dim frm As New Form
        frm.CreateControl()
        Help.ShowHelp(frm, ApplicationFolder & HelpFileName, "AddNewClue.htm")
    End Sub

    ''' <summary>
    ''' This compares the padded number, ignoring case, against the first NumberOfClues entries of
    ''' myClueDetails. It returns True when none of them match or when the table is empty.
    ''' </summary>
    Private Function ClueNumberUnused(ByVal filename As String) As Boolean
        If NumberOfClues = 0 Then
            Return True
        End If
        For i As Integer = 0 To NumberOfClues - 1
            If filename.ToLower = myClueDetails(i).ClueNumber.ToLower Then
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Dim File As String
        Dim LogPath As String
        Dim fn As String
        If ClueNumberSupplied() = False Then
            MsgBox("Please supply a Clue Number.", MsgBoxStyle.Critical, Title)
            txtClueNumber.Focus()
            Exit Sub
        End If
        If Val(txtClueNumber.Text) > MaximumNumberOfClues Or Val(txtClueNumber.Text) < 1 Then
            MsgBox("The Clue Number must be between 1 and " & MaximumNumberOfClues.ToString & ". Please supply another number.", MsgBoxStyle.Critical, Title)
            txtClueNumber.Focus()
            Exit Sub
        End If
        ' Input 7 becomes 007. This padded text is used as the file name, the stored clue number
        ' and the line appended to the log.
        File = CType(txtClueNumber.Text, Integer).ToString("D3")

        If FileNameOK(File) = False Then
            MsgBox("The Clue Number " & File & " is not valid. Please supply another number.", MsgBoxStyle.Critical, Title)
            txtClueNumber.Focus()
            Exit Sub
        End If
        If ClueNumberUnused(File) = False Then
            MsgBox("The Clue Number " & File & " is already being used. Please supply another number.", MsgBoxStyle.Critical, Title)
            txtClueNumber.Focus()
            Exit Sub
        End If
        fn = CombinePathAndBaseFileName(FolderSaveName, File)
        If FileExists(fn) Then
            MsgBox("The Clue Number file " & File & " already exists. Please supply another number.", MsgBoxStyle.Critical, Title)
            txtClueNumber.Focus()
            Exit Sub
        End If
        ' A plain new clue gets an empty file. A copy gets, for example, 007 on the first line
        ' followed by the copied details.
        If mblnDuplicate Then
            mDetails = File & vbCrLf & mDetails
            NewNumber = File
        Else
            mDetails = ""
            NewNumber = ""
        End If
        If WriteFile(fn, mDetails) = False Then
            Exit Sub
        End If
        ' This is the table index for the new entry; -1 means no free slot was found.
        Dim nn As Integer = GetNextClueNumber()
        If nn = -1 Then
            MsgBox("ERROR in GetNextClueNumber()")
            Exit Sub
        End If
        LogPath = CombinePathAndBaseFileName(FolderSaveName, IncidentFilename)
        ' The count, the incident log and the table entry are all updated here, so later
        ' ClueNumberUnused checks see the new number. DetailsExist records whether the file was
        ' given a body.
        NumberOfClues += 1
        AppendToFile(LogPath, File & vbCrLf)
        myClueDetails(nn).ClueNumber = File
        myClueDetails(nn).DetailsExist = mblnDuplicate
        IncidentInProgress = True
        ClueNumberExists = True
        UpdateLog = True
        Success = MenuReturnValues.Success
        Me.Close()
    End Sub

    ''' <summary>
    ''' When no incident is in progress, this returns slot 0. Otherwise it returns the first slot
    ''' whose number is not three characters long, which counts as free because Accept always stores
    ''' padded numbers. If none of the MaximumNumberOfClues slots qualify, it returns -1.
    ''' </summary>
    Private Function GetNextClueNumber() As Integer
        If Not IncidentInProgress Then
            Return 0
        End If
        For i As Integer = 0 To MaximumNumberOfClues - 1
            If myClueDetails(i).ClueNumber.Length <> 3 Then
                Return i
            End If
        Next
        Return -1
    End Function
#End Region

    Private Function ClueNumberSupplied() As Boolean
        ' VB compares Nothing and an empty string as equal here, so this is True for any non-empty
        ' text, spaces included.
        If txtClueNumber.Text <> "" Or txtClueNumber.Text <> Nothing Then Return True

        Return False
    End Function
End Class
