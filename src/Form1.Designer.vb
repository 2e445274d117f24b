Partial Class Form1
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents listv As System.Windows.Forms.ListView
	Friend WithEvents SBar As System.Windows.Forms.StatusBar
	Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
	Friend WithEvents subnettext As System.Windows.Forms.TextBox
	Friend WithEvents discovermac As System.Windows.Forms.Button
	Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
		Me.listv = New System.Windows.Forms.ListView
		Me.SBar = New System.Windows.Forms.StatusBar
		Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
		Me.subnettext = New System.Windows.Forms.TextBox
		Me.discovermac = New System.Windows.Forms.Button
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.MainMenu1 = New System.Windows.Forms.MainMenu
		Me.MenuItem1 = New System.Windows.Forms.MenuItem
		Me.MenuItem2 = New System.Windows.Forms.MenuItem
		Me.MenuItem3 = New System.Windows.Forms.MenuItem
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'listv
		'
		Me.listv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
						Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.listv.FullRowSelect = True
		Me.listv.GridLines = True
		Me.listv.Location = New System.Drawing.Point(8, 120)
		Me.listv.Name = "listv"
		Me.listv.Size = New System.Drawing.Size(456, 200)
		Me.listv.TabIndex = 0
		Me.listv.View = System.Windows.Forms.View.Details
		'
		'SBar
		'
		Me.SBar.Location = New System.Drawing.Point(0, 322)
		Me.SBar.Name = "SBar"
		Me.SBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
		Me.SBar.ShowPanels = True
		Me.SBar.Size = New System.Drawing.Size(472, 24)
		Me.SBar.TabIndex = 1
		Me.SBar.Text = "StatusBar1"
		'
		'StatusBarPanel1
		'
		Me.StatusBarPanel1.Width = 200
		'
		'subnettext
		'
		Me.subnettext.Font = New System.Drawing.Font("Microsoft Sans Serif", 12, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.subnettext.Location = New System.Drawing.Point(8, 24)
		Me.subnettext.Name = "subnettext"
		Me.subnettext.Size = New System.Drawing.Size(136, 26)
		Me.subnettext.TabIndex = 2
		Me.subnettext.Text = "192.168.0.1"
		'
		'discovermac
		'
		Me.discovermac.Location = New System.Drawing.Point(312, 88)
		Me.discovermac.Name = "discovermac"
		Me.discovermac.Size = New System.Drawing.Size(152, 24)
		Me.discovermac.TabIndex = 3
		Me.discovermac.Text = "Find Devices Now"
		'
		'PictureBox1
		'
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(320, 112)
		Me.PictureBox1.TabIndex = 5
		Me.PictureBox1.TabStop = False
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.subnettext)
		Me.GroupBox1.Location = New System.Drawing.Point(312, 16)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(152, 64)
		Me.GroupBox1.TabIndex = 6
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "IP Address Range"
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(112, 96)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(136, 16)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "Sam Porter 2009"
		'
		'MainMenu1
		'
		Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 0
		Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem3})
		Me.MenuItem1.Text = "File"
		'
		'MenuItem2
		'
		Me.MenuItem2.Index = 0
		Me.MenuItem2.Text = "Start Search"
		'
		'MenuItem3
		'
		Me.MenuItem3.Index = 1
		Me.MenuItem3.Text = "Quit"
		'
		'Form1
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(472, 346)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.discovermac)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.PictureBox1)
		Me.Controls.Add(Me.SBar)
		Me.Controls.Add(Me.listv)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Menu = Me.MainMenu1
		Me.Name = "Form1"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "MACFinder v1.0"
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
