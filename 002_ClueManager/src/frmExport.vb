''' <summary>
''' Lets the user choose a destination folder, then copies the open incident's file, one file per
''' clue, and the picture files found in FolderSaveName into that folder. The load handler and
''' btnFolder_Click both start from FolderSaveName and fall back to ApplicationFolder.
''' btnAccept_Click runs its checks in a fixed order before calling CopyFiles: not a CD-ROM,
''' writable, enough space (EstimateSpaceNeeded), and no name clashes (NoDuplicateFiles). The three
''' helper functions read the same shared state: FolderSaveName, IncidentFilename, NumberOfClues and
''' the item text of mlvwClueNumber. The outcome is reported through the shared Success value.
''' </summary>
Public Class frmExport

    Private Sub frmExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The help button is usable only when HelpExists is true, so btnHelpBackup_Click can run
        ' only in that case.
        btnHelpBackup.Enabled = HelpExists

        ' In VB a String compared with = Nothing is also true for "", so an unset or an empty save
        ' folder both fall back to the application folder.
        If FolderSaveName = "" Or FolderSaveName = Nothing Then
            txtFolder.Text = ApplicationFolder
        Else
            txtFolder.Text = FolderSaveName
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Marks the result as Cancel before closing, so code that reads Success afterwards sees
        ' that the user backed out.
        Success = MenuReturnValues.Cancel
        Me.Close()
    End Sub

    Private Sub btnHelpBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelpBackup.Click
        ' A Form that is never shown gets a handle from CreateControl so it can serve as the
        ' parent window for Help.ShowHelp, which opens the export.htm topic of the help file in
        ' the application folder.
        Dim HelpForm As New Form
        HelpForm.CreateControl()
        Help.ShowHelp(HelpForm, ApplicationFolder & HelpFileName, "export.htm")
    End Sub

    Private Sub btnFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolder.Click
        Dim result As DialogResult

        ' Set the help text description for the FolderBrowserDialog.
        With FolderBrowserDialog1
            .Description = "Please select a folder to export " & IncidentName & ":"

            ' The browser opens at the same folder the load handler put in txtFolder by default,
            ' not at any text the user has typed since.
            If FolderSaveName = "" Or FolderSaveName = Nothing Then
                .SelectedPath = ApplicationFolder
            Else
                .SelectedPath = FolderSaveName
            End If
            ' Show the FolderBrowserDialog.
            result = .ShowDialog()
            ' Only OK replaces the text box; Cancel keeps whatever path was there, including
            ' hand-typed text.
            If result = DialogResult.OK Then
                txtFolder.Text = .SelectedPath
            End If
        End With
    End Sub

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        Dim DriveString As String
        Dim Message As String
        Dim BaseFolder As String
        Dim FromFolder As String

        ' The drive string feeds both the CD-ROM test and the space message below.
        DriveString = CurrentDrive(txtFolder.Text)

        ' Each failed check shows a message, returns focus to txtFolder and exits without touching
        ' Success, so the user can edit the path and press Accept again. The cheap drive checks
        ' run before the directory scans in EstimateSpaceNeeded and NoDuplicateFiles.
        If IdentifyDrive(DriveString) = DriveType.CdRom Then
            MsgBox("Cannot write to " & DriveString & " because it is a CD Rom. Please select a different drive.", MsgBoxStyle.Critical, Title)
            txtFolder.Focus()
            Exit Sub
        End If

        If Not DriveIsWritable(txtFolder.Text) Then
            MsgBox("Cannot write to " & txtFolder.Text & ". Please select a different folder.", MsgBoxStyle.Critical, Title)
            txtFolder.Focus()
            Exit Sub
        End If

        If Not EstimateSpaceNeeded(txtFolder.Text) Then
            MsgBox("Insufficient room on drive " & DriveString & ". Please select a different drive.", MsgBoxStyle.Critical, Title)
            txtFolder.Focus()
            Exit Sub
        End If

        BaseFolder = txtFolder.Text

        If Not NoDuplicateFiles(BaseFolder) Then
            Message = "The folder """ & BaseFolder & """ is already being used. Please select different base folder."
            MsgBox(Message, MsgBoxStyle.Critical, Title)
            txtFolder.Focus()
            Exit Sub
        End If

        ' The source is always the current save folder; CopyFiles also lists pictures from
        ' FolderSaveName itself, so both refer to the same folder.
        FromFolder = FolderSaveName

        ' The wait cursor covers only the copy and is restored before either message box appears,
        ' whether or not the copy worked.
        Cursor.Current = Cursors.WaitCursor

        Dim Copied As Boolean = CopyFiles(FromFolder, BaseFolder)

        Cursor.Current = Cursors.Default

        ' After a failed copy, the files copied before the failing one stay in BaseFolder, and the
        ' form stays open with Success unchanged.
        If Not Copied Then
            MsgBox("Unable to export " & IncidentName & " to " & BaseFolder & ".", MsgBoxStyle.Critical, Title)
            Exit Sub
        End If

        MsgBox("Export to " & BaseFolder & " complete.", MsgBoxStyle.Information, Title)

        ' Success is set only after every file is copied; every earlier exit leaves it unchanged.
        Success = MenuReturnValues.Success
        Me.Close()

    End Sub

    ''' <summary>
    ''' Adds a fixed allowance to the size in kilobytes of every picture in the save folder and
    ''' compares the total with the free space on the target's drive. With 4 clues the allowance is
    ''' 4*4+4 = 20 KB; one 1536-byte picture brings the total to 21.5, which is stored as 22.
    ''' </summary>
    Private Function EstimateSpaceNeeded(ByVal ToFile As String) As Boolean
        Dim jpgFiles(), bmpFiles(), gifFiles(), tifFiles(), tiffFiles() As String
        Dim ImageFileInfo As IO.FileInfo
        Dim DIBFileInfo As IO.FileInfo
        Dim GIFFileInfo As IO.FileInfo
        Dim TIFFileInfo As IO.FileInfo
        Dim TIFFFileInfo As IO.FileInfo
        Dim KilobytesNeeded As Long = 4 * NumberOfClues + 4 '4K for each clue, 4K for the incident file
        Dim i As Integer
        Dim DriveString As String
        Dim KiloBytesFree As String
        Dim FreeSpace As Double

        'Find all files in the current selected folder
        jpgFiles = IO.Directory.GetFiles(FolderSaveName, "*.jpg")
        bmpFiles = IO.Directory.GetFiles(FolderSaveName, "*.bmp")
        gifFiles = IO.Directory.GetFiles(FolderSaveName, "*.gif")
        tifFiles = IO.Directory.GetFiles(FolderSaveName, "*.tif")
        tiffFiles = IO.Directory.GetFiles(FolderSaveName, "*.tiff")

        If jpgFiles.Length + bmpFiles.Length + gifFiles.Length + tifFiles.Length + tiffFiles.Length > 0 Then
            ' Ok, we found some pictures.
            For i = 0 To jpgFiles.Length - 1
                ImageFileInfo = New IO.FileInfo(jpgFiles(i))
                ' Length / 1024 is a Double; the sum is converted back to Long by rounding to
                ' nearest with ties to even, so 20 + 0.5 becomes 20 and 21 + 0.5 becomes 22.
                KilobytesNeeded += ImageFileInfo.Length / 1024
            Next i
            For i = 0 To bmpFiles.Length - 1
                DIBFileInfo = New IO.FileInfo(bmpFiles(i))
                KilobytesNeeded += DIBFileInfo.Length / 1024
            Next i
            For i = 0 To gifFiles.Length - 1
                GIFFileInfo = New IO.FileInfo(gifFiles(i))
                KilobytesNeeded += GIFFileInfo.Length / 1024
            Next i
            For i = 0 To tifFiles.Length - 1
                TIFFileInfo = New IO.FileInfo(tifFiles(i))
                KilobytesNeeded += TIFFileInfo.Length / 1024
            Next i
            For i = 0 To tiffFiles.Length - 1
                TIFFFileInfo = New IO.FileInfo(tiffFiles(i))
                KilobytesNeeded += TIFFFileInfo.Length / 1024
            Next i
        End If

        DriveString = CurrentDrive(ToFile)
        ' GetFreeSpace fills KiloBytesFree as text for the target's drive, and CDbl turns it into
        ' a number for the comparison.
        GetFreeSpace(DriveString, KiloBytesFree)

        FreeSpace = CDbl(KiloBytesFree)

        ' Needing exactly the free amount still passes; only a strictly larger need returns False.
        If KilobytesNeeded > FreeSpace Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Returns False as soon as any name that CopyFiles will write already exists in ToFile. It
    ''' checks the incident file first, then the clue files, then the pictures by extension. True
    ''' means every copy can go to a new name.
    ''' </summary>
    Private Function NoDuplicateFiles(ByVal ToFile As String) As Boolean

        Dim jpgFiles(), bmpFiles(), gifFiles(), tifFiles(), tiffFiles() As String
        Dim i As Integer

        If FileExists(CombinePathAndBaseFileName(ToFile, IncidentFilename)) Then
            Return False
        End If

        ' Clue file names are the text of the first NumberOfClues items in mlvwClueNumber, the
        ' same names CopyFiles uses; with zero clues this loop does not run.
        For i = 0 To NumberOfClues - 1
            If FileExists(CombinePathAndBaseFileName(ToFile, mlvwClueNumber.Items(i).Text)) Then
                Return False
            End If
        Next i

        'Find all files in the current selected folder
        jpgFiles = IO.Directory.GetFiles(FolderSaveName, "*.jpg")
        bmpFiles = IO.Directory.GetFiles(FolderSaveName, "*.bmp")
        gifFiles = IO.Directory.GetFiles(FolderSaveName, "*.gif")
        tifFiles = IO.Directory.GetFiles(FolderSaveName, "*.tif")
        tiffFiles = IO.Directory.GetFiles(FolderSaveName, "*.tiff")

        If jpgFiles.Length + bmpFiles.Length + gifFiles.Length + tifFiles.Length + tiffFiles.Length > 0 Then
            ' Ok, we found some pictures.
            For i = 0 To jpgFiles.Length - 1
                ' GetFiles returns full source paths, so each entry is reduced to its base name
                ' before it is joined to the target folder.
                jpgFiles(i) = GetBaseFileName(jpgFiles(i))
                If FileExists(CombinePathAndBaseFileName(ToFile, jpgFiles(i))) Then
                    Return False
                End If
            Next i
            For i = 0 To bmpFiles.Length - 1
                bmpFiles(i) = GetBaseFileName(bmpFiles(i))
                If FileExists(CombinePathAndBaseFileName(ToFile, bmpFiles(i))) Then
                    Return False
                End If
            Next i
            For i = 0 To gifFiles.Length - 1
                gifFiles(i) = GetBaseFileName(gifFiles(i))
                If FileExists(CombinePathAndBaseFileName(ToFile, gifFiles(i))) Then
                    Return False
                End If
            Next i
            For i = 0 To tifFiles.Length - 1
                tifFiles(i) = GetBaseFileName(tifFiles(i))
                If FileExists(CombinePathAndBaseFileName(ToFile, tifFiles(i))) Then
                    Return False
                End If
            Next i
            For i = 0 To tiffFiles.Length - 1
                tiffFiles(i) = GetBaseFileName(tiffFiles(i))
                If FileExists(CombinePathAndBaseFileName(ToFile, tiffFiles(i))) Then
                    Return False
                End If
            Next i
        End If

        Return True

    End Function

    ''' <summary>
    ''' Copies in a fixed order: the incident file, the clue files, then the pictures grouped by
    ''' extension. Any exception from File.Copy makes it return False at once, including a missing
    ''' source, denied access, or an existing target, since Copy is called without overwrite. Files
    ''' copied before the failure stay in place.
    ''' </summary>
    Private Function CopyFiles(ByVal FromFile As String, ByVal ToFile As String) As Boolean
        Dim FromPath As String
        Dim ToPath As String
        Dim ex As Exception
        Dim jpgFiles(), bmpFiles(), gifFiles(), tifFiles(), tiffFiles() As String
        Dim i As Integer

        ' Both ends use the same base name, so each file keeps its name in the target folder.
        FromPath = CombinePathAndBaseFileName(FromFile, IncidentFilename)
        ToPath = CombinePathAndBaseFileName(ToFile, IncidentFilename)
        Try
            IO.File.Copy(FromPath, ToPath)
        Catch ex
            Return False
        End Try

        For i = 0 To NumberOfClues - 1
            FromPath = CombinePathAndBaseFileName(FromFile, mlvwClueNumber.Items(i).Text)
            ToPath = CombinePathAndBaseFileName(ToFile, mlvwClueNumber.Items(i).Text)
            Try
                IO.File.Copy(FromPath, ToPath)
            Catch ex
                Return False
            End Try
        Next i

        'Find all files in the current selected folder
        jpgFiles = IO.Directory.GetFiles(FolderSaveName, "*.jpg")
        bmpFiles = IO.Directory.GetFiles(FolderSaveName, "*.bmp")
        gifFiles = IO.Directory.GetFiles(FolderSaveName, "*.gif")
        tifFiles = IO.Directory.GetFiles(FolderSaveName, "*.tif")
        tiffFiles = IO.Directory.GetFiles(FolderSaveName, "*.tiff")

        ' Pictures are listed from FolderSaveName but copied from FromFile; btnAccept_Click passes
        ' FolderSaveName as FromFile, so both refer to the same folder.
        If jpgFiles.Length + bmpFiles.Length + gifFiles.Length + tifFiles.Length + tiffFiles.Length > 0 Then
            ' Ok, we found some pictures.
            For i = 0 To jpgFiles.Length - 1
                ' The array entry is replaced by its base name so that one name builds both the
                ' source and the target path.
                jpgFiles(i) = GetBaseFileName(jpgFiles(i))
                FromPath = CombinePathAndBaseFileName(FromFile, jpgFiles(i))
                ToPath = CombinePathAndBaseFileName(ToFile, jpgFiles(i))
                Try
                    IO.File.Copy(FromPath, ToPath)
                Catch ex
                    Return False
                End Try
            Next i
            For i = 0 To bmpFiles.Length - 1
                bmpFiles(i) = GetBaseFileName(bmpFiles(i))
                FromPath = CombinePathAndBaseFileName(FromFile, bmpFiles(i))
                ToPath = CombinePathAndBaseFileName(ToFile, bmpFiles(i))
                Try
                    IO.File.Copy(FromPath, ToPath)
                Catch ex
                    Return False
                End Try
            Next i
            For i = 0 To gifFiles.Length - 1
                gifFiles(i) = GetBaseFileName(gifFiles(i))
                FromPath = CombinePathAndBaseFileName(FromFile, gifFiles(i))
                ToPath = CombinePathAndBaseFileName(ToFile, gifFiles(i))
                Try
                    IO.File.Copy(FromPath, ToPath)
                Catch ex
                    Return False
                End Try
            Next i
            For i = 0 To tifFiles.Length - 1
                ' On Windows "*.tif" also finds .tiff files; those are copied by the next loop.
                If tifFiles(i).ToLower.EndsWith(".tiff") Then Continue For
                tifFiles(i) = GetBaseFileName(tifFiles(i))
                FromPath = CombinePathAndBaseFileName(FromFile, tifFiles(i))
                ToPath = CombinePathAndBaseFileName(ToFile, tifFiles(i))
                Try
                    IO.File.Copy(FromPath, ToPath)
                Catch ex
                    Return False
                End Try
            Next i
            For i = 0 To tiffFiles.Length - 1
                tiffFiles(i) = GetBaseFileName(tiffFiles(i))
                FromPath = CombinePathAndBaseFileName(FromFile, tiffFiles(i))
                ToPath = CombinePathAndBaseFileName(ToFile, tiffFiles(i))
                Try
                    IO.File.Copy(FromPath, ToPath)
                Catch ex
                    Return False
                End Try
            Next i
        End If

        ' Reached only after the incident file, every clue file and every listed picture have been
        ' copied.
        Return True

    End Function

End Class
