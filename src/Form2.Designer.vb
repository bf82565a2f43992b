Partial Public Class Form2
	Inherits System.Windows.Forms.Form
	Private label1 As System.Windows.Forms.Label
	
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form2))
		Me.label1 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'label1
		'
		Me.label1.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.label1.ForeColor = System.Drawing.SystemColors.Highlight
		Me.label1.Location = New System.Drawing.Point(72, 8)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(168, 24)
		Me.label1.TabIndex = 0
		Me.label1.Text = "Bitte warten..."
		'
		'Form2
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(304, 46)
		Me.ControlBox = False
		Me.Controls.Add(Me.label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Form2"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Warten auf Datenbank"
		Me.ResumeLayout(False)
	End Sub
End Class
