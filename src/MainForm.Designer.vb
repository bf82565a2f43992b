Partial Public Class MainForm
	Inherits System.Windows.Forms.Form

	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainForm))
		Me.logimmer = New System.Windows.Forms.CheckBox
		Me.butDurchsuchealternativ = New System.Windows.Forms.Button
		Me.label4 = New System.Windows.Forms.Label
		Me.label5 = New System.Windows.Forms.Label
		Me.label6 = New System.Windows.Forms.Label
		Me.label7 = New System.Windows.Forms.Label
		Me.jtgbox1ip = New System.Windows.Forms.Button
		Me.label2 = New System.Windows.Forms.Label
		Me.label3 = New System.Windows.Forms.Label
		Me.label9 = New System.Windows.Forms.Label
		Me.label1 = New System.Windows.Forms.Label
		Me.openFileDialog1 = New System.Windows.Forms.OpenFileDialog
		Me.wizardstart = New System.Windows.Forms.Button
		Me.nhttpendcheck = New System.Windows.Forms.CheckBox
		Me.profilweg = New System.Windows.Forms.Button
		Me.dbimport = New System.Windows.Forms.Button
		Me.udrecversiontest = New System.Windows.Forms.LinkLabel
		Me.dbkanalname = New System.Windows.Forms.TextBox
		Me.folgemonatradio = New System.Windows.Forms.RadioButton
		Me.eingabesuchen = New System.Windows.Forms.Button
		Me.tabExtras = New System.Windows.Forms.TabPage
		Me.nhttpend = New System.Windows.Forms.TextBox
		Me.mgindividuellradio = New System.Windows.Forms.RadioButton
		Me.pxinialtcheck = New System.Windows.Forms.CheckBox
		Me.startpxcheck = New System.Windows.Forms.CheckBox
		Me.tabtxt2xml = New System.Windows.Forms.TabPage
		Me.pxpfad = New System.Windows.Forms.TextBox
		Me.label19 = New System.Windows.Forms.Label
		Me.dboxunterkanäle = New System.Windows.Forms.Button
		Me.udreconver = New System.Windows.Forms.Label
		Me.tabWeitere = New System.Windows.Forms.TabPage
		Me.linkLabel4 = New System.Windows.Forms.LinkLabel
		Me.epgstart = New System.Windows.Forms.Button
		Me.dbvpid = New System.Windows.Forms.TextBox
		Me.pcdatum = New System.Windows.Forms.TextBox
		Me.linkLabel3 = New System.Windows.Forms.LinkLabel
		Me.archivpfadbutton = New System.Windows.Forms.Button
		Me.richTextBox2 = New System.Windows.Forms.RichTextBox
		Me.dbdazu = New System.Windows.Forms.Button
		Me.tempcheck = New System.Windows.Forms.CheckBox
		Me.statusBarPanel2 = New System.Windows.Forms.StatusBarPanel
		Me.pxinicheck = New System.Windows.Forms.CheckBox
		Me.tempdel = New System.Windows.Forms.CheckBox
		Me.aktuellermonatradio = New System.Windows.Forms.RadioButton
		Me.allesubclick = New System.Windows.Forms.Button
		Me.jtgsuchen = New System.Windows.Forms.Button
		Me.jtgpfad = New System.Windows.Forms.TextBox
		Me.onlinecheck = New System.Windows.Forms.CheckBox
		Me.toolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.tabJtGpfad = New System.Windows.Forms.TabPage
		Me.mg1 = New System.Windows.Forms.TextBox
		Me.tabPX = New System.Windows.Forms.TabPage
		Me.epgstop = New System.Windows.Forms.Button
		Me.mg4 = New System.Windows.Forms.ComboBox
		Me.mg5 = New System.Windows.Forms.TextBox
		Me.mg6 = New System.Windows.Forms.TextBox
		Me.mg7 = New System.Windows.Forms.ComboBox
		Me.mg8 = New System.Windows.Forms.TextBox
		Me.mg9 = New System.Windows.Forms.ComboBox
		Me.Autoxmlclick = New System.Windows.Forms.Button
		Me.archivlokalcheck = New System.Windows.Forms.CheckBox
		Me.downloadausgabecheck = New System.Windows.Forms.CheckBox
		Me.boxzeit = New System.Windows.Forms.TextBox
		Me.mgstandard = New System.Windows.Forms.Label
		Me.saveFileDialog1 = New System.Windows.Forms.SaveFileDialog
		Me.progressBar1 = New System.Windows.Forms.ProgressBar
		Me.movieguide = New System.Windows.Forms.Label
		Me.BoxIP = New System.Windows.Forms.TextBox
		Me.pxinidarpfadclick = New System.Windows.Forms.Button
		Me.diagnose2 = New System.Windows.Forms.Button
		Me.mg3 = New System.Windows.Forms.TextBox
		Me.diagnose1 = New System.Windows.Forms.Button
		Me.mg10 = New System.Windows.Forms.TextBox
		Me.proxyport = New System.Windows.Forms.NumericUpDown
		Me.label18 = New System.Windows.Forms.Label
		Me.statusBar1 = New System.Windows.Forms.StatusBar
		Me.label15 = New System.Windows.Forms.Label
		Me.label14 = New System.Windows.Forms.Label
		Me.server = New System.Windows.Forms.TextBox
		Me.dboxsender = New System.Windows.Forms.ComboBox
		Me.label11 = New System.Windows.Forms.Label
		Me.label10 = New System.Windows.Forms.Label
		Me.label13 = New System.Windows.Forms.Label
		Me.label12 = New System.Windows.Forms.Label
		Me.dbkanalliste = New System.Windows.Forms.Button
		Me.Listeleeren = New System.Windows.Forms.Button
		Me.dbupdate = New System.Windows.Forms.Button
		Me.tabDbox = New System.Windows.Forms.TabPage
		Me.tbAlternativeArgs = New System.Windows.Forms.TextBox
		Me.internDbConnection = New System.Data.OleDb.OleDbConnection
		Me.dbexport = New System.Windows.Forms.Button
		Me.dataGrid1 = New System.Windows.Forms.DataGrid
		Me.proxycheck = New System.Windows.Forms.CheckBox
		Me.udrecv = New System.Windows.Forms.GroupBox
		Me.comboBox1 = New System.Windows.Forms.ComboBox
		Me.dbapid1 = New System.Windows.Forms.TextBox
		Me.dbapid2 = New System.Windows.Forms.TextBox
		Me.dbapid3 = New System.Windows.Forms.TextBox
		Me.label35 = New System.Windows.Forms.Label
		Me.label34 = New System.Windows.Forms.Label
		Me.label33 = New System.Windows.Forms.Label
		Me.label32 = New System.Windows.Forms.Label
		Me.label31 = New System.Windows.Forms.Label
		Me.label30 = New System.Windows.Forms.Label
		Me.tabudrec = New System.Windows.Forms.TabPage
		Me.contextMenu1 = New System.Windows.Forms.ContextMenu
		Me.ausgabesuchen = New System.Windows.Forms.Button
		Me.proxyvorsatz = New System.Windows.Forms.TextBox
		Me.titelausnamen = New System.Windows.Forms.CheckBox
		Me.mgstandardradio = New System.Windows.Forms.RadioButton
		Me.chkNurNeue = New System.Windows.Forms.CheckBox
		Me.label28 = New System.Windows.Forms.Label
		Me.label29 = New System.Windows.Forms.Label
		Me.label26 = New System.Windows.Forms.Label
		Me.jtgbox2ip = New System.Windows.Forms.Button
		Me.erstellemyservices = New System.Windows.Forms.Button
		Me.label25 = New System.Windows.Forms.Label
		Me.label22 = New System.Windows.Forms.Label
		Me.label23 = New System.Windows.Forms.Label
		Me.label20 = New System.Windows.Forms.Label
		Me.label21 = New System.Windows.Forms.Label
		Me.checksize = New System.Windows.Forms.CheckBox
		Me.splitpfadbutton = New System.Windows.Forms.Button
		Me.jtgcheck = New System.Windows.Forms.CheckBox
		Me.dbentfernen = New System.Windows.Forms.Button
		Me.movieguidelokal = New System.Windows.Forms.Label
		Me.splitcheck = New System.Windows.Forms.CheckBox
		Me.dbkanalid = New System.Windows.Forms.TextBox
		Me.keinesubclick = New System.Windows.Forms.Button
		Me.richTextBox1 = New System.Windows.Forms.RichTextBox
		Me.epgstatus = New System.Windows.Forms.Button
		Me.holdboxzeit = New System.Windows.Forms.Button
		Me.epgmeldung = New System.Windows.Forms.TextBox
		Me.dboxsenderholen = New System.Windows.Forms.Button
		Me.pczeit = New System.Windows.Forms.TextBox
		Me.pxinipfadclick = New System.Windows.Forms.Button
		Me.tabmyservices = New System.Windows.Forms.TabPage
		Me.tabPage8 = New System.Windows.Forms.TabPage
		Me.linkLabel1 = New System.Windows.Forms.LinkLabel
		Me.groupBox1 = New System.Windows.Forms.GroupBox
		Me.groupBox2 = New System.Windows.Forms.GroupBox
		Me.groupBox3 = New System.Windows.Forms.GroupBox
		Me.groupBox4 = New System.Windows.Forms.GroupBox
		Me.groupBox5 = New System.Windows.Forms.GroupBox
		Me.groupBox6 = New System.Windows.Forms.GroupBox
		Me.groupBox7 = New System.Windows.Forms.GroupBox
		Me.groupBox8 = New System.Windows.Forms.GroupBox
		Me.groupBox9 = New System.Windows.Forms.GroupBox
		Me.menuItem1 = New System.Windows.Forms.MenuItem
		Me.eingabedatei = New System.Windows.Forms.TextBox
		Me.dbdboxtest = New System.Windows.Forms.Button
		Me.dboxoptionen = New System.Windows.Forms.Button
		Me.tabPage9 = New System.Windows.Forms.TabPage
		Me.tabPage6 = New System.Windows.Forms.TabPage
		Me.tabPage7 = New System.Windows.Forms.TabPage
		Me.tabPage4 = New System.Windows.Forms.TabPage
		Me.tabPage5 = New System.Windows.Forms.TabPage
		Me.tabPage2 = New System.Windows.Forms.TabPage
		Me.tabPage3 = New System.Windows.Forms.TabPage
		Me.tabPage1 = New System.Windows.Forms.TabPage
		Me.label17 = New System.Windows.Forms.Label
		Me.label16 = New System.Windows.Forms.Label
		Me.udrecversionpopup = New System.Windows.Forms.CheckBox
		Me.tabalternativ = New System.Windows.Forms.TabPage
		Me.zippen = New System.Windows.Forms.CheckBox
		Me.folderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
		Me.startalternativchk = New System.Windows.Forms.CheckBox
		Me.entferne00check = New System.Windows.Forms.CheckBox
		Me.lokalpfad = New System.Windows.Forms.TextBox
		Me.prozess = New System.Windows.Forms.Button
		Me.pxausgabecheck = New System.Windows.Forms.CheckBox
		Me.udrecaktver = New System.Windows.Forms.Label
		Me.mg2 = New System.Windows.Forms.ComboBox
		Me.epg2xmlcheck = New System.Windows.Forms.CheckBox
		Me.proxyserver = New System.Windows.Forms.TextBox
		Me.profilzu = New System.Windows.Forms.Button
		Me.ausgabedatei = New System.Windows.Forms.TextBox
		Me.tbPfadalternativ = New System.Windows.Forms.TextBox
		Me.archivcheck = New System.Windows.Forms.CheckBox
		Me.tabControl3 = New System.Windows.Forms.TabControl
		Me.statusBarPanel1 = New System.Windows.Forms.StatusBarPanel
		Me.namecheck = New System.Windows.Forms.CheckBox
		Me.udrecversioncheck = New System.Windows.Forms.CheckBox
		Me.button1 = New System.Windows.Forms.Button
		Me.button2 = New System.Windows.Forms.Button
		Me.myservicescheck = New System.Windows.Forms.CheckedListBox
		Me.suchenach = New System.Windows.Forms.TextBox
		Me.onlinepfad = New System.Windows.Forms.TextBox
		Me.savecheck = New System.Windows.Forms.CheckBox
		Me.groupBox10 = New System.Windows.Forms.GroupBox
		Me.speichern = New System.Windows.Forms.Button
		Me.MovieDBini = New System.Windows.Forms.CheckBox
		Me.dbcheck = New System.Windows.Forms.CheckBox
		Me.tabControl1 = New System.Windows.Forms.TabControl
		Me.chid = New System.Windows.Forms.ComboBox
		Me.internmdbkomprimieren = New System.Windows.Forms.Button
		Me.epg2xmlbutton = New System.Windows.Forms.Button
		Me.archivdatencheck = New System.Windows.Forms.CheckBox
		Me.label27 = New System.Windows.Forms.Label
		Me.label24 = New System.Windows.Forms.Label
		Me.internmdb = New System.Windows.Forms.CheckBox
		Me.boxdatum = New System.Windows.Forms.TextBox
		Me.dblesen = New System.Windows.Forms.Button
		Me.tabControl2 = New System.Windows.Forms.TabControl
		Me.tabspezial = New System.Windows.Forms.TabPage
		Me.linkLabel5 = New System.Windows.Forms.LinkLabel
		Me.linkLabel6 = New System.Windows.Forms.LinkLabel
		Me.tabControl4 = New System.Windows.Forms.TabControl
		Me.linkLabel2 = New System.Windows.Forms.LinkLabel
		Me.setzepczeit = New System.Windows.Forms.Button
		Me.label8 = New System.Windows.Forms.Label
		Me.tabExtras.SuspendLayout()
		Me.tabtxt2xml.SuspendLayout()
		Me.tabWeitere.SuspendLayout()
		CType(Me.statusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabJtGpfad.SuspendLayout()
		Me.tabPX.SuspendLayout()
		CType(Me.proxyport, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabDbox.SuspendLayout()
		CType(Me.dataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.udrecv.SuspendLayout()
		Me.tabudrec.SuspendLayout()
		Me.tabmyservices.SuspendLayout()
		Me.tabPage8.SuspendLayout()
		Me.groupBox1.SuspendLayout()
		Me.groupBox2.SuspendLayout()
		Me.groupBox3.SuspendLayout()
		Me.groupBox4.SuspendLayout()
		Me.groupBox5.SuspendLayout()
		Me.groupBox6.SuspendLayout()
		Me.groupBox7.SuspendLayout()
		Me.groupBox8.SuspendLayout()
		Me.groupBox9.SuspendLayout()
		Me.tabPage9.SuspendLayout()
		Me.tabPage6.SuspendLayout()
		Me.tabPage7.SuspendLayout()
		Me.tabPage4.SuspendLayout()
		Me.tabPage5.SuspendLayout()
		Me.tabPage2.SuspendLayout()
		Me.tabPage3.SuspendLayout()
		Me.tabPage1.SuspendLayout()
		Me.tabalternativ.SuspendLayout()
		Me.tabControl3.SuspendLayout()
		CType(Me.statusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.groupBox10.SuspendLayout()
		Me.tabControl1.SuspendLayout()
		Me.tabControl2.SuspendLayout()
		Me.tabspezial.SuspendLayout()
		Me.tabControl4.SuspendLayout()
		Me.SuspendLayout()
		' 
		' logimmer
		' 
		Me.logimmer.Location = New System.Drawing.Point(8, 40)
		Me.logimmer.Name = "logimmer"
		Me.logimmer.Size = New System.Drawing.Size(264, 16)
		Me.logimmer.TabIndex = 1
		Me.logimmer.Text = "Log-Datei auch im 'Hand-Modus' schreiben"
		' 
		' butDurchsuchealternativ
		' 
		Me.butDurchsuchealternativ.Location = New System.Drawing.Point(8, 64)
		Me.butDurchsuchealternativ.Name = "butDurchsuchealternativ"
		Me.butDurchsuchealternativ.Size = New System.Drawing.Size(120, 23)
		Me.butDurchsuchealternativ.TabIndex = 2
		Me.butDurchsuchealternativ.Text = "Durchsuchen"
		AddHandler Me.butDurchsuchealternativ.Click, AddressOf Me.ButDurchsuchealternativClick
		' 
		' label4
		' 
		Me.label4.Location = New System.Drawing.Point(16, 144)
		Me.label4.Name = "label4"
		Me.label4.Size = New System.Drawing.Size(96, 16)
		Me.label4.TabIndex = 4
		Me.label4.Text = "Proxy-Server"
		' 
		' label5
		' 
		Me.label5.Location = New System.Drawing.Point(16, 176)
		Me.label5.Name = "label5"
		Me.label5.Size = New System.Drawing.Size(96, 16)
		Me.label5.TabIndex = 5
		Me.label5.Text = "Adressvorsatz"
		' 
		' label6
		' 
		Me.label6.Location = New System.Drawing.Point(272, 144)
		Me.label6.Name = "label6"
		Me.label6.Size = New System.Drawing.Size(80, 16)
		Me.label6.TabIndex = 6
		Me.label6.Text = "Proxy-Port"
		' 
		' label7
		' 
		Me.label7.Location = New System.Drawing.Point(8, 8)
		Me.label7.Name = "label7"
		Me.label7.Size = New System.Drawing.Size(100, 16)
		Me.label7.TabIndex = 0
		Me.label7.Text = "Pfad zu JtG"
		' 
		' jtgbox1ip
		' 
		Me.jtgbox1ip.Location = New System.Drawing.Point(8, 48)
		Me.jtgbox1ip.Name = "jtgbox1ip"
		Me.jtgbox1ip.Size = New System.Drawing.Size(152, 23)
		Me.jtgbox1ip.TabIndex = 3
		Me.jtgbox1ip.Text = "BoxIP(1) aus JtG auslesen"
		AddHandler Me.jtgbox1ip.Click, AddressOf Me.Jtgbox1ipClick
		' 
		' label2
		' 
		Me.label2.Location = New System.Drawing.Point(16, 64)
		Me.label2.Name = "label2"
		Me.label2.Size = New System.Drawing.Size(100, 16)
		Me.label2.TabIndex = 1
		Me.label2.Text = "Pfad zur Datei"
		' 
		' label3
		' 
		Me.label3.Location = New System.Drawing.Point(16, 88)
		Me.label3.Name = "label3"
		Me.label3.Size = New System.Drawing.Size(100, 16)
		Me.label3.TabIndex = 2
		Me.label3.Text = "Lokaler Pfad"
		' 
		' label9
		' 
		Me.label9.Location = New System.Drawing.Point(56, 64)
		Me.label9.Name = "label9"
		Me.label9.Size = New System.Drawing.Size(104, 16)
		Me.label9.TabIndex = 2
		Me.label9.Text = "Vorschau online:"
		Me.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		' 
		' label1
		' 
		Me.label1.Location = New System.Drawing.Point(16, 40)
		Me.label1.Name = "label1"
		Me.label1.Size = New System.Drawing.Size(80, 16)
		Me.label1.TabIndex = 0
		Me.label1.Text = "Server"
		' 
		' openFileDialog1
		' 
		Me.openFileDialog1.Filter = "Text-Dateien|*.txt|Alle Dateien|*.*"
		Me.openFileDialog1.Title = "Eingabedatei wählen"
		AddHandler Me.openFileDialog1.FileOk, AddressOf Me.OpenFileDialog1FileOk
		' 
		' wizardstart
		' 
		Me.wizardstart.Location = New System.Drawing.Point(8, 120)
		Me.wizardstart.Name = "wizardstart"
		Me.wizardstart.Size = New System.Drawing.Size(192, 23)
		Me.wizardstart.TabIndex = 13
		Me.wizardstart.Text = "MyServices-Wizard"
		Me.toolTip1.SetToolTip(Me.wizardstart, "startet den Wizard zum erstellen einer myservices.xml")
		AddHandler Me.wizardstart.Click, AddressOf Me.WizardstartClick
		' 
		' nhttpendcheck
		' 
		Me.nhttpendcheck.Location = New System.Drawing.Point(8, 24)
		Me.nhttpendcheck.Name = "nhttpendcheck"
		Me.nhttpendcheck.Size = New System.Drawing.Size(168, 16)
		Me.nhttpendcheck.TabIndex = 8
		Me.nhttpendcheck.Text = "Anfrage an Box senden"
		Me.toolTip1.SetToolTip(Me.nhttpendcheck, "sendet nach dem Ende der Aufnahme einen http-Befehl an die DBox")
		' 
		' profilweg
		' 
		Me.profilweg.Location = New System.Drawing.Point(88, 40)
		Me.profilweg.Name = "profilweg"
		Me.profilweg.Size = New System.Drawing.Size(56, 23)
		Me.profilweg.TabIndex = 3
		Me.profilweg.Text = "Profil -"
		AddHandler Me.profilweg.Click, AddressOf Me.profilwegclick
		' 
		' dbimport
		' 
		Me.dbimport.Location = New System.Drawing.Point(480, 8)
		Me.dbimport.Name = "dbimport"
		Me.dbimport.Size = New System.Drawing.Size(48, 23)
		Me.dbimport.TabIndex = 19
		Me.dbimport.Text = "import"
		Me.toolTip1.SetToolTip(Me.dbimport, "Importiert eine Liste im csv-Format, Trennzeichen: ;")
		AddHandler Me.dbimport.Click, AddressOf Me.DbimportClick
		' 
		' udrecversiontest
		' 
		Me.udrecversiontest.Location = New System.Drawing.Point(336, 56)
		Me.udrecversiontest.Name = "udrecversiontest"
		Me.udrecversiontest.Size = New System.Drawing.Size(100, 16)
		Me.udrecversiontest.TabIndex = 5
		Me.udrecversiontest.TabStop = True
		Me.udrecversiontest.Text = "Jetzt prüfen"
		Me.udrecversiontest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		AddHandler Me.udrecversiontest.LinkClicked, AddressOf Me.UdrecversiontestLinkClicked
		' 
		' dbkanalname
		' 
		Me.dbkanalname.Location = New System.Drawing.Point(96, 24)
		Me.dbkanalname.Name = "dbkanalname"
		Me.dbkanalname.Size = New System.Drawing.Size(152, 20)
		Me.dbkanalname.TabIndex = 2
		Me.dbkanalname.Text = "Kanalname"
		' 
		' folgemonatradio
		' 
		Me.folgemonatradio.Location = New System.Drawing.Point(152, 8)
		Me.folgemonatradio.Name = "folgemonatradio"
		Me.folgemonatradio.TabIndex = 1
		Me.folgemonatradio.Text = "nächster Monat"
		AddHandler Me.folgemonatradio.CheckedChanged, AddressOf Me.updatemovieguide
		' 
		' eingabesuchen
		' 
		Me.eingabesuchen.Location = New System.Drawing.Point(24, 48)
		Me.eingabesuchen.Name = "eingabesuchen"
		Me.eingabesuchen.Size = New System.Drawing.Size(88, 23)
		Me.eingabesuchen.TabIndex = 3
		Me.eingabesuchen.Text = "Durchsuchen"
		AddHandler Me.eingabesuchen.Click, AddressOf Me.eingabedateidialog
		' 
		' tabExtras
		' 
		Me.tabExtras.Controls.Add(Me.groupBox6)
		Me.tabExtras.Controls.Add(Me.groupBox7)
		Me.tabExtras.Location = New System.Drawing.Point(4, 22)
		Me.tabExtras.Name = "tabExtras"
		Me.tabExtras.Size = New System.Drawing.Size(536, 198)
		Me.tabExtras.TabIndex = 2
		Me.tabExtras.Text = "Extras"
		' 
		' nhttpend
		' 
		Me.nhttpend.Location = New System.Drawing.Point(8, 48)
		Me.nhttpend.Name = "nhttpend"
		Me.nhttpend.Size = New System.Drawing.Size(336, 20)
		Me.nhttpend.TabIndex = 7
		Me.nhttpend.Text = "/control/rc?unlock"
		Me.toolTip1.SetToolTip(Me.nhttpend, "hier den http-Befehl OHNE http:// und DBoxIP eingeben")
		' 
		' mgindividuellradio
		' 
		Me.mgindividuellradio.Location = New System.Drawing.Point(368, 40)
		Me.mgindividuellradio.Name = "mgindividuellradio"
		Me.mgindividuellradio.TabIndex = 9
		Me.mgindividuellradio.Text = "verwenden"
		AddHandler Me.mgindividuellradio.CheckedChanged, AddressOf Me.updatemovieguide
		' 
		' pxinialtcheck
		' 
		Me.pxinialtcheck.Location = New System.Drawing.Point(296, 16)
		Me.pxinialtcheck.Name = "pxinialtcheck"
		Me.pxinialtcheck.Size = New System.Drawing.Size(216, 16)
		Me.pxinialtcheck.TabIndex = 2
		Me.pxinialtcheck.Text = "Weitere X.ini wenn DAR 16:9 aktiviert"
		' 
		' startpxcheck
		' 
		Me.startpxcheck.Location = New System.Drawing.Point(8, 8)
		Me.startpxcheck.Name = "startpxcheck"
		Me.startpxcheck.Size = New System.Drawing.Size(192, 16)
		Me.startpxcheck.TabIndex = 5
		Me.startpxcheck.Text = "ProjectX nach Aufnahme starten"
		Me.startpxcheck.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		AddHandler Me.startpxcheck.CheckedChanged, AddressOf Me.StartpxcheckCheckedChanged
		' 
		' tabtxt2xml
		' 
		Me.tabtxt2xml.Controls.Add(Me.MovieDBini)
		Me.tabtxt2xml.Controls.Add(Me.epg2xmlcheck)
		Me.tabtxt2xml.Controls.Add(Me.entferne00check)
		Me.tabtxt2xml.Controls.Add(Me.titelausnamen)
		Me.tabtxt2xml.Controls.Add(Me.epg2xmlbutton)
		Me.tabtxt2xml.Location = New System.Drawing.Point(4, 22)
		Me.tabtxt2xml.Name = "tabtxt2xml"
		Me.tabtxt2xml.Size = New System.Drawing.Size(536, 198)
		Me.tabtxt2xml.TabIndex = 1
		Me.tabtxt2xml.Text = "EPG.txt zu xml"
		' 
		' pxpfad
		' 
		Me.pxpfad.Location = New System.Drawing.Point(8, 48)
		Me.pxpfad.Name = "pxpfad"
		Me.pxpfad.Size = New System.Drawing.Size(520, 20)
		Me.pxpfad.TabIndex = 0
		Me.pxpfad.Text = ""
		' 
		' label19
		' 
		Me.label19.Location = New System.Drawing.Point(16, 40)
		Me.label19.Name = "label19"
		Me.label19.Size = New System.Drawing.Size(104, 16)
		Me.label19.TabIndex = 1
		Me.label19.Text = "installierte Version:"
		Me.label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		' 
		' dboxunterkanäle
		' 
		Me.dboxunterkanäle.Location = New System.Drawing.Point(8, 72)
		Me.dboxunterkanäle.Name = "dboxunterkanäle"
		Me.dboxunterkanäle.Size = New System.Drawing.Size(192, 23)
		Me.dboxunterkanäle.TabIndex = 4
		Me.dboxunterkanäle.Text = "Unterkanäle abfragen"
		AddHandler Me.dboxunterkanäle.Click, AddressOf Me.DboxunterkanäleClick
		' 
		' udreconver
		' 
		Me.udreconver.Location = New System.Drawing.Point(136, 56)
		Me.udreconver.Name = "udreconver"
		Me.udreconver.Size = New System.Drawing.Size(184, 16)
		Me.udreconver.TabIndex = 4
		Me.udreconver.Text = "nicht geprüft"
		Me.udreconver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		' 
		' tabWeitere
		' 
		Me.tabWeitere.Controls.Add(Me.groupBox5)
		Me.tabWeitere.Location = New System.Drawing.Point(4, 22)
		Me.tabWeitere.Name = "tabWeitere"
		Me.tabWeitere.Size = New System.Drawing.Size(536, 198)
		Me.tabWeitere.TabIndex = 2
		Me.tabWeitere.Text = "Weitere"
		' 
		' linkLabel4
		' 
		Me.linkLabel4.Location = New System.Drawing.Point(296, 24)
		Me.linkLabel4.Name = "linkLabel4"
		Me.linkLabel4.Size = New System.Drawing.Size(48, 16)
		Me.linkLabel4.TabIndex = 9
		Me.linkLabel4.TabStop = True
		Me.linkLabel4.Text = "Testen"
		Me.linkLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.toolTip1.SetToolTip(Me.linkLabel4, "sendet die nhttpd-Anfrage an die DBox")
		AddHandler Me.linkLabel4.LinkClicked, AddressOf Me.LinkLabel4LinkClicked
		' 
		' epgstart
		' 
		Me.epgstart.Location = New System.Drawing.Point(8, 40)
		Me.epgstart.Name = "epgstart"
		Me.epgstart.Size = New System.Drawing.Size(72, 23)
		Me.epgstart.TabIndex = 3
		Me.epgstart.Text = "starten"
		AddHandler Me.epgstart.Click, AddressOf Me.EpgstartClick
		' 
		' dbvpid
		' 
		Me.dbvpid.Location = New System.Drawing.Point(256, 24)
		Me.dbvpid.Name = "dbvpid"
		Me.dbvpid.Size = New System.Drawing.Size(48, 20)
		Me.dbvpid.TabIndex = 3
		Me.dbvpid.Text = "vpid"
		' 
		' pcdatum
		' 
		Me.pcdatum.Location = New System.Drawing.Point(88, 72)
		Me.pcdatum.Name = "pcdatum"
		Me.pcdatum.ReadOnly = True
		Me.pcdatum.Size = New System.Drawing.Size(80, 20)
		Me.pcdatum.TabIndex = 3
		Me.pcdatum.Text = ""
		' 
		' linkLabel3
		' 
		Me.linkLabel3.Location = New System.Drawing.Point(328, 40)
		Me.linkLabel3.Name = "linkLabel3"
		Me.linkLabel3.Size = New System.Drawing.Size(120, 16)
		Me.linkLabel3.TabIndex = 6
		Me.linkLabel3.TabStop = True
		Me.linkLabel3.Text = "zur udrec Homepage"
		Me.linkLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		AddHandler Me.linkLabel3.LinkClicked, AddressOf Me.LinkLabel3LinkClicked
		' 
		' archivpfadbutton
		' 
		Me.archivpfadbutton.Enabled = False
		Me.archivpfadbutton.Location = New System.Drawing.Point(368, 16)
		Me.archivpfadbutton.Name = "archivpfadbutton"
		Me.archivpfadbutton.Size = New System.Drawing.Size(168, 24)
		Me.archivpfadbutton.TabIndex = 1
		Me.archivpfadbutton.Text = "Pfad zum Archivverzeichnis"
		AddHandler Me.archivpfadbutton.Click, AddressOf Me.ArchivpfadbuttonClick
		' 
		' richTextBox2
		' 
		Me.richTextBox2.BackColor = System.Drawing.SystemColors.Info
		Me.richTextBox2.Location = New System.Drawing.Point(8, 16)
		Me.richTextBox2.Name = "richTextBox2"
		Me.richTextBox2.ReadOnly = True
		Me.richTextBox2.Size = New System.Drawing.Size(512, 136)
		Me.richTextBox2.TabIndex = 0
		Me.richTextBox2.Text = ""
		AddHandler Me.richTextBox2.LinkClicked, AddressOf Me.RichTextBox1LinkClicked
		' 
		' dbdazu
		' 
		Me.dbdazu.Location = New System.Drawing.Point(288, 56)
		Me.dbdazu.Name = "dbdazu"
		Me.dbdazu.Size = New System.Drawing.Size(72, 23)
		Me.dbdazu.TabIndex = 16
		Me.dbdazu.Text = "hinzufügen"
		Me.toolTip1.SetToolTip(Me.dbdazu, "Fügt einen neuen Datensatz hinzu")
		AddHandler Me.dbdazu.Click, AddressOf Me.DbdazuClick
		' 
		' tempcheck
		' 
		Me.tempcheck.Location = New System.Drawing.Point(352, 88)
		Me.tempcheck.Name = "tempcheck"
		Me.tempcheck.Size = New System.Drawing.Size(128, 24)
		Me.tempcheck.TabIndex = 14
		Me.tempcheck.Text = "Ausgabe temporär"
		AddHandler Me.tempcheck.CheckedChanged, AddressOf Me.tempaktiv
		' 
		' statusBarPanel2
		' 
		Me.statusBarPanel2.Text = "Willkommen"
		' 
		' pxinicheck
		' 
		Me.pxinicheck.Location = New System.Drawing.Point(8, 16)
		Me.pxinicheck.Name = "pxinicheck"
		Me.pxinicheck.Size = New System.Drawing.Size(216, 16)
		Me.pxinicheck.TabIndex = 0
		Me.pxinicheck.Text = "Alternative X.ini (Version 0.90) nutzen"
		AddHandler Me.pxinicheck.CheckedChanged, AddressOf Me.pxinicheckCheckedChanged
		' 
		' tempdel
		' 
		Me.tempdel.Location = New System.Drawing.Point(8, 16)
		Me.tempdel.Name = "tempdel"
		Me.tempdel.Size = New System.Drawing.Size(168, 16)
		Me.tempdel.TabIndex = 0
		Me.tempdel.Text = "Temporäre Dateien löschen"
		' 
		' aktuellermonatradio
		' 
		Me.aktuellermonatradio.Location = New System.Drawing.Point(48, 8)
		Me.aktuellermonatradio.Name = "aktuellermonatradio"
		Me.aktuellermonatradio.TabIndex = 0
		Me.aktuellermonatradio.Text = "aktueller Monat"
		AddHandler Me.aktuellermonatradio.CheckedChanged, AddressOf Me.updatemovieguide
		' 
		' allesubclick
		' 
		Me.allesubclick.Location = New System.Drawing.Point(216, 168)
		Me.allesubclick.Name = "allesubclick"
		Me.allesubclick.Size = New System.Drawing.Size(80, 22)
		Me.allesubclick.TabIndex = 8
		Me.allesubclick.Text = "Alle"
		AddHandler Me.allesubclick.Click, AddressOf Me.AllesubclickClick
		' 
		' jtgsuchen
		' 
		Me.jtgsuchen.Location = New System.Drawing.Point(8, 48)
		Me.jtgsuchen.Name = "jtgsuchen"
		Me.jtgsuchen.Size = New System.Drawing.Size(120, 23)
		Me.jtgsuchen.TabIndex = 2
		Me.jtgsuchen.Text = "Durchsuchen"
		AddHandler Me.jtgsuchen.Click, AddressOf Me.jtgdurchsuchenclick
		' 
		' jtgpfad
		' 
		Me.jtgpfad.Location = New System.Drawing.Point(8, 24)
		Me.jtgpfad.Name = "jtgpfad"
		Me.jtgpfad.Size = New System.Drawing.Size(520, 20)
		Me.jtgpfad.TabIndex = 1
		Me.jtgpfad.Text = ""
		' 
		' onlinecheck
		' 
		Me.onlinecheck.Checked = True
		Me.onlinecheck.CheckState = System.Windows.Forms.CheckState.Checked
		Me.onlinecheck.Location = New System.Drawing.Point(16, 8)
		Me.onlinecheck.Name = "onlinecheck"
		Me.onlinecheck.Size = New System.Drawing.Size(296, 16)
		Me.onlinecheck.TabIndex = 16
		Me.onlinecheck.Text = "Dieses Profil arbeitet online"
		AddHandler Me.onlinecheck.CheckedChanged, AddressOf Me.onlineoffline
		' 
		' tabJtGpfad
		' 
		Me.tabJtGpfad.Controls.Add(Me.chkNurNeue)
		Me.tabJtGpfad.Controls.Add(Me.diagnose2)
		Me.tabJtGpfad.Controls.Add(Me.dbcheck)
		Me.tabJtGpfad.Controls.Add(Me.label7)
		Me.tabJtGpfad.Controls.Add(Me.jtgpfad)
		Me.tabJtGpfad.Controls.Add(Me.jtgsuchen)
		Me.tabJtGpfad.Controls.Add(Me.internmdb)
		Me.tabJtGpfad.Location = New System.Drawing.Point(4, 22)
		Me.tabJtGpfad.Name = "tabJtGpfad"
		Me.tabJtGpfad.Size = New System.Drawing.Size(536, 198)
		Me.tabJtGpfad.TabIndex = 0
		Me.tabJtGpfad.Text = "JtG-Pfad"
		' 
		' mg1
		' 
		Me.mg1.AutoSize = False
		Me.mg1.Location = New System.Drawing.Point(56, 40)
		Me.mg1.Name = "mg1"
		Me.mg1.Size = New System.Drawing.Size(72, 21)
		Me.mg1.TabIndex = 3
		Me.mg1.Text = ""
		AddHandler Me.mg1.TextChanged, AddressOf Me.updatemovieguide
		' 
		' tabPX
		' 
		Me.tabPX.Controls.Add(Me.startalternativchk)
		Me.tabPX.Controls.Add(Me.label18)
		Me.tabPX.Controls.Add(Me.pxpfad)
		Me.tabPX.Controls.Add(Me.button2)
		Me.tabPX.Controls.Add(Me.groupBox3)
		Me.tabPX.Controls.Add(Me.pxausgabecheck)
		Me.tabPX.Controls.Add(Me.startpxcheck)
		Me.tabPX.Location = New System.Drawing.Point(4, 22)
		Me.tabPX.Name = "tabPX"
		Me.tabPX.Size = New System.Drawing.Size(536, 198)
		Me.tabPX.TabIndex = 0
		Me.tabPX.Text = "PojectX"
		' 
		' epgstop
		' 
		Me.epgstop.Location = New System.Drawing.Point(88, 40)
		Me.epgstop.Name = "epgstop"
		Me.epgstop.Size = New System.Drawing.Size(72, 23)
		Me.epgstop.TabIndex = 4
		Me.epgstop.Text = "stoppen"
		AddHandler Me.epgstop.Click, AddressOf Me.EpgstopClick
		' 
		' mg4
		' 
		Me.mg4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.mg4.Items.AddRange(New Object() {"(Jahr)", "(Monat)", "(k.A.)"})
		Me.mg4.Location = New System.Drawing.Point(240, 40)
		Me.mg4.Name = "mg4"
		Me.mg4.Size = New System.Drawing.Size(72, 21)
		Me.mg4.TabIndex = 6
		AddHandler Me.mg4.TextChanged, AddressOf Me.updatemovieguide
		AddHandler Me.mg4.SelectedIndexChanged, AddressOf Me.updatemovieguide
		' 
		' mg5
		' 
		Me.mg5.AutoSize = False
		Me.mg5.Location = New System.Drawing.Point(312, 40)
		Me.mg5.Name = "mg5"
		Me.mg5.Size = New System.Drawing.Size(48, 21)
		Me.mg5.TabIndex = 7
		Me.mg5.Text = ""
		AddHandler Me.mg5.TextChanged, AddressOf Me.updatemovieguide
		' 
		' mg6
		' 
		Me.mg6.AutoSize = False
		Me.mg6.Location = New System.Drawing.Point(56, 32)
		Me.mg6.Name = "mg6"
		Me.mg6.Size = New System.Drawing.Size(72, 21)
		Me.mg6.TabIndex = 12
		Me.mg6.Text = ""
		AddHandler Me.mg6.TextChanged, AddressOf Me.updatemovieguide
		' 
		' mg7
		' 
		Me.mg7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.mg7.Items.AddRange(New Object() {"(Jahr)", "(Monat)", "(k.A.)"})
		Me.mg7.Location = New System.Drawing.Point(128, 32)
		Me.mg7.Name = "mg7"
		Me.mg7.Size = New System.Drawing.Size(72, 21)
		Me.mg7.TabIndex = 13
		AddHandler Me.mg7.TextChanged, AddressOf Me.updatemovieguide
		AddHandler Me.mg7.SelectedIndexChanged, AddressOf Me.updatemovieguide
		' 
		' mg8
		' 
		Me.mg8.AutoSize = False
		Me.mg8.Location = New System.Drawing.Point(200, 32)
		Me.mg8.Name = "mg8"
		Me.mg8.Size = New System.Drawing.Size(40, 21)
		Me.mg8.TabIndex = 14
		Me.mg8.Text = ""
		AddHandler Me.mg8.TextChanged, AddressOf Me.updatemovieguide
		' 
		' mg9
		' 
		Me.mg9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.mg9.Items.AddRange(New Object() {"(Jahr)", "(Monat)", "(k.A.)"})
		Me.mg9.Location = New System.Drawing.Point(240, 32)
		Me.mg9.Name = "mg9"
		Me.mg9.Size = New System.Drawing.Size(72, 21)
		Me.mg9.TabIndex = 15
		AddHandler Me.mg9.TextChanged, AddressOf Me.updatemovieguide
		AddHandler Me.mg9.SelectedIndexChanged, AddressOf Me.updatemovieguide
		' 
		' Autoxmlclick
		' 
		Me.Autoxmlclick.Location = New System.Drawing.Point(8, 168)
		Me.Autoxmlclick.Name = "Autoxmlclick"
		Me.Autoxmlclick.Size = New System.Drawing.Size(192, 22)
		Me.Autoxmlclick.TabIndex = 10
		Me.Autoxmlclick.Text = "Auto"
		AddHandler Me.Autoxmlclick.Click, AddressOf Me.AutoxmlclickClick
		' 
		' archivlokalcheck
		' 
		Me.archivlokalcheck.Enabled = False
		Me.archivlokalcheck.Location = New System.Drawing.Point(24, 32)
		Me.archivlokalcheck.Name = "archivlokalcheck"
		Me.archivlokalcheck.Size = New System.Drawing.Size(296, 24)
		Me.archivlokalcheck.TabIndex = 2
		Me.archivlokalcheck.Text = "lokalen Dateinamen(+ Download-Datum) verwenden"
		AddHandler Me.archivlokalcheck.Click, AddressOf Me.ArchivlokalcheckClick
		' 
		' downloadausgabecheck
		' 
		Me.downloadausgabecheck.Location = New System.Drawing.Point(160, 48)
		Me.downloadausgabecheck.Name = "downloadausgabecheck"
		Me.downloadausgabecheck.Size = New System.Drawing.Size(152, 16)
		Me.downloadausgabecheck.TabIndex = 2
		Me.downloadausgabecheck.Text = "Nutze Downloadausgabe"
		AddHandler Me.downloadausgabecheck.CheckedChanged, AddressOf Me.nutzedownload
		' 
		' boxzeit
		' 
		Me.boxzeit.Location = New System.Drawing.Point(8, 32)
		Me.boxzeit.Name = "boxzeit"
		Me.boxzeit.ReadOnly = True
		Me.boxzeit.Size = New System.Drawing.Size(80, 20)
		Me.boxzeit.TabIndex = 0
		Me.boxzeit.Text = ""
		' 
		' mgstandard
		' 
		Me.mgstandard.Location = New System.Drawing.Point(56, 16)
		Me.mgstandard.Name = "mgstandard"
		Me.mgstandard.Size = New System.Drawing.Size(256, 16)
		Me.mgstandard.TabIndex = 0
		Me.mgstandard.Text = "Standard aus ini"
		Me.mgstandard.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		' 
		' saveFileDialog1
		' 
		Me.saveFileDialog1.DefaultExt = "txt"
		Me.saveFileDialog1.FileName = "ausgabedatei.txt"
		Me.saveFileDialog1.Filter = "Alle Dateien|*.*"
		Me.saveFileDialog1.Title = "Ausgabe speichern unter"
		' 
		' progressBar1
		' 
		Me.progressBar1.Location = New System.Drawing.Point(24, 144)
		Me.progressBar1.Name = "progressBar1"
		Me.progressBar1.Size = New System.Drawing.Size(496, 23)
		Me.progressBar1.TabIndex = 7
		' 
		' movieguide
		' 
		Me.movieguide.Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(0)))
		Me.movieguide.Location = New System.Drawing.Point(176, 64)
		Me.movieguide.Name = "movieguide"
		Me.movieguide.Size = New System.Drawing.Size(184, 16)
		Me.movieguide.TabIndex = 1
		Me.movieguide.Text = "Testausgabe online"
		Me.movieguide.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		' 
		' BoxIP
		' 
		Me.BoxIP.Location = New System.Drawing.Point(32, 24)
		Me.BoxIP.MaxLength = 15
		Me.BoxIP.Name = "BoxIP"
		Me.BoxIP.Size = New System.Drawing.Size(104, 20)
		Me.BoxIP.TabIndex = 2
		Me.BoxIP.Text = "192.168.000.024"
		AddHandler Me.BoxIP.TextChanged, AddressOf Me.TextBox1TextChanged
		' 
		' pxinidarpfadclick
		' 
		Me.pxinidarpfadclick.Location = New System.Drawing.Point(312, 40)
		Me.pxinidarpfadclick.Name = "pxinidarpfadclick"
		Me.pxinidarpfadclick.Size = New System.Drawing.Size(184, 24)
		Me.pxinidarpfadclick.TabIndex = 3
		Me.pxinidarpfadclick.Text = "X.ini (DAR16:9) auswählen"
		AddHandler Me.pxinidarpfadclick.Click, AddressOf Me.PxinidarpfadclickClick
		' 
		' diagnose2
		' 
		Me.diagnose2.Location = New System.Drawing.Point(8, 168)
		Me.diagnose2.Name = "diagnose2"
		Me.diagnose2.Size = New System.Drawing.Size(120, 23)
		Me.diagnose2.TabIndex = 5
		Me.diagnose2.Text = "Diagnose starten"
		Me.toolTip1.SetToolTip(Me.diagnose2, "Startet JtG-Info zur Information über das System")
		AddHandler Me.diagnose2.Click, AddressOf Me.Diagnose1Click
		' 
		' mg3
		' 
		Me.mg3.AutoSize = False
		Me.mg3.Location = New System.Drawing.Point(200, 40)
		Me.mg3.Name = "mg3"
		Me.mg3.Size = New System.Drawing.Size(40, 21)
		Me.mg3.TabIndex = 5
		Me.mg3.Text = ""
		AddHandler Me.mg3.TextChanged, AddressOf Me.updatemovieguide
		' 
		' diagnose1
		' 
		Me.diagnose1.Location = New System.Drawing.Point(16, 120)
		Me.diagnose1.Name = "diagnose1"
		Me.diagnose1.Size = New System.Drawing.Size(152, 23)
		Me.diagnose1.TabIndex = 5
		Me.diagnose1.Text = "Diagnose starten"
		Me.toolTip1.SetToolTip(Me.diagnose1, "Startet JtG-Info zur Information über das System")
		AddHandler Me.diagnose1.Click, AddressOf Me.Diagnose1Click
		' 
		' mg10
		' 
		Me.mg10.AutoSize = False
		Me.mg10.Location = New System.Drawing.Point(312, 32)
		Me.mg10.Name = "mg10"
		Me.mg10.Size = New System.Drawing.Size(48, 21)
		Me.mg10.TabIndex = 16
		Me.mg10.Text = ""
		AddHandler Me.mg10.TextChanged, AddressOf Me.updatemovieguide
		' 
		' proxyport
		' 
		Me.proxyport.Enabled = False
		Me.proxyport.Location = New System.Drawing.Point(368, 144)
		Me.proxyport.Maximum = New System.Decimal(New Integer() {64000, 0, 0, 0})
		Me.proxyport.Name = "proxyport"
		Me.proxyport.Size = New System.Drawing.Size(80, 20)
		Me.proxyport.TabIndex = 12
		Me.proxyport.Value = New System.Decimal(New Integer() {8080, 0, 0, 0})
		' 
		' label18
		' 
		Me.label18.Location = New System.Drawing.Point(8, 32)
		Me.label18.Name = "label18"
		Me.label18.Size = New System.Drawing.Size(208, 16)
		Me.label18.TabIndex = 2
		Me.label18.Text = "Pfad zu ProjectX.jar:"
		' 
		' statusBar1
		' 
		Me.statusBar1.Location = New System.Drawing.Point(0, 249)
		Me.statusBar1.Name = "statusBar1"
		Me.statusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.statusBarPanel1})
		Me.statusBar1.ShowPanels = True
		Me.statusBar1.Size = New System.Drawing.Size(550, 22)
		Me.statusBar1.SizingGrip = False
		Me.statusBar1.TabIndex = 1
		' 
		' label15
		' 
		Me.label15.Location = New System.Drawing.Point(56, 16)
		Me.label15.Name = "label15"
		Me.label15.Size = New System.Drawing.Size(144, 16)
		Me.label15.TabIndex = 17
		Me.label15.Text = "Lokalen Namen anpassen"
		AddHandler Me.label15.Click, AddressOf Me.Label15Click
		' 
		' label14
		' 
		Me.label14.Location = New System.Drawing.Point(16, 8)
		Me.label14.Name = "label14"
		Me.label14.Size = New System.Drawing.Size(208, 16)
		Me.label14.TabIndex = 0
		Me.label14.Text = "Support im Forum zu Jack the Grabber:"
		Me.label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		AddHandler Me.label14.Click, AddressOf Me.Label14Click
		' 
		' server
		' 
		Me.server.Location = New System.Drawing.Point(128, 40)
		Me.server.Name = "server"
		Me.server.Size = New System.Drawing.Size(216, 20)
		Me.server.TabIndex = 7
		Me.server.Text = ""
		' 
		' dboxsender
		' 
		Me.dboxsender.DisplayMember = "chid"
		Me.dboxsender.DropDownWidth = 128
		Me.dboxsender.Location = New System.Drawing.Point(8, 24)
		Me.dboxsender.Name = "dboxsender"
		Me.dboxsender.Size = New System.Drawing.Size(192, 21)
		Me.dboxsender.TabIndex = 1
		AddHandler Me.dboxsender.SelectedIndexChanged, AddressOf Me.DboxsenderSelectedIndexChanged
		' 
		' label11
		' 
		Me.label11.Location = New System.Drawing.Point(24, 160)
		Me.label11.Name = "label11"
		Me.label11.Size = New System.Drawing.Size(432, 16)
		Me.label11.TabIndex = 7
		Me.label11.Text = "diese Sender nicht in Datenbank einfügen (mehrere mit ; trennen)"
		' 
		' label10
		' 
		Me.label10.Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, (CByte(0)))
		Me.label10.Location = New System.Drawing.Point(264, 8)
		Me.label10.Name = "label10"
		Me.label10.Size = New System.Drawing.Size(256, 24)
		Me.label10.TabIndex = 2
		Me.label10.Text = "Bestimmt die Variable (Monat) im Auswahlfenster"
		Me.label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		' 
		' label13
		' 
		Me.label13.Location = New System.Drawing.Point(24, 80)
		Me.label13.Name = "label13"
		Me.label13.Size = New System.Drawing.Size(192, 16)
		Me.label13.TabIndex = 9
		Me.label13.Text = "Pfad zur Ausgabedatei"
		' 
		' label12
		' 
		Me.label12.Location = New System.Drawing.Point(24, 8)
		Me.label12.Name = "label12"
		Me.label12.Size = New System.Drawing.Size(184, 16)
		Me.label12.TabIndex = 8
		Me.label12.Text = "Pfad zur Eingabedatei"
		' 
		' dbkanalliste
		' 
		Me.dbkanalliste.Location = New System.Drawing.Point(184, 56)
		Me.dbkanalliste.Name = "dbkanalliste"
		Me.dbkanalliste.Size = New System.Drawing.Size(104, 23)
		Me.dbkanalliste.TabIndex = 17
		Me.dbkanalliste.Text = "Kanal aus Liste"
		Me.toolTip1.SetToolTip(Me.dbkanalliste, "Kanalauswahl aller auf der Box verfügbaren Kanäle, bei Auswahl werden die Felder" & "" & " gefüllt")
		AddHandler Me.dbkanalliste.Click, AddressOf Me.DbkanallisteClick
		' 
		' Listeleeren
		' 
		Me.Listeleeren.Location = New System.Drawing.Point(424, 168)
		Me.Listeleeren.Name = "Listeleeren"
		Me.Listeleeren.Size = New System.Drawing.Size(104, 22)
		Me.Listeleeren.TabIndex = 11
		Me.Listeleeren.Text = "Liste löschen"
		AddHandler Me.Listeleeren.Click, AddressOf Me.ListeleerenClick
		' 
		' dbupdate
		' 
		Me.dbupdate.Location = New System.Drawing.Point(360, 56)
		Me.dbupdate.Name = "dbupdate"
		Me.dbupdate.Size = New System.Drawing.Size(96, 23)
		Me.dbupdate.TabIndex = 7
		Me.dbupdate.Text = "DB aktualisieren"
		Me.toolTip1.SetToolTip(Me.dbupdate, "Aktualisiert die aktuelle KanalID")
		AddHandler Me.dbupdate.Click, AddressOf Me.DbupdateClick
		' 
		' tabDbox
		' 
		Me.tabDbox.Controls.Add(Me.diagnose1)
		Me.tabDbox.Controls.Add(Me.groupBox8)
		Me.tabDbox.Location = New System.Drawing.Point(4, 22)
		Me.tabDbox.Name = "tabDbox"
		Me.tabDbox.Size = New System.Drawing.Size(536, 198)
		Me.tabDbox.TabIndex = 0
		Me.tabDbox.Text = "DBox-IP"
		' 
		' tbAlternativeArgs
		' 
		Me.tbAlternativeArgs.Location = New System.Drawing.Point(8, 144)
		Me.tbAlternativeArgs.Name = "tbAlternativeArgs"
		Me.tbAlternativeArgs.Size = New System.Drawing.Size(520, 20)
		Me.tbAlternativeArgs.TabIndex = 1
		Me.tbAlternativeArgs.Text = "%1 %2 %3 %4"
		' 
		' internDbConnection
		' 
		AddHandler Me.internDbConnection.InfoMessage, AddressOf Me.InternDbConnectionInfoMessage
		' 
		' dbexport
		' 
		Me.dbexport.Location = New System.Drawing.Point(480, 32)
		Me.dbexport.Name = "dbexport"
		Me.dbexport.Size = New System.Drawing.Size(48, 23)
		Me.dbexport.TabIndex = 20
		Me.dbexport.Text = "export"
		Me.toolTip1.SetToolTip(Me.dbexport, "exportiert die Datenbank nach csv")
		AddHandler Me.dbexport.Click, AddressOf Me.DbexportClick
		' 
		' dataGrid1
		' 
		Me.dataGrid1.AlternatingBackColor = System.Drawing.Color.LightGray
		Me.dataGrid1.BackColor = System.Drawing.Color.DarkGray
		Me.dataGrid1.CaptionBackColor = System.Drawing.Color.White
		Me.dataGrid1.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8F)
		Me.dataGrid1.CaptionForeColor = System.Drawing.Color.Navy
		Me.dataGrid1.ColumnHeadersVisible = False
		Me.dataGrid1.DataMember = ""
		Me.dataGrid1.Enabled = False
		Me.dataGrid1.ForeColor = System.Drawing.Color.Black
		Me.dataGrid1.GridLineColor = System.Drawing.Color.Black
		Me.dataGrid1.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
		Me.dataGrid1.HeaderBackColor = System.Drawing.Color.Silver
		Me.dataGrid1.HeaderForeColor = System.Drawing.Color.Black
		Me.dataGrid1.LinkColor = System.Drawing.Color.Navy
		Me.dataGrid1.Location = New System.Drawing.Point(8, 80)
		Me.dataGrid1.Name = "dataGrid1"
		Me.dataGrid1.ParentRowsBackColor = System.Drawing.Color.White
		Me.dataGrid1.ParentRowsForeColor = System.Drawing.Color.Black
		Me.dataGrid1.PreferredColumnWidth = 80
		Me.dataGrid1.SelectionBackColor = System.Drawing.Color.Navy
		Me.dataGrid1.SelectionForeColor = System.Drawing.Color.White
		Me.dataGrid1.Size = New System.Drawing.Size(520, 112)
		Me.dataGrid1.TabIndex = 0
		AddHandler Me.dataGrid1.MouseDown, AddressOf Me.DataGrid1MouseDown
		AddHandler Me.dataGrid1.Click, AddressOf Me.DataGrid1Click
		' 
		' proxycheck
		' 
		Me.proxycheck.Location = New System.Drawing.Point(128, 120)
		Me.proxycheck.Name = "proxycheck"
		Me.proxycheck.Size = New System.Drawing.Size(248, 16)
		Me.proxycheck.TabIndex = 3
		Me.proxycheck.Text = "Nutze Proxy (noch nicht aktiviert)"
		AddHandler Me.proxycheck.CheckedChanged, AddressOf Me.proxyaktiv
		' 
		' udrecv
		' 
		Me.udrecv.Controls.Add(Me.udrecversionpopup)
		Me.udrecv.Controls.Add(Me.linkLabel3)
		Me.udrecv.Controls.Add(Me.udrecversiontest)
		Me.udrecv.Controls.Add(Me.udreconver)
		Me.udrecv.Controls.Add(Me.udrecaktver)
		Me.udrecv.Controls.Add(Me.label20)
		Me.udrecv.Controls.Add(Me.label19)
		Me.udrecv.Controls.Add(Me.udrecversioncheck)
		Me.udrecv.Location = New System.Drawing.Point(8, 8)
		Me.udrecv.Name = "udrecv"
		Me.udrecv.Size = New System.Drawing.Size(520, 80)
		Me.udrecv.TabIndex = 4
		Me.udrecv.TabStop = False
		Me.udrecv.Text = "udrec-Versionsprüfung"
		' 
		' comboBox1
		' 
		Me.comboBox1.Location = New System.Drawing.Point(24, 16)
		Me.comboBox1.Name = "comboBox1"
		Me.comboBox1.Size = New System.Drawing.Size(121, 21)
		Me.comboBox1.TabIndex = 0
		AddHandler Me.comboBox1.SelectedIndexChanged, AddressOf Me.combobox1change
		' 
		' dbapid1
		' 
		Me.dbapid1.Location = New System.Drawing.Point(312, 24)
		Me.dbapid1.Name = "dbapid1"
		Me.dbapid1.Size = New System.Drawing.Size(48, 20)
		Me.dbapid1.TabIndex = 4
		Me.dbapid1.Text = "apid1"
		' 
		' dbapid2
		' 
		Me.dbapid2.Location = New System.Drawing.Point(368, 24)
		Me.dbapid2.Name = "dbapid2"
		Me.dbapid2.Size = New System.Drawing.Size(48, 20)
		Me.dbapid2.TabIndex = 5
		Me.dbapid2.Text = "apid2"
		' 
		' dbapid3
		' 
		Me.dbapid3.Location = New System.Drawing.Point(424, 24)
		Me.dbapid3.Name = "dbapid3"
		Me.dbapid3.Size = New System.Drawing.Size(48, 20)
		Me.dbapid3.TabIndex = 6
		Me.dbapid3.Text = "apid3"
		' 
		' label35
		' 
		Me.label35.Location = New System.Drawing.Point(8, 104)
		Me.label35.Name = "label35"
		Me.label35.Size = New System.Drawing.Size(520, 40)
		Me.label35.TabIndex = 4
		Me.label35.Text = "In dieser Zeile bitte die Argumente für das alternative Programm angeben, die von" & "" & " JtG erstellten Dateien sind über %1  bis %4 zugreifbar, sind diese leer, wi" & "rd nichts übergeben. Bei *.ts ist nur %1 belegt."
		Me.label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		' 
		' label34
		' 
		Me.label34.Location = New System.Drawing.Point(8, 24)
		Me.label34.Name = "label34"
		Me.label34.Size = New System.Drawing.Size(256, 16)
		Me.label34.TabIndex = 3
		Me.label34.Text = "Pfad zum alternativen Programm:"
		' 
		' label33
		' 
		Me.label33.Location = New System.Drawing.Point(424, 8)
		Me.label33.Name = "label33"
		Me.label33.Size = New System.Drawing.Size(40, 16)
		Me.label33.TabIndex = 13
		Me.label33.Text = "APID 3"
		' 
		' label32
		' 
		Me.label32.Location = New System.Drawing.Point(368, 8)
		Me.label32.Name = "label32"
		Me.label32.Size = New System.Drawing.Size(40, 16)
		Me.label32.TabIndex = 12
		Me.label32.Text = "APID 2"
		' 
		' label31
		' 
		Me.label31.Location = New System.Drawing.Point(312, 8)
		Me.label31.Name = "label31"
		Me.label31.Size = New System.Drawing.Size(48, 16)
		Me.label31.TabIndex = 11
		Me.label31.Text = "APID 1"
		' 
		' label30
		' 
		Me.label30.Location = New System.Drawing.Point(256, 8)
		Me.label30.Name = "label30"
		Me.label30.Size = New System.Drawing.Size(56, 16)
		Me.label30.TabIndex = 10
		Me.label30.Text = "VPID"
		' 
		' tabudrec
		' 
		Me.tabudrec.Controls.Add(Me.udrecv)
		Me.tabudrec.Location = New System.Drawing.Point(4, 22)
		Me.tabudrec.Name = "tabudrec"
		Me.tabudrec.Size = New System.Drawing.Size(536, 198)
		Me.tabudrec.TabIndex = 1
		Me.tabudrec.Text = "udrec"
		' 
		' contextMenu1
		' 
		Me.contextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuItem1})
		' 
		' ausgabesuchen
		' 
		Me.ausgabesuchen.Location = New System.Drawing.Point(24, 120)
		Me.ausgabesuchen.Name = "ausgabesuchen"
		Me.ausgabesuchen.Size = New System.Drawing.Size(88, 23)
		Me.ausgabesuchen.TabIndex = 4
		Me.ausgabesuchen.Text = "Durchsuchen"
		AddHandler Me.ausgabesuchen.Click, AddressOf Me.ausgabedateidialog
		' 
		' proxyvorsatz
		' 
		Me.proxyvorsatz.Enabled = False
		Me.proxyvorsatz.Location = New System.Drawing.Point(128, 176)
		Me.proxyvorsatz.Name = "proxyvorsatz"
		Me.proxyvorsatz.Size = New System.Drawing.Size(128, 20)
		Me.proxyvorsatz.TabIndex = 11
		Me.proxyvorsatz.Text = ""
		' 
		' titelausnamen
		' 
		Me.titelausnamen.Location = New System.Drawing.Point(16, 64)
		Me.titelausnamen.Name = "titelausnamen"
		Me.titelausnamen.Size = New System.Drawing.Size(216, 16)
		Me.titelausnamen.TabIndex = 3
		Me.titelausnamen.Text = "Titel aus Namen der Videodatei"
		Me.toolTip1.SetToolTip(Me.titelausnamen, "Wenn aktiviert, wird epgtitle aus dem Namen der Videodatei erstellt")
		' 
		' mgstandardradio
		' 
		Me.mgstandardradio.Location = New System.Drawing.Point(368, 16)
		Me.mgstandardradio.Name = "mgstandardradio"
		Me.mgstandardradio.TabIndex = 8
		Me.mgstandardradio.Text = "verwenden"
		AddHandler Me.mgstandardradio.CheckedChanged, AddressOf Me.updatemovieguide
		' 
		' chkNurNeue
		' 
		Me.chkNurNeue.Location = New System.Drawing.Point(24, 96)
		Me.chkNurNeue.Name = "chkNurNeue"
		Me.chkNurNeue.Size = New System.Drawing.Size(208, 16)
		Me.chkNurNeue.TabIndex = 6
		Me.chkNurNeue.Text = "Nur Daten nach 'Jetzt' eintragen"
		' 
		' label28
		' 
		Me.label28.Location = New System.Drawing.Point(8, 8)
		Me.label28.Name = "label28"
		Me.label28.Size = New System.Drawing.Size(100, 16)
		Me.label28.TabIndex = 8
		Me.label28.Text = "KanalID"
		' 
		' label29
		' 
		Me.label29.Location = New System.Drawing.Point(96, 8)
		Me.label29.Name = "label29"
		Me.label29.Size = New System.Drawing.Size(100, 16)
		Me.label29.TabIndex = 9
		Me.label29.Text = "Kanalname"
		' 
		' label26
		' 
		Me.label26.Location = New System.Drawing.Point(176, 16)
		Me.label26.Name = "label26"
		Me.label26.Size = New System.Drawing.Size(112, 24)
		Me.label26.TabIndex = 2
		Me.label26.Text = "Sectionsd Meldung"
		' 
		' jtgbox2ip
		' 
		Me.jtgbox2ip.Location = New System.Drawing.Point(8, 72)
		Me.jtgbox2ip.Name = "jtgbox2ip"
		Me.jtgbox2ip.Size = New System.Drawing.Size(152, 23)
		Me.jtgbox2ip.TabIndex = 4
		Me.jtgbox2ip.Text = "BoxIP(2) aus JtG auslesen"
		AddHandler Me.jtgbox2ip.Click, AddressOf Me.Jtgbox2ipClick
		' 
		' erstellemyservices
		' 
		Me.erstellemyservices.Location = New System.Drawing.Point(8, 96)
		Me.erstellemyservices.Name = "erstellemyservices"
		Me.erstellemyservices.Size = New System.Drawing.Size(192, 23)
		Me.erstellemyservices.TabIndex = 3
		Me.erstellemyservices.Text = "XML erstellen"
		AddHandler Me.erstellemyservices.Click, AddressOf Me.ErstellemyservicesClick
		' 
		' label25
		' 
		Me.label25.Location = New System.Drawing.Point(96, 56)
		Me.label25.Name = "label25"
		Me.label25.Size = New System.Drawing.Size(64, 16)
		Me.label25.TabIndex = 7
		Me.label25.Text = "PC-Datum"
		' 
		' label22
		' 
		Me.label22.Location = New System.Drawing.Point(8, 16)
		Me.label22.Name = "label22"
		Me.label22.Size = New System.Drawing.Size(56, 16)
		Me.label22.TabIndex = 4
		Me.label22.Text = "DBox-Zeit"
		' 
		' label23
		' 
		Me.label23.Location = New System.Drawing.Point(96, 16)
		Me.label23.Name = "label23"
		Me.label23.Size = New System.Drawing.Size(56, 16)
		Me.label23.TabIndex = 5
		Me.label23.Text = "PC-Zeit"
		' 
		' label20
		' 
		Me.label20.Location = New System.Drawing.Point(16, 56)
		Me.label20.Name = "label20"
		Me.label20.Size = New System.Drawing.Size(104, 16)
		Me.label20.TabIndex = 2
		Me.label20.Text = "verfügbare Version:"
		Me.label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		' 
		' label21
		' 
		Me.label21.Location = New System.Drawing.Point(216, 8)
		Me.label21.Name = "label21"
		Me.label21.Size = New System.Drawing.Size(120, 15)
		Me.label21.TabIndex = 6
		Me.label21.Text = "Unterkanal Auswahl:"
		' 
		' checksize
		' 
		Me.checksize.Checked = True
		Me.checksize.CheckState = System.Windows.Forms.CheckState.Checked
		Me.checksize.Location = New System.Drawing.Point(8, 80)
		Me.checksize.Name = "checksize"
		Me.checksize.Size = New System.Drawing.Size(200, 24)
		Me.checksize.TabIndex = 4
		Me.checksize.Text = "Downloadgröße prüfen?"
		' 
		' splitpfadbutton
		' 
		Me.splitpfadbutton.Location = New System.Drawing.Point(368, 104)
		Me.splitpfadbutton.Name = "splitpfadbutton"
		Me.splitpfadbutton.Size = New System.Drawing.Size(168, 23)
		Me.splitpfadbutton.TabIndex = 8
		Me.splitpfadbutton.Text = "Pfad zu Fragmenten"
		AddHandler Me.splitpfadbutton.Click, AddressOf Me.SplitpfadbuttonClick
		' 
		' jtgcheck
		' 
		Me.jtgcheck.Location = New System.Drawing.Point(160, 120)
		Me.jtgcheck.Name = "jtgcheck"
		Me.jtgcheck.Size = New System.Drawing.Size(152, 16)
		Me.jtgcheck.TabIndex = 5
		Me.jtgcheck.Text = "Nutze JtG-Verzeicnis"
		AddHandler Me.jtgcheck.CheckedChanged, AddressOf Me.nutzejtg
		' 
		' dbentfernen
		' 
		Me.dbentfernen.Location = New System.Drawing.Point(456, 56)
		Me.dbentfernen.Name = "dbentfernen"
		Me.dbentfernen.Size = New System.Drawing.Size(72, 23)
		Me.dbentfernen.TabIndex = 18
		Me.dbentfernen.Text = "entfernen"
		Me.toolTip1.SetToolTip(Me.dbentfernen, "Entfernt die aktuelle KanalID aus der Datenbank")
		AddHandler Me.dbentfernen.Click, AddressOf Me.DbentfernenClick
		' 
		' movieguidelokal
		' 
		Me.movieguidelokal.Font = New System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (CByte(0)))
		Me.movieguidelokal.Location = New System.Drawing.Point(176, 56)
		Me.movieguidelokal.Name = "movieguidelokal"
		Me.movieguidelokal.Size = New System.Drawing.Size(200, 16)
		Me.movieguidelokal.TabIndex = 19
		Me.movieguidelokal.Text = "Testausgabe lokal"
		Me.movieguidelokal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		' 
		' splitcheck
		' 
		Me.splitcheck.Location = New System.Drawing.Point(8, 104)
		Me.splitcheck.Name = "splitcheck"
		Me.splitcheck.Size = New System.Drawing.Size(296, 24)
		Me.splitcheck.TabIndex = 7
		Me.splitcheck.Text = "Textfragmente Monatsweise teilen (nur mguide_d_s)"
		AddHandler Me.splitcheck.CheckedChanged, AddressOf Me.updatemovieguide
		' 
		' dbkanalid
		' 
		Me.dbkanalid.Location = New System.Drawing.Point(8, 24)
		Me.dbkanalid.Name = "dbkanalid"
		Me.dbkanalid.ReadOnly = True
		Me.dbkanalid.Size = New System.Drawing.Size(80, 20)
		Me.dbkanalid.TabIndex = 1
		Me.dbkanalid.Text = "KanalId"
		' 
		' keinesubclick
		' 
		Me.keinesubclick.Location = New System.Drawing.Point(304, 168)
		Me.keinesubclick.Name = "keinesubclick"
		Me.keinesubclick.Size = New System.Drawing.Size(80, 22)
		Me.keinesubclick.TabIndex = 9
		Me.keinesubclick.Text = "Keine"
		AddHandler Me.keinesubclick.Click, AddressOf Me.KeinesubclickClick
		' 
		' richTextBox1
		' 
		Me.richTextBox1.BackColor = System.Drawing.SystemColors.Info
		Me.richTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.richTextBox1.ContextMenu = Me.contextMenu1
		Me.richTextBox1.Location = New System.Drawing.Point(160, 32)
		Me.richTextBox1.Name = "richTextBox1"
		Me.richTextBox1.ReadOnly = True
		Me.richTextBox1.Size = New System.Drawing.Size(360, 96)
		Me.richTextBox1.TabIndex = 6
		Me.richTextBox1.Text = ""
		Me.richTextBox1.WordWrap = False
		Me.richTextBox1.ZoomFactor = 0.8000488F
		AddHandler Me.richTextBox1.LinkClicked, AddressOf Me.RichTextBox1LinkClicked
		' 
		' epgstatus
		' 
		Me.epgstatus.Location = New System.Drawing.Point(8, 16)
		Me.epgstatus.Name = "epgstatus"
		Me.epgstatus.Size = New System.Drawing.Size(152, 23)
		Me.epgstatus.TabIndex = 0
		Me.epgstatus.Text = "Status"
		AddHandler Me.epgstatus.Click, AddressOf Me.EpgstatusClick
		' 
		' holdboxzeit
		' 
		Me.holdboxzeit.Location = New System.Drawing.Point(8, 104)
		Me.holdboxzeit.Name = "holdboxzeit"
		Me.holdboxzeit.Size = New System.Drawing.Size(80, 23)
		Me.holdboxzeit.TabIndex = 8
		Me.holdboxzeit.Text = "Hole Zeit"
		AddHandler Me.holdboxzeit.Click, AddressOf Me.HoldboxzeitClick
		' 
		' epgmeldung
		' 
		Me.epgmeldung.Location = New System.Drawing.Point(168, 40)
		Me.epgmeldung.Name = "epgmeldung"
		Me.epgmeldung.ReadOnly = True
		Me.epgmeldung.Size = New System.Drawing.Size(136, 20)
		Me.epgmeldung.TabIndex = 1
		Me.epgmeldung.Text = "nicht abgefragt"
		' 
		' dboxsenderholen
		' 
		Me.dboxsenderholen.Location = New System.Drawing.Point(8, 48)
		Me.dboxsenderholen.Name = "dboxsenderholen"
		Me.dboxsenderholen.Size = New System.Drawing.Size(192, 23)
		Me.dboxsenderholen.TabIndex = 0
		Me.dboxsenderholen.Text = "Sender holen"
		AddHandler Me.dboxsenderholen.Click, AddressOf Me.DboxsenderholenClick
		' 
		' pczeit
		' 
		Me.pczeit.Location = New System.Drawing.Point(88, 32)
		Me.pczeit.Name = "pczeit"
		Me.pczeit.ReadOnly = True
		Me.pczeit.Size = New System.Drawing.Size(80, 20)
		Me.pczeit.TabIndex = 1
		Me.pczeit.Text = ""
		' 
		' pxinipfadclick
		' 
		Me.pxinipfadclick.Location = New System.Drawing.Point(24, 40)
		Me.pxinipfadclick.Name = "pxinipfadclick"
		Me.pxinipfadclick.Size = New System.Drawing.Size(184, 24)
		Me.pxinipfadclick.TabIndex = 1
		Me.pxinipfadclick.Text = "X.ini (normal) auswählen"
		AddHandler Me.pxinipfadclick.Click, AddressOf Me.PxinipfadclickClick
		' 
		' tabmyservices
		' 
		Me.tabmyservices.Controls.Add(Me.wizardstart)
		Me.tabmyservices.Controls.Add(Me.dboxoptionen)
		Me.tabmyservices.Controls.Add(Me.Listeleeren)
		Me.tabmyservices.Controls.Add(Me.dboxsender)
		Me.tabmyservices.Controls.Add(Me.label27)
		Me.tabmyservices.Controls.Add(Me.dboxsenderholen)
		Me.tabmyservices.Controls.Add(Me.dboxunterkanäle)
		Me.tabmyservices.Controls.Add(Me.erstellemyservices)
		Me.tabmyservices.Controls.Add(Me.myservicescheck)
		Me.tabmyservices.Controls.Add(Me.allesubclick)
		Me.tabmyservices.Controls.Add(Me.keinesubclick)
		Me.tabmyservices.Controls.Add(Me.Autoxmlclick)
		Me.tabmyservices.Controls.Add(Me.label21)
		Me.tabmyservices.Controls.Add(Me.chid)
		Me.tabmyservices.Location = New System.Drawing.Point(4, 22)
		Me.tabmyservices.Name = "tabmyservices"
		Me.tabmyservices.Size = New System.Drawing.Size(536, 198)
		Me.tabmyservices.TabIndex = 1
		Me.tabmyservices.Text = "myservices.xml"
		' 
		' tabPage8
		' 
		Me.tabPage8.Controls.Add(Me.tabControl3)
		Me.tabPage8.Location = New System.Drawing.Point(4, 22)
		Me.tabPage8.Name = "tabPage8"
		Me.tabPage8.Size = New System.Drawing.Size(544, 230)
		Me.tabPage8.TabIndex = 7
		Me.tabPage8.Text = "ProjectX"
		' 
		' linkLabel1
		' 
		Me.linkLabel1.Location = New System.Drawing.Point(232, 8)
		Me.linkLabel1.Name = "linkLabel1"
		Me.linkLabel1.Size = New System.Drawing.Size(176, 16)
		Me.linkLabel1.TabIndex = 1
		Me.linkLabel1.TabStop = True
		Me.linkLabel1.Text = "Zur Jack the Grabber Homepage"
		Me.linkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		AddHandler Me.linkLabel1.LinkClicked, AddressOf Me.LinkLabel1LinkClicked
		' 
		' groupBox1
		' 
		Me.groupBox1.Controls.Add(Me.label10)
		Me.groupBox1.Controls.Add(Me.folgemonatradio)
		Me.groupBox1.Controls.Add(Me.aktuellermonatradio)
		Me.groupBox1.Location = New System.Drawing.Point(8, 96)
		Me.groupBox1.Name = "groupBox1"
		Me.groupBox1.Size = New System.Drawing.Size(528, 40)
		Me.groupBox1.TabIndex = 10
		Me.groupBox1.TabStop = False
		Me.groupBox1.Text = "Monat"
		' 
		' groupBox2
		' 
		Me.groupBox2.Controls.Add(Me.internmdbkomprimieren)
		Me.groupBox2.Controls.Add(Me.logimmer)
		Me.groupBox2.Controls.Add(Me.tempdel)
		Me.groupBox2.Location = New System.Drawing.Point(8, 152)
		Me.groupBox2.Name = "groupBox2"
		Me.groupBox2.Size = New System.Drawing.Size(528, 64)
		Me.groupBox2.TabIndex = 6
		Me.groupBox2.TabStop = False
		Me.groupBox2.Text = "Globale Optionen"
		' 
		' groupBox3
		' 
		Me.groupBox3.Controls.Add(Me.pxinidarpfadclick)
		Me.groupBox3.Controls.Add(Me.pxinialtcheck)
		Me.groupBox3.Controls.Add(Me.pxinipfadclick)
		Me.groupBox3.Controls.Add(Me.pxinicheck)
		Me.groupBox3.Location = New System.Drawing.Point(8, 104)
		Me.groupBox3.Name = "groupBox3"
		Me.groupBox3.Size = New System.Drawing.Size(520, 72)
		Me.groupBox3.TabIndex = 4
		Me.groupBox3.TabStop = False
		Me.groupBox3.Text = "X.ini"
		' 
		' groupBox4
		' 
		Me.groupBox4.Controls.Add(Me.richTextBox2)
		Me.groupBox4.Location = New System.Drawing.Point(8, 56)
		Me.groupBox4.Name = "groupBox4"
		Me.groupBox4.Size = New System.Drawing.Size(528, 160)
		Me.groupBox4.TabIndex = 4
		Me.groupBox4.TabStop = False
		Me.groupBox4.Text = "ReadMe.txt"
		' 
		' groupBox5
		' 
		Me.groupBox5.Controls.Add(Me.nhttpendcheck)
		Me.groupBox5.Controls.Add(Me.nhttpend)
		Me.groupBox5.Controls.Add(Me.linkLabel4)
		Me.groupBox5.Location = New System.Drawing.Point(8, 8)
		Me.groupBox5.Name = "groupBox5"
		Me.groupBox5.Size = New System.Drawing.Size(360, 88)
		Me.groupBox5.TabIndex = 0
		Me.groupBox5.TabStop = False
		Me.groupBox5.Text = "Kommando an Webserver nach Aufnahme"
		' 
		' groupBox6
		' 
		Me.groupBox6.Controls.Add(Me.label25)
		Me.groupBox6.Controls.Add(Me.label24)
		Me.groupBox6.Controls.Add(Me.label23)
		Me.groupBox6.Controls.Add(Me.label22)
		Me.groupBox6.Controls.Add(Me.pcdatum)
		Me.groupBox6.Controls.Add(Me.boxdatum)
		Me.groupBox6.Controls.Add(Me.pczeit)
		Me.groupBox6.Controls.Add(Me.boxzeit)
		Me.groupBox6.Controls.Add(Me.holdboxzeit)
		Me.groupBox6.Controls.Add(Me.setzepczeit)
		Me.groupBox6.Location = New System.Drawing.Point(8, 8)
		Me.groupBox6.Name = "groupBox6"
		Me.groupBox6.Size = New System.Drawing.Size(184, 144)
		Me.groupBox6.TabIndex = 0
		Me.groupBox6.TabStop = False
		Me.groupBox6.Text = "DBox Zeit und Datum"
		' 
		' groupBox7
		' 
		Me.groupBox7.Controls.Add(Me.epgstop)
		Me.groupBox7.Controls.Add(Me.epgstart)
		Me.groupBox7.Controls.Add(Me.label26)
		Me.groupBox7.Controls.Add(Me.epgmeldung)
		Me.groupBox7.Controls.Add(Me.epgstatus)
		Me.groupBox7.Location = New System.Drawing.Point(192, 8)
		Me.groupBox7.Name = "groupBox7"
		Me.groupBox7.Size = New System.Drawing.Size(336, 72)
		Me.groupBox7.TabIndex = 3
		Me.groupBox7.TabStop = False
		Me.groupBox7.Text = "Sectionsd"
		' 
		' groupBox8
		' 
		Me.groupBox8.Controls.Add(Me.jtgbox2ip)
		Me.groupBox8.Controls.Add(Me.jtgbox1ip)
		Me.groupBox8.Controls.Add(Me.BoxIP)
		Me.groupBox8.Location = New System.Drawing.Point(8, 8)
		Me.groupBox8.Name = "groupBox8"
		Me.groupBox8.Size = New System.Drawing.Size(168, 104)
		Me.groupBox8.TabIndex = 4
		Me.groupBox8.TabStop = False
		Me.groupBox8.Text = "IP-Adresse DBox"
		' 
		' groupBox9
		' 
		Me.groupBox9.Controls.Add(Me.mg10)
		Me.groupBox9.Controls.Add(Me.label15)
		Me.groupBox9.Controls.Add(Me.mg9)
		Me.groupBox9.Controls.Add(Me.mg8)
		Me.groupBox9.Controls.Add(Me.mg7)
		Me.groupBox9.Controls.Add(Me.mg6)
		Me.groupBox9.Controls.Add(Me.movieguidelokal)
		Me.groupBox9.Controls.Add(Me.label16)
		Me.groupBox9.Location = New System.Drawing.Point(8, 136)
		Me.groupBox9.Name = "groupBox9"
		Me.groupBox9.Size = New System.Drawing.Size(528, 80)
		Me.groupBox9.TabIndex = 12
		Me.groupBox9.TabStop = False
		Me.groupBox9.Text = "Movieguide lokal"
		' 
		' menuItem1
		' 
		Me.menuItem1.Index = 0
		Me.menuItem1.Text = "Den gesamten Text in Zwischenablage kopieren"
		AddHandler Me.menuItem1.Click, AddressOf Me.MenuItem1Click
		' 
		' eingabedatei
		' 
		Me.eingabedatei.Location = New System.Drawing.Point(24, 24)
		Me.eingabedatei.Name = "eingabedatei"
		Me.eingabedatei.Size = New System.Drawing.Size(296, 20)
		Me.eingabedatei.TabIndex = 0
		Me.eingabedatei.Text = ""
		' 
		' dbdboxtest
		' 
		Me.dbdboxtest.Location = New System.Drawing.Point(88, 56)
		Me.dbdboxtest.Name = "dbdboxtest"
		Me.dbdboxtest.Size = New System.Drawing.Size(96, 23)
		Me.dbdboxtest.TabIndex = 15
		Me.dbdboxtest.Text = "auf DBox prüfen"
		Me.toolTip1.SetToolTip(Me.dbdboxtest, "Prüft die im Feld 'KanalID' angegebene ID auf der DBox und schreibt Name und Pids" & "" & " in die Felder")
		AddHandler Me.dbdboxtest.Click, AddressOf Me.DbdboxtestClick
		' 
		' dboxoptionen
		' 
		Me.dboxoptionen.Location = New System.Drawing.Point(8, 144)
		Me.dboxoptionen.Name = "dboxoptionen"
		Me.dboxoptionen.Size = New System.Drawing.Size(192, 23)
		Me.dboxoptionen.TabIndex = 12
		Me.dboxoptionen.Text = "Optionen"
		AddHandler Me.dboxoptionen.Click, AddressOf Me.DboxoptionenClick
		' 
		' tabPage9
		' 
		Me.tabPage9.Controls.Add(Me.tabControl2)
		Me.tabPage9.Location = New System.Drawing.Point(4, 22)
		Me.tabPage9.Name = "tabPage9"
		Me.tabPage9.Size = New System.Drawing.Size(544, 230)
		Me.tabPage9.TabIndex = 8
		Me.tabPage9.Text = "DBox"
		' 
		' tabPage6
		' 
		Me.tabPage6.Controls.Add(Me.splitpfadbutton)
		Me.tabPage6.Controls.Add(Me.splitcheck)
		Me.tabPage6.Controls.Add(Me.groupBox2)
		Me.tabPage6.Controls.Add(Me.zippen)
		Me.tabPage6.Controls.Add(Me.archivpfadbutton)
		Me.tabPage6.Controls.Add(Me.checksize)
		Me.tabPage6.Controls.Add(Me.archivdatencheck)
		Me.tabPage6.Controls.Add(Me.archivlokalcheck)
		Me.tabPage6.Controls.Add(Me.archivcheck)
		Me.tabPage6.Location = New System.Drawing.Point(4, 22)
		Me.tabPage6.Name = "tabPage6"
		Me.tabPage6.Size = New System.Drawing.Size(544, 230)
		Me.tabPage6.TabIndex = 5
		Me.tabPage6.Text = "Optionen"
		' 
		' tabPage7
		' 
		Me.tabPage7.Controls.Add(Me.linkLabel6)
		Me.tabPage7.Controls.Add(Me.linkLabel5)
		Me.tabPage7.Controls.Add(Me.groupBox4)
		Me.tabPage7.Controls.Add(Me.linkLabel2)
		Me.tabPage7.Controls.Add(Me.label17)
		Me.tabPage7.Controls.Add(Me.linkLabel1)
		Me.tabPage7.Controls.Add(Me.label14)
		Me.tabPage7.Location = New System.Drawing.Point(4, 22)
		Me.tabPage7.Name = "tabPage7"
		Me.tabPage7.Size = New System.Drawing.Size(544, 230)
		Me.tabPage7.TabIndex = 6
		Me.tabPage7.Text = "Hilfe"
		' 
		' tabPage4
		' 
		Me.tabPage4.Controls.Add(Me.tabControl4)
		Me.tabPage4.Location = New System.Drawing.Point(4, 22)
		Me.tabPage4.Name = "tabPage4"
		Me.tabPage4.Size = New System.Drawing.Size(544, 230)
		Me.tabPage4.TabIndex = 3
		Me.tabPage4.Text = "JtG"
		' 
		' tabPage5
		' 
		Me.tabPage5.Controls.Add(Me.label13)
		Me.tabPage5.Controls.Add(Me.label12)
		Me.tabPage5.Controls.Add(Me.label11)
		Me.tabPage5.Controls.Add(Me.suchenach)
		Me.tabPage5.Controls.Add(Me.jtgcheck)
		Me.tabPage5.Controls.Add(Me.ausgabesuchen)
		Me.tabPage5.Controls.Add(Me.eingabesuchen)
		Me.tabPage5.Controls.Add(Me.downloadausgabecheck)
		Me.tabPage5.Controls.Add(Me.ausgabedatei)
		Me.tabPage5.Controls.Add(Me.eingabedatei)
		Me.tabPage5.Location = New System.Drawing.Point(4, 22)
		Me.tabPage5.Name = "tabPage5"
		Me.tabPage5.Size = New System.Drawing.Size(544, 230)
		Me.tabPage5.TabIndex = 4
		Me.tabPage5.Text = "Dateibearbeitung"
		' 
		' tabPage2
		' 
		Me.tabPage2.Controls.Add(Me.onlinecheck)
		Me.tabPage2.Controls.Add(Me.button1)
		Me.tabPage2.Controls.Add(Me.tempcheck)
		Me.tabPage2.Controls.Add(Me.namecheck)
		Me.tabPage2.Controls.Add(Me.proxyport)
		Me.tabPage2.Controls.Add(Me.proxyvorsatz)
		Me.tabPage2.Controls.Add(Me.proxyserver)
		Me.tabPage2.Controls.Add(Me.lokalpfad)
		Me.tabPage2.Controls.Add(Me.onlinepfad)
		Me.tabPage2.Controls.Add(Me.server)
		Me.tabPage2.Controls.Add(Me.label6)
		Me.tabPage2.Controls.Add(Me.label5)
		Me.tabPage2.Controls.Add(Me.label4)
		Me.tabPage2.Controls.Add(Me.proxycheck)
		Me.tabPage2.Controls.Add(Me.label2)
		Me.tabPage2.Controls.Add(Me.label1)
		Me.tabPage2.Controls.Add(Me.label3)
		Me.tabPage2.Location = New System.Drawing.Point(4, 22)
		Me.tabPage2.Name = "tabPage2"
		Me.tabPage2.Size = New System.Drawing.Size(544, 230)
		Me.tabPage2.TabIndex = 1
		Me.tabPage2.Text = "Server/Datei"
		' 
		' tabPage3
		' 
		Me.tabPage3.Controls.Add(Me.groupBox10)
		Me.tabPage3.Controls.Add(Me.groupBox9)
		Me.tabPage3.Controls.Add(Me.groupBox1)
		Me.tabPage3.Location = New System.Drawing.Point(4, 22)
		Me.tabPage3.Name = "tabPage3"
		Me.tabPage3.Size = New System.Drawing.Size(544, 230)
		Me.tabPage3.TabIndex = 2
		Me.tabPage3.Text = "MovieGuide"
		' 
		' tabPage1
		' 
		Me.tabPage1.Controls.Add(Me.label8)
		Me.tabPage1.Controls.Add(Me.progressBar1)
		Me.tabPage1.Controls.Add(Me.richTextBox1)
		Me.tabPage1.Controls.Add(Me.prozess)
		Me.tabPage1.Controls.Add(Me.speichern)
		Me.tabPage1.Controls.Add(Me.profilweg)
		Me.tabPage1.Controls.Add(Me.profilzu)
		Me.tabPage1.Controls.Add(Me.savecheck)
		Me.tabPage1.Controls.Add(Me.comboBox1)
		Me.tabPage1.Location = New System.Drawing.Point(4, 22)
		Me.tabPage1.Name = "tabPage1"
		Me.tabPage1.Size = New System.Drawing.Size(544, 230)
		Me.tabPage1.TabIndex = 0
		Me.tabPage1.Text = "Profile"
		' 
		' label17
		' 
		Me.label17.Location = New System.Drawing.Point(24, 32)
		Me.label17.Name = "label17"
		Me.label17.Size = New System.Drawing.Size(176, 24)
		Me.label17.TabIndex = 2
		Me.label17.Text = "Genutzt wird die SharpZipLib, welche unter der GPL steht:"
		Me.label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		' 
		' label16
		' 
		Me.label16.Location = New System.Drawing.Point(56, 56)
		Me.label16.Name = "label16"
		Me.label16.Size = New System.Drawing.Size(104, 16)
		Me.label16.TabIndex = 18
		Me.label16.Text = "Vorschau lokal:"
		Me.label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		' 
		' udrecversionpopup
		' 
		Me.udrecversionpopup.Location = New System.Drawing.Point(288, 16)
		Me.udrecversionpopup.Name = "udrecversionpopup"
		Me.udrecversionpopup.Size = New System.Drawing.Size(160, 16)
		Me.udrecversionpopup.TabIndex = 7
		Me.udrecversionpopup.Text = "Meldung bei neuer Vesion"
		Me.udrecversionpopup.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		' 
		' tabalternativ
		' 
		Me.tabalternativ.Controls.Add(Me.label35)
		Me.tabalternativ.Controls.Add(Me.label34)
		Me.tabalternativ.Controls.Add(Me.butDurchsuchealternativ)
		Me.tabalternativ.Controls.Add(Me.tbAlternativeArgs)
		Me.tabalternativ.Controls.Add(Me.tbPfadalternativ)
		Me.tabalternativ.Location = New System.Drawing.Point(4, 22)
		Me.tabalternativ.Name = "tabalternativ"
		Me.tabalternativ.Size = New System.Drawing.Size(536, 198)
		Me.tabalternativ.TabIndex = 3
		Me.tabalternativ.Text = "anderes Programm"
		' 
		' zippen
		' 
		Me.zippen.Location = New System.Drawing.Point(368, 56)
		Me.zippen.Name = "zippen"
		Me.zippen.Size = New System.Drawing.Size(120, 24)
		Me.zippen.TabIndex = 5
		Me.zippen.Text = "Datei (zip)packen?"
		' 
		' startalternativchk
		' 
		Me.startalternativchk.Location = New System.Drawing.Point(216, 8)
		Me.startalternativchk.Name = "startalternativchk"
		Me.startalternativchk.Size = New System.Drawing.Size(272, 16)
		Me.startalternativchk.TabIndex = 6
		Me.startalternativchk.Text = "anderes Programm nach Aufnahme starten"
		AddHandler Me.startalternativchk.CheckedChanged, AddressOf Me.StartalternativchkCheckedChanged
		' 
		' entferne00check
		' 
		Me.entferne00check.Location = New System.Drawing.Point(16, 40)
		Me.entferne00check.Name = "entferne00check"
		Me.entferne00check.Size = New System.Drawing.Size(216, 16)
		Me.entferne00check.TabIndex = 2
		Me.entferne00check.Text = "_01 usw. aus Dateinamen entfernen"
		' 
		' lokalpfad
		' 
		Me.lokalpfad.Location = New System.Drawing.Point(128, 88)
		Me.lokalpfad.Name = "lokalpfad"
		Me.lokalpfad.Size = New System.Drawing.Size(216, 20)
		Me.lokalpfad.TabIndex = 9
		Me.lokalpfad.Text = ""
		' 
		' prozess
		' 
		Me.prozess.Location = New System.Drawing.Point(24, 176)
		Me.prozess.Name = "prozess"
		Me.prozess.Size = New System.Drawing.Size(496, 40)
		Me.prozess.TabIndex = 5
		Me.prozess.Text = "Ausgewähltes Profil starten"
		AddHandler Me.prozess.Click, AddressOf Me.prozessclick
		' 
		' pxausgabecheck
		' 
		Me.pxausgabecheck.Location = New System.Drawing.Point(16, 176)
		Me.pxausgabecheck.Name = "pxausgabecheck"
		Me.pxausgabecheck.Size = New System.Drawing.Size(296, 16)
		Me.pxausgabecheck.TabIndex = 3
		Me.pxausgabecheck.Text = "Ausgaben von ProjectX in JtG zeigen (zeitverzögert)"
		' 
		' udrecaktver
		' 
		Me.udrecaktver.Location = New System.Drawing.Point(136, 40)
		Me.udrecaktver.Name = "udrecaktver"
		Me.udrecaktver.Size = New System.Drawing.Size(184, 16)
		Me.udrecaktver.TabIndex = 3
		Me.udrecaktver.Text = "nicht geprüft"
		Me.udrecaktver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		' 
		' mg2
		' 
		Me.mg2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.mg2.Items.AddRange(New Object() {"(Jahr)", "(Monat)", "(k.A.)"})
		Me.mg2.Location = New System.Drawing.Point(128, 40)
		Me.mg2.Name = "mg2"
		Me.mg2.Size = New System.Drawing.Size(72, 21)
		Me.mg2.TabIndex = 4
		AddHandler Me.mg2.TextChanged, AddressOf Me.updatemovieguide
		AddHandler Me.mg2.SelectedIndexChanged, AddressOf Me.updatemovieguide
		' 
		' epg2xmlcheck
		' 
		Me.epg2xmlcheck.Location = New System.Drawing.Point(16, 16)
		Me.epg2xmlcheck.Name = "epg2xmlcheck"
		Me.epg2xmlcheck.Size = New System.Drawing.Size(368, 16)
		Me.epg2xmlcheck.TabIndex = 0
		Me.epg2xmlcheck.Text = "Nach der Aufnahme xml aus EPG-Daten erstellen (vor ProjectX)"
		AddHandler Me.epg2xmlcheck.CheckedChanged, AddressOf Me.Epg2xmlcheckCheckedChanged
		' 
		' proxyserver
		' 
		Me.proxyserver.Enabled = False
		Me.proxyserver.Location = New System.Drawing.Point(128, 144)
		Me.proxyserver.Name = "proxyserver"
		Me.proxyserver.Size = New System.Drawing.Size(128, 20)
		Me.proxyserver.TabIndex = 10
		Me.proxyserver.Text = ""
		' 
		' profilzu
		' 
		Me.profilzu.Location = New System.Drawing.Point(24, 40)
		Me.profilzu.Name = "profilzu"
		Me.profilzu.Size = New System.Drawing.Size(56, 23)
		Me.profilzu.TabIndex = 2
		Me.profilzu.Text = "Profil +"
		AddHandler Me.profilzu.Click, AddressOf Me.profilzuclick
		' 
		' ausgabedatei
		' 
		Me.ausgabedatei.Location = New System.Drawing.Point(24, 96)
		Me.ausgabedatei.Name = "ausgabedatei"
		Me.ausgabedatei.Size = New System.Drawing.Size(296, 20)
		Me.ausgabedatei.TabIndex = 1
		Me.ausgabedatei.Text = ""
		' 
		' tbPfadalternativ
		' 
		Me.tbPfadalternativ.Location = New System.Drawing.Point(8, 40)
		Me.tbPfadalternativ.Name = "tbPfadalternativ"
		Me.tbPfadalternativ.Size = New System.Drawing.Size(520, 20)
		Me.tbPfadalternativ.TabIndex = 0
		Me.tbPfadalternativ.Text = "nicht angegeben"
		' 
		' archivcheck
		' 
		Me.archivcheck.Location = New System.Drawing.Point(8, 16)
		Me.archivcheck.Name = "archivcheck"
		Me.archivcheck.Size = New System.Drawing.Size(312, 16)
		Me.archivcheck.TabIndex = 0
		Me.archivcheck.Text = "Kopie der Text-Datei in ein Archivverzeichnis speichern"
		AddHandler Me.archivcheck.CheckedChanged, AddressOf Me.ArchivcheckCheckedChanged
		' 
		' tabControl3
		' 
		Me.tabControl3.Controls.Add(Me.tabPX)
		Me.tabControl3.Controls.Add(Me.tabtxt2xml)
		Me.tabControl3.Controls.Add(Me.tabWeitere)
		Me.tabControl3.Controls.Add(Me.tabalternativ)
		Me.tabControl3.Location = New System.Drawing.Point(0, 0)
		Me.tabControl3.Name = "tabControl3"
		Me.tabControl3.SelectedIndex = 0
		Me.tabControl3.Size = New System.Drawing.Size(544, 224)
		Me.tabControl3.TabIndex = 0
		AddHandler Me.tabControl3.SelectedIndexChanged, AddressOf Me.tabwechsel
		' 
		' statusBarPanel1
		' 
		Me.statusBarPanel1.Text = "Willkommen"
		Me.statusBarPanel1.Width = 550
		' 
		' namecheck
		' 
		Me.namecheck.Location = New System.Drawing.Point(352, 64)
		Me.namecheck.Name = "namecheck"
		Me.namecheck.Size = New System.Drawing.Size(128, 24)
		Me.namecheck.TabIndex = 13
		Me.namecheck.Text = "Name automatisch"
		AddHandler Me.namecheck.CheckedChanged, AddressOf Me.nameaktiv
		' 
		' udrecversioncheck
		' 
		Me.udrecversioncheck.Location = New System.Drawing.Point(8, 16)
		Me.udrecversioncheck.Name = "udrecversioncheck"
		Me.udrecversioncheck.Size = New System.Drawing.Size(264, 16)
		Me.udrecversioncheck.TabIndex = 0
		Me.udrecversioncheck.Text = "Wenn online, udrec auf neue Version prüfen"
		AddHandler Me.udrecversioncheck.CheckedChanged, AddressOf Me.UdrecversioncheckCheckedChanged
		' 
		' button1
		' 
		Me.button1.Location = New System.Drawing.Point(352, 40)
		Me.button1.Name = "button1"
		Me.button1.Size = New System.Drawing.Size(120, 23)
		Me.button1.TabIndex = 15
		Me.button1.Text = "Standard laden"
		AddHandler Me.button1.Click, AddressOf Me.standardclick
		' 
		' button2
		' 
		Me.button2.Location = New System.Drawing.Point(8, 72)
		Me.button2.Name = "button2"
		Me.button2.Size = New System.Drawing.Size(120, 23)
		Me.button2.TabIndex = 1
		Me.button2.Text = "Durchsuchen"
		AddHandler Me.button2.Click, AddressOf Me.Button2Click
		' 
		' myservicescheck
		' 
		Me.myservicescheck.Location = New System.Drawing.Point(216, 24)
		Me.myservicescheck.Name = "myservicescheck"
		Me.myservicescheck.Size = New System.Drawing.Size(312, 139)
		Me.myservicescheck.TabIndex = 2
		' 
		' suchenach
		' 
		Me.suchenach.Location = New System.Drawing.Point(24, 176)
		Me.suchenach.Name = "suchenach"
		Me.suchenach.Size = New System.Drawing.Size(440, 20)
		Me.suchenach.TabIndex = 6
		Me.suchenach.Text = ""
		' 
		' onlinepfad
		' 
		Me.onlinepfad.Location = New System.Drawing.Point(128, 64)
		Me.onlinepfad.Name = "onlinepfad"
		Me.onlinepfad.Size = New System.Drawing.Size(216, 20)
		Me.onlinepfad.TabIndex = 8
		Me.onlinepfad.Text = ""
		' 
		' savecheck
		' 
		Me.savecheck.Location = New System.Drawing.Point(32, 64)
		Me.savecheck.Name = "savecheck"
		Me.savecheck.Size = New System.Drawing.Size(96, 40)
		Me.savecheck.TabIndex = 1
		Me.savecheck.Text = "Einstellungen automatisch speichern"
		AddHandler Me.savecheck.CheckedChanged, AddressOf Me.autosavesave
		' 
		' groupBox10
		' 
		Me.groupBox10.Controls.Add(Me.mgstandard)
		Me.groupBox10.Controls.Add(Me.mg3)
		Me.groupBox10.Controls.Add(Me.mg4)
		Me.groupBox10.Controls.Add(Me.mg2)
		Me.groupBox10.Controls.Add(Me.mg1)
		Me.groupBox10.Controls.Add(Me.mg5)
		Me.groupBox10.Controls.Add(Me.mgstandardradio)
		Me.groupBox10.Controls.Add(Me.mgindividuellradio)
		Me.groupBox10.Controls.Add(Me.label9)
		Me.groupBox10.Controls.Add(Me.movieguide)
		Me.groupBox10.Location = New System.Drawing.Point(8, 8)
		Me.groupBox10.Name = "groupBox10"
		Me.groupBox10.Size = New System.Drawing.Size(528, 88)
		Me.groupBox10.TabIndex = 13
		Me.groupBox10.TabStop = False
		Me.groupBox10.Text = "Movieguide Bezeichnung auf dem Server"
		' 
		' speichern
		' 
		Me.speichern.Location = New System.Drawing.Point(24, 104)
		Me.speichern.Name = "speichern"
		Me.speichern.Size = New System.Drawing.Size(120, 23)
		Me.speichern.TabIndex = 4
		Me.speichern.Text = "Jetzt speichern"
		AddHandler Me.speichern.Click, AddressOf Me.speichernclick
		' 
		' MovieDBini
		' 
		Me.MovieDBini.Location = New System.Drawing.Point(16, 88)
		Me.MovieDBini.Name = "MovieDBini"
		Me.MovieDBini.Size = New System.Drawing.Size(208, 16)
		Me.MovieDBini.TabIndex = 4
		Me.MovieDBini.Text = "FilmDB aktualisieren"
		AddHandler Me.MovieDBini.CheckedChanged, AddressOf Me.MovieDBiniCheckedChanged
		' 
		' dbcheck
		' 
		Me.dbcheck.Location = New System.Drawing.Point(8, 120)
		Me.dbcheck.Name = "dbcheck"
		Me.dbcheck.Size = New System.Drawing.Size(248, 16)
		Me.dbcheck.TabIndex = 4
		Me.dbcheck.Text = "Expert!(Pid-Tabelle) zugänglich machen"
		AddHandler Me.dbcheck.CheckedChanged, AddressOf Me.DbcheckCheckedChanged
		' 
		' tabControl1
		' 
		Me.tabControl1.Controls.Add(Me.tabPage1)
		Me.tabControl1.Controls.Add(Me.tabPage2)
		Me.tabControl1.Controls.Add(Me.tabPage3)
		Me.tabControl1.Controls.Add(Me.tabPage4)
		Me.tabControl1.Controls.Add(Me.tabPage5)
		Me.tabControl1.Controls.Add(Me.tabPage6)
		Me.tabControl1.Controls.Add(Me.tabPage8)
		Me.tabControl1.Controls.Add(Me.tabPage9)
		Me.tabControl1.Controls.Add(Me.tabPage7)
		Me.tabControl1.Location = New System.Drawing.Point(0, 0)
		Me.tabControl1.Name = "tabControl1"
		Me.tabControl1.SelectedIndex = 0
		Me.tabControl1.Size = New System.Drawing.Size(552, 256)
		Me.tabControl1.TabIndex = 0
		AddHandler Me.tabControl1.SelectedIndexChanged, AddressOf Me.tabwechsel
		' 
		' chid
		' 
		Me.chid.Location = New System.Drawing.Point(256, 32)
		Me.chid.Name = "chid"
		Me.chid.Size = New System.Drawing.Size(121, 21)
		Me.chid.TabIndex = 5
		Me.chid.Visible = False
		' 
		' internmdbkomprimieren
		' 
		Me.internmdbkomprimieren.Location = New System.Drawing.Point(360, 16)
		Me.internmdbkomprimieren.Name = "internmdbkomprimieren"
		Me.internmdbkomprimieren.Size = New System.Drawing.Size(160, 23)
		Me.internmdbkomprimieren.TabIndex = 2
		Me.internmdbkomprimieren.Text = "Komprimiere intern.mdb"
		Me.toolTip1.SetToolTip(Me.internmdbkomprimieren, "Komprimiert die intern.mdb von JtG")
		AddHandler Me.internmdbkomprimieren.Click, AddressOf Me.InternmdbkomprimierenClick
		' 
		' epg2xmlbutton
		' 
		Me.epg2xmlbutton.Location = New System.Drawing.Point(16, 152)
		Me.epg2xmlbutton.Name = "epg2xmlbutton"
		Me.epg2xmlbutton.Size = New System.Drawing.Size(184, 24)
		Me.epg2xmlbutton.TabIndex = 1
		Me.epg2xmlbutton.Text = "EPG-Daten konvertieren"
		AddHandler Me.epg2xmlbutton.Click, AddressOf Me.Epg2xmlbuttonClick
		' 
		' archivdatencheck
		' 
		Me.archivdatencheck.Enabled = False
		Me.archivdatencheck.Font = New System.Drawing.Font("Tahoma", 11F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
		Me.archivdatencheck.Location = New System.Drawing.Point(24, 56)
		Me.archivdatencheck.Name = "archivdatencheck"
		Me.archivdatencheck.Size = New System.Drawing.Size(328, 24)
		Me.archivdatencheck.TabIndex = 3
		Me.archivdatencheck.Text = "Start- und Ende-Tag auslesen und nutzen (nur mguide_d_s)"
		AddHandler Me.archivdatencheck.Click, AddressOf Me.ArchivdatencheckClick
		' 
		' label27
		' 
		Me.label27.Location = New System.Drawing.Point(8, 8)
		Me.label27.Name = "label27"
		Me.label27.Size = New System.Drawing.Size(100, 16)
		Me.label27.TabIndex = 7
		Me.label27.Text = "Sender Auswahl:"
		' 
		' label24
		' 
		Me.label24.Location = New System.Drawing.Point(8, 56)
		Me.label24.Name = "label24"
		Me.label24.Size = New System.Drawing.Size(72, 16)
		Me.label24.TabIndex = 6
		Me.label24.Text = "DBox-Datum"
		' 
		' internmdb
		' 
		Me.internmdb.Location = New System.Drawing.Point(8, 80)
		Me.internmdb.Name = "internmdb"
		Me.internmdb.Size = New System.Drawing.Size(224, 16)
		Me.internmdb.TabIndex = 3
		Me.internmdb.Text = "Daten in Jack's intern.mdb eintragen?"
		AddHandler Me.internmdb.CheckedChanged, AddressOf Me.InternmdbCheckedChanged
		' 
		' boxdatum
		' 
		Me.boxdatum.Location = New System.Drawing.Point(8, 72)
		Me.boxdatum.Name = "boxdatum"
		Me.boxdatum.ReadOnly = True
		Me.boxdatum.Size = New System.Drawing.Size(80, 20)
		Me.boxdatum.TabIndex = 2
		Me.boxdatum.Text = ""
		' 
		' dblesen
		' 
		Me.dblesen.Location = New System.Drawing.Point(8, 56)
		Me.dblesen.Name = "dblesen"
		Me.dblesen.Size = New System.Drawing.Size(80, 23)
		Me.dblesen.TabIndex = 14
		Me.dblesen.Text = "DB einlesen"
		Me.toolTip1.SetToolTip(Me.dblesen, "Für alle Aktionen (außer Import) notwendig")
		AddHandler Me.dblesen.Click, AddressOf Me.DblesenClick
		' 
		' tabControl2
		' 
		Me.tabControl2.Controls.Add(Me.tabmyservices)
		Me.tabControl2.Controls.Add(Me.tabDbox)
		Me.tabControl2.Controls.Add(Me.tabExtras)
		Me.tabControl2.Location = New System.Drawing.Point(0, 0)
		Me.tabControl2.Name = "tabControl2"
		Me.tabControl2.SelectedIndex = 0
		Me.tabControl2.Size = New System.Drawing.Size(544, 224)
		Me.tabControl2.TabIndex = 0
		AddHandler Me.tabControl2.SelectedIndexChanged, AddressOf Me.tabwechsel
		AddHandler Me.tabControl2.SelectedIndexChanged, AddressOf Me.TabControl2SelectedIndexChanged
		' 
		' tabspezial
		' 
		Me.tabspezial.Controls.Add(Me.dbexport)
		Me.tabspezial.Controls.Add(Me.dbimport)
		Me.tabspezial.Controls.Add(Me.dbentfernen)
		Me.tabspezial.Controls.Add(Me.dbkanalliste)
		Me.tabspezial.Controls.Add(Me.dbdazu)
		Me.tabspezial.Controls.Add(Me.dbdboxtest)
		Me.tabspezial.Controls.Add(Me.dblesen)
		Me.tabspezial.Controls.Add(Me.label33)
		Me.tabspezial.Controls.Add(Me.label32)
		Me.tabspezial.Controls.Add(Me.label31)
		Me.tabspezial.Controls.Add(Me.label30)
		Me.tabspezial.Controls.Add(Me.label29)
		Me.tabspezial.Controls.Add(Me.label28)
		Me.tabspezial.Controls.Add(Me.dbupdate)
		Me.tabspezial.Controls.Add(Me.dbapid3)
		Me.tabspezial.Controls.Add(Me.dbapid2)
		Me.tabspezial.Controls.Add(Me.dbapid1)
		Me.tabspezial.Controls.Add(Me.dbvpid)
		Me.tabspezial.Controls.Add(Me.dbkanalname)
		Me.tabspezial.Controls.Add(Me.dbkanalid)
		Me.tabspezial.Controls.Add(Me.dataGrid1)
		Me.tabspezial.Location = New System.Drawing.Point(4, 22)
		Me.tabspezial.Name = "tabspezial"
		Me.tabspezial.Size = New System.Drawing.Size(536, 198)
		Me.tabspezial.TabIndex = 2
		Me.tabspezial.Text = "Expert!"
		' 
		' linkLabel5
		' 
		Me.linkLabel5.Location = New System.Drawing.Point(440, 8)
		Me.linkLabel5.Name = "linkLabel5"
		Me.linkLabel5.Size = New System.Drawing.Size(88, 16)
		Me.linkLabel5.TabIndex = 6
		Me.linkLabel5.TabStop = True
		Me.linkLabel5.Text = "JtG-Info starten"
		Me.linkLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.toolTip1.SetToolTip(Me.linkLabel5, "Startet JtG-Info zur Information über das System")
		AddHandler Me.linkLabel5.LinkClicked, AddressOf Me.Jtginfo2LinkClicked
		' 
		' linkLabel6
		' 
		Me.linkLabel6.Location = New System.Drawing.Point(432, 32)
		Me.linkLabel6.Name = "linkLabel6"
		Me.linkLabel6.Size = New System.Drawing.Size(100, 16)
		Me.linkLabel6.TabIndex = 7
		Me.linkLabel6.TabStop = True
		Me.linkLabel6.Text = "auf Update prüfen"
		Me.linkLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		AddHandler Me.linkLabel6.LinkClicked, AddressOf Me.LinkLabel6LinkClicked
		' 
		' tabControl4
		' 
		Me.tabControl4.Controls.Add(Me.tabJtGpfad)
		Me.tabControl4.Controls.Add(Me.tabudrec)
		Me.tabControl4.Controls.Add(Me.tabspezial)
		Me.tabControl4.Location = New System.Drawing.Point(0, 0)
		Me.tabControl4.Name = "tabControl4"
		Me.tabControl4.SelectedIndex = 0
		Me.tabControl4.Size = New System.Drawing.Size(544, 224)
		Me.tabControl4.TabIndex = 0
		' 
		' linkLabel2
		' 
		Me.linkLabel2.Location = New System.Drawing.Point(232, 32)
		Me.linkLabel2.Name = "linkLabel2"
		Me.linkLabel2.Size = New System.Drawing.Size(184, 16)
		Me.linkLabel2.TabIndex = 3
		Me.linkLabel2.TabStop = True
		Me.linkLabel2.Text = "SharpZipLib-Homepage"
		Me.linkLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		AddHandler Me.linkLabel2.LinkClicked, AddressOf Me.LinkLabel2LinkClicked
		' 
		' setzepczeit
		' 
		Me.setzepczeit.Location = New System.Drawing.Point(88, 104)
		Me.setzepczeit.Name = "setzepczeit"
		Me.setzepczeit.Size = New System.Drawing.Size(80, 23)
		Me.setzepczeit.TabIndex = 9
		Me.setzepczeit.Text = "Setze PC"
		AddHandler Me.setzepczeit.Click, AddressOf Me.SetzepczeitClick
		' 
		' label8
		' 
		Me.label8.Location = New System.Drawing.Point(160, 16)
		Me.label8.Name = "label8"
		Me.label8.Size = New System.Drawing.Size(200, 16)
		Me.label8.TabIndex = 8
		Me.label8.Text = "Bearbeitungsstatus:"
		AddHandler Me.label8.Click, AddressOf Me.Label8Click
		' 
		' MainForm
		' 
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(550, 271)
		Me.Controls.Add(Me.statusBar1)
		Me.Controls.Add(Me.tabControl1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.Name = "MainForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "MovieGuider .NET"
		AddHandler Me.Load, AddressOf Me.MainFormLoad
		AddHandler Me.Closed, AddressOf Me.beenden
		Me.tabExtras.ResumeLayout(False)
		Me.tabtxt2xml.ResumeLayout(False)
		Me.tabWeitere.ResumeLayout(False)
		CType(Me.statusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabJtGpfad.ResumeLayout(False)
		Me.tabPX.ResumeLayout(False)
		CType(Me.proxyport, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabDbox.ResumeLayout(False)
		CType(Me.dataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.udrecv.ResumeLayout(False)
		Me.tabudrec.ResumeLayout(False)
		Me.tabmyservices.ResumeLayout(False)
		Me.tabPage8.ResumeLayout(False)
		Me.groupBox1.ResumeLayout(False)
		Me.groupBox2.ResumeLayout(False)
		Me.groupBox3.ResumeLayout(False)
		Me.groupBox4.ResumeLayout(False)
		Me.groupBox5.ResumeLayout(False)
		Me.groupBox6.ResumeLayout(False)
		Me.groupBox7.ResumeLayout(False)
		Me.groupBox8.ResumeLayout(False)
		Me.groupBox9.ResumeLayout(False)
		Me.tabPage9.ResumeLayout(False)
		Me.tabPage6.ResumeLayout(False)
		Me.tabPage7.ResumeLayout(False)
		Me.tabPage4.ResumeLayout(False)
		Me.tabPage5.ResumeLayout(False)
		Me.tabPage2.ResumeLayout(False)
		Me.tabPage3.ResumeLayout(False)
		Me.tabPage1.ResumeLayout(False)
		Me.tabalternativ.ResumeLayout(False)
		Me.tabControl3.ResumeLayout(False)
		CType(Me.statusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.groupBox10.ResumeLayout(False)
		Me.tabControl1.ResumeLayout(False)
		Me.tabControl2.ResumeLayout(False)
		Me.tabspezial.ResumeLayout(False)
		Me.tabControl4.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
End Class
