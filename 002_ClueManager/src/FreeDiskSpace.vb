Public Class FreeDiskSpace

    ''' <summary>
    ''' Kilobytes free on the drive that holds the given root, as text; empty when the drive can't
    ''' be read.
    ''' </summary>
    Public Shared Function Drive(ByVal DriveName As String) As String
        Dim FreeBytes, TotalBytes, TotalFreeBytes As Long
        If FileOperations.GetDiskFreeSpaceEx(DriveName, FreeBytes, TotalBytes, TotalFreeBytes) = 0 Then Return ""
        Return (FreeBytes \ 1024).ToString
    End Function

End Class
