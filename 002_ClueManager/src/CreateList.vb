Imports System
Imports System.Collections

''' <summary>
''' Each call overwrites the shared NumberInList and UniqueMembers, so read them before the next
''' call.
''' </summary>
Public Class CreateList
    Public Shared NumberInList As Integer
    Public Shared UniqueMembers() As String
    ''' <summary>
    ''' Entries are compared by their lowercased, trimmed text; the first spelling seen is kept, in
    ''' order of first appearance.
    ''' </summary>
    Shared Sub RemoveUniqueAgencyDuplicates(ByVal items() As String)
        Dim orderedlist As New Arraylist
        Dim checklist As New Arraylist
        Dim sortarray(), lowercasemember As String
        Dim i As Integer
        For i = 0 To items.Length - 1
            Dim istrim As String
            'the items(i).length > 0 prevents trimming never-created array elements
            'see if item is not nothing first, then trim first and get current member
            If Not items(i) Is Nothing AndAlso items(i).Length > 0 Then
                istrim = items(i).Trim
                lowercasemember = istrim.ToLower
                'add the member in a non case-sensitive way for expected user result
                If Not checklist.Contains(lowercasemember) Then
                    orderedlist.Add(istrim)
                    checklist.Add(lowercasemember)
                End If
            End If
        Next i
        ' With no kept entries this sizes the array to -1, which gives an empty array, and
        ' NumberInList becomes 0.
        ReDim sortarray(orderedlist.Count - 1)
        orderedlist.CopyTo(sortarray) 'copy arraylist into normal array
        NumberInList = sortarray.Length
        ReDim UniqueMembers(NumberInList - 1)
        For i = 0 To NumberInList - 1
            UniqueMembers(i) = sortarray(i)
        Next i
    End Sub
    ''' <summary>
    ''' Each cell may hold several comma-separated values; for example "Rope, knot" and "rope" give
    ''' "Rope" and "knot".
    ''' </summary>
    Shared Sub RemoveSkillDuplicates(ByVal items() As String)
        Dim orderedlist As New Arraylist
        Dim checklist As New Arraylist
        Dim delis() As Char = {Chr(44)} 'comma delimiter
        Dim sortarray(), lowercasemember As String
        Dim i As Integer
        For i = 0 To items.Length - 1
            If Not items(i) Is Nothing AndAlso items(i).Length > 0 Then
                Dim items2() As String = items(i).Split(delis) 'split up the cell by commas
                ' Empty pieces, as from "a,,b" or a trailing comma, are not skipped, so an empty
                ' string can appear once in the result.
                For Each member As String In items2
                    lowercasemember = member.Trim.ToLower
                    'add the member in a non case-sensitive way for expected user result
                    If Not checklist.Contains(lowercasemember) Then
                        orderedlist.Add(member.Trim)
                        checklist.Add(lowercasemember)
                    End If
                Next
            End If
        Next
        ReDim sortarray(orderedlist.Count - 1) 'start from zero for convenience
        orderedlist.CopyTo(sortarray) 'copy arraylist into normal array
        ' Here NumberInList is the last index, one less than the count; with nothing kept it is -1
        ' and UniqueMembers is empty.
        NumberInList = sortarray.Length - 1
        ReDim UniqueMembers(NumberInList)
        Dim j As Integer
        For j = 0 To NumberInList
            UniqueMembers(j) = sortarray(j)
        Next
    End Sub
    Shared Sub RemoveRFDuplicates(ByVal items() As String)
        Dim orderedlist As New Arraylist
        Dim checklist As New Arraylist
        Dim sortarray(), lowercasemember As String
        Dim i As Integer
        For i = 0 To items.Length - 1
            ' Whitespace-only entries are skipped because the length is tested after trimming.
            If Not items(i) Is Nothing AndAlso items(i).Trim.Length > 0 Then
                lowercasemember = items(i).Trim.ToLower
                'add the member in a non case-sensitive way for expected user result
                If Not checklist.Contains(lowercasemember) Then
                    orderedlist.Add(items(i).Trim)
                    checklist.Add(lowercasemember)
                End If
            End If
        Next
        ReDim sortarray(orderedlist.Count - 1) 'start from zero for convenience
        orderedlist.CopyTo(sortarray) 'copy arraylist into normal array
        ' As in RemoveSkillDuplicates, NumberInList holds the last index, not the count.
        NumberInList = sortarray.Length - 1
        ReDim UniqueMembers(NumberInList)
        Dim j As Integer
        For j = 0 To NumberInList
            UniqueMembers(j) = sortarray(j)
        Next
    End Sub
End Class
