' Stand-in for the third-party ExtListView control (extlistview.dll), which can't be had here.
' Clue Manager uses it only through ListView's own members, so it is a plain ListView.
Public Class ExtListView
    Inherits System.Windows.Forms.ListView
End Class
