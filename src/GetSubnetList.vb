' Expands a dotted four-part string into the 255 addresses ending in 1 through 255, replacing only
' the last part, so whatever that part held is ignored. Four variants return either strings or
' parsed IPAddress values, each in a Collection or an array. Input that does not split into
' exactly four parts gives Nothing.
Imports System.Net
Public Class GetSubnetList
    Function GetIPListInCollection(ByVal subnet As String) As Collection
        Dim arr() As String, i As Integer, col As Collection
        arr = Split(subnet, ".")

        ' UBound is 3 only for four parts: "a.b.c.0" passes, while "a.b.c" gives 2 and fails.
        If UBound(arr) <> 3 Then
            Return Nothing '  bad IP or subnet 
        Else
            col = New Collection
            For i = 1 To 255
                arr(3) = i
                col.Add(Join(arr, "."))
            Next
            Return col
        End If

    End Function

    Function GetIPListInArray(ByVal subnet As String) As String()
        Dim arr() As String, i As Integer, rslt() As String
        arr = Split(subnet, ".")

        If UBound(arr) <> 3 Then
            Return Nothing '  bad IP or subnet 
        Else
            ' Indices run from 0 to 255, and slot 0 stays Nothing so host i sits at index i.
            ReDim rslt(255)
            For i = 1 To 255
                arr(3) = i
                rslt(i) = Join(arr, ".")
            Next
            Return rslt
        End If

    End Function

    Function GetIPAddressListInArray(ByVal subnet As String) As IPAddress()
        Dim arr() As String, i As Integer, rslt() As IPAddress
        arr = Split(subnet, ".")

        If UBound(arr) <> 3 Then
            Return Nothing '  bad IP or subnet 
        Else
            ReDim rslt(255)
            For i = 1 To 255
                arr(3) = i
                ' Parse throws on a four-part input whose leading parts are invalid, so such input
                ' raises an exception instead of returning Nothing.
                rslt(i) = IPAddress.Parse(Join(arr, "."))
            Next
            Return rslt
        End If

    End Function

    Function GetIPAddressListInCollection(ByVal subnet As String) As Collection
        Dim arr() As String, i As Integer, col As Collection
        arr = Split(subnet, ".")

        If UBound(arr) <> 3 Then
            Return Nothing '  bad IP or subnet 
        Else
            col = New Collection
            For i = 1 To 255
                arr(3) = i
                col.Add(IPAddress.Parse(Join(arr, ".")))
            Next
            Return col
        End If

    End Function
End Class
