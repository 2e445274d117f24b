' Resolves IP to a host name, or "- unknown -" on failure, and appends it as a subitem through the
' list view's UI thread. It then atomically increments the shared counter.
Imports System.Net
Public Class GetHostName
	Public IP As String
	Public lvi As ListViewItem
	Public tc As ThreadCounter

	Public Sub Main()
		Dim ne As System.Net.IPHostEntry
		Dim HostName As String
		Dim lvsi As ListViewItem.ListViewSubItem

		Try
			ne = Dns.GetHostByAddress(IP)
			HostName = ne.HostName
		Catch ex As Exception
			HostName = "- unknown -"
		End Try

		lvsi = New ListViewItem.ListViewSubItem
		lvsi.Text = HostName

		lvi.ListView.Invoke(New MethodInvoker(Sub() lvi.SubItems.Add(lvsi)))

		Threading.Interlocked.Increment(tc.Tc)

	End Sub
End Class
