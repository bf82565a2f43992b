Partial Public Class Form1
	Inherits System.Windows.Forms.Form
	Private klnehmen As System.Windows.Forms.Button
	Private klabbrechen As System.Windows.Forms.Button
	Public listBox1 As System.Windows.Forms.ListBox
	Public listBox2 As System.Windows.Forms.ListBox
	
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
		Me.listBox2 = New System.Windows.Forms.ListBox()
		Me.listBox1 = New System.Windows.Forms.ListBox()
		Me.klabbrechen = New System.Windows.Forms.Button()
		Me.klnehmen = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'listBox2
		'
		Me.listBox2.Location = New System.Drawing.Point(8, 88)
		Me.listBox2.Name = "listBox2"
		Me.listBox2.Size = New System.Drawing.Size(272, 30)
		Me.listBox2.TabIndex = 4
		Me.listBox2.Visible = False
		'
		'listBox1
		'
		Me.listBox1.Location = New System.Drawing.Point(0, 0)
		Me.listBox1.Name = "listBox1"
		Me.listBox1.Size = New System.Drawing.Size(288, 134)
		Me.listBox1.TabIndex = 3
		AddHandler Me.listBox1.DoubleClick, AddressOf Me.KlnehmenClick
		AddHandler Me.listBox1.MouseEnter, AddressOf Me.ListBox1MouseEnter
		'
		'klabbrechen
		'
		Me.klabbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.klabbrechen.Location = New System.Drawing.Point(8, 168)
		Me.klabbrechen.Name = "klabbrechen"
		Me.klabbrechen.Size = New System.Drawing.Size(272, 23)
		Me.klabbrechen.TabIndex = 2
		Me.klabbrechen.Text = "abbrechen"
		AddHandler Me.klabbrechen.Click, AddressOf Me.KlabbrechenClick
		'
		'klnehmen
		'
		Me.klnehmen.Location = New System.Drawing.Point(8, 144)
		Me.klnehmen.Name = "klnehmen"
		Me.klnehmen.Size = New System.Drawing.Size(272, 23)
		Me.klnehmen.TabIndex = 1
		Me.klnehmen.Text = "übernehmen"
		AddHandler Me.klnehmen.Click, AddressOf Me.KlnehmenClick
		'
		'Form1
		'
		Me.AcceptButton = Me.klnehmen
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.klabbrechen
		Me.ClientSize = New System.Drawing.Size(286, 196)
		Me.Controls.Add(Me.listBox2)
		Me.Controls.Add(Me.listBox1)
		Me.Controls.Add(Me.klabbrechen)
		Me.Controls.Add(Me.klnehmen)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Form1"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Kanalliste"
		AddHandler Load, AddressOf Me.Form1Load
		Me.ResumeLayout(False)
	End Sub
End Class
