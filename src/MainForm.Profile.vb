' Profile settings are kept in an INI file through the shared ini object. Each profile is a
' section named after its combo box entry, and a "Standard" section holds global options and the
' defaults for new profiles. inispeichern copies the controls into the selected section and the
' global options into Standard. Creating or deleting a profile edits the sections, clears
' comboBox1 and calls inistart, while selecting an entry calls inilesen. profilweg.Enabled is
' false only while "Standard" is selected, and the save paths check it so they never overwrite
' that section.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Org.Mentalis.Files
Imports System.IO

Partial Public Class MainForm
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Every profile key goes to the section named by the currently selected item, so the selection
	''' must match the values in the controls when this runs. Global options are written to Standard
	''' at the end.
	''' </summary>
	Private Sub inispeichern()
		ini.Write(CStr(comboBox1.SelectedItem), "Server", server.Text)
		' Str turns a CheckState into text with a leading space for non-negative values, e.g.
		' Checked (1) becomes " 1". Readers that use Val, as standardclick does, ignore that
		' space.
		ini.Write(CStr(comboBox1.SelectedItem), "Online", Str(onlinecheck.CheckState))
		ini.Write(CStr(comboBox1.SelectedItem), "OnlinePfad", onlinepfad.Text)
		ini.Write(CStr(comboBox1.SelectedItem), "Lokalpfad", lokalpfad.Text)
		ini.Write(CStr(comboBox1.SelectedItem), "Proxy-Port", Str(proxyport.Value))
		ini.Write(CStr(comboBox1.SelectedItem), "Proxy-Server", proxyserver.Text)
		ini.Write(CStr(comboBox1.SelectedItem), "Adressvorsatz", proxyvorsatz.Text)
		ini.Write(CStr(comboBox1.SelectedItem), "Pfad zu JtG", jtgpfad.Text)
		ini.Write(CStr(comboBox1.SelectedItem), "Name automatisch", Str(namecheck.CheckState))
		ini.Write(CStr(comboBox1.SelectedItem), "Pfad temporaer", Str(tempcheck.CheckState))
		ini.Write(CStr(comboBox1.SelectedItem), "Proxy", Str(proxycheck.CheckState))
        ini.Write(CStr(comboBox1.SelectedItem), "MG1", mg1.Text)
		ini.Write(CStr(comboBox1.SelectedItem), "MG3", mg3.Text)
		ini.Write(CStr(comboBox1.SelectedItem), "MG5", mg5.Text)
		' SelectedIndex is -1 when nothing is selected, which is stored as "-1".
		ini.Write(CStr(comboBox1.SelectedItem), "MG2", Str(mg2.SelectedIndex))
		ini.Write(CStr(comboBox1.SelectedItem), "MG4", Str(mg4.SelectedIndex))
		ini.Write(CStr(comboBox1.SelectedItem), "Monat aktuell", Str(aktuellermonatradio.Checked))
		ini.Write(CStr(comboBox1.SelectedItem), "MG6", mg6.Text)
		ini.Write(CStr(comboBox1.SelectedItem), "MG8", mg8.Text)
		ini.Write(CStr(comboBox1.SelectedItem), "MG10", mg10.Text)
		ini.Write(CStr(comboBox1.SelectedItem), "MG7", Str(mg7.SelectedIndex))
		ini.Write(CStr(comboBox1.SelectedItem), "MG9", Str(mg9.SelectedIndex))
		ini.Write(CStr(comboBox1.SelectedItem), "Monat aktuell", Str(aktuellermonatradio.Checked))
        ini.Write(CStr(comboBox1.SelectedItem), "MovieGuide Standard", mgstandardradio.Checked)
		ini.Write(CStr(comboBox1.SelectedItem), "Pfad zur Eingabedatei", eingabedatei.Text)
		ini.Write(CStr(comboBox1.SelectedItem), "Pfad zur Ausgabedatei", ausgabedatei.Text)
		ini.Write(CStr(comboBox1.SelectedItem), "Archiv", archivcheck.Checked)
		ini.Write(CStr(comboBox1.SelectedItem), "Archiv aus Daten", archivdatencheck.Checked)
		ini.Write(CStr(comboBox1.SelectedItem), "Nutze Downloadausgabe", Str(downloadausgabecheck.CheckState))
		ini.Write(CStr(comboBox1.SelectedItem), "JtG verwenden", Str(jtgcheck.CheckState))
		ini.Write(CStr(comboBox1.SelectedItem), "Block beginnt mit", suchenach.Text)
		' archivpfad and splitpfad are fields rather than control text, so whatever was last
		' assigned to them elsewhere is saved.
		ini.Write(CStr(comboBox1.SelectedItem), "Pfad zum Archiv", archivpfad)
		ini.Write(CStr(comboBox1.SelectedItem), "Pfad zum Fragmentverzeichnis", splitpfad)
		ini.Write(CStr(comboBox1.SelectedItem), "intern.mdb bearbeiten", Str(internmdb.Checked))
		ini.Write(CStr(comboBox1.SelectedItem), "Archivdatei packen", zippen.Checked)
		ini.Write(CStr(comboBox1.SelectedItem), "Downloadgröße prüfen", Str(checksize.Checked))
		ini.Write(CStr(comboBox1.SelectedItem), "Fragmente erstellen", Str(splitcheck.Checked))
        ini.Write(CStr(comboBox1.SelectedItem), "Nur Neue in Datenbank", chkNurNeue.Checked)

		'Standards
		ini.Write("Standard", "Immer Log-Datei schreiben", logimmer.Checked)
		' These options are written to Standard on every save, whichever profile is selected, so
		' they act as global settings.
		ini.Write("Standard", "Temporäre Dateien löschen", tempdel.Checked)
		ini.Write("Standard", "Pfad zu ProjectX", pxpfad.Text)
        ini.Write("Standard", "PX-Ausgabe in JtG", pxausgabecheck.Checked)
		ini.Write("Standard", "PX-Alternative ini", pxinicheck.Checked)
        ini.Write("Standard", "PX-Pfad zur Alternativen ini", pxinipfad)
		ini.Write("Standard", "PX-Pfad zur DAR16:9 ini", pxinidarpfad)
		ini.Write("Standard", "PX-alte Version bearbeiten", pxinialtcheck.Checked)
        ini.Write("Standard", "Version von udrec.exe prüfen", udrecversioncheck.Checked)
        ini.Write("Standard", "Benachrichtigen bei neuer udrec-Version", udrecversionpopup.Checked)
		ini.Write("Standard", "ProjectX starten", startpxcheck.Checked)
        ini.Write("Standard", "Alternatives Programm starten", startalternativchk.Checked)
        ini.Write("Standard", "Alternatives Programm Pfad", tbPfadalternativ.Text)
        ini.Write("Standard", "Alternatives Programm Argumente", tbAlternativeArgs.Text)
		ini.Write("Standard", "EPG2XML", epg2xmlcheck.Checked)
		ini.Write("Standard", "EPG-Titel aus Dateinamen", titelausnamen.Checked)
		ini.Write("Standard", "Entferne _00", entferne00check.Checked)
		ini.Write("Standard", "DBoxIP", BoxIP.Text)
		ini.Write("Standard", "Ende-Abfrage Webserver", nhttpend.Text)
		ini.Write("Standard", "Ende-Abfrage starten", nhttpendcheck.Checked)
		ini.Write("Standard", "PIDs bearbeiten", dbcheck.Checked)
		ini.Write("Standard", "MovieDB aktualisieren", MovieDBini.Checked)
    End Sub
	''' <summary>
	''' The new profile's name is taken from the text typed into comboBox1. If a section with that
	''' name already exists, an error box is shown and nothing is written.
	''' </summary>
	Private Sub profilzuclick(ByVal sender As Object, ByVal e As System.EventArgs)
		If ini.GetSectionNames().Contains(comboBox1.Text) Then

		    MessageBox.Show("Das Profil existiert schon!", "Information", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
		    Exit Sub
		End If

		' Most values are copied from the Standard section, and the rest get fixed defaults. Flags
		' are written as "1", which Val reads the same as the " 1" that Str produces.
		ini.Write(comboBox1.Text, "Server", ini.ReadString("Standard", "Server"))
		ini.Write(comboBox1.Text, "Online", "1")
		ini.Write(comboBox1.Text, "OnlinePfad", ini.ReadString("Standard", "OnlinePfad"))
		ini.Write(comboBox1.Text, "MovieGuide", ini.ReadString("Standard", "MovieGuide"))
		ini.Write(comboBox1.Text, "LokalPfad", mydir & "mguide.tmp")
		ini.Write(comboBox1.Text, "Google-Test", "1")
		ini.Write(comboBox1.Text, "Proxy-Port", "80")
		ini.Write(comboBox1.Text, "Proxy-Server", "127.0.0.1")
		ini.Write(comboBox1.Text, "Adressvorsatz", "http://www.")
		ini.Write(comboBox1.Text, "Pfad zu JtG", mydir)
		ini.Write(comboBox1.Text, "Name automatisch", "1")
		ini.Write(comboBox1.Text, "Pfad temporaer", "1")
		ini.Write(comboBox1.Text, "Block beginnt mit", ini.ReadString("Standard", "Block beginnt mit"))
		ini.Write(comboBox1.Text, "Pfad zum Archiv", ini.ReadString("Standard", "Pfad zum Archiv"))
		ini.Write(comboBox1.Text, "MovieGuide Standard", ini.ReadString("Standard", "MovieGuide Standard"))
		ini.Write(comboBox1.Text, "Monat aktuell", ini.ReadString("Standard", "Monat aktuell"))
		ini.Write(comboBox1.Text, "MG1", ini.ReadString("Standard", "MG1"))
		ini.Write(comboBox1.Text, "MG2", ini.ReadString("Standard", "MG2"))
		ini.Write(comboBox1.Text, "MG3", ini.ReadString("Standard", "MG3"))
		ini.Write(comboBox1.Text, "MG4", ini.ReadString("Standard", "MG4"))
		ini.Write(comboBox1.Text, "MG5", ini.ReadString("Standard", "MG5"))
		ini.Write(comboBox1.Text, "MG6", ini.ReadString("Standard", "MG6"))
		ini.Write(comboBox1.Text, "MG7", ini.ReadString("Standard", "MG7"))
		ini.Write(comboBox1.Text, "MG8", ini.ReadString("Standard", "MG8"))
		ini.Write(comboBox1.Text, "MG9", ini.ReadString("Standard", "MG9"))
		ini.Write(comboBox1.Text, "MG10", ini.ReadString("Standard", "MG10"))
		ini.Write(comboBox1.Text, "JtG verwenden", "1")
		ini.Write(comboBox1.Text, "Nutze Downloadausgabe", "1")
		ini.Write(comboBox1.Text, "Logdatei", "1")
		ini.Write(comboBox1.Text, "Pfad zur Eingabedatei", mydir & "eingabedatei.txt")
		ini.Write(comboBox1.Text, "Pfad zur Ausgabedatei", mydir & "ausgabedatei.txt")
		' The list and its text are emptied so that inistart, which runs next, starts from a blank
		' combo box.
		comboBox1.Items.Clear()
		comboBox1.Text = ""
		inistart()
	End Sub
	''' <summary>
	''' After confirmation, the whole section named by the combo box text is removed.
	''' </summary>
	Private Sub profilwegclick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim antwort As Windows.Forms.DialogResult
		antwort = MessageBox.Show("Wollen Sie das ausgewählte Profil wirklich löschen?", "Bestätigung", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
		If antwort = Windows.Forms.DialogResult.Yes Then
			ini.DeleteSection(comboBox1.Text)
			comboBox1.Items.Clear()
			' beenden stores the selected index under "Profil". Resetting it to "0" stops the
			' stored index from pointing at the removed entry.
			ini.Write("Standard", "Profil", "0")
			comboBox1.Text = ""
			inistart()
		End If
	End Sub
	''' <summary>
	''' profilweg.Enabled is false only when "Standard" is selected (see combobox1change), so this
	''' blocks saving over the Standard profile.
	''' </summary>
	Private Sub speichernclick(ByVal sender As Object, ByVal e As System.EventArgs)
		If profilweg.Enabled = True Then
			inispeichern()
		Else
			MessageBox.Show("Das Standardprofil sollte nicht gelöscht" & vbCrLf & "oder überschrieben werden!" & vbCrLf & "Dies wird im GUI nicht unterstützt.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
			Exit Sub
		End If

	End Sub
	''' <summary>
	''' While inloop is set, leaving the current tab is undone. The form jumps back to tabPage1, or
	''' to tabPage9 when dboxloop is also set. Otherwise it saves if allowed and refreshes via
	''' updatemovieguide.
	''' </summary>
	Private Sub tabwechsel(ByVal sender As Object, ByVal e As System.EventArgs)
		If inloop = True And dboxloop = False Then
			tabControl1.SelectedTab = tabPage1
			tabPage1.Show()
			Exit Sub
		End If
		If inloop = True And dboxloop = True Then
			tabControl1.SelectedTab = tabPage9
			tabPage9.Show()
			Exit Sub
		End If
		' Like the save button, auto-save leaves the Standard profile alone.
		If savecheck.Checked And profilweg.Enabled Then
		    inispeichern()
		End If
		updatemovieguide(sender, e)
	End Sub

	''' <summary>
	''' Forwards the button click to bearbeiten with the same arguments.
	''' </summary>
	Private Sub prozessclick(ByVal sender As Object, ByVal e As System.EventArgs)
        bearbeiten(sender, e)
    End Sub
	''' <summary>
	''' Only server, online path and two flags are loaded from Standard into the controls, and
	''' nothing is written. Val(...) &lt;&gt; 0 maps "1" or " 1" to True and an empty or missing
	''' value to False.
	''' </summary>
	Private Sub standardclick(ByVal sender As Object, ByVal e As System.EventArgs)
		server.Text = ini.ReadString("Standard", "server")
		onlinepfad.Text = ini.ReadString("Standard", "onlinepfad")
		tempcheck.Checked = Val(ini.ReadString("Standard", "Pfad temporaer")) <> 0
		namecheck.Checked = Val(ini.ReadString("Standard", "Name automatisch")) <> 0
		statusBarPanel1.Text = "Standard geladen!"
	End Sub
    ''' <summary>
    ''' The proxy fields are only editable while the proxy box is checked.
    ''' </summary>
    Private Sub proxyaktiv(ByVal sender As Object, ByVal e As System.EventArgs)
        proxyserver.Enabled = proxycheck.Checked
        proxyvorsatz.Enabled = proxycheck.Checked
        proxyport.Enabled = proxycheck.Checked
    End Sub
	Private Sub nameaktiv(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
	''' <summary>
	''' When checked, the local path is locked to the system temp folder plus "mguide.tmp". When
	''' unchecked, the saved LokalPfad of the selected profile is restored, not the text last shown.
	''' </summary>
	Private Sub tempaktiv(ByVal sender As Object, ByVal e As System.EventArgs)
		If tempcheck.Checked = True Then
		    lokalpfad.Enabled = False
		    lokalpfad.Text = System.IO.Path.GetTempPath() & "mguide.tmp"
		Else
		    lokalpfad.Enabled = True
		    lokalpfad.Text = ini.ReadString(CType(comboBox1.SelectedItem, String), "LokalPfad")
		End If
	End Sub
	''' <summary>
	''' The dialog result is not checked. On cancel, SelectedPath keeps the value preset from
	''' jtgpfad, so the text stays the same.
	''' </summary>
	Private Sub jtgdurchsuchenclick(ByVal sender As Object, ByVal e As System.EventArgs)
        folderBrowserDialog1.SelectedPath = jtgpfad.Text
        folderBrowserDialog1.ShowDialog()
        jtgpfad.Text = folderBrowserDialog1.SelectedPath
		updatemovieguide(sender, e)
	End Sub
	''' <summary>
	''' Option Strict Off lets the selected Object be compared directly with the string. Choosing
	''' "Standard" disables tabs 2 to 6 and the delete and process buttons. The disabled profilweg
	''' then stops inispeichern from running from the save button, tab changes and form close.
	''' inilesen loads the chosen section afterwards.
	''' </summary>
	Private Sub combobox1change(ByVal sender As Object, ByVal e As System.EventArgs)
        If (comboBox1.SelectedItem = "Standard") Then
            tabPage2.Enabled = False
            tabPage3.Enabled = False
            tabPage4.Enabled = False
            tabPage5.Enabled = False
            tabPage6.Enabled = False
            profilweg.Enabled = False
            prozess.Enabled = False
        Else
            tabPage2.Enabled = True
            tabPage3.Enabled = True
            tabPage4.Enabled = True
            tabPage5.Enabled = True
            tabPage6.Enabled = True
            profilweg.Enabled = True
            prozess.Enabled = True
        End If
        inilesen()
	End Sub
	''' <summary>
	''' In autostart or ProjectX mode, closing stores nothing: no log, no profile index and no
	''' auto-save.
	''' </summary>
	Private Sub beenden(ByVal sender As Object, ByVal e As System.EventArgs)
		If autostart = True Or projectx = True Then
		    Exit Sub
		End If
		If logimmer.Checked Then
		    schreibelog()
		End If
		' The selected index is stored, e.g. the third entry becomes " 2" and no selection becomes
		' "-1". The next start can use it to pick the profile.
		ini.Write("Standard", "Profil", Str(comboBox1.SelectedIndex))
		ini.Write("Standard", "Auto-Save", Str(savecheck.CheckState))
        ' Auto-save on close follows the same Standard guard as the save button.
        If (savecheck.Checked) And profilweg.Enabled Then inispeichern()
    End Sub
    ''' <summary>
    ''' The proxy fields need both online and proxy to be checked. The download-output and JtG boxes
    ''' are also forced to match the online state, which overwrites their previous values.
    ''' </summary>
    Private Sub onlineoffline(ByVal sender As Object, ByVal e As System.EventArgs)
        server.Enabled = onlinecheck.Checked
        onlinepfad.Enabled = onlinecheck.Checked
        lokalpfad.Enabled = onlinecheck.Checked
        tempcheck.Enabled = onlinecheck.Checked
        namecheck.Enabled = onlinecheck.Checked
        proxycheck.Enabled = onlinecheck.Checked
        proxyserver.Enabled = onlinecheck.Checked And proxycheck.Checked
        proxyvorsatz.Enabled = onlinecheck.Checked And proxycheck.Checked
        proxyport.Enabled = onlinecheck.Checked And proxycheck.Checked
        button1.Enabled = onlinecheck.Checked
        tabPage3.Enabled = onlinecheck.Checked
        tabPage4.Enabled = onlinecheck.Checked
        downloadausgabecheck.Checked = onlinecheck.Checked
        downloadausgabecheck.Enabled = onlinecheck.Checked
        jtgcheck.Checked = onlinecheck.Checked
        jtgcheck.Enabled = onlinecheck.Checked
    End Sub
End Class
