Imports System.Runtime.InteropServices

''' <summary>
''' Switches the Windows common file dialog that the owner form opens to DialogViewType. The owner
''' hands it every window message; when the open dialog goes idle (WM_ENTERIDLE, lParam the dialog)
''' it sends the dialog's shell view the command for that view, once per dialog. Where no such
''' message comes, as under Mono, the dialogs open and return as usual.
''' </summary>
Public Class FileDialogExtender

    Public Enum DialogViewTypes As Integer
        Icons = &H7029
        List = &H702B
        Details = &H702C
        Thumbnails = &H702D
        Tiles = &H702E
    End Enum

    Private Const WM_ENTERIDLE As Integer = &H121
    Private Const WM_COMMAND As Integer = &H111

    Private Declare Auto Function FindWindowEx Lib "user32" (ByVal hwndParent As IntPtr, ByVal hwndChildAfter As IntPtr, ByVal lpszClass As String, ByVal lpszWindow As String) As IntPtr
    Private Declare Auto Function SendMessage Lib "user32" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    Public Enabled As Boolean
    Public DialogViewType As DialogViewTypes = DialogViewTypes.Details
    Private mLastDialog As IntPtr = IntPtr.Zero

    Public Sub WndProc(ByRef m As Message)
        If Not Enabled OrElse m.Msg <> WM_ENTERIDLE OrElse m.LParam = mLastDialog Then Exit Sub

        Dim view As IntPtr = FindWindowEx(m.LParam, IntPtr.Zero, "SHELLDLL_DefView", Nothing)
        If view = IntPtr.Zero Then Exit Sub
        SendMessage(view, WM_COMMAND, New IntPtr(DialogViewType), IntPtr.Zero)
        mLastDialog = m.LParam
    End Sub

End Class
