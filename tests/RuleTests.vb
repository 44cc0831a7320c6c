Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports Times = Clue_Manager.DateAndTime

''' <summary>The rules, branches and error paths the jobs rest on.</summary>
Public Class RuleTests
    Inherits ProgramTest

    <Theory>
    <InlineData("NumbersOnly", "", "7", True)>
    <InlineData("NumbersOnly", "", "a", False)>
    <InlineData("NumbersOnly", "", "-", True)>
    <InlineData("NumbersOnly", "12", "-", False)>
    <InlineData("NumbersOnly", "1", ".", True)>
    <InlineData("NumbersOnly", "1.5", ".", False)>
    <InlineData("NumbersOnly", "1", ",", True)>
    <InlineData("NumbersOnly", "1", ChrW(8), True)>
    <InlineData("NumbersOnly-strict", "", "-", False)>
    <InlineData("NumbersOnly-strict", "", ".", False)>
    <InlineData("NumbersOnly-strict", "1", ",", False)>
    <InlineData("LettersOnly", "", " ", True)>
    <InlineData("LettersOnly", "", "Q", True)>
    <InlineData("LettersOnly", "", "5", False)>
    <InlineData("NoSpecialChar", "", "5", True)>
    <InlineData("NoSpecialChar", "", "-", False)>
    <InlineData("PhoneChar", "", "(", True)>
    <InlineData("PhoneChar", "", "x", False)>
    <InlineData("All", "", "%", True)>
    Public Sub ExtendedTextbox_FiltersKeystrokes(mode As String, existing As String, key As String, accepted As Boolean)
        ' The rows use en-US separators, "." for decimals and "," for thousands, so the culture is
        ' pinned for the test and the caller's culture is restored in Finally.
        Dim saved As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            ' The "-strict" suffix is not a KeystrokeOption name, so it is stripped before
            ' Enum.Parse; a strict row turns off the minus sign, decimal point and thousands
            ' separator flags, and the same key is then expected to be refused.
            Dim strict As Boolean = mode.EndsWith("-strict")
            Using box As New _miveVia.ExtendedTextbox With {
                ._KeyStrokes = CType([Enum].Parse(GetType(_miveVia.ExtendedTextbox.KeystrokeOption), mode.Replace("-strict", "")), _miveVia.ExtendedTextbox.KeystrokeOption),
                ._MinusSign = Not strict, ._DecimalPoint = Not strict, ._ThousandsSeparator = Not strict}
                box.Text = existing
                ' The caret goes to the end so the key lands after the existing text: with "12"
                ' the minus would sit at position 2 and is refused, while with "" it leads and is
                ' accepted.
                box.SelectionStart = existing.Length
                ' Accepts reports True when the box's OnKeyPress leaves Handled False; key(0) is
                ' the row's single character, including backspace, ChrW(8).
                Assert.Equal(accepted, Accepts(box, key(0)))
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub

    <Fact>
    Public Sub ExtendedTextbox_RaisesKeyDownKeyPressAndLeaveToTheForm()
        ' NumbersOnly makes "a" a refused key, and TrimSpaces is what turns " 7 " into "7" before
        ' Leave is raised.
        Using box As New _miveVia.ExtendedTextbox With {._KeyStrokes = _miveVia.ExtendedTextbox.KeystrokeOption.NumbersOnly, ._TrimSpaces = True}
            Dim raised As New List(Of String)
            AddHandler box.KeyDown, Sub(s, e) raised.Add("KeyDown")
            ' Handled is read inside the subscriber, so "True" shows the box decided the key
            ' before passing KeyPress on to the form.
            AddHandler box.KeyPress, Sub(s, e) raised.Add("KeyPress " & e.Handled.ToString())
            AddHandler box.Leave, Sub(s, e) raised.Add("Leave " & box.Text)
            box.Text = " 7 "
            Accepts(box, "a"c)
            ' OnLeave is protected, so it is called through reflection as focus leaving the box
            ' would call it.
            GetType(_miveVia.ExtendedTextbox).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {EventArgs.Empty})
            ' The order is fixed, and Leave already sees the trimmed text.
            Assert.Equal({"KeyDown", "KeyPress True", "Leave 7"}, raised)
        End Using
    End Sub

    ''' <summary>
    ''' Only 12 is special: 12 PM stays 12 and 12 AM becomes 00; other PM hours gain 12 (02 to 14)
    ''' and AM hours stay as written.
    ''' </summary>
    <Theory>
    <InlineData("02:15 PM", "14:15")>
    <InlineData("12:40 PM", "12:40")>
    <InlineData("12:40 AM", "00:40")>
    <InlineData("09:05 AM", "09:05")>
    Public Sub ConvertTimeToMilitaryTime_Converts12HourTimes(time12 As String, time24 As String)
        Assert.Equal(time24, Times.ConvertTimeToMilitaryTime(time12))
    End Sub

    ''' <summary>
    ''' A time already in 24-hour form passes through unchanged; only an AM/PM suffix triggers
    ''' conversion of the part after the date.
    ''' </summary>
    <Theory>
    <InlineData("01/06/2011 14:05", "01/06/2011 14:05")>
    <InlineData("01/06/2011 02:15 PM", "01/06/2011 14:15")>
    Public Sub ReturnMilitaryTime_KeepsOrConvertsTheTimePart(dateTime As String, expected As String)
        Assert.Equal(expected, Times.ReturnMilitaryTime(dateTime))
    End Sub

    <Fact>
    Public Sub GetDateAndTime_WritesSlashesAndAmPmWhateverTheCulture()
        Dim saved As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("tk-TM") ' "." dates, no AM/PM
        Try
            ' False selects the 12-hour stamp, the form the regex below expects.
            MilitaryTime = False
            Dim stamp As String = Times.GetDateAndTime()
            ' Month/day/year with slashes and an AM/PM suffix, even though the pinned culture uses
            ' neither.
            Assert.Matches("^\d\d/\d\d/\d{4} \d\d:\d\d [AP]M$", stamp)
            ' The first 10 characters are the date; joined with midnight they must read back as
            ' today.
            Assert.Equal(Date.Today, Times.GetDate(stamp.Substring(0, 10), "00:00"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = saved
        End Try
    End Sub

    <Fact>
    Public Sub GetDate_JoinsMonthDayYearWithHourMinute()
        ' Seconds are dropped: "14:05:59" yields 14:05:00.
        Assert.Equal(New DateTime(2011, 1, 6, 14, 5, 0), Times.GetDate("01/06/2011", "14:05:59"))
        ' Only the first three slash-separated parts count; "extra" is ignored.
        Dim parts As Times.SYSTEMDATE = Times.ParseDate("12/31/2010/extra")
        Assert.Equal({12, 31, 2010}, {CInt(parts.wMonth), CInt(parts.wDay), CInt(parts.wYear)})
    End Sub

    <Theory>
    <InlineData(1, True)>
    <InlineData(5, True)>
    <InlineData(10, True)>
    <InlineData(11, False)>
    <InlineData(0, False)>
    Public Sub IsBetween_IncludesBothEnds(day As Integer, inside As Boolean)
        ' Day 1 maps to the start and day 10 to the finish, both inside; day 0 is 31 Dec 2010 and
        ' day 11 is 11 Jan, both outside.
        Dim start As New DateTime(2011, 1, 1), finish As New DateTime(2011, 1, 10)
        Assert.Equal(inside, Times.IsBetween(start.AddDays(day - 1), start, finish))
    End Sub

    <Fact>
    Public Sub RemoveUniqueAgencyDuplicates_KeepsFirstSpellingIgnoringCaseAndSpaces()
        ' Nothing and "" are skipped; " alpha " and "ALPHA" match "Alpha" once trimmed and
        ' compared without case, and "Bravo " is kept trimmed as the first spelling.
        CreateList.RemoveUniqueAgencyDuplicates({"Alpha", Nothing, " alpha ", "", "Bravo ", "ALPHA", "bravo"})
        Assert.Equal(2, CreateList.NumberInList)
        Assert.Equal({"Alpha", "Bravo"}, CreateList.UniqueMembers)

        ' A second call replaces the earlier result rather than adding to it, and a list of only
        ' empty entries leaves nothing.
        CreateList.RemoveUniqueAgencyDuplicates({Nothing, ""})
        Assert.Equal(0, CreateList.NumberInList)
        Assert.Empty(CreateList.UniqueMembers)
    End Sub

    ''' <summary>
    ''' In the date row 02:15 PM sorts after 09:00 AM although "02" is lower as text, so that
    ''' comparer must order by time, not by string.
    ''' </summary>
    <Theory>
    <InlineData(GetType(CompareClueNumbersAscending), GetType(CompareClueNumbersDescending), "ClueNumber", "002", "010")>
    <InlineData(GetType(CompareClueDateAscending), GetType(CompareClueDateDescending), "DateLocated", "01/06/2011 09:00 AM", "01/06/2011 02:15 PM")>
    <InlineData(GetType(CompareClueResolvedAscending), GetType(CompareClueResolvedDescending), "ClueResolved", "No", "Yes")>
    <InlineData(GetType(CompareClueFoundAscending), GetType(CompareClueFoundDescending), "ClueFound", "Boot", "Cap")>
    <InlineData(GetType(CompareTeamAscending), GetType(CompareTeamDescending), "TeamThatLocatedClue", "Alpha", "Bravo")>
    <InlineData(GetType(CompareCoordinatesAscending), GetType(CompareCoordinatesDescending), "CoordinatesOfFind", "N44", "N45")>
    Public Sub Comparers_AscendingOrdersLowFirst_DescendingIsItsReverse(ascendingType As Type, descendingType As Type, field As String, lowValue As String, highValue As String)
        Dim low As ClueDetails = Clue(field, lowValue), high As ClueDetails = Clue(field, highValue)
        Dim ascending = DirectCast(Activator.CreateInstance(ascendingType), IComparer)
        Dim descending = DirectCast(Activator.CreateInstance(descendingType), IComparer)
        ' Exact -1, 1 and 0 are asserted, not just the sign.
        Assert.Equal({-1, 1, 0}, {ascending.Compare(low, high), ascending.Compare(high, low), ascending.Compare(low, low)})
        Assert.Equal({1, -1, 0}, {descending.Compare(low, high), descending.Compare(high, low), descending.Compare(high, high)})
    End Sub

    Private Shared Function Clue(field As String, value As String) As ClueDetails
        Dim boxed As ValueType = New ClueDetails ' not Object: VB would copy the box when passing it
        ' SetValue writes into the box held by the ValueType variable; the DirectCast below
        ' unboxes a copy carrying the new field value.
        GetType(ClueDetails).GetField(field).SetValue(boxed, value)
        Return DirectCast(boxed, ClueDetails)
    End Function

    <Fact>
    Public Sub NewClueNumberFile_ReplacesFirstLineAndRemovesOldFile()
        Dim source As String = Path.Combine(Folder, "002"), target As String = Path.Combine(Folder, "007")
        ' The first line ends with a bare LF and the rest with CRLF, checking that lines are split
        ' either way.
        File.WriteAllText(source, "002" & vbLf & "7" & vbCrLf & "9")
        Assert.True(FileOperations.NewClueNumberFile(source, target, "007"))
        ' Only the first line changes, and every line, the last included, is written back with
        ' CRLF.
        Assert.Equal("007" & vbCrLf & "7" & vbCrLf & "9" & vbCrLf, File.ReadAllText(target))
        Assert.False(File.Exists(source))

        ' With the source already gone the call fails and creates no target.
        Assert.False(FileOperations.NewClueNumberFile(source, Path.Combine(Folder, "008"), "008"))
        Assert.False(File.Exists(Path.Combine(Folder, "008")))
    End Sub

    ''' <summary>
    ''' Everything from the last backslash on is dropped; a name without one comes back unchanged.
    ''' </summary>
    <Theory>
    <InlineData("C:\Incidents\12", "C:\Incidents")>
    <InlineData("NoSlash", "NoSlash")>
    Public Sub GetParentFromFolder_DropsTheLastPart(folderName As String, parent As String)
        Assert.Equal(parent, FileOperations.GetParentFromFolder(folderName))
    End Sub

    <Theory>
    <InlineData("007", True)>
    <InlineData("", False)>
    <InlineData("a.b", False)>
    Public Sub FileNameOK_RefusesEmptyAndReservedCharacters(name As String, ok As Boolean)
        ' Empty names fail, and so does one containing a dot.
        Assert.Equal(ok, FileOperations.FileNameOK(name))
    End Sub

    <Fact>
    Public Sub ZipIt_StoresEachTopLevelFileWithItsBytes()
        ' Byte 250 is above 127, so the check is on raw bytes, not text.
        File.WriteAllBytes(Path.Combine(Folder, "001"), {1, 2, 3, 250})
        File.WriteAllText(Path.Combine(Folder, "empty"), "")
        ' The subfolder and its file must not appear in the archive; only top-level files are
        ' stored.
        Directory.CreateDirectory(Path.Combine(Folder, "sub"))
        File.WriteAllText(Path.Combine(Folder, "sub", "inner"), "x")
        ' The archive is written outside Folder so it is not among the files being zipped.
        Dim zipName As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".zip")
        Try
            Compress.ZipIt(Folder, zipName)
            Using zip As New ZipFile(zipName)
                ' TestArchive(True) reads every entry and checks its CRC.
                Assert.True(zip.TestArchive(True))
                Dim entries = zip.Cast(Of ZipEntry).ToDictionary(Function(z) z.Name)
                ' Names are sorted ordinally so the order of entries in the archive does not
                ' matter.
                Assert.Equal({"001", "empty"}, entries.Keys.OrderBy(Function(k) k, StringComparer.Ordinal))
                Using s As Stream = zip.GetInputStream(entries("001")), m As New MemoryStream
                    s.CopyTo(m)
                    Assert.Equal(New Byte() {1, 2, 3, 250}, m.ToArray())
                End Using
                Assert.Equal(0L, entries("empty").Size)
            End Using
        Finally
            File.Delete(zipName)
        End Try
    End Sub

    <Fact>
    Public Sub ReadTimelineFile_ReadsPastBlankLine_DetailsExistFollowsTeam()
        Dim clue As String = Path.Combine(Folder, "001")
        myClueDetails(0).ClueFound = "kept"
        ' Lines are number, date, time, "2", "X", a one-space team, an empty person line, then
        ' "Hat" as the clue found.
        File.WriteAllText(clue, "001" & vbCrLf & "01/06/2011" & vbCrLf & "14:05" & vbCrLf & "2" & vbCrLf & "X" & vbCrLf & " " & vbCrLf & vbCrLf & "Hat")
        Assert.True(FileOperations.ReadTimelineFile(clue, 0))
        ' The space in the team is kept as read, the empty line gives an empty person, and "Hat"
        ' replaces the preset "kept", so reading continues past the blank line.
        Assert.Equal({"001", " ", "", "Hat"}, {myClueDetails(0).ClueNumber, myClueDetails(0).TeamThatLocatedClue, myClueDetails(0).PersonThatLocatedClue, myClueDetails(0).ClueFound})
        ' With the team only a space, DetailsExist stays False.
        Assert.False(myClueDetails(0).DetailsExist)

        ' ReadTimelineFile returns True for a missing file, while LoadTimeline returns False for
        ' it.
        Assert.True(FileOperations.ReadTimelineFile(Path.Combine(Folder, "missing"), 0))
        Assert.False(FileOperations.LoadTimeline(Path.Combine(Folder, "missing"), 0))
    End Sub

    <Fact>
    Public Sub DriveIsWritableToFile_ProbesTheGivenFolder()
        Assert.True(FileOperations.DriveIsWritableToFile(Folder))
        Assert.False(FileOperations.DriveIsWritableToFile(Path.Combine(Folder, "missing")))
        ' The write probe leaves no file behind in the folder.
        Assert.Empty(Directory.GetFiles(Folder))
    End Sub

    ''' <summary>
    ''' The base class sets MinimumDriveSize to 0, so any free space on the folder's drive passes.
    ''' </summary>
    <Fact>
    Public Sub CheckDiskSpace_ReadsTheFreeSpaceOfTheFoldersDrive()
        ' Whether or not the machine lists that drive as a mount point.
        Assert.True(FileOperations.CheckDiskSpace(FileOperations.CurrentDrive(Folder)))
    End Sub

    <Fact>
    Public Sub GetIni_KeepsSettingsWhenFileIsMissingOrValuesAreUnknown()
        MilitaryTime = False
        OperationalPeriod = 5
        ' The first call runs with no settings file at all.
        FileOperations.GetIni()
        ' "yes" and "three" are not values GetIni recognises, so both settings must keep what was
        ' set above.
        File.WriteAllText(IniFilename, "yes" & vbCrLf & "three" & vbCrLf)
        FileOperations.GetIni()
        Assert.False(MilitaryTime)
        Assert.Equal(5, OperationalPeriod)
    End Sub

    <Fact>
    Public Sub OpenSearch_MissingFileFails()
        Assert.False(FileOperations.OpenSearch(Path.Combine(Folder, "none.cmg")))
        ' A failed open leaves the clue count at the 0 the base class set.
        Assert.Equal(0, NumberOfClues)
    End Sub
End Class
