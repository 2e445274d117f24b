''' <summary>
''' Looks up the MAC address of IP as colon-separated hex, which is empty when the lookup fails. It
''' appends that text as a subitem through the list view's UI thread, then atomically increments the
''' shared counter.
''' </summary>
Public Class GetMACUI
    Public IP As String
    Public lvi As ListViewItem
    Public tc As ThreadCounter
    Sub main()
        Dim mac As New GetMac
        Dim macaddr As String
        macaddr = mac.GetMACStringHex(mac.GetMacAddress(IP))
        Dim lvsi As ListViewItem.ListViewSubItem
        lvsi = New ListViewItem.ListViewSubItem
        lvsi.Text = macaddr
        lvi.ListView.Invoke(New MethodInvoker(Sub() lvi.SubItems.Add(lvsi)))
        Threading.Interlocked.Increment(tc.Tc)
    End Sub
End Class
