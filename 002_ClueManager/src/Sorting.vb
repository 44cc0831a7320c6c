' Supplies IComparer classes that order ClueDetails records by one field, each field having an
' ascending and a descending class. Every Compare unboxes both Object arguments to ClueDetails,
' rethrowing any cast failure, then compares the chosen field with VB string relational operators
' and returns 1, -1 or 0. Each descending class swaps its partner's two tests, so for the same
' pair it returns the opposite sign. The date comparers first pass DateLocated through
' DateAndTime.ReturnMilitaryTime and compare those returned strings instead. Sorting itself has no
' members.
Imports ExtListView
Imports System.Collections
Imports Clue_Manager.Globals

Public Class Sorting

End Class

''' <summary>
''' Orders by ClueNumber as text, character by character, not as a number. For example, "10" sorts
''' before "9" because "1" is less than "9".
''' </summary>
Class CompareClueNumbersAscending
    Implements IComparer
    ''' <summary>
    ''' CType from Object to the structure unboxes a copy. A boxed value of any other type raises
    ''' InvalidCastException, which the Catch rethrows. A Nothing argument becomes an all-default
    ''' record whose fields are Nothing, and VB compares a Nothing string as equal to "".
    ''' </summary>
    Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer _
           Implements System.Collections.IComparer.Compare
        Dim clue1, clue2 As ClueDetails
        Try
            clue1 = CType(o1, ClueDetails)
            clue2 = CType(o2, ClueDetails)
        Catch ex As System.Exception
            Throw ex
        End Try
        ' Returns 1 when the first record sorts after the second, which gives ascending order.
        ' Equal numbers return 0, so their relative order is left to the sort routine.
        If clue1.ClueNumber > clue2.ClueNumber Then
            Return 1
        ElseIf clue1.ClueNumber < clue2.ClueNumber Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class

''' <summary>
''' The tests of the ascending class are reversed. For "A" against "B", ascending returns -1 and
''' this returns 1, putting the larger value first.
''' </summary>
Class CompareClueNumbersDescending
    Implements IComparer
    Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer _
           Implements System.Collections.IComparer.Compare
        Dim clue1, clue2 As ClueDetails
        Try
            clue1 = CType(o1, ClueDetails)
            clue2 = CType(o2, ClueDetails)
        Catch ex As System.Exception
            Throw ex
        End Try
        If clue1.ClueNumber < clue2.ClueNumber Then
            Return 1
        ElseIf clue1.ClueNumber > clue2.ClueNumber Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class

''' <summary>
''' Orders by DateLocated after converting both values with ReturnMilitaryTime. The order follows
''' the text of those results, so it is chronological only as far as that output sorts as text.
''' TimeLocated is not consulted, so two clues on the same date compare equal.
''' </summary>
Class CompareClueDateAscending
    Implements IComparer
    Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer _
           Implements System.Collections.IComparer.Compare
        Dim clue1, clue2 As ClueDetails
        Dim Date1, Date2 As String
        Try
            clue1 = CType(o1, ClueDetails)
            clue2 = CType(o2, ClueDetails)
        Catch ex As System.Exception
            Throw ex
        End Try
        ' Both dates go through the same conversion so that the two strings are in one format
        ' before they are compared.
        Date1 = DateAndTime.ReturnMilitaryTime(clue1.DateLocated)
        Date2 = DateAndTime.ReturnMilitaryTime(clue2.DateLocated)
        If Date1 > Date2 Then
            Return 1
        ElseIf Date1 < Date2 Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class

''' <summary>
''' Same conversion as the ascending class with the tests swapped, so later converted strings come
''' first.
''' </summary>
Class CompareClueDateDescending
    Implements IComparer
    Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer _
           Implements System.Collections.IComparer.Compare
        Dim clue1, clue2 As ClueDetails
        Dim Date1, Date2 As String
        Try
            clue1 = CType(o1, ClueDetails)
            clue2 = CType(o2, ClueDetails)
        Catch ex As System.Exception
            Throw ex
        End Try
        Date1 = DateAndTime.ReturnMilitaryTime(clue1.DateLocated)
        Date2 = DateAndTime.ReturnMilitaryTime(clue2.DateLocated)
        If Date1 < Date2 Then
            Return 1
        ElseIf Date1 > Date2 Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class

''' <summary>
''' Orders by the ClueResolved text. For example, "No" sorts before "Yes" because "N" is less than
''' "Y".
''' </summary>
Class CompareClueResolvedAscending
    Implements IComparer
    Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer _
           Implements System.Collections.IComparer.Compare
        Dim clue1, clue2 As ClueDetails
        Try
            clue1 = CType(o1, ClueDetails)
            clue2 = CType(o2, ClueDetails)
        Catch ex As System.Exception
            Throw ex
        End Try
        If clue1.ClueResolved > clue2.ClueResolved Then
            Return 1
        ElseIf clue1.ClueResolved < clue2.ClueResolved Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class

''' <summary>
''' Reverse of the resolved comparer. With the same example, "Yes" comes before "No".
''' </summary>
Class CompareClueResolvedDescending
    Implements IComparer
    Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer _
           Implements System.Collections.IComparer.Compare
        Dim clue1, clue2 As ClueDetails
        Try
            clue1 = CType(o1, ClueDetails)
            clue2 = CType(o2, ClueDetails)
        Catch ex As System.Exception
            Throw ex
        End Try
        If clue1.ClueResolved < clue2.ClueResolved Then
            Return 1
        ElseIf clue1.ClueResolved > clue2.ClueResolved Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class

''' <summary>
''' Orders by the ClueFound text. For example, "Blood" sorts before "Smoke".
''' </summary>
Class CompareClueFoundAscending
    Implements IComparer
    Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer _
           Implements System.Collections.IComparer.Compare
        Dim clue1, clue2 As ClueDetails
        Try
            clue1 = CType(o1, ClueDetails)
            clue2 = CType(o2, ClueDetails)
        Catch ex As System.Exception
            Throw ex
        End Try
        If clue1.ClueFound > clue2.ClueFound Then
            Return 1
        ElseIf clue1.ClueFound < clue2.ClueFound Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class

''' <summary>
''' Reverse of the ClueFound comparer, so entries later in the alphabet come first.
''' </summary>
Class CompareClueFoundDescending
    Implements IComparer
    Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer _
           Implements System.Collections.IComparer.Compare
        Dim clue1, clue2 As ClueDetails
        Try
            clue1 = CType(o1, ClueDetails)
            clue2 = CType(o2, ClueDetails)
        Catch ex As System.Exception
            Throw ex
        End Try
        If clue1.ClueFound < clue2.ClueFound Then
            Return 1
        ElseIf clue1.ClueFound > clue2.ClueFound Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class

''' <summary>
''' Orders by TeamThatLocatedClue as text. Team names that differ only after a shared prefix are
''' ordered by the first character that differs.
''' </summary>
Class CompareTeamAscending
    Implements IComparer
    Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer _
           Implements System.Collections.IComparer.Compare
        Dim clue1, clue2 As ClueDetails
        Try
            clue1 = CType(o1, ClueDetails)
            clue2 = CType(o2, ClueDetails)
        Catch ex As System.Exception
            Throw ex
        End Try
        If clue1.TeamThatLocatedClue > clue2.TeamThatLocatedClue Then
            Return 1
        ElseIf clue1.TeamThatLocatedClue < clue2.TeamThatLocatedClue Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class

''' <summary>
''' Reverse of the team comparer.
''' </summary>
Class CompareTeamDescending
    Implements IComparer
    Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer _
           Implements System.Collections.IComparer.Compare
        Dim clue1, clue2 As ClueDetails
        Try
            clue1 = CType(o1, ClueDetails)
            clue2 = CType(o2, ClueDetails)
        Catch ex As System.Exception
            Throw ex
        End Try
        If clue1.TeamThatLocatedClue < clue2.TeamThatLocatedClue Then
            Return 1
        ElseIf clue1.TeamThatLocatedClue > clue2.TeamThatLocatedClue Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class

''' <summary>
''' Orders by the whole CoordinatesOfFind string as text. No numeric parsing takes place, so the
''' order is set by the first character that differs.
''' </summary>
Class CompareCoordinatesAscending
    Implements IComparer
    Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer _
           Implements System.Collections.IComparer.Compare
        Dim clue1, clue2 As ClueDetails
        Try
            clue1 = CType(o1, ClueDetails)
            clue2 = CType(o2, ClueDetails)
        Catch ex As System.Exception
            Throw ex
        End Try
        If clue1.CoordinatesOfFind > clue2.CoordinatesOfFind Then
            Return 1
        ElseIf clue1.CoordinatesOfFind < clue2.CoordinatesOfFind Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class

''' <summary>
''' Reverse of the coordinates comparer.
''' </summary>
Class CompareCoordinatesDescending
    Implements IComparer
    Function Compare(ByVal o1 As Object, ByVal o2 As Object) As Integer _
           Implements System.Collections.IComparer.Compare
        Dim clue1, clue2 As ClueDetails
        Try
            clue1 = CType(o1, ClueDetails)
            clue2 = CType(o2, ClueDetails)
        Catch ex As System.Exception
            Throw ex
        End Try
        If clue1.CoordinatesOfFind < clue2.CoordinatesOfFind Then
            Return 1
        ElseIf clue1.CoordinatesOfFind > clue2.CoordinatesOfFind Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class
