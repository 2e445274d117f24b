' Scans a subnet in two threaded phases and shows the results in a list view and status bar.
' GetSubnetList expands the subnet into IP strings, and each IP gets a row plus a thread running a
' GetMACUI worker. The host-name phase then runs a thread running a GetHostName worker for each
' row whose MAC column has text. All workers share one ThreadCounter and are collected in mcol.
' main polls until the counter reaches mcol's size, both after the MAC phase and after the
' host-name phase.
Imports MacAddressDiscovery.BL
Imports System.Windows.Forms
Public Class mainui

    Public subnet As String
    Public listv As ListView
    Public sbar As StatusBar

    Dim tc As New ThreadCounter
    Dim mcol As New Collection

    Public Sub main()
        Dim m As New GetSubnetList
        Dim col As Collection
        col = m.GetIPListInCollection(subnet)
        ' A Nothing result means the subnet could not be parsed, so the status bar reports it and
        ' no scan starts.
        If col Is Nothing Then
            sbar.Invoke(New MethodInvoker(Sub() sbar.Panels(0).Text = "Not a valid IP address: " & subnet))
            Exit Sub
        End If
        ' This thread changes the form's controls only through Invoke, on the form's own thread.
        ' Clear also removes the columns, so the three headers are added again on each run.
        listv.Invoke(New MethodInvoker(Sub() listv.Clear()))
        sbar.Invoke(New MethodInvoker(Sub() sbar.Panels(0).Text = "Scanning..."))

        Dim sCh As String
        Dim astrCh() As String = {"IP Address", "MAC Address", "Computer Name"}
        For Each sCh In astrCh
            Dim ch As New ColumnHeader
            ch.Text = sCh
            listv.Invoke(New MethodInvoker(Sub() listv.Columns.Add(ch)))
        Next

        sbar.Invoke(New MethodInvoker(Sub() sbar.Panels(0).Text = "Scanning for MAC..."))
        Dim ip As String
        For Each ip In col
            Dim c As New GetMACUI
            Dim lvi As ListViewItem
            Dim t As System.Threading.Thread
            c.IP = ip
            lvi = New ListViewItem(ip)
            ' The row is added before its worker starts, so the worker receives a row that is
            ' already listed.
            listv.Invoke(New MethodInvoker(Sub() listv.Items.Add(lvi)))
            c.lvi = lvi
            c.tc = tc
            mcol.Add(c)
            t = New Threading.Thread(AddressOf c.main)
            t.Start()
        Next
        ' Polls every 100 ms, so it returns only once something raises the shared counter to the
        ' number of workers started.
        While tc.Tc < mcol.Count
            System.Threading.Thread.Sleep(100)
        End While

        sbar.Invoke(New MethodInvoker(Sub() sbar.Panels(0).Text = "Scanning for HostNames..."))
        Dim lv As ListViewItem
        For Each lv In listv.Items
            If lv.SubItems(1).Text.Length > 0 Then
                'Add HostName information 
                Dim hn As New GetHostName
                Dim t As System.Threading.Thread
                hn.IP = lv.SubItems(0).Text
                hn.lvi = lv
                hn.tc = tc
                mcol.Add(hn)
                t = New Threading.Thread(AddressOf hn.Main)
                t.Start()
            End If
        Next
        ' mcol still holds the MAC workers, so the counter must reach the total from both phases;
        ' for example, with 10 IPs and 4 MACs found, the loop waits until it reaches 14.
        While tc.Tc < mcol.Count
            System.Threading.Thread.Sleep(100)
        End While
        sbar.Invoke(New MethodInvoker(Sub() sbar.Panels(0).Text = "Terminated"))

        'auto size columns
        Dim i As Integer
        For i = 0 To listv.Columns.Count - 1
            ' Invoke waits for the delegate to run, so each call reads the current value of i.
            listv.Invoke(New MethodInvoker(Sub() API.SendMessage(listv.Handle, ListViewMsg.LVM_SETCOLUMNWIDTH, i, ListViewMsg.LVSCW_AUTOSIZE_USEHEADER)))
        Next

    End Sub

End Class
Public Enum CompareResult
    FirstIsSmallerThanSecond = -1
    FirstIsEqualToSecond = 0
    FirstIsBiggerThanSecond = 1
End Enum

Public Enum ListViewColumnType
    Text = 1
    Numeric = 2
    [Date] = 3
    AutoDetect = 4
End Enum
