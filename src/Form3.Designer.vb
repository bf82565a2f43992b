Partial Public Class Form3
	Inherits System.Windows.Forms.Form
	Public sender2 As System.Windows.Forms.TextBox
	Public sender5 As System.Windows.Forms.TextBox
	Public sender4 As System.Windows.Forms.TextBox
	Private speichern As System.Windows.Forms.Button
	Public sender3 As System.Windows.Forms.TextBox
	Private abbrechen As System.Windows.Forms.Button
	Public senderneu3 As System.Windows.Forms.TextBox
	Public senderneu2 As System.Windows.Forms.TextBox
	Private label1 As System.Windows.Forms.Label
	Private label2 As System.Windows.Forms.Label
	Private label3 As System.Windows.Forms.Label
	Public senderneu5 As System.Windows.Forms.TextBox
	Public senderneu4 As System.Windows.Forms.TextBox
	Public sender1 As System.Windows.Forms.TextBox
	Public senderneu1 As System.Windows.Forms.TextBox
	
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form3))
		Me.sender2 = New System.Windows.Forms.TextBox()
		Me.sender5 = New System.Windows.Forms.TextBox()
		Me.sender4 = New System.Windows.Forms.TextBox()
		Me.speichern = New System.Windows.Forms.Button()
		Me.sender3 = New System.Windows.Forms.TextBox()
		Me.abbrechen = New System.Windows.Forms.Button()
		Me.senderneu3 = New System.Windows.Forms.TextBox()
		Me.senderneu2 = New System.Windows.Forms.TextBox()
		Me.label1 = New System.Windows.Forms.Label()
		Me.label2 = New System.Windows.Forms.Label()
		Me.label3 = New System.Windows.Forms.Label()
		Me.senderneu5 = New System.Windows.Forms.TextBox()
		Me.senderneu4 = New System.Windows.Forms.TextBox()
		Me.sender1 = New System.Windows.Forms.TextBox()
		Me.senderneu1 = New System.Windows.Forms.TextBox()
		Me.SuspendLayout()
		'
		'sender2
		'
		Me.sender2.Location = New System.Drawing.Point(16, 96)
		Me.sender2.Name = "sender2"
		Me.sender2.Size = New System.Drawing.Size(216, 20)
		Me.sender2.TabIndex = 2
		Me.sender2.Text = "PREMIERE SPORT PORTAL"
		'
		'sender5
		'
		Me.sender5.Location = New System.Drawing.Point(16, 168)
		Me.sender5.Name = "sender5"
		Me.sender5.Size = New System.Drawing.Size(216, 20)
		Me.sender5.TabIndex = 5
		Me.sender5.Text = "zu ersetzender Name"
		'
		'sender4
		'
		Me.sender4.Location = New System.Drawing.Point(16, 144)
		Me.sender4.Name = "sender4"
		Me.sender4.Size = New System.Drawing.Size(216, 20)
		Me.sender4.TabIndex = 4
		Me.sender4.Text = "zu ersetzender Name"
		AddHandler Me.sender4.TextChanged, AddressOf Me.Sender4TextChanged
		'
		'speichern
		'
		Me.speichern.Location = New System.Drawing.Point(32, 200)
		Me.speichern.Name = "speichern"
		Me.speichern.TabIndex = 11
		Me.speichern.Text = "speichern"
		AddHandler Me.speichern.Click, AddressOf Me.SpeichernClick
		'
		'sender3
		'
		Me.sender3.Location = New System.Drawing.Point(16, 120)
		Me.sender3.Name = "sender3"
		Me.sender3.Size = New System.Drawing.Size(216, 20)
		Me.sender3.TabIndex = 3
		Me.sender3.Text = "EROTIK - AB 18!"
		'
		'abbrechen
		'
		Me.abbrechen.Location = New System.Drawing.Point(120, 200)
		Me.abbrechen.Name = "abbrechen"
		Me.abbrechen.TabIndex = 12
		Me.abbrechen.Text = "abbrechen"
		AddHandler Me.abbrechen.Click, AddressOf Me.AbbrechenClick
		'
		'senderneu3
		'
		Me.senderneu3.Location = New System.Drawing.Point(240, 120)
		Me.senderneu3.Name = "senderneu3"
		Me.senderneu3.Size = New System.Drawing.Size(208, 20)
		Me.senderneu3.TabIndex = 8
		Me.senderneu3.Text = "Erotik Feed"
		'
		'senderneu2
		'
		Me.senderneu2.Location = New System.Drawing.Point(240, 96)
		Me.senderneu2.Name = "senderneu2"
		Me.senderneu2.Size = New System.Drawing.Size(208, 20)
		Me.senderneu2.TabIndex = 7
		Me.senderneu2.Text = "Sport Feed"
		'
		'label1
		'
		Me.label1.Location = New System.Drawing.Point(24, 0)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(424, 48)
		Me.label1.TabIndex = 0
		Me.label1.Text = "Hier bitte angeben, wie die Sendernamen in der myservices.xml benannt werden solle"& _ 
			"n! Die Original-Namen werden auch für die Selektion 'bekannte Premiere-Kanäle' i"& _ 
			"m Wizard verwendet!"
		Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'label2
		'
		Me.label2.Location = New System.Drawing.Point(16, 56)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(208, 16)
		Me.label2.TabIndex = 13
		Me.label2.Text = "Hier den Original-Namen angeben"
		'
		'label3
		'
		Me.label3.Location = New System.Drawing.Point(240, 56)
		Me.label3.Name = "label3"
		Me.label3.Size = New System.Drawing.Size(208, 16)
		Me.label3.TabIndex = 14
		Me.label3.Text = "Hier den gewünschten Namen angeben"
		'
		'senderneu5
		'
		Me.senderneu5.Location = New System.Drawing.Point(240, 168)
		Me.senderneu5.Name = "senderneu5"
		Me.senderneu5.Size = New System.Drawing.Size(208, 20)
		Me.senderneu5.TabIndex = 10
		Me.senderneu5.Text = "neuer Name"
		AddHandler Me.senderneu5.TextChanged, AddressOf Me.Senderneu5TextChanged
		'
		'senderneu4
		'
		Me.senderneu4.Location = New System.Drawing.Point(240, 144)
		Me.senderneu4.Name = "senderneu4"
		Me.senderneu4.Size = New System.Drawing.Size(208, 20)
		Me.senderneu4.TabIndex = 9
		Me.senderneu4.Text = "neuer Name"
		'
		'sender1
		'
		Me.sender1.Location = New System.Drawing.Point(16, 72)
		Me.sender1.Name = "sender1"
		Me.sender1.Size = New System.Drawing.Size(216, 20)
		Me.sender1.TabIndex = 1
		Me.sender1.Text = "PREMIERE DIREKT"
		'
		'senderneu1
		'
		Me.senderneu1.Location = New System.Drawing.Point(240, 72)
		Me.senderneu1.Name = "senderneu1"
		Me.senderneu1.Size = New System.Drawing.Size(208, 20)
		Me.senderneu1.TabIndex = 6
		Me.senderneu1.Text = "Direkt Feed"
		'
		'Form3
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(464, 238)
		Me.ControlBox = False
		Me.Controls.Add(Me.label3)
		Me.Controls.Add(Me.label2)
		Me.Controls.Add(Me.abbrechen)
		Me.Controls.Add(Me.speichern)
		Me.Controls.Add(Me.senderneu5)
		Me.Controls.Add(Me.senderneu4)
		Me.Controls.Add(Me.senderneu3)
		Me.Controls.Add(Me.senderneu2)
		Me.Controls.Add(Me.senderneu1)
		Me.Controls.Add(Me.sender5)
		Me.Controls.Add(Me.sender4)
		Me.Controls.Add(Me.sender3)
		Me.Controls.Add(Me.sender2)
		Me.Controls.Add(Me.sender1)
		Me.Controls.Add(Me.label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
		Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
		Me.Name = "Form3"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Ersetzen in myservices.xml"
		Me.ResumeLayout(False)
	End Sub
End Class
