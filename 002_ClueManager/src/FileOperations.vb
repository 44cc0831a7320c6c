Imports System.IO

Public Class FileOperations

    Public Shared FullFileNameFromINI As String
    Public Shared LanrotiaInitialPOAs() As String
    Public Shared LanrotiaNumberOfSegmentsIncludingROW As Integer

    Public Declare Ansi Function GetDriveType Lib "kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Integer
    Friend Declare Ansi Function GetDiskFreeSpaceEx Lib "kernel32" Alias "GetDiskFreeSpaceExA" (ByVal lpDirectoryName As String, ByRef lpFreeBytesAvailableToCaller As Long, ByRef lpTotalNumberOfBytes As Long, ByRef lpTotalNumberOfFreeBytes As Long) As Long

    ''' <summary>
    ''' These values are this program's own numbering, not the Win32 codes. IdentifyDrive maps the
    ''' codes 2 to 6 onto them.
    ''' </summary>
    Public Enum DriveType As Integer
        Removable = 0
        Fixed = 1
        Remote = 2
        CdRom = 3
        RamDisk = 4
        Unrecognized = 5
    End Enum

    Public Overloads Shared Function CombinePathAndBaseFileName(ByVal sPath As String, ByVal BaseFileName As String) As String

        Return System.IO.Path.Combine(sPath, BaseFileName)
    End Function
    Public Overloads Shared Function DeleteFile(ByVal FileName As String) As Boolean
        Try
            File.Delete(FileName)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Overloads Shared Function GetDirectory(ByVal flname As String) As String
        ' return either the fully qualified path name as it exists or the folder it's in.

        Return System.IO.Path.GetDirectoryName(flname)
    End Function

    Public Overloads Shared Function GetParentFromFolder(ByVal FolderSaveName As String) As String
        ' parent folder
        Dim charReverse() As Char = FolderSaveName.ToCharArray

        Array.Reverse(charReverse)
        Dim revfoldersavename As String = New String(charReverse, 0, charReverse.Length)
        Dim backslash As Integer = revfoldersavename.IndexOf("\", 0) ' index of first backslash
        ' Drops the last backslash and everything after it. "C:\Incidents\12" gives
        ' "C:\Incidents", and "C:\Incidents\" gives "C:\Incidents". With no backslash, IndexOf
        ' returns -1 and Substring(0) keeps the whole string.
        revfoldersavename = revfoldersavename.Substring(backslash + 1) 'has now dumped the clue number 

        charReverse = revfoldersavename.ToCharArray
        Array.Reverse(charReverse)
        Dim GoodFolderSaveName As String = New String(charReverse, 0, charReverse.Length)


        Return GoodFolderSaveName

    End Function
    Public Overloads Shared Function FileNameOK(ByVal Filename As String) As Boolean
        ' In Visual Basic, Nothing compares equal to "", so both tests agree and an empty or
        ' Nothing name returns False.
        If Not Filename = "" Or Not Filename = Nothing Then
            ' valid directory name
            If Filename Like "*[/\:*?""<>.]*" Then
                Return False

            Else
                Return True
            End If
        Else
            Return False
        End If


    End Function
    Public Overloads Shared Function FileExists(ByVal FullFileName As String) As Boolean

        Dim theSingleFile As New FileInfo(FullFileName)

        Return theSingleFile.Exists

    End Function

    Public Overloads Shared Function DirectoryExists(ByVal FullDirectoryPath As String) As Boolean

        Dim theSingleDirectory As New DirectoryInfo(FullDirectoryPath)

        Return theSingleDirectory.Exists

    End Function
    Public Overloads Shared Function CreateDirectory(ByVal sPath As String, ByVal sFolder As String) As Boolean


        ' Instantiate a DirectoryInfo object that 

        ' represents the parent directory. 

        Dim oTmpDir As DirectoryInfo = New DirectoryInfo(sPath)

        ' Create a subdirectory of the parent directory. 

        Try
            oTmpDir = oTmpDir.CreateSubdirectory(sFolder)
            Return True
        Catch ex As Exception
            MsgBox("Unable to create folder " & sFolder & ". " & ex.Message, MsgBoxStyle.Critical, Title)
            Return False
        End Try

    End Function
    Public Overloads Shared Function ReadyToSaveFiles() As Boolean


        ' enough room
        If Not EnoughSpaceOnDrive(CurrentDrive(FolderSaveName)) Then
            MsgBox("Insufficient room on drive " & CurrentDrive(FolderSaveName) & ".", MsgBoxStyle.Critical, Title)
            Return False
        End If

        ' folder must exist


        If Not DirectoryExists(FolderSaveName) Then
            MsgBox("The folder """ & FolderSaveName & " no longer exists.", MsgBoxStyle.Critical, Title)
            Return False
        End If

        Return (True)
    End Function

    Public Overloads Shared Function ReadTextFile(ByVal FullPathAndFilename As String) As String

        ' this returns the entire contents of the file
        ' the file path be fully qualified
        ' it can also be used to determine if the file exists
        ' returns null if file doesn't exist
        Dim str As String = Nothing

        Try
            ' Returns Nothing for a missing file or any read error, but "" for an empty file, so
            ' callers can tell these apart.
            If Not FileExists(FullPathAndFilename) Then
                Return Nothing
            End If
            ' set stream 
            Dim sr As StreamReader = New StreamReader(FullPathAndFilename)
            str = sr.ReadToEnd()
            sr.Close()
            Return str

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Overloads Shared Function OpenIncident(ByVal OpenFileDialog1 As OpenFileDialog) As Boolean
        ' when this is called a file in the folder to open must be selected
        ' files are named incident.tml

        Dim extension As String
        extension = "tml"
        OpenFileDialog1.DefaultExt = extension
        ' only files with current (tml) extention appear
        OpenFileDialog1.Filter = Title & " Files (*." & extension & ")|*." & extension
        ' This replaces the filter set just above, so the dialog lists only files named
        ' IncidentFilename.
        OpenFileDialog1.Filter = Title & " Files (" & IncidentFilename & ")|" & IncidentFilename
        OpenFileDialog1.FilterIndex = 1

        ' no more looping needed with new format
        ' With all clues in one file, need to know file name before can open any part of it.

        Dim OpenResult As DialogResult = OpenFileDialog1.ShowDialog()

        ' If the user selects a file, read it and set the FileName property
        ' to the selected file. 
        If (OpenResult = DialogResult.OK) Then

            If OpenFileDialog1.FileName = "" Or OpenFileDialog1.FileName = (Nothing) Then
                Return False
            End If


            If OpenFileDialog1.FileName = IncidentFilename Then
                Return False
            End If
            ' user must enter incident.tml as the file name
            Dim FullIncidentName As String = CombinePathAndBaseFileName(GetDirectory(OpenFileDialog1.FileName), IncidentFilename)


            ' Rebuilding the path from the selected folder and comparing it without regard to case
            ' accepts only a file whose base name is IncidentFilename.
            If Not FullIncidentName.ToLower = OpenFileDialog1.FileName.ToLower Then
                MsgBox(OpenFileDialog1.FileName & "is not a valid file.", MsgBoxStyle.Critical, Title)
                Return False
            End If


            ' FolderSaveName is set before OpenSearch runs, so it keeps the new folder even when
            ' OpenSearch returns False.
            FolderSaveName = GetDirectory(OpenFileDialog1.FileName)


            If Not OpenSearch(OpenFileDialog1.FileName) Then
                Return False
            End If

            Return True
        Else
            Return False
        End If

    End Function

    Public Overloads Shared Function OpenSearch(ByVal FileName As String) As Boolean

        Dim i As Integer
        ' once file name has been set then all clue numbers can be read from the file
        Try


            Dim strLine As String
            Dim inf As New StreamReader(FileName)
            IncidentName = inf.ReadLine
            ' Set before any clue line is read, so it stays True even if reading fails later.
            IncidentInProgress = True

            strLine = inf.ReadLine
            i = 0 ' the clue number itself

            ' rest of the selected file (searches are done in here)
            While strLine IsNot Nothing

                ' add all clue numbers to display clue number listview
                myClueDetails(i).ClueNumber = strLine

                strLine = inf.ReadLine
                ' NumberOfClues is added to, not reset, so it counts on from whatever value it
                ' held before this call.
                NumberOfClues += 1
                i += 1
                ClueNumberExists = True
            End While
            inf.Close()
            inf = Nothing

        Catch ex As Exception
            Return False

        End Try

        Return True

    End Function

    Public Overloads Shared Function NewClueNumberFile(ByVal FromFile As String, ByVal ToFile As String, ByVal FirstLine As String) As Boolean

        Dim writecontents As String

        Dim strLine As String
        Try
            Dim infx As New StreamReader(FromFile)

            ' The first line of FromFile is read and dropped; FirstLine takes its place and the
            ' remaining lines are copied with CRLF endings. Example: FromFile "Old", "7", "9" with
            ' FirstLine "New" gives "New\r\n7\r\n9\r\n".
            strLine = infx.ReadLine
            strLine = FirstLine
            While strLine IsNot Nothing
                ' write contents
                writecontents = writecontents & strLine & vbCrLf
                strLine = infx.ReadLine
            End While

            infx.Close()
            infx = Nothing
        Catch ex As Exception
            ' A missing or unreadable FromFile returns here, before anything is written to ToFile.
            Return False

        End Try


        ' disk space 
        FreeSpaceWarning()

        Try
            ' don't write if new disk
            ' old file name will always be same as new file name


            ' if from file =""   nothing to read and writecontents should already have tml
            Dim sw As StreamWriter = New StreamWriter(ToFile)
            sw.Write(writecontents)
            sw.Close()
            sw = Nothing
            ' delete old file unless starting

            Try
                ' FromFile is deleted after ToFile is written, so the two names must differ or the
                ' new file is removed. A failed delete returns False even though ToFile was
                ' written.
                File.Delete(FromFile)
                Return True
            Catch ex As Exception
                Return False
            End Try

        Catch ex As Exception
            MsgBox("Unable to write " & ToFile & " ." & ex.Message, MsgBoxStyle.Critical, Title)
            Return False
        End Try
    End Function
    Public Overloads Shared Function RenameFile(ByVal FromFile As String, ByVal ToFile As String) As Boolean

        Try
            If Not FileExists(FromFile) Then
                MsgBox("File " & FromFile & " does not exist.", MsgBoxStyle.Critical, Title)
                Return False
            End If

            ' The rename refuses to overwrite an existing target.
            If FileExists(ToFile) Then
                MsgBox("File " & ToFile & " already exists.", MsgBoxStyle.Critical, Title)
                Return False
            End If

            Dim SingleFileInfo As New FileInfo(FromFile)

            SingleFileInfo.MoveTo(ToFile)

            Return True

        Catch ex As Exception

            MsgBox("Problem creating file " & ToFile, MsgBoxStyle.Critical, Title)
            Return False
        End Try

    End Function

    Public Overloads Shared Function IdentifyDrive(ByVal strMyDrive As String) As DriveType
        ' test with the following values:
        ' for non-existent remote drive.  This returns DriveType.Remote.  Well, it returned DriveType.Fixed to me.
        ' strTemp = "Z:\" - for CD-ROM documents.  
        ' strTemp = "A:\" - for removable drives.  
        ' strTemp = "c:\" - for an unrecognized Type.  
        ' strTemp = "d:\" - for a ram disk.  
        ' strTemp = "u:\" - for an invalid drive.  

        Dim strDriveTypeDescription As String

        If strMyDrive.IndexOf("\") = 0 Then strMyDrive = strMyDrive & ":\"

        ' Win32 codes are 2 removable, 3 fixed, 4 remote, 5 CD-ROM and 6 RAM disk. Any other code,
        ' including 0 and 1, maps to Unrecognized.
        Select Case GetDriveType(strMyDrive)
            Case 2
                strDriveTypeDescription = "Removable"
                Return DriveType.Removable
            Case 3
                strDriveTypeDescription = "Fixed"
                Return DriveType.Fixed
            Case 4
                ' notworking correctly but would be at drive properties/remote admin
                strDriveTypeDescription = "Remote"
                MessageBox.Show("Drive type: " & strDriveTypeDescription)
                Return DriveType.Remote
            Case 5
                strDriveTypeDescription = "CdRom"
                Return DriveType.CdRom
            Case 6
                strDriveTypeDescription = "RamDisk"
                Return DriveType.RamDisk
            Case Else
                strDriveTypeDescription = "Unrecognized"
                Return DriveType.Unrecognized
        End Select

    End Function


    Public Overloads Shared Function WriteToBugFile(ByVal strMessage As String) As Boolean

        ' this writes to the user's desktop

        Dim NorlabexBugReport As FileStream
        Dim SaveFileName As String
        ' during incident
        ' desktop is for everything else
        If IncidentInProgress Then
            ' incident in progress
            SaveFileName = FolderSaveName
        ElseIf mydebug.IsXP Then
            ' On XP the report goes to the desktop. Otherwise, outside an incident, it goes to the
            ' root of C:.
            SaveFileName = System.Environment.GetEnvironmentVariable("USERPROFILE") & "\Desktop"
        Else
            SaveFileName = "C:\"
        End If

        Dim NorlabexBugFile As String = CombinePathAndBaseFileName(SaveFileName, "ClueManagerBugReport.txt")


        Dim NorlabexBugReportWriter As StreamWriter
        Try
            ' Append creates the file if it is absent and adds to it otherwise.
            NorlabexBugReport = New FileStream(NorlabexBugFile, FileMode.Append)
            NorlabexBugReportWriter = New StreamWriter(NorlabexBugReport)

            NorlabexBugReportWriter.WriteLine(strMessage)

            NorlabexBugReportWriter.Close()
            NorlabexBugReport.Close()
            Return True
        Catch ex As Exception
            MsgBox("Unable to write to ClueManagerBugReport file. " & ex.Message, MsgBoxStyle.Critical, Title)
            Return False
        End Try

    End Function
    Public Overloads Shared Function WriteFile(ByVal strFilename As String, ByVal strToWrite As String) As Boolean

        FreeSpaceWarning()
        Try

            ' Creates the file or truncates an existing one.
            Dim SW As StreamWriter = New StreamWriter(strFilename)
            SW.Write(strToWrite)
            SW.Close()
            SW = Nothing
            Return True
        Catch ex As Exception
            MsgBox("Unable to write " & strFilename & " ." & ex.Message, MsgBoxStyle.Critical, Title)
            Return False
        End Try
    End Function

    Public Overloads Shared Function AppendToFile(ByVal strFilename As String, ByVal strToWrite As String) As Boolean

        FreeSpaceWarning()
        Try

            ' True means append, creating the file if it is absent.
            Dim SW As StreamWriter = New StreamWriter(strFilename, True)
            SW.Write(strToWrite)
            SW.Close()
            SW = Nothing
            Return True
        Catch ex As Exception
            MsgBox("Unable to write " & strFilename & " ." & ex.Message, MsgBoxStyle.Critical, Title)
            Return False
        End Try
    End Function

    Public Overloads Shared Function GetFreeSpace(ByVal Drive As String, ByRef FreeSpace As String) As Boolean
        Try
            FreeSpace = FreeDiskSpace.Drive(Drive)
            ' An empty result is treated as failure, the same as an exception.
            If FreeSpace <> "" Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            Return False
        End Try

    End Function

    Public Overloads Shared Function EnoughSpaceOnDrive(ByVal Drive As String) As Boolean
        ' must be at least MinimumDriveSize
        Dim FreeDiskSpace As String
        Dim iFreeDiskSpace As Double
        If GetFreeSpace(Drive, FreeDiskSpace) Then
            iFreeDiskSpace = CDbl(FreeDiskSpace)
            ' The test is strictly greater: free space equal to MinimumDriveSize fails.
            If iFreeDiskSpace > MinimumDriveSize Then
                Return True
            End If
            Return False
        Else
            Return False
        End If
    End Function

    Public Overloads Shared Function CheckDiskSpace(ByVal Drive As String) As Boolean
        ' may be iffy; may not display correct value
        Dim FreeDiskSpace As String
        Dim iFreeDiskSpace As Double
        If GetFreeSpace(Drive, FreeDiskSpace) Then
            iFreeDiskSpace = CDbl(FreeDiskSpace)
            ' LowDriveSize is the warning threshold that FreeSpaceWarning uses. Equal counts as
            ' low.
            If iFreeDiskSpace > LowDriveSize Then
                Return True
            End If
            Return False
        Else
            Return False
        End If
    End Function


    Public Overloads Shared Function CurrentDrive(ByVal CurrentPath As String) As String

        ' "C:\Incidents\x" gives "C:\", and a UNC path gives "\\server\share".
        Return (Path.GetPathRoot(CurrentPath))


    End Function


    Public Shared Function DriveIsWritable(ByVal CurrentPath As String) As Boolean

        ' create dummy file with long name and delete it
        ' make sure not path already 

        Dim TempDummyFile As String = CombinePathAndBaseFileName(CurrentPath, "abcdef123456")
        Dim fs As FileStream

        Try
            ' Create overwrites any existing file with this fixed name in CurrentPath before
            ' deleting it.
            fs = New FileStream(TempDummyFile, FileMode.Create)
            fs.Close()
            If FileExists(TempDummyFile) Then
                Dim SingleFileInfo As New FileInfo(TempDummyFile)
                SingleFileInfo.Delete()
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function
    Public Shared Function DriveIsWritableToFile(ByVal CurrentPath As String) As Boolean

        ' create dummy file and write it to file
        ' make sure not path already and open already
        Dim fs As FileStream
        Dim TempDummyFile As String = Path.GetRandomFileName
        TempDummyFile = CombinePathAndBaseFileName(CurrentPath, TempDummyFile)
        Try
            fs = New FileStream(TempDummyFile, FileMode.Create)
            fs.Close()
            If FileExists(TempDummyFile) Then
                Dim SingleFileInfo As New FileInfo(TempDummyFile)
                SingleFileInfo.Delete()
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            If fs IsNot Nothing Then fs.Close()
            Return False
        End Try

    End Function

    Public Overloads Shared Sub FreeSpaceWarning()

        ' No folder is chosen yet, so there is no drive to check.
        If FolderSaveName = Nothing Then
            Exit Sub
        End If

        ' This only warns. The write that follows goes ahead regardless.
        If Not CheckDiskSpace(CurrentDrive(FolderSaveName)) Then
            MsgBox("Warning. This disk has less than " & LowDriveSize.ToString("n2") & " bytes free.  You should think about moving the files to a drive with more free space.", MsgBoxStyle.Information, Title)
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when the file exists, has content and is read. A missing file and an empty
    ''' file both return False, and the caller cannot tell them apart.
    ''' </summary>
    Public Overloads Shared Function LoadTimeline(ByVal Filename As String, ByVal WhichTimeline As Integer) As Boolean
        ' need to decide which old file to open
        If FileExists(Filename) Then
            ' old file name for pre-existing incident
            If GetFileSize(Filename) > 0 Then
                ' open old file 
                Return ReadTimelineFile(Filename, WhichTimeline)

            Else

                ' file is empty

            End If
        Else
            ' an issue of fact here - file doesn't exist  - this could be new incident or corrupt incident name - must distinguish two.  new is ok
            ' file doesn't exist
        End If
        Return False
    End Function


    Public Shared Function ReadTimelineFile(ByVal FullPathAndFilename As String, ByVal WhichTimeline As Integer) As Boolean

        ' this reads the clue details from the file
        ' the file path be fully qualified
        Dim str As String = Nothing

        Try
            If Not FileExists(FullPathAndFilename) Then
                ' A missing file counts as success and leaves the clue's fields as they were.
                Return True
            End If
            ' set stream 
            Dim sr As StreamReader = New StreamReader(FullPathAndFilename)

            str = sr.ReadLine()

            ' rest of the selected file (searches are done in here)
            Dim i As Integer = 0
            ' A blank line is a field too, so reading stops only at the end of the file.
            While str IsNot Nothing

                Select Case i
                    Case ClueDetailsNumber.ClueNumber
                        myClueDetails(WhichTimeline).ClueNumber = str
                    Case ClueDetailsNumber.DateLocated
                        myClueDetails(WhichTimeline).DateLocated = str
                    Case ClueDetailsNumber.TimeLocated
                        myClueDetails(WhichTimeline).TimeLocated = str
                    Case ClueDetailsNumber.OperationaPeriod
                        myClueDetails(WhichTimeline).OperationaPeriod = str
                    Case ClueDetailsNumber.XRef
                        myClueDetails(WhichTimeline).XRef = str
                    Case ClueDetailsNumber.TeamThatLocatedClue
                        myClueDetails(WhichTimeline).TeamThatLocatedClue = str
                    Case ClueDetailsNumber.PersonThatLocatedClue
                        myClueDetails(WhichTimeline).PersonThatLocatedClue = str
                    Case ClueDetailsNumber.ClueFound
                        myClueDetails(WhichTimeline).ClueFound = str
                    Case ClueDetailsNumber.CoordinatesOfFind
                        myClueDetails(WhichTimeline).CoordinatesOfFind = str
                    Case ClueDetailsNumber.OptionalNotes
                        myClueDetails(WhichTimeline).OptionalNotes = str
                    Case ClueDetailsNumber.Photo
                        myClueDetails(WhichTimeline).Photo = str
                    Case ClueDetailsNumber.Photographer
                        myClueDetails(WhichTimeline).Photographer = str
                    Case ClueDetailsNumber.ImageLocation
                        myClueDetails(WhichTimeline).ImageLocation = str
                    Case ClueDetailsNumber.InstructionsToTeam
                        myClueDetails(WhichTimeline).InstructionsToTeam = str
                    Case ClueDetailsNumber.Other
                        myClueDetails(WhichTimeline).Other = str
                    Case ClueDetailsNumber.ActionTaken
                        myClueDetails(WhichTimeline).ActionTaken = str
                    Case ClueDetailsNumber.ClueResolved
                        myClueDetails(WhichTimeline).ClueResolved = str
                    Case ClueDetailsNumber.AuthenticityOfClue
                        myClueDetails(WhichTimeline).AuthenticityOfClue = str
                    Case ClueDetailsNumber.PreparedBy
                        myClueDetails(WhichTimeline).PreparedBy = str
                    Case ClueDetailsNumber.DatePrepared
                        myClueDetails(WhichTimeline).DatePrepared = str
                    Case ClueDetailsNumber.TimePrepared
                        myClueDetails(WhichTimeline).TimePrepared = str
                End Select
                str = sr.ReadLine
                i = i + 1
            End While
            sr.Close()

            ' DetailsExist depends only on TeamThatLocatedClue, which is the sixth line of the
            ' file.
            If myClueDetails(WhichTimeline).TeamThatLocatedClue <> Blank Then
                myClueDetails(WhichTimeline).DetailsExist = True
            Else
                myClueDetails(WhichTimeline).DetailsExist = False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' FileInfo.Length throws FileNotFoundException when the file is missing, so check existence
    ''' first.
    ''' </summary>
    Public Overloads Shared Function GetFileSize(ByVal MyFilePath As String) As Long
        Dim TheFile As New FileInfo(MyFilePath)
        ' fails on file doesn't exist
        Return TheFile.Length

    End Function

    ''' <summary>
    ''' With no settings file, all settings keep their current values.
    ''' </summary>
    Public Overloads Shared Sub GetIni()

        Dim strLine As String = Nothing

        Try

            If Not FileExists(IniFilename) Then
                ' if it doesn't exist exit
                strLine = Nothing
                ' you need to save
                Exit Sub


            End If
            ' set stream 
            Dim sr As StreamReader = New StreamReader(IniFilename)
            strLine = sr.ReadLine()
            ' Only the exact strings "True" and "False" change MilitaryTime. Any other first line
            ' leaves it as it was.
            Select Case strLine
                Case "True"
                    MilitaryTime = True
                Case "False"
                    MilitaryTime = False

            End Select

            strLine = sr.ReadLine
            If strLine IsNot Nothing Then
                ' A non-numeric second line throws, and the empty Catch swallows it, leaving
                ' OperationalPeriod unchanged.
                OperationalPeriod = CInt(strLine)
            End If

            sr.Close()
        Catch ex As Exception

        End Try
    End Sub

    Public Overloads Shared Sub SaveIni()
        ' note this changed from global save and now writes .ini only.  It does not save tml files.

        Dim SaveVal As Boolean = True

        FreeSpaceWarning()
        ' do not check here to see if the files already exist and prompt for overwriting
        ' you want to overwrite


        Dim STR As String

        Try
            ' Writes the two-line format that GetIni reads: the MilitaryTime flag, then
            ' OperationalPeriod. Any existing file is overwritten.
            Dim SW As StreamWriter = New StreamWriter(IniFilename)

            Select Case MilitaryTime
                Case False
                    STR = "False"
                ' SaveVal is always True, so this case matches MilitaryTime = True.
                Case SaveVal
                    STR = "True"
            End Select

            SW.WriteLine(STR)
            STR = OperationalPeriod.ToString
            SW.WriteLine(STR)
            SW.Close()
            SW = Nothing

        Catch ex As Exception
            MsgBox("Unable to write " & IniFilename & " ." & ex.Message, MsgBoxStyle.Critical, Title)

        End Try


    End Sub


    Public Overloads Shared Function GetBaseFileName(ByVal flname As String) As String
        ' return the name of the file without path

        GetBaseFileName = System.IO.Path.GetFileName(flname)
    End Function

    Public Overloads Shared Function EnoughRoomToCopy(ByVal FromFile As String, ByVal ToFile As String) As Boolean

        ' enough room on disk drive to copy file to specifid drive

        Dim FileSize As Long
        Dim theSingleFile As New FileInfo(FromFile)
        ' Both sides are in kilobytes: FileSize is the length divided by 1024 and rounded to a
        ' Long, and GetFreeSpace gives kilobytes. Example: a 10,240-byte file gives 10.
        FileSize = theSingleFile.Length / 1024

        Dim FreeDiskSpace As String
        Dim iFreeDiskSpace As Double
        ' The result of GetFreeSpace is not checked here.
        GetFreeSpace(CurrentDrive(ToFile), FreeDiskSpace)
        iFreeDiskSpace = CDbl(FreeDiskSpace)

        If FileSize > iFreeDiskSpace Then
            MsgBox("Insufficient room to copy " & FromFile & " to " & ToFile, MsgBoxStyle.Exclamation, Title)
            Return False
        Else
            Return True
        End If

    End Function

End Class
