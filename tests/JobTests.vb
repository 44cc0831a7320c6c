Imports System.IO
Imports System.Drawing.Printing
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>One test per job a user does with Clue Manager, driven through the program's forms.</summary>
Public Class JobTests
    Inherits ProgramTest

    <Fact>
    Public Sub CreateCollection_WritesNamedFile_RefusesEmptyNameAndUsedFolder()
        ' The collection goes in a fresh folder "hike" made beforehand, and its file is expected
        ' there under IncidentFilename.
        Dim target As String = Path.Combine(Folder, "hike")
        Directory.CreateDirectory(target)
        Dim cmgFile As String = Path.Combine(target, IncidentFilename)
        ' Clearing both globals starts the form with no collection open, so its folder box falls
        ' back to ApplicationFolder.
        FolderSaveName = Nothing
        IncidentName = Nothing
        Using a As New Answers("OK", "OK")
            Dim f As New frmNewClueCollection
            f.Show()
            Assert.Equal(ApplicationFolder, f.txtFolder.Text)
            f.txtFolder.Text = target
            ' Accepting with the name box empty is refused: no file is written and no collection
            ' becomes in progress.
            f.btnAccept.PerformClick()
            Assert.False(File.Exists(cmgFile))
            Assert.False(IncidentInProgress)

            f.txtIncidentName.Text = "Lost hiker"
            ' With a name the form closes itself, and the new file holds only the name line
            ' because no clue is listed yet.
            f.btnAccept.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.Equal("Lost hiker" & vbCrLf, File.ReadAllText(cmgFile))
            Assert.Equal({"Lost hiker", target}, {IncidentName, FolderSaveName})
            Assert.True(IncidentInProgress)

            Dim again As New frmNewClueCollection
            ' A second form opens at the folder just used, which FolderSaveName now holds.
            again.Show()
            Assert.Equal(target, again.txtFolder.Text)
            again.txtIncidentName.Text = "Other"
            ' A second collection in the same folder is refused: the form stays open, and the
            ' first file and name are untouched.
            again.btnAccept.PerformClick()
            Assert.False(again.IsDisposed)
            Assert.Equal("Lost hiker" & vbCrLf, File.ReadAllText(cmgFile))
            Assert.Equal("Lost hiker", IncidentName)

            ' Exactly two messages appear, one per refusal, in the order they happened.
            Assert.Equal(2, a.Seen.Count)
            Assert.Contains("Please supply a Collection Name.", a.Seen(0))
            Assert.Contains("is already being used for a collection", a.Seen(1))
        End Using
    End Sub

    <Fact>
    Public Sub AddNewClue_NumbersClues001And002_RefusesOutOfRangeAndUsedNumbers()
        ' The collection starts with no clues, so the first two numbers typed fill slots 0 and 1.
        OpenCollection()
        Using a As New Answers("OK", "OK", "OK")
            For Each typed As String In {"0x1", "2"}
                Dim f As New frmNewPhysicalClue
                f.Show()
                ' Whatever "0x1" and "2" become in the box, they are accepted as clues 001 and
                ' 002, padded to three digits.
                TypeInto(f.txtClueNumber, typed)
                f.btnAccept.PerformClick()
                Assert.True(f.IsDisposed)
            Next
            Assert.Equal(2, NumberOfClues)
            ' The unused third slot keeps an empty clue number.
            Assert.Equal({"001", "002", ""}, {myClueDetails(0).ClueNumber, myClueDetails(1).ClueNumber, myClueDetails(2).ClueNumber})
            Assert.True(File.Exists(Path.Combine(Folder, "001")) AndAlso File.Exists(Path.Combine(Folder, "002")))
            ' The collection file holds the collection name and then one clue number per line,
            ' each line ended by CrLf.
            Assert.Equal("Test Collection" & vbCrLf & "001" & vbCrLf & "002" & vbCrLf, File.ReadAllText(Cmg))
            Assert.Equal(MenuReturnValues.Success, Success)

            Dim refused As New frmNewPhysicalClue
            refused.Show()
            ' One form gets three tries: 0 and 101 fall outside 1 to 100, and 1 pads to 001, which
            ' is taken.
            For Each number As String In {"0", "101", "1"}
                refused.txtClueNumber.Text = number
                refused.btnAccept.PerformClick()
            Next
            ' Every try is refused, so the form stays open and nothing is added.
            Assert.False(refused.IsDisposed)
            Assert.Equal(2, NumberOfClues)
            ' The folder still holds three files, so no refused number left a file behind.
            Assert.Equal(3, Directory.GetFiles(Folder).Length)
            Assert.Equal({"The Clue Number must be between 1 and 100. Please supply another number.",
                          "The Clue Number must be between 1 and 100. Please supply another number.",
                          "The Clue Number 001 is already being used. Please supply another number."}, a.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub EditClue_WritesEveryFieldInFileOrder_AndRefusesMissingTeam()
        ' Clue 001 is listed with blank details, and its file is then cut down to the number line
        ' alone.
        OpenCollection("001| | | ")
        File.WriteAllText(Path.Combine(Folder, "001"), "001" & vbCrLf)
        ' A fresh details list with one row per ClueNames heading and Blank values gives the form
        ' rows to update; the TeamThatLocatedClue row is checked after saving.
        mlvwClueDetails = New ListView
        For Each heading As String In ClueNames
            mlvwClueDetails.Items.Add(heading).SubItems.Add(Blank)
        Next
        Using a As New Answers("OK")
            Dim f As New frmNewClue("001")
            f.Show()
            ' A clue with no details opens with period 1, person Unknown and coordinates To Be
            ' Determined.
            Assert.Equal({"1", "Unknown", "To Be Determined"}, {f.txtOperationaPeriod.Text, f.cboPersonThatLocatedClue.Text, f.cboCoordinatesOfFind.Text})
            ' Saving without a team is refused before anything is written, and the form stays
            ' open.
            f.btnAccept.PerformClick()
            Assert.Equal({"Please supply the name of the Team That Located Clue."}, a.Seen)
            Assert.False(f.IsDisposed)
            Assert.Equal("001" & vbCrLf, File.ReadAllText(Path.Combine(Folder, "001")))

            ' Both start pickers get 14:05 on 6 January 2011, which is saved as 01/06/2011 and
            ' 14:05.
            f.DatePickerStart.Value = New DateTime(2011, 1, 6, 14, 5, 0)
            f.TimePickerStart.Value = New DateTime(2011, 1, 6, 14, 5, 0)
            ' The spaces around the period and the team are typed on purpose; the saved file holds
            ' them trimmed.
            f.txtOperationaPeriod.Text = " 3 "
            f.txtXRef.Text = "X-9"
            f.cboTeamThatLocatedClue.Text = "  Team Alpha "
            f.cboPersonThatLocatedClue.Text = "Jo Smith"
            f.cboClueFound.Text = "Backpack"
            f.cboCoordinatesOfFind.Text = "N45 W75"
            f.txtOptionalNotes.Text = "Blue, torn"
            f.cboPhoto.SelectedItem = "Yes"
            f.cboPhotographer.Text = "Sam"
            f.txtImageName.Text = "pack.jpg"
            f.cboInstructionsToTeam.SelectedItem = "Other"
            f.txtOther.Text = "Call base"
            ' An empty Action Taken is saved as a single space, as the sixteenth saved line shows.
            f.txtActionTaken.Text = ""
            f.cboClueResolved.SelectedItem = "Pending"
            ' Index 2 of the authenticity list saves as "Probably authentic " with its trailing
            ' space.
            f.cboAuthenticityOfClue.SelectedIndex = 2
            f.cboPreparedBy.Text = "Lee"
            f.DatePickerPrepared.Value = New DateTime(2011, 1, 7, 9, 30, 0)
            ' Both prepared pickers get 9:30 on 7 January, which is saved as 01/07/2011 and 09:30.
            f.TimePickerPrepared.Value = New DateTime(2011, 1, 7, 9, 30, 0)
            f.btnAccept.PerformClick()
            Assert.True(f.IsDisposed)
        End Using

        ' Twenty-one fields in file order, with dates as MM/dd/yyyy and 24-hour times, then an
        ' empty piece after the final line break.
        Dim expected() As String = {"001", "01/06/2011", "14:05", "3", "X-9", "Team Alpha", "Jo Smith", "Backpack", "N45 W75",
            "Blue, torn", "Yes", "Sam", "pack.jpg", "Other", "Call base", " ", "Pending", "Probably authentic ", "Lee", "01/07/2011", "09:30", ""}
        Assert.Equal(expected, Lines("001"))
        ' Saving also sets OperationalPeriod to the clue's period and raises UpdateLog.
        Assert.Equal(3, OperationalPeriod)
        Assert.True(UpdateLog)
        ' The details list shows the trimmed team.
        Assert.Equal("Team Alpha", mlvwClueDetails.Items(ClueDetailsNumber.TeamThatLocatedClue).SubItems(1).Text)

        ' Slot 0 is emptied first, so every value checked below must come from reading the file
        ' back.
        myClueDetails(0) = New ClueDetails
        Assert.True(FileOperations.ReadTimelineFile(Path.Combine(Folder, "001"), 0))
        Dim d As ClueDetails = myClueDetails(0)
        ' Reading restores all 21 fields exactly, including the single-space Action Taken and the
        ' trailing space after the authenticity.
        Assert.Equal(expected.Take(21).ToArray(), {d.ClueNumber, d.DateLocated, d.TimeLocated, d.OperationaPeriod, d.XRef, d.TeamThatLocatedClue,
            d.PersonThatLocatedClue, d.ClueFound, d.CoordinatesOfFind, d.OptionalNotes, d.Photo, d.Photographer, d.ImageLocation,
            d.InstructionsToTeam, d.Other, d.ActionTaken, d.ClueResolved, d.AuthenticityOfClue, d.PreparedBy, d.DatePrepared, d.TimePrepared})
        Assert.True(d.DetailsExist)

        ' A clue saved in 24-hour time opens for editing once 12-hour time is chosen. A period that
        ' is no number is kept as typed, and a line break in a note becomes a space.
        MilitaryTime = False
        Dim again As New frmNewClue("001")
        again.Show()
        ' The pickers now show the saved 14:05 and 09:30 in 12-hour form.
        Assert.Equal({"02:05 PM", "09:30 AM"}, {again.TimePickerStart.Text, again.TimePickerPrepared.Text})
        again.txtOperationaPeriod.Text = "II"
        again.txtActionTaken.Text = "Taken" & vbCrLf & "to base"
        again.btnAccept.PerformClick()
        Assert.True(again.IsDisposed)
        Dim l() As String = Lines("001")
        ' Indexes 2, 3, 15, 20 and 21 hold time located, period, action taken, time prepared and
        ' the empty piece after the last break; both times are now saved in 12-hour form.
        Assert.Equal({"02:05 PM", "II", "Taken to base", "09:30 AM", ""}, {l(2), l(3), l(15), l(20), l(21)})
        ' A period that is no number leaves OperationalPeriod at 0.
        Assert.Equal(0, OperationalPeriod)
    End Sub

    <Fact>
    Public Sub OpenCollection_ReadsNameNumbersAndEachClueFile()
        ' The collection file lists two clues: 001 gets a full file and 002 an empty one.
        File.WriteAllText(Cmg, "Lost hiker" & vbCrLf & "001" & vbCrLf & "002" & vbCrLf)
        File.WriteAllText(Path.Combine(Folder, "001"), String.Join(vbCrLf, ClueLines("001", "Alpha", "Cap", "No")))
        File.WriteAllText(Path.Combine(Folder, "002"), "")

        ' Opening fills the name and the numbers into the globals and marks the collection in
        ' progress.
        Assert.True(FileOperations.OpenSearch(Cmg))
        Assert.Equal({"Lost hiker", "001", "002", ""}, {IncidentName, myClueDetails(0).ClueNumber, myClueDetails(1).ClueNumber, myClueDetails(2).ClueNumber})
        Assert.Equal(2, NumberOfClues)
        Assert.True(IncidentInProgress)

        ' frmClueManager.UpdateListViews loads each listed clue this way.
        Dim loaded As New List(Of Boolean)
        For i As Integer = 0 To NumberOfClues - 1
            ' GetWhichtimeline gives the slot that holds a clue number, so each file loads into
            ' its own slot.
            loaded.Add(FileOperations.LoadTimeline(Path.Combine(FolderSaveName, myClueDetails(i).ClueNumber), frmNewClue.GetWhichtimeline(myClueDetails(i).ClueNumber)))
        Next
        ' Loading the empty file of 002 returns False and leaves its DetailsExist off, while 001
        ' loads its fields.
        Assert.Equal({True, False}, loaded)
        ' The team, find and resolution are the ClueLines arguments, and 09:30 is the prepared
        ' time read back from that file.
        Assert.Equal({"Alpha", "Cap", "No", "09:30"}, {myClueDetails(0).TeamThatLocatedClue, myClueDetails(0).ClueFound, myClueDetails(0).ClueResolved, myClueDetails(0).TimePrepared})
        Assert.True(myClueDetails(0).DetailsExist)
        Assert.False(myClueDetails(1).DetailsExist)
    End Sub

    <Theory>
    <InlineData(False, 4)>
    <InlineData(True, 7)>
    Public Sub Preferences_SaveIniThenGetIni_RestoresTimeStyleAndPeriod(military As Boolean, period As Integer)
        ' The two cases use opposite time styles and different periods.
        MilitaryTime = military
        OperationalPeriod = period
        FileOperations.SaveIni()
        ' Changing both values after saving means the checks pass only if GetIni reads them back;
        ' 99 is a period that neither case saved.
        MilitaryTime = Not military
        OperationalPeriod = 99
        FileOperations.GetIni()
        Assert.Equal(military, MilitaryTime)
        Assert.Equal(period, OperationalPeriod)
    End Sub

    <Fact>
    Public Sub BugReport_ShowsMessage_WritesReportAndZipsTheCollection()
        OpenCollection("001|Alpha|Cap|No")
        Using a As New Answers("OK")
            ' Reporting a bug shows exactly one message, which names the archive and the folder it
            ' went to.
            mydebug.ReportBug("Boom happened", "at Somewhere()", False)
            Assert.Equal(1, a.Seen.Count)
            Assert.Contains("The file ClueManagerBugReport.rar has been created in the folder " & Folder & ".", a.Seen(0))
            ' The message repeats the text and the trace, each followed by a line break, and ends
            ' by saying the program can go on.
            Assert.Contains("Boom happened" & vbNewLine & "at Somewhere()" & vbNewLine & vbNewLine & "You can carry on using Clue Manager.", a.Seen(0))
        End Using
        Dim report As String = File.ReadAllText(Path.Combine(Folder, "ClueManagerBugReport.txt"))
        Assert.Contains("Sorry, you have uncovered a bug in Clue Manager.", report)
        Dim nl As String = Environment.NewLine ' StreamWriter.WriteLine ends each of the three appends
        Assert.EndsWith(vbNewLine & nl & vbNewLine & "Boom happened" & nl & vbNewLine & "at Somewhere()" & nl, report)
        ' SharpZipLib's ZipFile opens the .rar, so the archive is in zip format despite its
        ' extension.
        Using zip As New ZipFile(Path.Combine(Folder, "ClueManagerBugReport.rar"))
            ' Entry names are stripped of folders and sorted ordinally, so the check ignores where
            ' and in what order they were stored.
            Dim names = zip.Cast(Of ZipEntry).Select(Function(z) Path.GetFileName(z.Name)).OrderBy(Function(n) n, StringComparer.Ordinal)
            ' The archive holds the clue file, the collection file and the report itself.
            Assert.Equal({"001", "ClueCollection.cmg", "ClueManagerBugReport.txt"}, names)
        End Using
    End Sub

    <Fact>
    Public Sub SaveCluesToCsv_WritesTheShownTable_CancelWritesNothing()
        ' Clue 002 is listed before 001 and its team contains quotes, so both the sort and the
        ' quoting are put to the test.
        OpenCollection("002|Team ""B""|Hat|Yes", "001|Alpha|Cap|No")
        Dim csv As String = Path.Combine(Folder, "out.csv")
        ' The replies in order: save to out.csv, close the success message, cancel the second
        ' save, close the failure message.
        Using a As New Answers("Save|" & csv, "OK", "Cancel", "OK")
            Dim f As New frmShowClueHorizontally
            f.Show()
            f.mnuSaveLogAsCSVFile.PerformClick()
            ' Seen starts with "Save As" from the save dialog, then the success message with the
            ' full path.
            Assert.Equal({"Save As", csv & " created"}, a.Seen)
            Dim rows() As String = File.ReadAllText(csv).Split({vbCrLf}, StringSplitOptions.None)
            ' The header row is the ClueNames headings joined by commas, without quotes.
            Assert.Equal(String.Join(",", ClueNames), rows(0))
            ' Clue 001 comes first although it was listed second, because rows are sorted by
            ' number; every field is quoted.
            Assert.Equal("""" & String.Join(""",""", ClueLines("001", "Alpha", "Cap", "No")) & """", rows(1))
            ' Quotes inside a value are doubled, so the team Team "B" is written as "Team ""B"""
            ' within the row.
            Assert.StartsWith("""002"",""01/06/2011"",""14:05"",""2"",""X002"",""Team """"B"""""",""Jo"",""Hat""", rows(2))
            ' Only the empty piece after the last CrLf follows, so exactly two clue rows were
            ' written.
            Assert.Equal({""}, rows.Skip(3))

            File.Delete(csv)
            ' Cancelling the second save shows the failure message and writes no file.
            f.mnuSaveLogAsCSVFile.PerformClick()
            Assert.Equal("Unable to save file", a.Seen(3))
            Assert.Equal(4, a.Seen.Count)
            Assert.False(File.Exists(csv))
        End Using
    End Sub

    <Fact>
    Public Sub ClueLog_ListsCluesColouredByResolution_ColumnClickTwiceReverses()
        ' Clues are listed out of order and with all three resolutions: No, Yes and Pending.
        OpenCollection("003|Charlie|Hat|No", "001|Alpha|Cap|Yes", "002|Bravo|Boot|Pending")
        Dim f As New frmClueLog
        f.Show()
        Dim rows = Function() RowNumbers(f.lvwClueLog)
        ' The log opens sorted by clue number.
        Assert.Equal({"001", "002", "003"}, rows())
        Dim first As ListViewItem = f.lvwClueLog.Items(0)
        ' The row's columns are number, find, team, date and time joined by a space, coordinates,
        ' and resolution.
        Assert.Equal({"001", "Cap", "Alpha", "01/06/2011 14:05", "N45 W75 001", "Yes"}, first.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
        ' Pending rows are green and No rows red; a Yes row gets neither colour.
        Assert.Equal({Color.Green, Color.Red}, {f.lvwClueLog.Items(1).ForeColor, f.lvwClueLog.Items(2).ForeColor})
        Assert.NotEqual(Color.Red, first.ForeColor)
        Assert.NotEqual(Color.Green, first.ForeColor)

        Dim click = Sub(column As Integer) ClickColumn(f.lvwClueLog, column)
        ' Sorting by team, column 2: the first click gives Alpha, Bravo, Charlie, and the second
        ' reverses it.
        click(2)
        Assert.Equal({"001", "002", "003"}, rows())
        click(2)
        Assert.Equal({"003", "002", "001"}, rows())
        frmClueLog.UpdateLog() ' as after a clue is saved: the chosen order stays
        Assert.Equal({"003", "002", "001"}, rows())
        ' The red colour moved with clue 003 to the top, so colour follows the clue, not the row
        ' position.
        Assert.Equal(Color.Red, f.lvwClueLog.Items(0).ForeColor)
        ' On column 0 the first click keeps descending numbers and the second turns them
        ' ascending, the reverse of column 2's sequence.
        click(0)
        Assert.Equal({"003", "002", "001"}, rows())
        click(0)
        Assert.Equal({"001", "002", "003"}, rows())

        f.mnuClose.PerformClick()
        ' DoEvents runs the pending window messages, so the close has taken effect before the form
        ' is checked.
        Application.DoEvents()
        Assert.True(f.IsDisposed)
    End Sub

    ''' <summary>
    ''' Mono's PrintDocument.Print needs an installed printer even with PreviewPrintController, so
    ''' this plays the print loop itself: begin, then pages on a bitmap until HasMorePages is False.
    ''' </summary>
    <Theory>
    <InlineData(3)>
    <InlineData(400)>
    Public Sub PrintText_PrintsEveryLineOnAsManyPagesAsNeeded(lineCount As Integer)
        Dim text As String = String.Join(vbCrLf, Enumerable.Range(1, lineCount).Select(Function(i) "Line " & i.ToString("D4")))
        ' The page handler measures and draws with this Font.
        Dim doc As New TextPrint(text) With {.Font = New Font(FontFamily.GenericMonospace, 10)}
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' OnBeginPrint is called through reflection as a print run would call it, which resets the
        ' position to the start of the text.
        GetType(TextPrint).GetMethod("OnBeginPrint", flags).Invoke(doc, {New PrintEventArgs})
        Dim linesPerPage As New List(Of Integer)
        ' The bitmap serves as an 850 by 1100 page with 100-unit margins, leaving a 650 by 900
        ' printable area.
        Using sheet As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(sheet)
            Dim page As PrintPageEventArgs
            Dim start As Integer = 0
            Do
                ' Each page gets fresh arguments, as a print controller makes them, and the page
                ' handler sets HasMorePages on each.
                page = New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
                GetType(TextPrint).GetMethod("OnPrintPage", flags).Invoke(doc, {page})
                ' mPosition holds how many characters all pages so far have printed.
                Dim done As Integer = CInt(GetType(TextPrint).GetField("mPosition", flags).GetValue(doc))
                ' Each page must end on a whole line: the next page starts just after a line break.
                If page.HasMorePages Then Assert.Equal(vbLf, text.Substring(done - 1, 1))
                linesPerPage.Add(text.Substring(start, done - start).Split(CChar(vbLf)).Length - If(page.HasMorePages, 1, 0))
                start = done
            Loop While page.HasMorePages AndAlso linesPerPage.Count < 100
        End Using
        ' The page counts add up to every line, so none is lost or printed twice.
        Assert.Equal(lineCount, linesPerPage.Sum())
        ' How many lines fill a page depends on the machine's fonts; every full page holds as many.
        If lineCount = 3 Then Assert.Equal({3}, linesPerPage) Else Assert.InRange(linesPerPage(0), 2, lineCount - 1)
        ' All pages but the last hold the same number of lines.
        Assert.All(linesPerPage.Take(linesPerPage.Count - 1), Sub(n) Assert.Equal(linesPerPage(0), n))
        ' The page count follows from the first page; e.g. 400 lines at 52 a page need
        ' Ceiling(7.69) = 8 pages.
        Assert.Equal(CInt(Math.Ceiling(lineCount / linesPerPage(0))), linesPerPage.Count)
    End Sub

    <Fact>
    Public Sub ViewImage_ShowsTheGivenImage_OrSaysThereAreNone()
        ' A 40 by 30 solid red GIF is made in the collection folder.
        Dim image As String = Path.Combine(Folder, "red.gif")
        Using bmp As New Bitmap(40, 30)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Red)
            End Using
            bmp.Save(image, Imaging.ImageFormat.Gif)
        End Using
        Using a As New Answers("OK")
            ' Given a path, the form lists and shows only that image, with no message.
            Dim one As New frmViewImage(image)
            one.Show()
            Assert.Empty(a.Seen)
            Dim shown As Bitmap = DirectCast(one.PictureBox1.Image, Bitmap)
            ' The picture box holds the image at its full 40 by 30 size, with the file's own
            ' pixels.
            Assert.Equal(New Size(40, 30), shown.Size)
            Using saved As New Bitmap(image)
                Assert.Equal(saved.GetPixel(20, 15), shown.GetPixel(20, 15))
            End Using
            ' The centre pixel isn't white, so the image drawn is the red one and not a blank.
            Assert.NotEqual(Color.White.ToArgb(), shown.GetPixel(20, 15).ToArgb())
            one.Close()

            File.Delete(image)
            ' With the GIF gone only a .txt remains, which the folder scan doesn't count as an
            ' image.
            File.WriteAllText(Path.Combine(Folder, "notes.txt"), "x")
            Dim none As New frmViewImage()
            none.Show()
            ' Without a path the form scans the collection folder, finds no image, says so and
            ' closes during load.
            Assert.Equal({"No image files in " & Folder}, a.Seen)
            Assert.True(none.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub RenumberClue_MovesFileAndListing_RefusesUsedZeroAndEmpty()
        ' The clue in slot 1, 002, is renamed; the collection file is kept to show that refusals
        ' leave it unchanged.
        OpenCollection("001|Alpha|Cap|No", "002|Bravo|Boot|Yes")
        Dim before As String = File.ReadAllText(Cmg)
        Using a As New Answers("OK", "OK", "OK")
            Dim refused As New frmRenameClueNumber("002", 1)
            refused.Show()
            ' The tries meet three checks: 1 pads to 001, which is used; 0 is out of range; and
            ' empty text is refused outright.
            For Each number As String In {"1", "0", ""}
                refused.txtClueNumber.Text = number
                refused.btnAccept.PerformClick()
            Next
            Assert.Equal({"The Clue Number 001 is already being used. Please supply another number.",
                          "The Clue Number must be between 1 and 100. Please supply another number.",
                          "Please supply a Clue Number."}, a.Seen)
            ' After the refusals the listing, the old file and the slot's number are all
            ' unchanged.
            Assert.Equal(before, File.ReadAllText(Cmg))
            Assert.True(File.Exists(Path.Combine(Folder, "002")))
            Assert.Equal("002", myClueDetails(1).ClueNumber)
        End Using

        ' A free number in range, 7, is accepted and padded to 007.
        Dim f As New frmRenameClueNumber("002", 1)
        f.Show()
        f.txtClueNumber.Text = "7"
        f.btnAccept.PerformClick()
        Assert.True(f.IsDisposed)
        ' The file moves from 002 to 007 with the same lines, except the first, which now holds
        ' the new number.
        Assert.False(File.Exists(Path.Combine(Folder, "002")))
        Dim expected() As String = ClueLines("002", "Bravo", "Boot", "Yes")
        expected(0) = "007"
        Assert.Equal(expected.Concat({""}), Lines("007"))
        ' The listing is rewritten in slot order, so 007 stays second rather than being sorted.
        Assert.Equal("Test Collection" & vbCrLf & "001" & vbCrLf & "007" & vbCrLf, File.ReadAllText(Cmg))
        Assert.Equal({"001", "007"}, {myClueDetails(0).ClueNumber, myClueDetails(1).ClueNumber})
    End Sub

    <Fact>
    Public Sub DeleteClue_RemovesFileAndListing_LaterCluesKeepTheirDetails()
        ' Two clues, the second with details, so the test can show that those details move with it
        ' when the first is deleted.
        OpenCollection("001| | | ", "002|Bravo|Boot|Yes")
        mlvwClueDetails = New ListView
        For Each heading As String In ClueNames
            mlvwClueDetails.Items.Add(heading).SubItems.Add(Blank)
        Next
        ' Only the clue-number list is filled in; the delete handler is then called directly
        ' through reflection.
        Dim f As New frmClueManager
        f.lvwClueNumber.Handle.ToInt32() ' SelectedItems needs the handle
        ' Clue 001 is the selected row, so it is the one deleted.
        f.lvwClueNumber.Items.Add("001").Selected = True
        f.lvwClueNumber.Items.Add("002")
        Using a As New Answers("Yes")
            GetType(frmClueManager).GetMethod("mnuDeleteClue_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
            ' The single Yes answers the confirmation, which names the clue in quotes.
            Assert.Equal({"Confirm delete the clue '001'"}, a.Seen)
        End Using
        Assert.False(File.Exists(Path.Combine(Folder, "001")))
        Assert.Equal("Test Collection" & vbCrLf & "002" & vbCrLf, File.ReadAllText(Cmg))
        Assert.Equal(1, NumberOfClues)
        ' Clue 002 moves up into slot 0 with its team, and slot 1 is left with an empty number.
        Assert.Equal({"002", "Bravo", ""}, {myClueDetails(0).ClueNumber, myClueDetails(0).TeamThatLocatedClue, myClueDetails(1).ClueNumber})
        Assert.True(myClueDetails(0).DetailsExist)
        ' The details list now shows 002.
        Assert.Equal("002", mlvwClueDetails.Items(0).SubItems(1).Text)
        ' The freed slot is fully reset, with no team and DetailsExist off.
        Assert.Equal({Nothing, False}, {myClueDetails(1).TeamThatLocatedClue, myClueDetails(1).DetailsExist})

        ' Deleting the last clue frees its slot too.
        f.lvwClueNumber.Items(0).Selected = True
        Using a As New Answers("Yes")
            GetType(frmClueManager).GetMethod("mnuDeleteClue_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
        End Using
        ' The collection file is back to the name line alone.
        Assert.Equal("Test Collection" & vbCrLf, File.ReadAllText(Cmg))
        Assert.Equal({"", Nothing, False}, {myClueDetails(0).ClueNumber, myClueDetails(0).TeamThatLocatedClue, myClueDetails(0).DetailsExist})
    End Sub

    <Fact>
    Public Sub ImportImage_CopiesIntoTheCollection_RefusesItAgain_AndThePickerNamesIt()
        OpenCollection()
        ' The source GIF gets a unique name in the temp folder, so its copy's name in the
        ' collection folder is new.
        Dim source As String = Path.Combine(Path.GetTempPath(), "cm" & Guid.NewGuid().ToString("N") & ".gif")
        Using bmp As New Bitmap(40, 30)
            bmp.Save(source, Imaging.ImageFormat.Gif)
        End Using
        Dim copy As String = Path.Combine(Folder, Path.GetFileName(source))
        Dim import As Reflection.MethodInfo = GetType(frmClueManager).GetMethod("mnuImportImage_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' The replies in turn: pick the source, close the success message, pick it again, close
        ' the refusal, then &Accept for the image picker.
        Using a As New Answers("Open|" & source, "OK", "Open|" & source, "OK", "&Accept")
            Dim f As New frmClueManager
            import.Invoke(f, {Nothing, EventArgs.Empty})
            import.Invoke(f, {Nothing, EventArgs.Empty})
            ' The first import reports the copy, and the second refuses because a file of that
            ' name is already in the collection.
            Assert.Equal({"Successfully copied " & source & " to " & copy, copy & " already exists."}, {a.Seen(1), a.Seen(3)})
            ' The copy matches the source byte for byte.
            Assert.Equal(File.ReadAllBytes(source), File.ReadAllBytes(copy))

            Dim picker As New frmAddImage
            picker.ShowDialog()
            ' Accepting in the picker sets ImageFileName to the bare file name, without its
            ' folder.
            Assert.Equal(Path.GetFileName(source), ImageFileName)
            Assert.NotNull(picker.PictureBox1.Image)
        End Using
        File.Delete(source)
    End Sub

    <Fact>
    Public Sub ExportCollection_CopiesEveryFile_AndSaysWhenACopyFails()
        OpenCollection("001|Alpha|Cap|No", "002|Bravo|Hat|Yes")
        ' A file that is no clue is added, to show that export copies more than the listed clues.
        File.WriteAllBytes(Path.Combine(Folder, "pack.jpg"), {1, 2, 3})
        ' The clue-number list is filled by hand with both clues.
        mlvwClueNumber = New ListView
        mlvwClueNumber.Items.Add("001")
        mlvwClueNumber.Items.Add("002")
        Dim target As String = Path.Combine(Folder, "copy")
        Dim other As String = Path.Combine(Folder, "other")
        Directory.CreateDirectory(target)
        Directory.CreateDirectory(other)
        Using a As New Answers("OK", "OK")
            Dim f As New frmExport
            f.Show()
            f.txtFolder.Text = target
            f.btnAccept.PerformClick()
            ' A successful export closes the dialog and sets Success.
            Assert.True(f.IsDisposed)
            Assert.Equal(MenuReturnValues.Success, Success)
            ' The target ends with both clue files, the collection file and pack.jpg, compared as
            ' sorted names.
            Assert.Equal({"001", "002", IncidentFilename, "pack.jpg"}, Directory.GetFiles(target).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n, StringComparer.Ordinal))

            ' Clue 002's file is gone, so its copy fails: the dialog stays open and says so.
            File.Delete(Path.Combine(Folder, "002"))
            ' Success is reset first, so the later check shows that a failed export leaves it as
            ' Cancel.
            Success = MenuReturnValues.Cancel
            Dim g As New frmExport
            g.Show()
            g.txtFolder.Text = other
            g.btnAccept.PerformClick()
            Assert.False(g.IsDisposed)
            Assert.Equal(MenuReturnValues.Cancel, Success)
            ' Seen holds the first export's completion and the second's failure, each naming the
            ' collection or the folder.
            Assert.Equal({"Export to " & target & " complete.", "Unable to export Test Collection to " & other & "."}, a.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub PrintClue_CancelledPrinterChoicePrintsNeitherDetailsNorImage()
        OpenCollection("001|Alpha|Cap|No")
        ' Giving the clue an image means both the details and the image could be printed.
        myClueDetails(0).ImageLocation = "pack.jpg"
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim f As frmClueManager = MainWindowWithClueSelected("001")
        Dim printed As Boolean = False
        ' A BeginPrint handler on the form's PrintDocument1 records whether printing ever started.
        AddHandler CType(GetType(frmClueManager).GetField("PrintDocument1", flags).GetValue(f), PrintDocument).BeginPrint, Sub(s, e) printed = True
        Using a As New Answers("Cancel")
            GetType(frmClueManager).GetMethod("mnuPrintClue_Click", flags).Invoke(f, {Nothing, EventArgs.Empty})
            ' The only dialog seen is the printer choice, whose title starts with a space.
            Assert.Equal({" Select Printer"}, a.Seen)
        End Using
        ' Cancelling the printer choice stops all printing, details and image alike.
        Assert.False(printed)
    End Sub

    <Fact>
    Public Sub SaveClueAsTxt_WritesTitleAndDetails_AndSaysWhere()
        OpenCollection("001|Alpha|Cap|No")
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim f As frmClueManager = MainWindowWithClueSelected("001")
        ' The path has no extension; the saved file and the message both carry .txt.
        Dim txt As String = Path.Combine(Folder, "clue")
        Using a As New Answers("Save|" & txt, "OK")
            GetType(frmClueManager).GetMethod("mnuSaveClueAsTXTFile_Click", flags).Invoke(f, {Nothing, EventArgs.Empty})
            Assert.Equal("Clue #001 saved as " & txt & ".txt", a.Seen(1))
        End Using
        Dim saved() As String = File.ReadAllLines(txt & ".txt")
        ' The first line names the collection, and a later line gives the team as label, colon,
        ' value and a trailing space.
        Assert.Equal("Clue Collection Name: Test Collection", saved(0))
        Assert.Contains("Team That Located Clue: Alpha ", saved)
    End Sub
End Class
