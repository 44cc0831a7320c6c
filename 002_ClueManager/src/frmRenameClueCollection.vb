' A dialog that renames the current clue collection by rewriting the incident file in the save
' folder. The file is rebuilt with the new name on its first line, followed by each clue number
' from myClueDetails, one per line. After that, the shared IncidentName takes the new value. The
' constructor that takes a name pre-fills the text box with it.
Partial Public Class frmRenameClueCollection

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub New(ByVal IncidentName As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        txtIncidentName.Text = IncidentName
    End Sub

#End Region

#Region " General Methods "
    Private Sub frmRenameClueCollection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnHelpInitializeIncident.Enabled = HelpExists
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelpInitializeIncident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpInitializeIncident.Click
        ' A hidden Form with a created handle acts as the parent control for the help viewer.
        Dim frm As New Form
        frm.CreateControl()
        Help.ShowHelp(frm, ApplicationFolder & HelpFileName, "RenameClueCollection.htm")
    End Sub

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        If IncidentNameExists() = False Then
            MsgBox("Please supply a Clue Collection Name.", MsgBoxStyle.Critical, Title)
            txtIncidentName.Focus()
            Exit Sub
        End If
        If txtIncidentName.Text = IncidentName Then Me.Close()
        Dim LogPath As String = CombinePathAndBaseFileName(FolderSaveName, IncidentFilename)
        ' Only the first NumberOfClues entries are written. For example, a name of Search with
        ' clues 001 and 002 produces Search, 001 and 002 on three lines, each ending in CRLF.
        Dim str As String = txtIncidentName.Text & vbCrLf
        For i As Integer = 0 To NumberOfClues - 1
            str &= myClueDetails(i).ClueNumber & vbCrLf
        Next
        WriteFile(LogPath, str)
        IncidentName = txtIncidentName.Text
        Me.Close()
    End Sub

    Private Function IncidentNameExists() As Boolean
        ' This is True for any non-empty text, since Nothing and an empty string compare as equal
        ' in VB.
        If txtIncidentName.Text <> "" Or txtIncidentName.Text <> Nothing Then Return True

        Return False
    End Function

#End Region

End Class
