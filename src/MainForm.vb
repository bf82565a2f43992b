Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports system.IO
Imports system.Text
Imports System.Data.OleDb
Imports mguide2.myprocessing
Imports mguide2.globals


Imports Org.Mentalis.Files
Imports Org.Mentalis.Utilities


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
    'Version der Anwendung in lesbarer Form
    Private version As String = "Version " & System.Windows.Forms.Application.ProductVersion & " (beta)"

    'Anwendungspfad aus der physikalischen Sicht, an der ini-Datei orientiert
    Public mydir As String = Replace(System.Windows.Forms.Application.StartupPath & "\", "\\",
                                             "\")
    'Pfad zur INI-Datei
    Public config As String = Replace(System.Windows.Forms.Application.StartupPath & "\MovieGuider.ini", "\\",
                                      "\")
    ''' <summary>
    ''' Must stay below config: field initializers run in declaration order, so above it the reader
    ''' would get Nothing as its path. It is also built before New checks whether the file exists.
    ''' </summary>
    Public ini As IniReader = New IniReader(config)

    'Statusleiste als Ausgabe für die Meldungen
    Private strStatusLog As String = CStr(Now()) & ": MovieGuider Start" & vbNewLine

    'interne Ablaufvariablen 
    Public dateieingabe As StreamReader
    ''' <summary>
    ''' Public like dateieingabe, so any code that holds the form can replace or close these
    ''' streams. A StreamWriter buffers its output, so text written through dateiausgabe reaches the
    ''' file only after Flush or Close. While either field is assigned, it keeps its file open.
    ''' </summary>
    Public dateiausgabe As StreamWriter
    ''' <summary>
    ''' lese and schreibe are public strings with no initializer, so they hold Nothing until some
    ''' code assigns them.
    ''' </summary>
    Public lese As String
    Public schreibe As String
    ''' <summary>
    ''' internmdbpfad has no initializer, so it stays Nothing until something assigns it. Because it
    ''' is public, that can happen from outside the form.
    ''' </summary>
    Public internmdbpfad As String
    ''' <summary>
    ''' erfolg and inloop have no initializer, so as Booleans they start as False. Because they are
    ''' public, other code can read and reset them between operations.
    ''' </summary>
    Public erfolg As Boolean
    Public inloop As Boolean
    ''' <summary>
    ''' The explicit False is the value a Boolean gets by default anyway, so dropping the
    ''' initializer would not change the starting state. The field is public, so code outside the
    ''' form may set it.
    ''' </summary>
    Public dboxloop As Boolean = False
    ''' <summary>
    ''' udrecpfad and udrecversionurl are private and start as Nothing, so only code inside MainForm
    ''' can give them a value.
    ''' </summary>
    Private udrecpfad As String
    Private udrecversionurl As String
    ''' <summary>
    ''' autostart and projectx both start False, and only members of this class can switch them.
    ''' </summary>
    Private autostart As Boolean = False
    Private projectx As Boolean = False

    ''' <summary>
    ''' archivpfad, splitpfad, pxinipfad and pxinidarpfad are private strings that start as Nothing.
    ''' Unlike mydir and config, they are not built from StartupPath at construction.
    ''' </summary>
    Private archivpfad As String
    Private splitpfad As String
    Private pxinipfad As String
    Private pxinidarpfad As String

    ''' <summary>
    ''' udreconce is the only flag in this group whose initializer is True, so any test of it sees
    ''' True until the class sets it to False.
    ''' </summary>
    Private udreconce As Boolean = True
    'Für das Schreiben der EPG-Daten in EPG2XML
    Private epg2xmlbutclicked As Boolean = False

#Region " Windows Form Designer-generierter Code "

    'Erforderlich für den Windows Form-Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' These control fields are set only by InitializeComponent and stay Nothing until the
    ''' constructor has run it.
    ''' </summary>
    Private label8 As System.Windows.Forms.Label
    Private setzepczeit As System.Windows.Forms.Button
    Private linkLabel2 As System.Windows.Forms.LinkLabel
    Private tabControl4 As System.Windows.Forms.TabControl
    Private linkLabel6 As System.Windows.Forms.LinkLabel
    Private linkLabel5 As System.Windows.Forms.LinkLabel
    Private tabspezial As System.Windows.Forms.TabPage
    Private tabControl2 As System.Windows.Forms.TabControl
    Private dblesen As System.Windows.Forms.Button
    Private boxdatum As System.Windows.Forms.TextBox
    ''' <summary>
    ''' internmdb is a CheckBox, so its Checked value is a Boolean. Any state beyond on and off
    ''' would need CheckState with ThreeState enabled.
    ''' </summary>
    Private internmdb As System.Windows.Forms.CheckBox
    Private label24 As System.Windows.Forms.Label
    Private label27 As System.Windows.Forms.Label
    Private archivdatencheck As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Clicks on this button are tracked by the separate private flag epg2xmlbutclicked, which
    ''' starts False when the form is built.
    ''' </summary>
    Private epg2xmlbutton As System.Windows.Forms.Button
    Private internmdbkomprimieren As System.Windows.Forms.Button
    ''' <summary>
    ''' Public, like myservicescheck, dboxsender and BoxIP, so renaming or retyping these four
    ''' affects code outside this form.
    ''' </summary>
    Public chid As System.Windows.Forms.ComboBox
    Private tabControl1 As System.Windows.Forms.TabControl
    Private dbcheck As System.Windows.Forms.CheckBox
    Private MovieDBini As System.Windows.Forms.CheckBox
    Private speichern As System.Windows.Forms.Button
    Private groupBox10 As System.Windows.Forms.GroupBox
    Private savecheck As System.Windows.Forms.CheckBox
    Private onlinepfad As System.Windows.Forms.TextBox
    Private suchenach As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The constructor sets CheckOnClick to True on this list. One click then toggles an item's
    ''' check box, instead of the first click only selecting the item.
    ''' </summary>
    Public myservicescheck As System.Windows.Forms.CheckedListBox
    Private button2 As System.Windows.Forms.Button
    Private button1 As System.Windows.Forms.Button
    Private udrecversioncheck As System.Windows.Forms.CheckBox
    Private namecheck As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' statusBarPanel1 and statusBarPanel2 are drawn only when statusBar1 has ShowPanels set to
    ''' True. Otherwise the bar shows its own Text instead of the panels.
    ''' </summary>
    Private statusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Private tabControl3 As System.Windows.Forms.TabControl
    Private archivcheck As System.Windows.Forms.CheckBox
    Private tbPfadalternativ As System.Windows.Forms.TextBox
    Private ausgabedatei As System.Windows.Forms.TextBox
    Private profilzu As System.Windows.Forms.Button
    Private proxyserver As System.Windows.Forms.TextBox
    Private epg2xmlcheck As System.Windows.Forms.CheckBox
    Private mg2 As System.Windows.Forms.ComboBox
    Private udrecaktver As System.Windows.Forms.Label
    Private pxausgabecheck As System.Windows.Forms.CheckBox
    Private prozess As System.Windows.Forms.Button
    Private lokalpfad As System.Windows.Forms.TextBox
    Private entferne00check As System.Windows.Forms.CheckBox
    Private startalternativchk As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' FolderBrowserDialog is one of the dialogs that needs the single-threaded apartment set on
    ''' Main. Opening it from a worker thread without that apartment fails.
    ''' </summary>
    Private folderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Private zippen As System.Windows.Forms.CheckBox
    Private tabalternativ As System.Windows.Forms.TabPage
    Private udrecversionpopup As System.Windows.Forms.CheckBox
    Private label16 As System.Windows.Forms.Label
    Private label17 As System.Windows.Forms.Label
    Private tabPage1 As System.Windows.Forms.TabPage
    Private tabPage3 As System.Windows.Forms.TabPage
    Private tabPage2 As System.Windows.Forms.TabPage
    Private tabPage5 As System.Windows.Forms.TabPage
    Private tabPage4 As System.Windows.Forms.TabPage
    Private tabPage7 As System.Windows.Forms.TabPage
    Private tabPage6 As System.Windows.Forms.TabPage
    Private tabPage9 As System.Windows.Forms.TabPage
    Private dboxoptionen As System.Windows.Forms.Button
    Private dbdboxtest As System.Windows.Forms.Button
    Private eingabedatei As System.Windows.Forms.TextBox
    ''' <summary>
    ''' menuItem1 and contextMenu1 use the classic MenuItem and ContextMenu classes. A ContextMenu
    ''' appears only for a control whose ContextMenu property points to it.
    ''' </summary>
    Private menuItem1 As System.Windows.Forms.MenuItem
    Private groupBox9 As System.Windows.Forms.GroupBox
    Private groupBox8 As System.Windows.Forms.GroupBox
    Private groupBox7 As System.Windows.Forms.GroupBox
    Private groupBox6 As System.Windows.Forms.GroupBox
    Private groupBox5 As System.Windows.Forms.GroupBox
    Private groupBox4 As System.Windows.Forms.GroupBox
    Private groupBox3 As System.Windows.Forms.GroupBox
    Private groupBox2 As System.Windows.Forms.GroupBox
    Private groupBox1 As System.Windows.Forms.GroupBox
    Private linkLabel1 As System.Windows.Forms.LinkLabel
    Private tabPage8 As System.Windows.Forms.TabPage
    Private tabmyservices As System.Windows.Forms.TabPage
    Private pxinipfadclick As System.Windows.Forms.Button
    Private pczeit As System.Windows.Forms.TextBox
    Private dboxsenderholen As System.Windows.Forms.Button
    Private epgmeldung As System.Windows.Forms.TextBox
    Private holdboxzeit As System.Windows.Forms.Button
    Private epgstatus As System.Windows.Forms.Button
    Private richTextBox1 As System.Windows.Forms.RichTextBox
    Private keinesubclick As System.Windows.Forms.Button
    Private dbkanalid As System.Windows.Forms.TextBox
    Private splitcheck As System.Windows.Forms.CheckBox
    Private movieguidelokal As System.Windows.Forms.Label
    Private dbentfernen As System.Windows.Forms.Button
    Private jtgcheck As System.Windows.Forms.CheckBox
    Private splitpfadbutton As System.Windows.Forms.Button
    Private checksize As System.Windows.Forms.CheckBox
    Private label21 As System.Windows.Forms.Label
    Private label20 As System.Windows.Forms.Label
    Private label23 As System.Windows.Forms.Label
    Private label22 As System.Windows.Forms.Label
    Private label25 As System.Windows.Forms.Label
    Private erstellemyservices As System.Windows.Forms.Button
    Private jtgbox2ip As System.Windows.Forms.Button
    Private label26 As System.Windows.Forms.Label
    Private label29 As System.Windows.Forms.Label
    Private label28 As System.Windows.Forms.Label
    Private chkNurNeue As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' WinForms lets only one RadioButton at a time be checked among those sharing a container.
    ''' mgstandardradio, aktuellermonatradio, mgindividuellradio and folgemonatradio exclude each
    ''' other only if they sit in the same parent control.
    ''' </summary>
    Private mgstandardradio As System.Windows.Forms.RadioButton
    Private titelausnamen As System.Windows.Forms.CheckBox
    Private proxyvorsatz As System.Windows.Forms.TextBox
    Private ausgabesuchen As System.Windows.Forms.Button
    Private contextMenu1 As System.Windows.Forms.ContextMenu
    Private tabudrec As System.Windows.Forms.TabPage
    Private label30 As System.Windows.Forms.Label
    Private label31 As System.Windows.Forms.Label
    Private label32 As System.Windows.Forms.Label
    Private label33 As System.Windows.Forms.Label
    Private label34 As System.Windows.Forms.Label
    Private label35 As System.Windows.Forms.Label
    Private dbapid3 As System.Windows.Forms.TextBox
    Private dbapid2 As System.Windows.Forms.TextBox
    Private dbapid1 As System.Windows.Forms.TextBox
    Private comboBox1 As System.Windows.Forms.ComboBox
    Private udrecv As System.Windows.Forms.GroupBox
    Private proxycheck As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' dataGrid1 is the older DataGrid control. It shows data through DataSource or SetDataBinding,
    ''' and edits in its cells go back to the bound table, not straight to the database.
    ''' </summary>
    Private dataGrid1 As System.Windows.Forms.DataGrid
    Private dbexport As System.Windows.Forms.Button
    ''' <summary>
    ''' An OleDbConnection stays closed until Open is called. Commands that run on it before Open,
    ''' or after Close, throw InvalidOperationException.
    ''' </summary>
    Private internDbConnection As System.Data.OleDb.OleDbConnection
    Private tbAlternativeArgs As System.Windows.Forms.TextBox
    Private tabDbox As System.Windows.Forms.TabPage
    Private dbupdate As System.Windows.Forms.Button
    Private Listeleeren As System.Windows.Forms.Button
    Private dbkanalliste As System.Windows.Forms.Button
    Private label12 As System.Windows.Forms.Label
    Private label13 As System.Windows.Forms.Label
    Private label10 As System.Windows.Forms.Label
    Private label11 As System.Windows.Forms.Label
    Public dboxsender As System.Windows.Forms.ComboBox
    Private server As System.Windows.Forms.TextBox
    Private label14 As System.Windows.Forms.Label
    Private label15 As System.Windows.Forms.Label
    Private statusBar1 As System.Windows.Forms.StatusBar
    Private label18 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal that is always kept between Minimum and Maximum. Using it
    ''' as a port number needs a conversion to an integer type.
    ''' </summary>
    Private proxyport As System.Windows.Forms.NumericUpDown
    Private mg10 As System.Windows.Forms.TextBox
    Private diagnose1 As System.Windows.Forms.Button
    Private mg3 As System.Windows.Forms.TextBox
    Private diagnose2 As System.Windows.Forms.Button
    Private pxinidarpfadclick As System.Windows.Forms.Button
    Public BoxIP As System.Windows.Forms.TextBox
    Private movieguide As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Value on a ProgressBar outside the range from Minimum to Maximum throws
    ''' ArgumentOutOfRangeException. Any step counter that drives this bar has to stay within those
    ''' bounds.
    ''' </summary>
    Private progressBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Like the folder browser, SaveFileDialog needs the STA thread set up in Main. ShowDialog
    ''' returns DialogResult.OK only when the user confirms a file name.
    ''' </summary>
    Private saveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Private mgstandard As System.Windows.Forms.Label
    Private boxzeit As System.Windows.Forms.TextBox
    Private downloadausgabecheck As System.Windows.Forms.CheckBox
    Private archivlokalcheck As System.Windows.Forms.CheckBox
    Private Autoxmlclick As System.Windows.Forms.Button
    Private mg9 As System.Windows.Forms.ComboBox
    Private mg8 As System.Windows.Forms.TextBox
    Private mg7 As System.Windows.Forms.ComboBox
    Private mg6 As System.Windows.Forms.TextBox
    Private mg5 As System.Windows.Forms.TextBox
    Private mg4 As System.Windows.Forms.ComboBox
    Private epgstop As System.Windows.Forms.Button
    Private tabPX As System.Windows.Forms.TabPage
    Private mg1 As System.Windows.Forms.TextBox
    Private tabJtGpfad As System.Windows.Forms.TabPage
    ''' <summary>
    ''' One ToolTip component serves many controls, each registered through SetToolTip with its own
    ''' text. Removing this field would drop the hints on all of them.
    ''' </summary>
    Private toolTip1 As System.Windows.Forms.ToolTip
    Private onlinecheck As System.Windows.Forms.CheckBox
    Private jtgpfad As System.Windows.Forms.TextBox
    Private jtgsuchen As System.Windows.Forms.Button
    Private allesubclick As System.Windows.Forms.Button
    Private aktuellermonatradio As System.Windows.Forms.RadioButton
    Private tempdel As System.Windows.Forms.CheckBox
    Private pxinicheck As System.Windows.Forms.CheckBox
    Private statusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Private tempcheck As System.Windows.Forms.CheckBox
    Private dbdazu As System.Windows.Forms.Button
    Private richTextBox2 As System.Windows.Forms.RichTextBox
    Private archivpfadbutton As System.Windows.Forms.Button
    Private linkLabel3 As System.Windows.Forms.LinkLabel
    Private pcdatum As System.Windows.Forms.TextBox
    Private dbvpid As System.Windows.Forms.TextBox
    Private epgstart As System.Windows.Forms.Button
    Private linkLabel4 As System.Windows.Forms.LinkLabel
    Private tabWeitere As System.Windows.Forms.TabPage
    Private udreconver As System.Windows.Forms.Label
    ''' <summary>
    ''' The umlaut in dboxunterkanäle is a valid character in a Visual Basic identifier. Renaming
    ''' the field means changing every reference to it, including those in InitializeComponent.
    ''' </summary>
    Private dboxunterkanäle As System.Windows.Forms.Button
    Private label19 As System.Windows.Forms.Label
    Private pxpfad As System.Windows.Forms.TextBox
    Private tabtxt2xml As System.Windows.Forms.TabPage
    Private startpxcheck As System.Windows.Forms.CheckBox
    Private pxinialtcheck As System.Windows.Forms.CheckBox
    Private mgindividuellradio As System.Windows.Forms.RadioButton
    Private nhttpend As System.Windows.Forms.TextBox
    Private tabExtras As System.Windows.Forms.TabPage
    Private eingabesuchen As System.Windows.Forms.Button
    Private folgemonatradio As System.Windows.Forms.RadioButton
    Private dbkanalname As System.Windows.Forms.TextBox
    Private udrecversiontest As System.Windows.Forms.LinkLabel
    Private dbimport As System.Windows.Forms.Button
    Private profilweg As System.Windows.Forms.Button
    Private nhttpendcheck As System.Windows.Forms.CheckBox
    Private wizardstart As System.Windows.Forms.Button
    ''' <summary>
    ''' OpenFileDialog leaves FileName unchanged when the user cancels. Callers should check the
    ''' DialogResult returned by ShowDialog before they use the path.
    ''' </summary>
    Private openFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private label1 As System.Windows.Forms.Label
    Private label9 As System.Windows.Forms.Label
    Private label3 As System.Windows.Forms.Label
    Private label2 As System.Windows.Forms.Label
    Private jtgbox1ip As System.Windows.Forms.Button
    Private label7 As System.Windows.Forms.Label
    Private label6 As System.Windows.Forms.Label
    Private label5 As System.Windows.Forms.Label
    Private label4 As System.Windows.Forms.Label
    Private butDurchsuchealternativ As System.Windows.Forms.Button
    ''' <summary>
    ''' logimmer is the last control field. Like the others, it is Nothing until InitializeComponent
    ''' has run in the constructor.
    ''' </summary>
    Private logimmer As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread for dialogs such as the
    ''' folder browser and the open and save dialogs.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' Building the form already runs the constructor, so the settings are loaded before the
        ' window is shown.
        Dim form As MainForm = New MainForm
        ' ShowDialog runs its own message loop in place of Application.Run, so Main returns only
        ' after the window is closed.
        form.ShowDialog()
    End Sub 'Main
#End Region

    ''' <summary>
    ''' The controls exist only after InitializeComponent, so the settings load below must stay
    ''' after that call.
    ''' </summary>
    Public Sub New()
        ' Visual Basic only allows an explicit MyBase.New as the first statement of a constructor.
        ' The Form base class is therefore fully built before InitializeComponent adds controls to
        ' it.
        MyBase.New()
        'Der Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        'Fügt Versionsinfo zur Überschrift dazu
        Text = "MovieGuider .net " & version
        'Auswahl von myservices an- und abwählbar
        myservicescheck.CheckOnClick = True

        'Prüft, ob die ini-Datei vorhanden ist, sonst wird sie erstellt
        If File.Exists(config) = True Then
            ' The settings are read on both branches, so the form always starts with values from
            ' the INI file.
            inistart()
        Else
            ' Creation must come before inistart on this branch, so that nothing is read from a
            ' file that is not there yet.
            inierstellen()
            ' The file that inierstellen has just created is read through ini. That reader was
            ' built during field initialization with the same config path that File.Exists
            ' checked, so both branches read the same file.
            inistart()
        End If
    End Sub

End Class
