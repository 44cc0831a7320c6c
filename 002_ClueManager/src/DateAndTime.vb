' Parses and formats the date and time text the program uses. ParseDate and ParseTime split
' "MM/dd/yyyy" and "hh:mm:ss AM" style strings into the two small structures, and GetDate joins
' them into a DateTime. GetDateAndTime and GetTimeReduced format the current moment in 24-hour or
' 12-hour form according to Globals.MilitaryTime. ReturnMilitaryTime turns a 12-hour date-and-time
' string into 24-hour form through ConvertTimeToMilitaryTime.
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic

Public Class DateAndTime

    Public Structure SYSTEMDATE
        Dim wYear As Short
        Dim wMonth As Short
        Dim wDay As Short
    End Structure

    Public Structure SYSTEMTIME
        Dim wHour As Short
        Dim wMinute As Short
        Dim wSecond As Short
    End Structure

    ''' <summary>
    ''' Both ends of the range count as inside. If DateStart is later than DateEnd, only an exact
    ''' match with either endpoint returns True.
    ''' </summary>
    Public Shared Function IsBetween(ByVal DateIn As DateTime, ByVal DateStart As _
                                    DateTime, ByVal DateEnd As DateTime) As Boolean
        If DateIn = DateStart Or _
            DateIn = DateEnd Then
            Return True
        End If
        If DateIn >= DateStart And _
            DateIn <= DateEnd Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' True only when DateIn equals one of the bounds exactly, down to the tick.
    ''' </summary>
    Public Shared Function IsEqual(ByVal DateIn As DateTime, ByVal DateStart As _
        DateTime, ByVal DateEnd As DateTime) As Boolean
        If DateIn = DateStart Or _
            DateIn = DateEnd Then
            Return True
        End If
        Return False
    End Function
    Public Shared Function GetDate(ByVal datein As String, ByVal timein As String) As DateTime
        Dim date1 As SYSTEMDATE = ParseDate(datein)
        Dim time1 As SYSTEMTIME = ParseTime(timein)
        ' Seconds and milliseconds are set to zero. The AM/PM part from ParseTime is not applied,
        ' so "02:30:00 PM" gives 2:30, not 14:30.
        Dim longdate As DateTime = New DateTime(date1.wYear, date1.wMonth, date1.wDay, _
                                                time1.wHour, time1.wMinute, 0, 0)
        Return longdate
    End Function
    Public Shared Function GetDay(ByVal datein As String, ByVal timein As String) As String
        Return GetDate(datein, timein).ToLongDateString
    End Function
    Public Shared Function GetDateAndTime() As String
        ' Invariant culture keeps the slashes and the AM/PM markers fixed on any machine, so
        ' ParseDate and the fixed offsets in ReturnMilitaryTime can read the string back.
        Dim DateString As String = DateTime.Now.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture)
        Dim TimeString As String
        If Globals.MilitaryTime Then
            TimeString = DateTime.Now.ToString("HH:mm", Globalization.CultureInfo.InvariantCulture)
        Else
            TimeString = DateTime.Now.ToString("hh:mm tt", Globalization.CultureInfo.InvariantCulture)
        End If
        Return DateString & " " & TimeString
    End Function
    Public Shared Function ParseDate(ByVal strDate As String) As SYSTEMDATE
        Dim thedate As New SYSTEMDATE
        Dim delis() As Char = {Chr(47)} '"/" delimiter
        Dim x As Integer = 0
        Dim MM, dd, yyyy, strPartial As String
        Dim items() As String = strDate.Split(delis)
        ' Parts are assigned by position: month, then day, then year, and any further parts are
        ' ignored. For example, "07/04/2023" gives 7, 4 and 2023.
        For Each strPartial In items
            Select Case x
                Case 0
                    MM = strPartial
                Case 1
                    dd = strPartial
                Case 2
                    yyyy = strPartial
            End Select
            x += 1
        Next
        thedate.wMonth = CShort(MM)
        thedate.wDay = CShort(dd)
        thedate.wYear = CShort(yyyy)
        Return thedate
    End Function
    Public Shared Function ParseTime(ByVal strTime As String) As SYSTEMTIME
        Dim thetime As New SYSTEMTIME
        Dim delis() As Char = {Chr(58), Chr(32)}
        '58 is ":" followed by 32, a space character
        Dim ss, mm, hh, ap, strPartial As String
        Dim x As Integer = 0
        ' Splitting on both colon and space turns "02:30:15 PM" into {"02", "30", "15", "PM"}.
        Dim items() As String = strTime.Split(delis)
        For Each strPartial In items
            Select Case x
                Case 0
                    hh = strPartial
                Case 1
                    mm = strPartial
                Case 2
                    ss = strPartial
                Case 3
                    ap = strPartial
            End Select
            x += 1
        Next
        thetime.wHour = CShort(hh)
        thetime.wMinute = CShort(mm)
        thetime.wSecond = CShort(ss)
        Return thetime
    End Function
    Public Shared Function IsMilitaryTime(ByVal DateAndTimeString As String) As Boolean
        Dim pos As Integer = 0
        ' Any "AM" or "PM" anywhere in the string marks it as 12-hour. The match is
        ' case-sensitive.
        pos = DateAndTimeString.IndexOf("AM", pos)
        If pos <> -1 Then Return False
        pos = 0
        pos = DateAndTimeString.IndexOf("PM", pos)
        If pos <> -1 Then Return False
        Return True
    End Function
    Public Shared Function ReturnMilitaryTime(ByVal DateAndTimeString As String) As String
        If IsMilitaryTime(DateAndTimeString) Then Return DateAndTimeString
        ' Relies on a fixed layout: a 10-character date first and an 8-character "hh:mm tt" time
        ' last. For example, "07/04/2023 02:30 PM" becomes "07/04/2023 14:30".
        Dim justthedate As String = DateAndTimeString.Substring(0, 10)
        Dim justthetime As String = DateAndTimeString.Substring(DateAndTimeString.Length - 8)
        Dim militarytime As String = ConvertTimeToMilitaryTime(justthetime)
        Return justthedate & " " & militarytime
    End Function
    Public Shared Function ConvertTimeToMilitaryTime(ByVal strTime As String) As String
        Dim HH As String = strTime.Substring(0, 2)
        Dim MM As String = strTime.Substring(3, 2)
        Dim pos As Integer = 0
        pos = strTime.IndexOf("PM", pos)
        ' PM adds 12 to hours below 12, so 12 PM stays "12". 12 AM becomes "00", so "12:05 AM"
        ' gives "00:05".
        If pos <> -1 Then
            If CInt(HH) < 12 Then
                HH = CInt(HH) + 12
                HH = HH.ToString
            End If
        ElseIf HH = "12" Then
            HH = "00"
        End If
        Return HH & Chr(58) & MM
    End Function
    Public Shared Function GetTimeReduced() As String
        Dim TimeReduced As String
        If Globals.MilitaryTime Then
            ' Produces text such as "1430 hrs". The other branch uses the current culture's short
            ' time format.
            TimeReduced &= DateTime.Now.ToString("HHmm") & " hrs"
        Else
            TimeReduced &= DateTime.Now.ToShortTimeString
        End If
        Return TimeReduced
    End Function
End Class
