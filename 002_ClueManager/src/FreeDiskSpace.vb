Public Class FreeDiskSpace

    ''' <summary>
    ''' Kilobytes free on the drive that holds the given root, as text.
    ''' </summary>
    Public Shared Function Drive(ByVal DriveName As String) As String
        Return (New System.IO.DriveInfo(DriveName).AvailableFreeSpace \ 1024).ToString
    End Function

End Class
