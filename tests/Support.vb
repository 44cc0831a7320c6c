Imports System.IO
Imports System.Reflection

' The program keeps its state in Shared fields, so tests must not run side by side.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of every test that touches the program's globals: each test starts from a fresh
''' collection folder and an empty clue list, and leaves no form or folder behind.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "cmtest_" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly Cmg As String = Path.Combine(Folder, IncidentFilename)

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        ReDim myClueDetails(0 To MaximumNumberOfClues)
        For i As Integer = 0 To MaximumNumberOfClues
            myClueDetails(i).ClueNumber = ""
        Next
        NumberOfClues = 0
        FolderSaveName = Folder
        ApplicationFolder = Folder & Path.DirectorySeparatorChar
        IniFilename = Path.Combine(Folder, CMIniFilename)
        IncidentName = "Test Collection"
        IncidentInProgress = False
        ClueNumberExists = False
        UpdateLog = False
        HelpExists = False
        MilitaryTime = True
        OperationalPeriod = 1
        ' Any free space will do, so a nearly full test machine raises no low-space warnings.
        MinimumDriveSize = 0
        LowDriveSize = 0
        LastSortItem = ClueDetailsNumber.ClueNumber
        LastSortAscending = False
        mlvwClueDetails = Nothing
        frmClueManager.ClueLogForm = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Try
            Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' An open collection as the program leaves it: the collection file and one file per clue,
    ''' each clue listed in myClueDetails. Each clue is "number|team|found|resolved".
    ''' </summary>
    Protected Sub OpenCollection(ParamArray clues() As String)
        Dim cmgText As String = IncidentName & vbCrLf
        For Each c As String In clues
            Dim p() As String = c.Split("|"c)
            cmgText &= p(0) & vbCrLf
            File.WriteAllText(Path.Combine(Folder, p(0)), String.Join(vbCrLf, ClueLines(p(0), p(1), p(2), p(3))) & vbCrLf)
            FileOperations.ReadTimelineFile(Path.Combine(Folder, p(0)), NumberOfClues)
            NumberOfClues += 1
        Next
        File.WriteAllText(Cmg, cmgText)
        IncidentInProgress = True
    End Sub

    ''' <summary>The 21 lines of a clue file, in ConstructStringForFile order.</summary>
    Protected Shared Function ClueLines(number As String, team As String, found As String, resolved As String) As String()
        Return {number, "01/06/2011", "14:05", "2", "X" & number, team, "Jo", found, "N45 W75 " & number, "notes",
                "No", " ", " ", "Collect", " ", "bagged", resolved, "Unknown", "Lee", "01/07/2011", "09:30"}
    End Function

    ''' <summary>The main window with the clue selected in its list, as a click leaves it.</summary>
    Protected Shared Function MainWindowWithClueSelected(number As String) As frmClueManager
        Dim f As New frmClueManager
        GetType(frmClueManager).GetMethod("FillClueDetails", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
        mlvwClueDetails = f.lvwClueDetails
        f.lvwClueNumber.Handle.ToInt32() ' SelectedItems needs the handle
        f.lvwClueNumber.Items.Add(number).Selected = True ' as a click: fills the details pane
        Return f
    End Function

    ''' <summary>A click on a list view's column heading, as the user makes it.</summary>
    Protected Shared Sub ClickColumn(list As ListView, column As Integer)
        GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(list, {New ColumnClickEventArgs(column)})
    End Sub

    Protected Shared Function RowNumbers(list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem).Select(Function(r) r.Text).ToArray()
    End Function

    Protected Function Lines(name As String) As String()
        Return File.ReadAllText(Path.Combine(Folder, name)).Split({vbCrLf}, StringSplitOptions.None)
    End Function
End Class

''' <summary>
''' Answers the modal windows (MsgBox, MessageBox, file dialogs) that open while it is alive, in
''' order, and records each message. A WinForms timer ticks inside the modal loop on this thread.
''' A reply is a button text, or "button|path" to type a file name into a file dialog first.
''' Windows beyond the given replies are recorded with "UNEXPECTED " and closed, so no test hangs.
''' </summary>
Public NotInheritable Class Answers
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly Pending As New Queue(Of String)
    Private ReadOnly Done As New HashSet(Of Form)
    Private WithEvents Clock As New Timer With {.Interval = 50}

    Public Sub New(ParamArray replies() As String)
        For Each r As String In replies
            Pending.Enqueue(r)
        Next
        Clock.Start()
    End Sub

    Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
        Dim dlg As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(
            Function(f) f.Modal AndAlso f.Visible AndAlso Not Done.Contains(f))
        If dlg Is Nothing Then Return
        Done.Add(dlg)
        Dim field As FieldInfo = dlg.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim message As String = If(field Is Nothing, dlg.Text, CStr(field.GetValue(dlg)))
        Dim reply As String = "Cancel"
        If Pending.Count > 0 Then reply = Pending.Dequeue() Else message = "UNEXPECTED " & message
        Seen.Add(message)

        Dim parts() As String = reply.Split("|"c)
        If parts.Length > 1 Then
            Find(Of ComboBox)(dlg, Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = parts(1)
        End If
        Dim button As Button = Find(Of Button)(dlg, Function(b) b.Text = parts(0) AndAlso b.Visible)
        If button Is Nothing Then dlg.Close() Else button.PerformClick()
    End Sub

    Private Shared Function Find(Of T As Control)(parent As Control, match As Func(Of T, Boolean)) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso match(DirectCast(c, T)) Then Return DirectCast(c, T)
            Dim inner As T = Find(c, match)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Stop()
        Clock.Dispose()
    End Sub
End Class

Public Module Keyboard
    ''' <summary>
    ''' Types each character into the box as a keystroke: the box's own OnKeyDown and OnKeyPress
    ''' decide, and only characters they don't swallow are added to the text.
    ''' </summary>
    Public Sub TypeInto(box As _miveVia.ExtendedTextbox, text As String)
        For Each ch As Char In text
            If Accepts(box, ch) Then box.AppendText(ch)
        Next
    End Sub

    Public Function Accepts(box As _miveVia.ExtendedTextbox, ch As Char) As Boolean
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim key As Keys = If(ch = " "c, Keys.Space, Keys.A)
        GetType(_miveVia.ExtendedTextbox).GetMethod("OnKeyDown", flags).Invoke(box, {New KeyEventArgs(key)})
        Dim e As New KeyPressEventArgs(ch)
        GetType(_miveVia.ExtendedTextbox).GetMethod("OnKeyPress", flags).Invoke(box, {e})
        Return Not e.Handled
    End Function
End Module
