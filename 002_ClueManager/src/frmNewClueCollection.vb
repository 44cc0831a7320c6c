''' <summary>
''' Dialog that writes a new collection file into the chosen folder and starts the session. Only
''' btnAccept writes anything, and only after all of its checks pass.
''' </summary>
Public Class frmNewClueCollection
    ''' <summary>
    ''' Folder shown when the form loaded. Clearing the My Documents box restores this value, and
    ''' the browse dialog starts here when no folder is saved yet.
    ''' </summary>
    Private CopyOfOriginalFolder As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Locals "

    '-----------------------------------------------------------------------------------------------
    '   Name:       frmNewClueCollection_Load
    '   Inputs:     ByVal sender As System.Object, ByVal e As System.EventArgs
    '
    '   Returns:    None
    '   Description:   
    '       Sets TXT1 to the path to use to initialize indexing
    '       and shares
    '-----------------------------------------------------------------------------------------------
    Private Sub frmNewClueCollection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Help is offered only when HelpExists is set.
        btnHelpInitializeIncident.Enabled = HelpExists

        ' Check for the special case that a forlder is not resolved in Globals; it sets this special value to a space
        If FolderSaveName = "" Or FolderSaveName = Nothing Then
            ' In VB a string compared with Nothing equals "", so an empty or unset FolderSaveName
            ' takes this branch.
            txtFolder.Text = ApplicationFolder
        Else
            txtFolder.Text = FolderSaveName
        End If

        ' Remember the starting folder so it can be restored later
        CopyOfOriginalFolder = txtFolder.Text

    End Sub

#End Region
#Region " Events "
    '-----------------------------------------------------------------------------------------------
    '   Name:       btnCancel_Click
    '   Inputs:     ByVal sender As System.Object, ByVal e As System.EventArgs
    '
    '   Returns:    None
    '   Description:    
    '       Cancel button close the Form
    '-----------------------------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Cancel never writes a file. FolderSaveName may still have been changed by the browse
        ' button.
        incidentInProgress = False
        Me.Close()

    End Sub

    '-----------------------------------------------------------------------------------------------
    '   Name:       btnHelpInitializeIncident_Click
    '   Inputs:     ByVal sender As System.Object, ByVal e As System.EventArgs
    '
    '   Returns:    None
    '   Description:    
    '       Help button to open the help file
    '-----------------------------------------------------------------------------------------------
    Private Sub btnHelpInitializeIncident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpInitializeIncident.Click

        ' HTML Help doesn't have a modal dialog hooked to it.  As a result,
        ' the window goes behind the current window.  To get around this,
        ' use a hidden for with a valid handle as the parent of the help form.
        ' this makesthe help form the current form
        Const Help_FileName As String = "CreateClueCollection.htm"
        Dim HiddenForm As New Windows.Forms.Form
        HiddenForm.CreateControl()
        ' ApplicationFolder is joined to HelpFileName with no separator, so it must already end
        ' with one.
        Help.ShowHelp(HiddenForm, ApplicationFolder & HelpFileName, Help_FileName)

    End Sub

    '-----------------------------------------------------------------------------------------------
    '   Name:       btnFolder_Click
    '   Inputs:     ByVal sender As System.Object, ByVal e As System.EventArgs
    '
    '   Returns:    None
    '   Description:    
    '       Allows the user to select the directory containing the body of this incident which
    '       contains text files specifying which directories are included and which
    '       are included in this incident
    '-----------------------------------------------------------------------------------------------
    Private Sub btnFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolder.Click

        ' Bring up the standard folder browser to allow the selection of any folder,
        ' then set it into the textbox

        With FolderBrowserDialog1
            If txtIncidentName.Text = "" Or txtIncidentName.Text = Nothing Then
                .Description = "Please select a folder to store the collection:"
            Else
                ' The collection name, if one is typed, is shown in the browse prompt.
                .Description = "Please select a folder to store " & txtIncidentName.Text & ":"
            End If
            If FolderSaveName = "" Or FolderSaveName = Nothing Then
                If cboUseMyDocumentsFolder.Checked Then
                    .SelectedPath = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                Else
                    .SelectedPath = ApplicationFolder
                    .SelectedPath = CopyOfOriginalFolder
                End If
            Else
                ' Once a folder has been saved, browsing starts there and the My Documents box no
                ' longer chooses the start folder.
                .SelectedPath = FolderSaveName
            End If

            Dim rtn As DialogResult = .ShowDialog()

            ' If they pressed OK (1) then assign the selected path to the savefolder and textbox
            ' On cancel the saved folder and the textbox stay as they were. Accept reads only
            ' txtFolder, so this is the folder that gets used.
            If rtn = DialogResult.OK Then
                FolderSaveName = .SelectedPath
                txtFolder.Text = .SelectedPath
            End If

        End With

    End Sub

    '-----------------------------------------------------------------------------------------------
    '   Name:       btnAccept_Click
    '   Inputs:     ByVal sender As System.Object, ByVal e As System.EventArgs
    '
    '   Returns:    None
    '   Description:    
    '       Grabs all the text data, verifies that it is complete,
    '       Saves the Data File
    '       If there were no problems with search data
    '           Initializes the search indexing
    '       Navigates back to the Main menu
    '-----------------------------------------------------------------------------------------------
    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click

        ' If they haven't cancelled out they may or may not have entered a collection name
        ' If not reteurn them to the form with an accusing question
        If Not IncidentNameExists() Then
            ' The checks run in order: name, CD drive, writable folder, free space, existing
            ' collection. Each failure leaves the dialog open with nothing written and focus on
            ' the field to change.
            MsgBox("Please supply a Collection Name.", MsgBoxStyle.Critical + vbApplicationModal + vbOKOnly, Title)
            txtIncidentName.Focus()
            Exit Sub
        End If

        ' Find out the current drive being pointed to by the input folder name
        Dim DriveLetter As String = FileOperations.CurrentDrive(txtFolder.Text)


        ' DriveLetter is taken from txtFolder, so the drive checks apply to the folder that will
        ' actually be written.
        If FileOperations.IdentifyDrive(DriveLetter) = FileOperations.DriveType.CdRom Then
            MsgBox("Cannot write to " & DriveLetter & " because it is a CD Rom. Please select a different drive.", MsgBoxStyle.Critical + vbApplicationModal + vbOKOnly, Title)
            txtFolder.Focus()
            Exit Sub
        End If

        ' Write them an exclamation if the folder is not able to be used to save
        ' things into; end the sub since this is the last step in this sub.
        If Not FileOperations.DriveIsWritable(txtFolder.Text) Then
            MsgBox("Cannot write to " & txtFolder.Text & ". Please select a different folder.", MsgBoxStyle.Critical + vbApplicationModal + vbOKOnly, Title)
            txtFolder.Focus()
            Exit Sub
        End If

        ' Write them an exclamation if the drive is too full
        If Not FileOperations.EnoughSpaceOnDrive(DriveLetter) Then
            MsgBox("Insufficient room on drive " & DriveLetter & ". Please select a different drive.", MsgBoxStyle.Critical + vbApplicationModal + vbOKOnly, Title)
            txtFolder.Focus()
            Exit Sub
        End If

        ' Combine the path and the base filename for the incident
        Dim FullFilename As String = FileOperations.CombinePathAndBaseFileName(txtFolder.Text, IncidentFilename)

        ' Check to see if the file exists which means the collection is in use
        If FileOperations.FileExists(FullFilename) Then
            ' An IncidentFilename already in the folder marks an existing collection. It is
            ' refused rather than overwritten.
            Dim MessageText As String = "The folder """ & txtFolder.Text & """ is already being used for a collection. Please select different folder."
            MsgBox(MessageText, MsgBoxStyle.Critical + vbApplicationModal + vbOKOnly, Title)
            txtFolder.Focus()
            Exit Sub
        End If

        ' Write the Collection file in the folder
        FileOperations.WriteFile(FullFilename, txtIncidentName.Text & vbCrLf)

        ' Now that the data is saved, the incident can be considered in progress
        incidentInProgress = True

        ' If it's a new Incident, set the Incident and Folder Names in the
        ' Global variables to the current value regardless of status
        FolderSaveName = txtFolder.Text
        ' The globals change only after the file is written, so a failed check leaves the earlier
        ' name and folder in place.
        IncidentName = txtIncidentName.Text

        ' now close the form and return to the main menu
        Me.Close()

    End Sub
#End Region
#Region " Workers "

    '-----------------------------------------------------------------------------------------------
    '   Name:       IncidentNameExists
    '   Inputs:     
    '
    '   Returns:    True if the incident name exists
    '   Description:    
    '       Makes sure the incident name is not blank or Nothing
    '-----------------------------------------------------------------------------------------------
    Private Function IncidentNameExists() As Boolean

        ' If neither blank nor nothing, then it's OK
        If txtIncidentName.Text <> "" Or txtIncidentName.Text <> Nothing Then
            ' Only an empty name fails. A name made only of spaces is accepted.
            Return True

            ' otherwise, it's no good
        Else
            Return False
        End If

    End Function

#End Region

    '-----------------------------------------------------------------------------------------------
    '   Name:       cboUseMyDocumentsFolder_CheckedChanged
    '   Inputs:     ByVal sender As System.Object, ByVal e As System.EventArgs
    '
    '   Returns:    None
    '-----------------------------------------------------------------------------------------------
    Private Sub cboUseMyDocumentsFolder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUseMyDocumentsFolder.CheckedChanged
        If cboUseMyDocumentsFolder.Checked Then
            ' Checking the box replaces any browsed folder. Unchecking it returns to the folder
            ' from load, not to the last browsed one.
            txtFolder.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        Else
            txtFolder.Text = CopyOfOriginalFolder
        End If

    End Sub

    Private Sub txtFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged

    End Sub
End Class
