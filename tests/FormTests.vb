Imports System.Drawing
Imports System.Text.RegularExpressions

''' <summary>
''' The jobs as a user runs them, through Form1. The scans run in the stand-in network of
''' stubs/netns.sh, which the README's test command runs these tests in.
''' </summary>
<TestFixture>
Public Class FormTests

    ''' <summary>
    ''' Searches the whole control tree, nested children included, and takes the first match. A name
    ''' with no match throws an index error rather than giving Nothing, and a control of another
    ''' type fails the cast.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal form As Form, ByVal name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Pumps the form's messages until done gives True, or fails after a minute.</summary>
    Private Shared Sub WaitFor(ByVal done As Func(Of Boolean), ByVal what As String)
        ' The deadline is read once, before the first check, so the minute counts from when
        ' waiting starts.
        Dim timeout As Date = Now.AddMinutes(1)
        While Not done()
            If Now > timeout Then Assert.Fail("Timed out waiting for " & what)
            ' DoEvents lets the form handle its queued messages on this thread, so changes to the
            ' list and status bar can reach done. The short sleep keeps the loop from spinning at
            ' full speed.
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>The MAC address of a stand-in host's eth0, as `ip` shows it.</summary>
    Private Shared Function LinkMac(ByVal host As String) As String
        Dim p As Process = Process.Start(New ProcessStartInfo("ip", "-n " & host & " link show eth0") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' The output is read to the end before WaitForExit, so the child can never block on a full
        ' pipe while this side waits for it to exit.
        Dim shown As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        ' If no link/ether line matches, Groups(1).Value is an empty string rather than an error.
        Return Regex.Match(shown, "link/ether ([0-9a-f:]{17})").Groups(1).Value
    End Function

    <Test>
    Public Sub StartShowsTheWindow()
        Using f As New Form1
            f.Show()
            Assert.That(f.Text, [Is].EqualTo("MACFinder v1.0"))
            Assert.That(Find(Of PictureBox)(f, "PictureBox1").Image.Size, [Is].EqualTo(New Size(320, 112)))
            Assert.That(f.Icon.Size, [Is].EqualTo(New Size(16, 16)))
            Assert.That(Find(Of TextBox)(f, "subnettext").Text, [Is].EqualTo("192.168.0.1"))
            Assert.That(Find(Of Button)(f, "discovermac").Text, [Is].EqualTo("Find Devices Now"))
            Assert.That(f.Menu.MenuItems(0).Text, [Is].EqualTo("File"))
        End Using
    End Sub

    ''' <summary>
    ''' Each case starts the scan a different way, by the button or by the first item of the File
    ''' menu, and both must give the same list.
    ''' </summary>
    <TestCase("button")>
    <TestCase("menu")>
    Public Sub ScanListsTheRangeWithMacsAndNames(ByVal start As String)
        Using f As New Form1
            f.Show()
            Dim listv = Find(Of ListView)(f, "listv")
            Dim sbar = Find(Of StatusBar)(f, "SBar")
            Find(Of TextBox)(f, "subnettext").Text = "10.99.0.7"
            If start = "button" Then Find(Of Button)(f, "discovermac").PerformClick() Else f.Menu.MenuItems(0).MenuItems(0).PerformClick()
            WaitFor(Function() sbar.Panels(0).Text = "Terminated", "the scan")

            Assert.That(listv.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text), [Is].EqualTo({"IP Address", "MAC Address", "Computer Name"}))
            ' The typed address ends in .7, yet the list runs from .1 to .255, so the last octet
            ' does not limit the range. Row n holds 10.99.0.(n+1): row 10 is .11, row 12 is .13
            ' and row 19 is .20.
            Assert.That(listv.Items.Count, [Is].EqualTo(255))
            Assert.That(listv.Items(0).Text, [Is].EqualTo("10.99.0.1"))
            Assert.That(listv.Items(254).Text, [Is].EqualTo("10.99.0.255"))
            Dim named = listv.Items(10)
            Dim mac As String = LinkMac("macfinder-h1")
            Assert.That({named.Text, named.SubItems(1).Text, named.SubItems(2).Text}, [Is].EqualTo({"10.99.0.11", mac, "office-pc"}))
            Assert.That(listv.Items(12).SubItems(2).Text, [Is].EqualTo("- unknown -"))
            Dim empty = listv.Items(19)
            ' For this row the test expects exactly two subitems, a blank MAC and no name cell at
            ' all.
            Assert.That(empty.SubItems.Count, [Is].EqualTo(2))
            Assert.That(empty.SubItems(1).Text, [Is].EqualTo(""))
            ' Sized to their contents, the MAC column is wider than the IP column; unsized, both are as wide.
            Assert.That(listv.Columns(1).Width, [Is].GreaterThan(listv.Columns(0).Width))
        End Using
    End Sub

    <Test>
    Public Sub MistypedAddressStopsTheScanAndSaysSo()
        Using f As New Form1
            f.Show()
            Dim sbar = Find(Of StatusBar)(f, "SBar")
            Find(Of TextBox)(f, "subnettext").Text = "abc"
            Find(Of Button)(f, "discovermac").PerformClick()
            WaitFor(Function() sbar.Panels(0).Text = "Not a valid IP address: abc", "the message")
            Assert.That(Find(Of ListView)(f, "listv").Items.Count, [Is].EqualTo(0))
            Assert.That(f.Visible And Not f.IsDisposed)
        End Using
    End Sub

    <Test>
    Public Sub HeaderClicksSortByThatColumnFlippingEachTime()
        Using f As New Form1
            f.Show()
            Dim listv = Find(Of ListView)(f, "listv")
            For Each header In {"IP Address", "MAC Address", "Computer Name"}
                ' Columns and rows are added by hand, so sorting is checked without a scan. Row b
                ' gets only two subitems.
                listv.Columns.Add(header)
            Next
            listv.Items.Add(New ListViewItem({"a", "10", "y"}))
            listv.Items.Add(New ListViewItem({"b", "9"}))
            listv.Items.Add(New ListViewItem({"c", "100", "x"}))
            Dim order = Function(column As Integer) As String
                            ' OnColumnClick is protected, so it is called through reflection, just
                            ' as a header click would raise it. The lambda then returns the
                            ' first-column texts joined, which shows the new order.
                            GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(listv, {New ColumnClickEventArgs(column)})
                            Return String.Concat(listv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                        End Function
            ' Column 1 holds 10, 9 and 100, compared as numbers: 9, 10, 100 gives "bac". A second
            ' click on the same column reverses this to "cab".
            Assert.That(order(1), [Is].EqualTo("bac"), "numbers, ascending")
            Assert.That(order(1), [Is].EqualTo("cab"), "descending")
            ' On column 2, row b has no subitem and counts as "", so it sorts before x (row c) and
            ' y (row a).
            Assert.That(order(2), [Is].EqualTo("bca"), "a missing subitem counts as empty")
        End Using
    End Sub

    <Test>
    Public Sub SorterComparesDatesAsDatesAndMixedCellsAsText()
        Dim sorter As New ListViewItemSorter
        ' A new sorter holds Descending, so one inversion makes these comparisons ascending.
        sorter.InvertSortOrder()
        Dim cmp = Function(a As String, b As String) sorter.Compare(New ListViewItem(a), New ListViewItem(b))
        Assert.That(cmp("1 Feb 2020", "10 Jan 2019"), [Is].GreaterThan(0))
        ' "10x" is not numeric, so both cells are compared as text, and '9' sorts after '1'.
        Assert.That(cmp("9", "10x"), [Is].GreaterThan(0))
    End Sub

    <Test>
    Public Sub GetMacGivesAHostsMacAndEmptyWithoutAHost()
        Dim m As New GetMac
        ' Only a host that answers gets a MAC; an address with no host gives an empty string.
        Assert.That(m.GetMACStringHex(m.GetMacAddress("10.99.0.12")), [Is].EqualTo(LinkMac("macfinder-h2")))
        Assert.That(m.GetMACStringHex(m.GetMacAddress("10.99.0.30")), [Is].EqualTo(""))
    End Sub

    <Test>
    Public Sub QuitClosesTheWindowAndEndsTheProgram()
        Dim shown As Form = Nothing
        Dim quit As EventHandler = Sub(sender, e)
                                       ' The handler removes itself first, so the menu click
                                       ' happens only once, on the first idle moment.
                                       RemoveHandler Application.Idle, quit
                                       shown = Application.OpenForms(0)
                                       ' The second item of the File menu is expected to close the
                                       ' window and let Main return, which the assertion then
                                       ' checks.
                                       shown.Menu.MenuItems(0).MenuItems(1).PerformClick()
                                   End Sub
        AddHandler Application.Idle, quit
        Form1.Main()
        Assert.That(shown.IsDisposed)
    End Sub

End Class
