Partial Public Class frmRenameClueNumber

    Private mClueNumber As String
    Private mWhichTimeline As Integer

    ''' <summary>
    ''' ClueNumber is the clue's current number and WhichTimeline its slot in myClueDetails.
    ''' </summary>
    Public Sub New(ByVal ClueNumber As String, ByVal WhichTimeline As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mClueNumber = ClueNumber
        mWhichTimeline = WhichTimeline
        Me.Text = Me.Text & " (Clue Number " & ClueNumber & ")"
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The new number is checked as frmNewPhysicalClue checks a new clue's. The clue's file moves
    ''' to the new number, and the collection file is rewritten with it.
    ''' </summary>
    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Dim File As String
        Dim fn As String

        If txtClueNumber.Text = "" Then
            MsgBox("Please supply a Clue Number.", MsgBoxStyle.Critical, Title)
            txtClueNumber.Focus()
            Exit Sub
        End If
        If Val(txtClueNumber.Text) > MaximumNumberOfClues Or Val(txtClueNumber.Text) < 1 Then
            MsgBox("The Clue Number must be between 1 and " & MaximumNumberOfClues.ToString & ". Please supply another number.", MsgBoxStyle.Critical, Title)
            txtClueNumber.Focus()
            Exit Sub
        End If
        File = CInt(txtClueNumber.Text).ToString("D3")

        If frmNewClue.GetWhichtimeline(File) <> -1 Then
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

        If Not NewClueNumberFile(CombinePathAndBaseFileName(FolderSaveName, mClueNumber), fn, File) Then Exit Sub
        myClueDetails(mWhichTimeline).ClueNumber = File

        Dim str As String = IncidentName & vbCrLf
        For i As Integer = 0 To NumberOfClues - 1
            str &= myClueDetails(i).ClueNumber & vbCrLf
        Next
        WriteFile(CombinePathAndBaseFileName(FolderSaveName, IncidentFilename), str)
        Me.Close()
    End Sub

End Class
