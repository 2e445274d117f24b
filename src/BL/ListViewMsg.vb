' Defines the ListView message and value that auto-size a column to fit its header.
Namespace BL
Public Class ListViewMsg
    Public Const LVM_FIRST = &H1000
    Public Const LVM_SETCOLUMNWIDTH = (LVM_FIRST + 30)
    Public Const LVSCW_AUTOSIZE_USEHEADER = -2
End Class
End Namespace
