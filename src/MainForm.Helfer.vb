Imports System.IO
Imports System.Text

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "ini"
    ''' <summary>
    ''' Writes section "Standard" with every key the program reads from it, then the first profile,
    ''' built the way profilzuclick builds one, so that profile index 1 exists.
    ''' </summary>
    Private Sub inierstellen()
        ' The array is a flat list of name/value pairs: each even index holds a key name and the
        ' next index holds its value. Its length must therefore stay even, or standard(i + 1) runs
        ' past the end. Switches are stored either as " 1"/" 0" or as "True"/"False", and wahr
        ' accepts both forms. Three values are taken from mydir and from current control contents,
        ' not from constants.
        Dim standard() As String = { _
            "Server", "http://www.movieguide.example", "OnlinePfad", "/download/", _
            "MovieGuide", "mguide_d_s_(Monat)_(Jahr).zip", "Block beginnt mit", "", _
            "Pfad zum Archiv", mydir, "MovieGuide Standard", "True", "Monat aktuell", "True", _
            "MG1", "mguide_d_s_", "MG2", " 1", "MG3", "_", "MG4", " 0", "MG5", ".zip", _
            "MG6", "mguide_d_s_", "MG7", " 1", "MG8", "_", "MG9", " 0", "MG10", ".txt", _
            "Pfad temporaer", " 1", "Name automatisch", " 1", _
            "Erkennung mguide_d_s Zeile 0", "./", "Erkennung mguide_d_s Zeile 1", "Titel:", _
            "Erkennung mguide_d_s Zeile 2", "- Genre:", "Erkennung mguide_d_s Zeile 3", "", _
            "Erkennung mguide_d_s Zeile 4", "Bild- und Tonformate:", "Erkennung mguide_d_s Zeile 5", "Darsteller:", _
            "Immer Log-Datei schreiben", "False", "Temporäre Dateien löschen", "False", _
            "Pfad zu ProjectX", "", "PX-Ausgabe in JtG", "False", "PX-Alternative ini", "False", _
            "PX-Pfad zur Alternativen ini", "", "PX-Pfad zur DAR16:9 ini", "", "PX-alte Version bearbeiten", "False", _
            "Version von udrec.exe prüfen", "False", "Benachrichtigen bei neuer udrec-Version", "False", _
            "ProjectX starten", "False", "Alternatives Programm starten", "False", _
            "Alternatives Programm Pfad", "", "Alternatives Programm Argumente", tbAlternativeArgs.Text, _
            "EPG2XML", "False", "EPG-Titel aus Dateinamen", "False", "Entferne _00", "False", _
            "DBoxIP", BoxIP.Text, "Ende-Abfrage Webserver", nhttpend.Text, "Ende-Abfrage starten", "False", _
            "PIDs bearbeiten", "False", "MovieDB aktualisieren", "False", "Auto-Save", " 0", "Profil", " 1", _
            "udrec Versions-URL", "http://www.autor-webseite.example/udrec/version.txt", _
            "MovieGuider Update-URL", "http://www.movieguider.example/version.txt"}
        ' Step 2 visits only the key positions. For example, a four-element array gives i = 0 and
        ' i = 2, writing key standard(0) with value standard(1), then key standard(2) with value
        ' standard(3).
        For i As Integer = 0 To standard.Length - 1 Step 2
            ini.Write("Standard", standard(i), standard(i + 1))
        Next
        ' The combo text is set before profilzuclick runs, so it names the profile being built.
        ' The handler is called as a plain method with Nothing for sender and e.
        comboBox1.Text = "Profil 1"
        profilzuclick(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Lists the profiles in file order, reads the "Standard" options into their controls and
    ''' selects the stored profile index.
    ''' </summary>
    Private Sub inistart()
        ' The list is cleared first, so repeated calls do not add duplicates. Every name
        ' GetSectionNames returns becomes an item, so a profile's list index depends on where its
        ' section sits in the file.
        comboBox1.Items.Clear()
        For Each abschnitt As String In ini.GetSectionNames()
            comboBox1.Items.Add(abschnitt)
        Next
        ' Every switch goes through wahr, so both stored forms set the box. pxinipfad,
        ' pxinidarpfad and udrecversionurl are fields, not controls, and are read by other code of
        ' the form.
        logimmer.Checked = wahr(ini.ReadString("Standard", "Immer Log-Datei schreiben"))
        tempdel.Checked = wahr(ini.ReadString("Standard", "Temporäre Dateien löschen"))
        pxpfad.Text = ini.ReadString("Standard", "Pfad zu ProjectX")
        pxausgabecheck.Checked = wahr(ini.ReadString("Standard", "PX-Ausgabe in JtG"))
        pxinicheck.Checked = wahr(ini.ReadString("Standard", "PX-Alternative ini"))
        pxinipfad = ini.ReadString("Standard", "PX-Pfad zur Alternativen ini")
        pxinidarpfad = ini.ReadString("Standard", "PX-Pfad zur DAR16:9 ini")
        pxinialtcheck.Checked = wahr(ini.ReadString("Standard", "PX-alte Version bearbeiten"))
        udrecversioncheck.Checked = wahr(ini.ReadString("Standard", "Version von udrec.exe prüfen"))
        udrecversionpopup.Checked = wahr(ini.ReadString("Standard", "Benachrichtigen bei neuer udrec-Version"))
        startpxcheck.Checked = wahr(ini.ReadString("Standard", "ProjectX starten"))
        startalternativchk.Checked = wahr(ini.ReadString("Standard", "Alternatives Programm starten"))
        tbPfadalternativ.Text = ini.ReadString("Standard", "Alternatives Programm Pfad")
        tbAlternativeArgs.Text = ini.ReadString("Standard", "Alternatives Programm Argumente")
        epg2xmlcheck.Checked = wahr(ini.ReadString("Standard", "EPG2XML"))
        titelausnamen.Checked = wahr(ini.ReadString("Standard", "EPG-Titel aus Dateinamen"))
        entferne00check.Checked = wahr(ini.ReadString("Standard", "Entferne _00"))
        BoxIP.Text = ini.ReadString("Standard", "DBoxIP")
        nhttpend.Text = ini.ReadString("Standard", "Ende-Abfrage Webserver")
        nhttpendcheck.Checked = wahr(ini.ReadString("Standard", "Ende-Abfrage starten"))
        dbcheck.Checked = wahr(ini.ReadString("Standard", "PIDs bearbeiten"))
        MovieDBini.Checked = wahr(ini.ReadString("Standard", "MovieDB aktualisieren"))
        savecheck.Checked = wahr(ini.ReadString("Standard", "Auto-Save"))
        udrecversionurl = ini.ReadString("Standard", "udrec Versions-URL")
        ' Both handlers are called directly because assigning Checked a value it already has
        ' raises no CheckedChanged event. Without these calls, the enabled state of the dependent
        ' controls could disagree with the loaded switches.
        StartpxcheckCheckedChanged(Nothing, Nothing)
        StartalternativchkCheckedChanged(Nothing, Nothing)
        ' Val reads the leading number, so " 1" gives 1, and an empty or non-numeric text gives 0.
        ' An index outside the list leaves the selection unchanged. For example, with three items
        ' a stored " 5" selects nothing new.
        Dim profil As Integer = CInt(Val(ini.ReadString("Standard", "Profil")))
        If profil >= 0 And profil < comboBox1.Items.Count Then comboBox1.SelectedIndex = profil
    End Sub

    ''' <summary>
    ''' Reads every key that inispeichern writes for the selected profile back into its control.
    ''' Online comes first, because switching it overwrites the download and JtG boxes. onlineoffline
    ''' also runs when the box keeps its value, since combobox1change has unlocked tabs 3 and 4.
    ''' </summary>
    Private Sub inilesen()
        ' The selected item text is the section name, so every key below is read from that
        ' profile's section.
        Dim profil As String = CStr(comboBox1.SelectedItem)
        onlinecheck.Checked = wahr(ini.ReadString(profil, "Online"))
        onlineoffline(Nothing, Nothing)
        server.Text = ini.ReadString(profil, "Server")
        onlinepfad.Text = ini.ReadString(profil, "OnlinePfad")
        lokalpfad.Text = ini.ReadString(profil, "Lokalpfad")
        ' Val returns a Double, which CDec turns into the Decimal that NumericUpDown.Value needs.
        ' A number outside the control's Minimum..Maximum makes the setter throw
        ' ArgumentOutOfRangeException.
        proxyport.Value = CDec(Val(ini.ReadString(profil, "Proxy-Port")))
        proxyserver.Text = ini.ReadString(profil, "Proxy-Server")
        proxyvorsatz.Text = ini.ReadString(profil, "Adressvorsatz")
        jtgpfad.Text = ini.ReadString(profil, "Pfad zu JtG")
        namecheck.Checked = wahr(ini.ReadString(profil, "Name automatisch"))
        tempcheck.Checked = wahr(ini.ReadString(profil, "Pfad temporaer"))
        proxycheck.Checked = wahr(ini.ReadString(profil, "Proxy"))
        mgstandard.Text = ini.ReadString(profil, "MovieGuide")
        mg1.Text = ini.ReadString(profil, "MG1")
        ' The default "-1" makes a missing key clear the selection, because Val("-1") is -1 and
        ' SelectedIndex -1 means no item. A stored " 1" selects the second entry.
        mg2.SelectedIndex = CInt(Val(ini.ReadString(profil, "MG2", "-1")))
        mg3.Text = ini.ReadString(profil, "MG3")
        mg4.SelectedIndex = CInt(Val(ini.ReadString(profil, "MG4", "-1")))
        mg5.Text = ini.ReadString(profil, "MG5")
        mg6.Text = ini.ReadString(profil, "MG6")
        mg7.SelectedIndex = CInt(Val(ini.ReadString(profil, "MG7", "-1")))
        mg8.Text = ini.ReadString(profil, "MG8")
        mg9.SelectedIndex = CInt(Val(ini.ReadString(profil, "MG9", "-1")))
        mg10.Text = ini.ReadString(profil, "MG10")
        ' The partner radio is set explicitly to the opposite value. Unchecking one radio never
        ' checks the other, so without this line a stored False would leave both radios unchecked.
        aktuellermonatradio.Checked = wahr(ini.ReadString(profil, "Monat aktuell"))
        folgemonatradio.Checked = Not aktuellermonatradio.Checked
        mgstandardradio.Checked = wahr(ini.ReadString(profil, "MovieGuide Standard"))
        mgindividuellradio.Checked = Not mgstandardradio.Checked
        eingabedatei.Text = ini.ReadString(profil, "Pfad zur Eingabedatei")
        ausgabedatei.Text = ini.ReadString(profil, "Pfad zur Ausgabedatei")
        archivdatencheck.Checked = wahr(ini.ReadString(profil, "Archiv aus Daten"))
        archivcheck.Checked = wahr(ini.ReadString(profil, "Archiv"))
        downloadausgabecheck.Checked = wahr(ini.ReadString(profil, "Nutze Downloadausgabe"))
        jtgcheck.Checked = wahr(ini.ReadString(profil, "JtG verwenden"))
        suchenach.Text = ini.ReadString(profil, "Block beginnt mit")
        archivpfad = ini.ReadString(profil, "Pfad zum Archiv")
        splitpfad = ini.ReadString(profil, "Pfad zum Fragmentverzeichnis")
        internmdb.Checked = wahr(ini.ReadString(profil, "intern.mdb bearbeiten"))
        zippen.Checked = wahr(ini.ReadString(profil, "Archivdatei packen"))
        checksize.Checked = wahr(ini.ReadString(profil, "Downloadgröße prüfen"))
        splitcheck.Checked = wahr(ini.ReadString(profil, "Fragmente erstellen"))
        chkNurNeue.Checked = wahr(ini.ReadString(profil, "Nur Neue in Datenbank"))
        ' updatemovieguide runs last, so it sees every value just loaded rather than the previous
        ' profile's.
        updatemovieguide(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' A stored switch: Str() of a CheckState (" 1") or of a Boolean ("True").
    ''' </summary>
    Private Shared Function wahr(ByVal wert As String) As Boolean
        ' Or evaluates both sides. "True" matches the text test, while Val("True") is 0. " 1"
        ' gives Val 1, so the result is True. "False", " 0" and "" all give False. Any nonzero
        ' number, such as "-1", also counts as True.
        Return wert.Trim() = "True" Or Val(wert) <> 0
    End Function
#End Region

    ''' <summary>
    ''' Adds one line to the status window and to the log that schreibelog writes. The window gets
    ''' the line break before the line: Mono's SelectAll, which the copy menu uses, selects nothing
    ''' in a text that ends in one.
    ''' </summary>
    Private Sub Statusakt(ByVal text As String)
        ' The very first line gets no break, because TextLength is still 0.
        If richTextBox1.TextLength > 0 Then richTextBox1.AppendText(vbNewLine)
        richTextBox1.AppendText(text)
        ' The log gets a timestamp, formatted by CStr in the current culture, and its line break
        ' after the text, which is the opposite of the window.
        strStatusLog = strStatusLog & CStr(Now()) & ": " & text & vbNewLine
    End Sub

#Region "Box"
    ''' <summary>
    ''' HTTP GET: the reply text as sent. Throws on failure, so the callers' Catch reports it.
    ''' </summary>
    Public Function inetReadFile(ByVal url As String, ByVal timeout As Integer) As String
        ' The Timeout value is in milliseconds and bounds GetResponse; callers pass 2000 and 5000.
        ' The url must use an http or https scheme for the result to be an HttpWebRequest.
        Dim anfrage As System.Net.HttpWebRequest = System.Net.WebRequest.Create(url)
        anfrage.Timeout = timeout
        ' Using disposes the reader and the response even when ReadToEnd throws. StreamReader
        ' decodes as UTF-8 unless a byte order mark says otherwise, and ignores any charset in the
        ' headers.
        Using antwort As System.Net.WebResponse = anfrage.GetResponse(), leser As New StreamReader(antwort.GetResponseStream())
            Return leser.ReadToEnd()
        End Using
    End Function

    ''' <summary>
    ''' The box's reply split at line feeds; the last element is kept, the callers skip it.
    ''' </summary>
    Private Function GetChannels(ByVal text As String) As String()
        ' A reply that ends in a line feed yields an empty last element; for example, "a" & vbLf &
        ' "b" & vbLf gives {"a", "b", ""}. A carriage return from CRLF line ends stays at the end
        ' of each element.
        Return text.Split(vbLf)
    End Function

    ''' <summary>
    ''' Leads through the steps of the tab, asking before each and stopping at No. The channel for
    ''' the sub-channels is chosen in the channel list (Form1).
    ''' </summary>
    Private Sub WizardstartClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The arrays are parallel: frage(i) is the question for schritte(i). The empty entry
        ' belongs to the sub-channel step, which asks through the channel dialog instead. The
        ' order matters, because that dialog is filled from dboxsender, which the first step
        ' loads.
        Dim schritte() As Button = {dboxsenderholen, dboxunterkanäle, allesubclick, erstellemyservices}
        Dim frage() As String = {"Sender von der Box holen?", "", "Alle Unterkanäle auswählen?", "myservices.xml erstellen?"}
        For i As Integer = 0 To schritte.Length - 1
            Dim weiter As Boolean
            If schritte(i) Is dboxunterkanäle Then
                Dim auswahl As New Form1
                auswahl.Text = "MyServices-Wizard: Sender für die Unterkanäle"
                ' chid(k) is paired with the channel name at the same index. chid must therefore
                ' hold at least as many items as dboxsender, or chid.Items(k) throws.
                For k As Integer = 0 To dboxsender.Items.Count - 1
                    auswahl.listBox1.Items.Add(dboxsender.Items(k))
                    auswahl.listBox2.Items.Add(chid.Items(k) & " " & dboxsender.Items(k))
                Next
                ' result is read through the class name, not the dialog instance. It is reset
                ' before the dialog opens, so closing the dialog without confirming counts as No.
                Form1.result = False
                auswahl.ShowDialog()
                weiter = Form1.result
                ' listBox1 was filled in the same order as dboxsender, so its index maps straight
                ' onto the channel list.
                If weiter Then dboxsender.SelectedIndex = auswahl.listBox1.SelectedIndex
            Else
                weiter = MessageBox.Show(frage(i), "MyServices-Wizard", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
            End If
            If Not weiter Then
                statusBarPanel1.Text = "Wizard abgebrochen"
                Exit Sub
            End If
            ' PerformClick runs the button's Click handler before returning, so the next question
            ' appears only after this step has finished.
            schritte(i).PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' Reports whether the JtG path, intern.mdb and udrec.exe are there and whether the box
    ''' answers, then shows "Profile".
    ''' </summary>
    Private Sub Diagnose1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        updatemovieguide(sender, e)
        Statusakt("Diagnose:")
        Statusakt("JtG-Pfad " & jtgpfad.Text & If(Directory.Exists(jtgpfad.Text), " vorhanden", " nicht gefunden!"))
        Statusakt("intern.mdb " & If(File.Exists(internmdbpfad), "vorhanden", "nicht gefunden!"))
        Statusakt("udrec.exe " & If(File.Exists(udrecpfad), "vorhanden", "nicht gefunden!"))
        Try
            ' The box is asked for /control/gettime with a two-second limit. Line feeds are
            ' stripped so the reply fits one status line. A timeout or any other failure lands in
            ' the Catch with its message.
            Statusakt("Box " & BoxIP.Text & " antwortet: " & inetReadFile("http://" & BoxIP.Text & "/control/gettime", 2000).Replace(vbLf, ""))
        Catch ex As Exception
            Statusakt("Box " & BoxIP.Text & " antwortet nicht: " & ex.Message)
        End Try
        tabControl1.SelectedTab = tabPage1
    End Sub
#End Region

#Region "JtG-Datenbank"
    ''' <summary>
    ''' Each call returns a new, unopened connection. OleDbDataAdapter.Fill opens a closed
    ''' connection itself and closes it again afterwards.
    ''' </summary>
    Private Function internmdbverbindung() As OleDb.OleDbConnection
        Return New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source=" & internmdbpfad & ";")
    End Function

    ''' <summary>
    ''' Compacts intern.mdb into a new file through the JetEngine, which then replaces it.
    ''' </summary>
    Private Sub InternmdbkomprimierenClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The compacted copy is written next to the database with ".neu" appended. A leftover copy
        ' from an earlier run is deleted first, because CompactDatabase refuses an existing target
        ' file.
        Dim neu As String = internmdbpfad & ".neu"
        Try
            If File.Exists(neu) Then File.Delete(neu)
            ' CreateObject binds late to the registered COM class, so the CompactDatabase call is
            ' resolved only at run time. Engine Type=5 writes the copy in Jet 4.0 format.
            Dim engine As Object = CreateObject("JRO.JetEngine")
            engine.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & internmdbpfad, _
                                   "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & neu & ";Jet OLEDB:Engine Type=5")
            ' The original is deleted only after compaction returned without an exception, so a
            ' failed compaction leaves intern.mdb as it was.
            File.Delete(internmdbpfad)
            File.Move(neu, internmdbpfad)
            Statusakt("intern.mdb komprimiert:" & vbCrLf & internmdbpfad)
        Catch ex As Exception
            Statusakt("Fehler beim Komprimieren der intern.mdb: " & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The number of Pids rows shown in dataGrid1, 0 before "DB einlesen".
    ''' </summary>
    Private Function getrows() As Integer
        ' TryCast yields Nothing when DataSource is unset or holds something other than a
        ' DataTable, for example a DataSet. In that case the count is 0.
        Dim tabelle As DataTable = TryCast(dataGrid1.DataSource, DataTable)
        If tabelle Is Nothing Then Return 0
        Return tabelle.Rows.Count
    End Function

    ''' <summary>
    ''' The six values of row i as strings, Nothing when there is no such row.
    ''' </summary>
    Private Function getpidrow(ByVal i As Integer) As String()
        ' Both bounds are checked, so i = getrows() returns Nothing instead of throwing.
        If i < 0 Or i >= getrows() Then Return Nothing
        Dim zeile As DataRow = CType(dataGrid1.DataSource, DataTable).Rows(i)
        ' werte(5) declares six elements, 0 to 5, so the table needs at least six columns.
        ' Convert.ToString turns DBNull into an empty string.
        Dim werte(5) As String
        For spalte As Integer = 0 To 5
            werte(spalte) = Convert.ToString(zeile(spalte))
        Next
        Return werte
    End Function

    ''' <summary>
    ''' Writes every Pids row to a CSV file in the form DbimportClick reads back.
    ''' </summary>
    Private Sub DbexportClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If getrows() = 0 Then
            statusBarPanel1.Text = "Erst die Datenbank einlesen!"
            Exit Sub
        End If
        saveFileDialog1.Title = "Pids als csv exportieren"
        saveFileDialog1.Filter = "csv-Dateien|*.csv|Alle Dateien|*.*"
        saveFileDialog1.FileName = mydir & "Pids.csv"
        If saveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Try
            ' StreamWriter overwrites an existing file and writes UTF-8.
            Using sw As New StreamWriter(saveFileDialog1.FileName)
                For i As Integer = 0 To getrows() - 1
                    ' Each field is wrapped in quotes and the fields are joined by ";" between
                    ' quotes. For example, the values 12 and abc become "12";"abc".
                    sw.WriteLine("""" & String.Join(""";""", getpidrow(i)) & """")
                Next
            End Using
            statusBarPanel1.Text = "Fertig"
        Catch ex As Exception
            statusBarPanel1.Text = "Fehler!"
            Statusakt("Fehler beim Export: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' JtG's box IP n (1 or 2) from table Optionen of intern.mdb.
    ''' </summary>
    Private Function getjtgspalte(ByVal n As Integer) As String
        Try
            Dim da As New OleDb.OleDbDataAdapter
            Dim ds As New DataSet
            ' The whole Optionen table is read, but only the first row is used. An empty table
            ' makes Rows(0) throw, and the Catch turns that into the fallback.
            da.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM Optionen", internmdbverbindung())
            da.Fill(ds, "Optionen")
            ' The column name is built from n: n = 2 reads BoxIP2. A DBNull value becomes an empty
            ' string.
            Return Convert.ToString(ds.Tables("Optionen").Rows(0)("BoxIP" & n))
        Catch ex As Exception
            Statusakt("Fehler beim Lesen der BoxIP aus intern.mdb: " & ex.Message)
            ' On any error the IP from the form's own box field is returned, so callers always get
            ' a string.
            Return BoxIP.Text
        End Try
    End Function
#End Region

#Region "ProjectX"
    ''' <summary>
    ''' The one checkbox enables four dependent controls. inistart calls this directly after loading
    ''' the switch.
    ''' </summary>
    Private Sub StartpxcheckCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        pxpfad.Enabled = startpxcheck.Checked
        button2.Enabled = startpxcheck.Checked
        pxausgabecheck.Enabled = startpxcheck.Checked
        groupBox3.Enabled = startpxcheck.Checked
    End Sub

    Private Sub StartalternativchkCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tbPfadalternativ.Enabled = startalternativchk.Checked
        butDurchsuchealternativ.Enabled = startalternativchk.Checked
        tbAlternativeArgs.Enabled = startalternativchk.Checked
    End Sub

    Private Sub ButDurchsuchealternativClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        openFileDialog1.Title = "Pfad zum alternativen Programm"
        openFileDialog1.Filter = "Programme|*.exe|Alle Dateien|*.*"
        ' The dialog starts at the path already in the text box, and the box then takes whatever
        ' FileName the dialog holds after closing.
        openFileDialog1.FileName = tbPfadalternativ.Text
        openFileDialog1.ShowDialog()
        tbPfadalternativ.Text = openFileDialog1.FileName
    End Sub

    ''' <summary>
    ''' Both this handler and the next forward their sender and e unchanged, so toggling either box
    ''' reruns updatemovieguide.
    ''' </summary>
    Private Sub Epg2xmlcheckCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        updatemovieguide(sender, e)
    End Sub

    Private Sub MovieDBiniCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        updatemovieguide(sender, e)
    End Sub
#End Region

#Region "Hilfe"
    ''' <summary>
    ''' Starts JtG-Info.exe from the JtG path.
    ''' </summary>
    Private Sub Jtginfo2LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            ' Replace collapses a doubled separator after a drive letter. For example, a JtG path
            ' of "C:\" would give "C:\\JtG-Info.exe", which becomes "C:\JtG-Info.exe". Doubled
            ' backslashes elsewhere in the path are left as they are.
            Process.Start(Replace(jtgpfad.Text & "\JtG-Info.exe", ":\\", ":\"))
        Catch ex As Exception
            Statusakt("JtG-Info.exe konnte nicht gestartet werden: " & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the newest MovieGuider version from the update URL and says whether it is newer.
    ''' </summary>
    Private Sub LinkLabel6LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            ' Trim removes the surrounding whitespace and line ends of the reply, so Version can
            ' parse it. New Version throws on text with fewer than two numeric parts, such as "1",
            ' and the Catch then reports the error.
            Dim neueste As String = inetReadFile(ini.ReadString("Standard", "MovieGuider Update-URL"), 5000).Trim()
            Statusakt("aktuelle MovieGuider Version: " & neueste)
            ' Version compares component by component, so 1.10 counts as newer than 1.9, where a
            ' string comparison would say the opposite. Application.ProductVersion must also
            ' parse, or the Catch reports the error.
            If New Version(neueste) > New Version(Application.ProductVersion) Then
                MessageBox.Show("Es ist eine neue Version des MovieGuider verfügbar!", "Neue Version", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Statusakt("Der MovieGuider ist aktuell.")
            End If
        Catch ex As Exception
            Statusakt("Fehler bei online-Versionsprüfung MovieGuider: " & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

End Class
