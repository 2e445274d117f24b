' Declares the Win32 constants, structures and entry points used to enumerate network resources
' through mpr.dll and to send window messages through user32. The WNet calls go in order:
' WNetOpenEnum returns a handle in lphEnum, WNetEnumResource reads entries through that handle,
' and WNetCloseEnum releases it. Return codes are compared with NO_ERROR and ERROR_MORE_DATA, and
' GetMac also checks its SendARP result against NO_ERROR.
Imports System.Runtime.InteropServices
Namespace BL
Public Class API
    ' dwScope
    Public Const RESOURCE_CONNECTED = &H1 ' enumerate currently connected resources
    Public Const RESOURCE_GLOBALNET = &H2 ' enumerate all net resources
    Public Const RESOURCE_REMEMBERED = &H3 ' enumerate all remembered resources

    'dwDisplayType
    Public Const RESOURCEDISPLAYTYPE_DIRECTORY = &H9L
    Public Const RESOURCEDISPLAYTYPE_DOMAIN = &H1L
    Public Const RESOURCEDISPLAYTYPE_FILE = &H4L
    Public Const RESOURCEDISPLAYTYPE_GENERIC = &H0L
    Public Const RESOURCEDISPLAYTYPE_GROUP = &H5L
    Public Const RESOURCEDISPLAYTYPE_NETWORK = &H6L
    Public Const RESOURCEDISPLAYTYPE_ROOT = &H7L
    Public Const RESOURCEDISPLAYTYPE_SERVER = &H2L
    Public Const RESOURCEDISPLAYTYPE_SHARE = &H3L
    Public Const RESOURCEDISPLAYTYPE_SHAREADMIN = &H8L

    'dwType
    Public Const RESOURCETYPE_ANY = &H0
    Public Const RESOURCETYPE_DISK = &H1
    Public Const RESOURCETYPE_PRINT = &H2
    Public Const RESOURCETYPE_UNKNOWN = &HFFFF

    'dwUsage
    Public Const RESOURCEUSAGE_ALL = &H0
    Public Const RESOURCEUSAGE_CONNECTABLE = &H1
    Public Const RESOURCEUSAGE_CONTAINER = &H2
    Public Const RESOURCEUSAGE_RESERVED = &H80000000

    Public Const NO_ERROR = 0
    Public Const ERROR_MORE_DATA = 234
    Public Const RESOURCE_ENUM_ALL = -1

    ' ListViewmessages 
    Public Declare Auto Function SendMessage Lib "user32" _
                     (ByVal hwnd As IntPtr, _
                      ByVal wMsg As Integer, _
                      ByVal wParam As Integer, _
                      ByVal lParam As Integer) As Integer

    ' Win32 TYPES
    Public Structure NETRESOURCE
        ''' <summary>
        ''' The four name fields are Integer slots where the native call writes string pointers, so
        ''' their text has to be read from those addresses separately.
        ''' </summary>
        Public dwScope As Integer
        Public dwType As Integer
        Public dwDisplayType As Integer
        Public dwUsage As Integer
        Public pLocalName As Integer
        Public pRemoteName As Integer
        Public pComment As Integer
        Public pProvider As Integer
    End Structure

    ''' <summary>
    ''' Has the same fields as NETRESOURCE but with Strings that the runtime marshals. WNetOpenEnum
    ''' takes it to name the container where enumeration starts.
    ''' </summary>
    Public Structure NETRESOURCE_REAL
        Public dwScope As Integer
        Public dwType As Integer
        Public dwDisplayType As Integer
        Public dwUsage As Integer
        Public sLocalName As String
        Public sRemoteName As String
        Public sComment As String
        Public sProvider As String
    End Structure

    ' WIn32 API functions
    Declare Function WNetOpenEnum Lib "mpr.dll" _
                  Alias "WNetOpenEnumA" _
                 (ByVal dwScope As Integer, _
                 ByVal dwType As Integer, _
                 ByVal dwUsage As Integer, _
                 <MarshalAs(UnmanagedType.Struct)> ByRef lpNetResource As NETRESOURCE_REAL, _
                 ByRef lphEnum As Integer) As Integer

    ''' <summary>
    ''' lpcCount and lpBufferSize are in/out. On entry they give how many entries are wanted and the
    ''' buffer size in bytes. On return they give how many entries were written and, with
    ''' ERROR_MORE_DATA, the size needed.
    ''' </summary>
    Declare Function WNetEnumResource Lib "mpr.dll" _
                 Alias "WNetEnumResourceA" _
                 (ByVal hEnum As Integer, _
                 ByRef lpcCount As Integer, _
                 <MarshalAs(UnmanagedType.Struct)> ByRef lpBuffer As NETRESOURCE, _
                 ByRef lpBufferSize As Integer) As Integer

    Declare Function WNetCloseEnum Lib "mpr.dll" _
                (ByVal hEnum As Integer) As Integer

End Class
End Namespace
