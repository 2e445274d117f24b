' Runs the main window: the discover button or a menu item starts a subnet scan, another menu item
' closes the window, and column clicks sort the results. A scan hands a new mainui the list view,
' status bar and subnet text, then runs its main on its own thread so the window stays responsive.
Imports MacAddressDiscovery.BL
Imports System.ComponentModel
Public Class Form1

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Sub discovermac_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles discovermac.Click
		Dim ui As New mainui
		ui.listv = listv
		ui.sbar = SBar
		ui.subnet = subnettext.Text

		Dim t As New Threading.Thread(AddressOf ui.main)
		t.Start()
	End Sub

	Dim Lvs As ListViewItemSorter
	Private Sub listv_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles listv.ColumnClick

		' Kept across clicks so the sort direction persists and each click flips it.
		If IsNothing(Lvs) Then Lvs = New ListViewItemSorter

		Lvs.Column = e.Column
		' Reverse the current sort direction for this column.  
		Lvs.InvertSortOrder()
		' Assigning the sorter already sorts the list, so Sort is only called on later clicks.
		If (IsNothing(listv.ListViewItemSorter)) Then
			listv.ListViewItemSorter = Lvs
		Else
			listv.Sort()
		End If

	End Sub

	Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

	End Sub

	Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub

	Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub

	Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub

	<STAThread()> _
	Public Shared Sub Main()
		Application.Run(New Form1)
	End Sub

	Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
		Dim ui As New mainui
		ui.listv = listv
		ui.sbar = SBar
		ui.subnet = subnettext.Text

		Dim t As New Threading.Thread(AddressOf ui.main)
		t.Start()
	End Sub

	Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
		Close()
	End Sub

End Class
