' Gathers diagnostic details and reports unexpected errors to the user. ReportBug builds a message
' with the current date and time, logon user, administrator status, application version, Windows
' description and .NET runtime version. It shows the message, passes it to
' FileOperations.WriteToBugFile and, while an incident is open, compresses the incident folder
' into a report archive. IsXP and OS_Version identify Windows, OS_Version by calling GetVersionEx
' through Declare statements with the interop structures and enums defined here. The module
' depends on Globals state (IncidentInProgress, FolderSaveName, Version) and on the
' FileOperations, Compress and AdminPrivileges helpers.
Imports System.IO
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports Clue_Manager.Globals

Public Class mydebug

    ''' <summary>
    ''' Matches the wProductType byte that GetVersionEx writes into OSVERSIONINFOEX.
    ''' </summary>
    Public Enum WinPlatform As Byte
        VER_NT_WORKSTATION = &H1
        VER_NT_DOMAIN_CONTROLLER = &H2
        VER_NT_SERVER = &H3
    End Enum

    ''' <summary>
    ''' Bit flags tested against wSuiteMask with And. For example, a mask of &amp;H202 contains both
    ''' VER_SUITE_PERSONAL (&amp;H200) and VER_SUITE_ENTERPRISE (&amp;H2).
    ''' </summary>
    Public Enum WinSuiteMask As Integer
        VER_SUITE_SMALLBUSINESS = &H1
        VER_SUITE_ENTERPRISE = &H2
        VER_SUITE_BACKOFFICE = &H4
        VER_SUITE_COMMUNICATIONS = &H8
        VER_SUITE_TERMINAL = &H10
        VER_SUITE_SMALLBUSINESS_RESTRICTED = &H20
        VER_SUITE_EMBEDDEDNT = &H40
        VER_SUITE_DATACENTER = &H80
        VER_SUITE_SINGLEUSERTS = &H100
        VER_SUITE_PERSONAL = &H200
        VER_SUITE_BLADE = &H400
        VER_SUITE_STORAGE_SERVER = &H2000
        VER_SUITE_COMPUTE_SERVER = &H4000
    End Enum 'WinSuiteMask

    ''' <summary>
    ''' Compared with dwMajorVersion to choose the branch in OS_Version.
    ''' </summary>
    Public Enum OSMajorVersion As Byte
        VER_OS_NT4 = 4
        VER_OS_2K_XP_2K3 = 5
        VER_OS_VISTA_LONGHORN = 6
    End Enum

    ''' <summary>
    ''' Layout passed to GetVersionExA on the Win32Windows platform. szCSDVersion is marshalled as
    ''' an inline 128-character buffer, and dwOSVersionInfoSize must hold Marshal.SizeOf of this
    ''' type before the call.
    ''' </summary>
    Public Structure OSVERSIONINFO
        Public dwOSVersionInfoSize As Integer
        Public dwMajorVersion As Integer
        Public dwMinorVersion As Integer
        Public dwBuildNumber As Integer
        Public dwPlatformID As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=128)> _
        Public szCSDVersion As String
    End Structure

    ''' <summary>
    ''' Extended layout used on every other platform. The API uses dwOSVersionInfoSize to tell it
    ''' apart from the shorter OSVERSIONINFO, so field order and types must stay matched to the
    ''' native structure.
    ''' </summary>
    Public Structure OSVERSIONINFOEX
        Public dwOSVersionInfoSize As Integer
        Public dwMajorVersion As Integer
        Public dwMinorVersion As Integer
        Public dwBuildNumber As Integer
        Public dwPlatformID As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=128)> _
        Public szCSDVersion As String
        Public wServicePackMajor As Int16
        Public wServicePackMinor As Int16
        Public wSuiteMask As Int16
        Public wProductType As Byte
        Public wReserved As Byte
    End Structure

    Public Structure SYSTEM_INFO
        Public dwOemID As Integer
        Public dwPageSize As Integer
        Public wProcessorArchitecture As Integer
        Public lpMinimumApplicationAddress As Integer
        Public lpMaximumApplicationAddress As Integer
        Public dwActiveProcessorMask As Integer
        Public dwNumberOrfProcessors As Integer
        Public dwProcessorType As Integer
        Public dwAllocationGranularity As Integer
        Public dwReserved As Integer
    End Structure


    ''' <summary>
    ''' System metric index that GetSystemMetrics answers for Server 2003 R2. OS_Version treats a
    ''' result of 1 as R2.
    ''' </summary>
    Private Const SM_SERVERR2 As Integer = 89

    ''' <summary>
    ''' Takes the structure ByRef so the API fills the caller's copy in place.
    ''' </summary>
    Private Declare Function GetVersionEx Lib "kernel32" (ByRef lpVersionInformation As OSVERSIONINFOEX) As Integer
    ''' <summary>
    ''' Alias binds the ANSI GetVersionExA entry point to the shorter OSVERSIONINFO layout.
    ''' OS_Version uses it only on the Win32Windows platform.
    ''' </summary>
    Private Declare Function GetVersionAdv Lib "kernel32" Alias "GetVersionExA" (ByRef lpVersionInformation As OSVERSIONINFO) As Integer
    Private Declare Function GetLastError Lib "kernel32" () As Integer
    ''' <summary>
    ''' Returns the requested metric. OS_Version calls it only with SM_SERVERR2.
    ''' </summary>
    Private Declare Function GetSystemMetrics Lib "user32" (ByVal nIndex As Integer) As Integer


    Public Shared Sub DebugMessage(ByVal str As String)
        Return
    End Sub

    ''' <summary>
    ''' Shows str in a modal message box and blocks until the user dismisses it.
    ''' </summary>
    Public Shared Sub NewDebugMessage(ByVal str As String)
        MsgBox(str)
        Return
    End Sub

    ''' <summary>
    ''' str and str1 are appended below the standard header. The close flag only chooses the final
    ''' sentence of the message; this method never ends the application, so the caller decides
    ''' whether to close.
    ''' </summary>
    Public Shared Sub ReportBug(ByVal str As String, ByVal str1 As String, ByVal close As Boolean)
        Dim MyZippedFilespec As String
        ' The header is built from separate Now() calls for the date and the time.
        Dim ToBeDisplayed As String = "Date: " + Now().ToLongDateString() + vbNewLine
        ToBeDisplayed = ToBeDisplayed + "Time: " + Now().ToLongTimeString() + vbNewLine
        ToBeDisplayed = ToBeDisplayed + "Sorry, you have uncovered a bug in Clue Manager." + vbNewLine + vbNewLine
        If IncidentInProgress Then 'Then you can not look at the file on your desktop
            ToBeDisplayed = ToBeDisplayed + "The file ClueManagerBugReport.rar has been created in the folder " + FolderSaveName + "." + vbNewLine
        Else
            ' The wording only describes where the text file goes: the desktop on XP, C:\
            ' otherwise. The actual write is left to WriteToBugFile.
            If IsXP() Then ToBeDisplayed = ToBeDisplayed + "This error message has been copied to the file ClueManagerBugReport.txt on your desktop." + vbNewLine _
            Else ToBeDisplayed = ToBeDisplayed + "The file ClueManagerBugReport.txt has been created in C:\." + vbNewLine
        End If
        ToBeDisplayed = ToBeDisplayed + "Please email it to Pat Sample, bugreports@mail.example." + vbNewLine
        ToBeDisplayed = ToBeDisplayed + "In the email, also please describe what you were doing that revealed this bug.  Thank you." + vbNewLine
        ' Adds the logon name and, from AuthCheck, whether the user has administrator rights, to
        ' help reproduce the error.
        ToBeDisplayed = ToBeDisplayed + "You are logged on as " + AdminPrivileges.LogonUser()
        If AdminPrivileges.AuthCheck() Then
            ToBeDisplayed = ToBeDisplayed + " with administrator privileges." + vbNewLine
        Else
            ToBeDisplayed = ToBeDisplayed + " without administrator privileges." + vbNewLine
        End If
        ' OS_Version runs here, so reporting a bug also makes the Windows version calls.
        ToBeDisplayed = ToBeDisplayed + "You are using Clue Manager Version " + Version + " under " + mydebug.OS_Version + "." + vbNewLine
        ToBeDisplayed = ToBeDisplayed + "You are using NET Version " + Environment.Version.ToString + "." + vbNewLine
        ' MsgBox is modal, so nothing is written to the bug file until the user dismisses the box.
        If close Then MsgBox(ToBeDisplayed + vbNewLine + str + vbNewLine + str1 + vbNewLine + vbNewLine + "I will now close Clue Manager.") _
            Else MsgBox(ToBeDisplayed + vbNewLine + str + vbNewLine + str1 + vbNewLine + vbNewLine + "You can carry on using Clue Manager.")
        ' Three writes go out in order: the header, then str and then str1, each of the last two
        ' starting on a new line.
        FileOperations.WriteToBugFile(ToBeDisplayed)
        FileOperations.WriteToBugFile(vbNewLine + str)
        FileOperations.WriteToBugFile(vbNewLine + str1)
        If IncidentInProgress Then
            ' The archive path lies inside FolderSaveName, which is also the folder being
            ' compressed.
            MyZippedFilespec = FileOperations.CombinePathAndBaseFileName(FolderSaveName, "ClueManagerBugReport.rar")
            ' Deletes any archive left by an earlier report before compressing again.
            If FileOperations.FileExists(MyZippedFilespec) Then File.Delete(MyZippedFilespec)
            Compress.ZipIt(FolderSaveName, MyZippedFilespec)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only for the Win32NT platform with major version 5 and minor version 1; every
    ''' other branch leaves isItXP False. For example, 5.1 gives True, while 5.2 and 6.0 give False.
    ''' </summary>
    Public Shared Function IsXP() As Boolean
        Dim MyVersion As System.OperatingSystem
        Dim str As String
        Dim isItXP As Boolean = False
        MyVersion = Environment.OSVersion
        With MyVersion
            Select Case .Platform
                Case PlatformID.Win32Windows
                    Select Case .Version.Minor
                        Case 0
                            str = "Windows 95"
                        Case 10
                            Select Case .Version.Revision.ToString()
                                Case "2222A"
                                    str = "Windows 98 Second Edition"
                                Case Else
                                    str = "Windows 98"
                            End Select
                        Case 90
                            str = "Windows Me"
                        Case Else
                            str = "Unidentified"
                    End Select
                Case PlatformID.Win32NT
                    Select Case .Version.Major
                        Case 3
                            str = "Windows NT 3.51"
                        Case 4
                            str = "Windows NT 4.0"
                        Case 5
                            If .Version.Minor = 0 Then
                                str = "Windows 2000"
                            ElseIf .Version.Minor = 1 Then
                                isItXP = True
                                str = "Windows XP"
                            ElseIf .Version.Minor = 2 Then
                                str = "Windows Server 2003"
                            Else
                                str = "Unknown Windows Version"
                            End If
                        Case Else
                            str = "Unidentified"
                    End Select
                Case Else
                    str = "Unidentified"
            End Select
        End With
        Return isItXP
    End Function

    ''' <summary>
    ''' Builds a readable Windows name followed by version details and returns it, or String.Empty
    ''' after an exception. On the extended path a trace runs like this: major 5, minor 1, build
    ''' 2600, no VER_SUITE_PERSONAL bit and service pack 3.0 give "Windows XP Professional Edition,
    ''' Version: 5.1.2600, " followed by szCSDVersion and " (3.0)".
    ''' </summary>
    Public Shared Function OS_Version() As String
        Dim myInfo As New OSVERSIONINFO
        Dim myInfoXP As New OSVERSIONINFOEX
        Dim id As Integer
        Dim ErrorNum As Integer
        Dim VersionInfo As String = String.Empty
        ' Both size fields are set before any call because the API reads dwOSVersionInfoSize to
        ' know which layout it was handed.
        myInfo.dwOSVersionInfoSize = Marshal.SizeOf(GetType(OSVERSIONINFO))
        myInfoXP.dwOSVersionInfoSize = Marshal.SizeOf(GetType(OSVERSIONINFOEX))
        Try
            ' Every platform but Win32Windows takes the GetVersionEx path.
            id = CInt(Environment.OSVersion.Platform())
            ' The platform enum is converted to Integer so it can be compared with
            ' PlatformID.Win32Windows.
            If id = PlatformID.Win32Windows Then
                id = GetVersionAdv(myInfo)
                ' This path puts each piece of version detail on its own line, unlike the
                ' comma-separated form on the extended path.
                VersionInfo = Environment.NewLine & _
                "Version: " & _
                CStr(myInfo.dwMajorVersion) & "." & _
                CStr(myInfo.dwMinorVersion) & "." & _
                CStr(myInfo.dwBuildNumber) & Environment.NewLine & _
                myInfo.szCSDVersion
                ' Minor versions 0, 10 and 90 map to the three names.
                Select Case myInfo.dwMinorVersion
                    Case 0
                        Return ("Windows 95" & VersionInfo)
                    Case 10
                        Return ("Windows 98" & VersionInfo)
                    Case 90
                        Return ("Windows ME" & VersionInfo)
                End Select
            Else
                id = GetVersionEx(myInfoXP)
                ' The service pack numbers come from the extended fields, so they appear only on
                ' this path.
                VersionInfo = ", Version: " & _
                    CStr(myInfoXP.dwMajorVersion) & "." & _
                    CStr(myInfoXP.dwMinorVersion) & "." & _
                    CStr(myInfoXP.dwBuildNumber) & ", " & _
                    myInfoXP.szCSDVersion & " (" & _
                    CStr(myInfoXP.wServicePackMajor) & "." & _
                    CStr(myInfoXP.wServicePackMinor) & ")"
                Select Case myInfoXP.dwMajorVersion
                    Case OSMajorVersion.VER_OS_NT4
                        Return ("Windows NT 4" & VersionInfo)
                    Case OSMajorVersion.VER_OS_2K_XP_2K3
                        Select Case myInfoXP.dwMinorVersion
                            Case 0
                                Select Case myInfoXP.wProductType
                                    Case WinPlatform.VER_NT_WORKSTATION
                                        Return ("Windows 2000 Pro" & VersionInfo)
                                    Case WinPlatform.VER_NT_SERVER
                                        ' The suite bits are tested in the order Datacenter,
                                        ' Enterprise, SmallBusiness, so a mask with both the
                                        ' Datacenter and Enterprise bits reports Datacenter.
                                        If (myInfoXP.wSuiteMask And WinSuiteMask.VER_SUITE_DATACENTER) = WinSuiteMask.VER_SUITE_DATACENTER Then
                                            Return ("Windows 2000 Datacenter Server" & VersionInfo)
                                        ElseIf (myInfoXP.wSuiteMask And WinSuiteMask.VER_SUITE_ENTERPRISE) = WinSuiteMask.VER_SUITE_ENTERPRISE Then
                                            Return ("Windows 2000 Advanced Server" & VersionInfo)
                                        ElseIf (myInfoXP.wSuiteMask And WinSuiteMask.VER_SUITE_SMALLBUSINESS) = WinSuiteMask.VER_SUITE_SMALLBUSINESS Then
                                            Return ("Windows 2000 Small Business Server" & VersionInfo)
                                        Else
                                            Return ("Windows 2000 Server" & VersionInfo)
                                        End If
                                    Case WinPlatform.VER_NT_DOMAIN_CONTROLLER
                                        If (myInfoXP.wSuiteMask And WinSuiteMask.VER_SUITE_DATACENTER) = WinSuiteMask.VER_SUITE_DATACENTER Then
                                            Return ("Windows 2000 Datacenter Server Domain Controller" & VersionInfo)
                                        ElseIf (myInfoXP.wSuiteMask And WinSuiteMask.VER_SUITE_ENTERPRISE) = WinSuiteMask.VER_SUITE_ENTERPRISE Then
                                            Return ("Windows 2000 Advanced Server Domain Controller" & VersionInfo)
                                        ElseIf (myInfoXP.wSuiteMask And WinSuiteMask.VER_SUITE_SMALLBUSINESS) = WinSuiteMask.VER_SUITE_SMALLBUSINESS Then
                                            Return ("Windows 2000 Small Business Server Domain Controller" & VersionInfo)
                                        Else
                                            Return ("Windows 2000 Server Domain Controller" & VersionInfo)
                                        End If
                                End Select
                            Case 1
                                ' The Personal suite bit separates Home Edition from Professional.
                                If (myInfoXP.wSuiteMask And WinSuiteMask.VER_SUITE_PERSONAL) = WinSuiteMask.VER_SUITE_PERSONAL Then
                                    Return ("Windows XP Home Edition" & VersionInfo)
                                Else
                                    Return "Windows XP Professional Edition" & VersionInfo
                                End If
                            Case 2
                                ' Minor version 2 splits by product type: a workstation is
                                ' reported as XP x64, while servers and domain controllers are
                                ' checked again for R2.
                                Select Case myInfoXP.wProductType
                                    Case WinPlatform.VER_NT_WORKSTATION
                                        Return ("Windows XP Professional x64 Edition" & VersionInfo)
                                    Case WinPlatform.VER_NT_SERVER
                                        If GetSystemMetrics(SM_SERVERR2) = 1 Then
                                            Return ("Windows Server 2003 R2" & VersionInfo)
                                        Else
                                            Return ("Windows Server 2003" & VersionInfo)
                                        End If
                                    Case WinPlatform.VER_NT_DOMAIN_CONTROLLER
                                        If GetSystemMetrics(SM_SERVERR2) = 1 Then
                                            Return ("Windows Server 2003 R2 Domain Controller" & VersionInfo)
                                        Else
                                            Return ("Windows Server 2003 Domain Controller" & VersionInfo)
                                        End If
                                End Select
                        End Select
                    Case OSMajorVersion.VER_OS_VISTA_LONGHORN
                        ' For major version 6, only the workstation product type is split further
                        ' by the Personal bit; any other product type is reported as the server
                        ' name.
                        If myInfoXP.wProductType = WinPlatform.VER_NT_WORKSTATION Then
                            If (myInfoXP.wSuiteMask And WinSuiteMask.VER_SUITE_PERSONAL) = WinSuiteMask.VER_SUITE_PERSONAL Then
                                Return ("Windows Vista (Home Premium, Home Basic, or Home Ultimate) Edition" & VersionInfo)
                            Else
                                Return ("Windows Vista (Enterprise or Business)" & VersionInfo)
                            End If
                        Else
                            Return ("Windows Server (Longhorn)" & VersionInfo)
                        End If
                End Select
            End If
        Catch ex As Exception
            ' Shows the last Win32 error number in a message box and returns String.Empty, so
            ' callers such as ReportBug still get a string to concatenate.
            ErrorNum = Marshal.GetLastWin32Error()
            System.Windows.Forms.MessageBox.Show(ErrorNum.ToString())
            Return String.Empty
        End Try
    End Function

End Class
