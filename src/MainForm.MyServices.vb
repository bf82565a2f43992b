' Drives a receiver box over its HTTP control interface, fetching its channel list, probing each
' channel for subchannels and writing the chosen ones into myservices.xml. The boxip field
' supplies the host for every request, and each result is written into the form's lists and status
' panels. Two flags are shared by all handlers. While inloop is set, requests get the longer
' timeout and the automatic run keeps going. While dboxloop is set, the guarded handlers return at
' once. The automatic run clears dboxloop around each PerformClick, so only the calls it makes
' itself get through.
Imports System.Text
Imports System.IO
Imports System.Xml

Partial Public Class MainForm
	Inherits System.Windows.Forms.Form
	
	
	Private Sub EpgstartClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			' Ignores manual clicks while the automatic run is active.
			If dboxloop Then 
				Exit Sub
			End If
			
			' A plain "ok" reply is turned into a German confirmation, and any other reply is
			' shown as the box sent it.
			epgmeldung.Text = inetReadFile("http://" & boxip.Text & "/control/zapto?startsectionsd", 1000)
			if epgmeldung.Text = "ok" then
				epgmeldung.Text = "Der EPG wurde gestartet!"
			End If
		Catch ex As Exception
			tabControl1.SelectedTab = tabPage1
			tabPage1.Show
			' A message containing the German timeout text points the user to the IP address; any
			' other error asks for a forum report.
			If InStr(ex.Message,"Das Zeitlimit") <> 0 Then
				epgmeldung.Text = "Nicht möglich!"
				Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbcrlf & "Bitte IP-Adresse überprüfen!")
			Else
				Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbcrlf & "Bitte im Forum melden!")
			End If
		End Try
	End Sub
	
	Private Sub EpgstopClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If dboxloop Then 
				Exit Sub
			End If
			
			epgmeldung.Text = inetReadFile("http://" & boxip.Text & "/control/zapto?stopsectionsd", 2000)
			if epgmeldung.Text = "ok" then
				epgmeldung.Text = "Der EPG wurde gestoppt!"
			End If
		Catch ex As Exception
			tabControl1.SelectedTab = tabPage1
			tabPage1.Show
			If InStr(ex.Message,"Das Zeitlimit") <> 0 Then
				epgmeldung.Text = "Nicht möglich!"
				Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbcrlf & "Bitte IP-Adresse überprüfen!")
			Else
				Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbcrlf & "Bitte im Forum melden!")
			End If
		End Try 
	End Sub
	
	Private Sub DboxsenderholenClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim i As Int32 = 0
		Dim timeout As Int32
		Dim senderliste() As String
		Dim result As String
		
		If dboxloop Then 
			Exit Sub
		End If
		
		Try
			' The automatic run waits twice as long per request as a manual click does.
			If inloop Then
				timeout = 4000
			Else
				timeout = 2000
			End If
			' senderliste is still Nothing here, so this drops any earlier data binding before the
			' Items collection is cleared.
			dboxsender.DataSource = senderliste
			dboxsender.Items.Clear
			chid.Items.Clear
			dboxsender.Text = ""
			result = inetReadFile("http://" & boxip.Text & "/control/channellist",timeout)
			senderliste = GetChannels(result)
			
			' The last element of the split reply is skipped. Each entry is an ID, a space, then a
			' name. For "12ab34 Das Erste", chid gets "12ab34" and dboxsender gets "Das Erste", at
			' the same index in both lists.
			For i = 0 To senderliste.Length - 2 Step 1
				dboxsender.Items.Add((Strings.Right(senderliste(i), senderliste(i).length - senderliste(i).IndexOf(" ") - 1)))
				chid.Items.Add((Strings.Left(senderliste(i), senderliste(i).IndexOf(" "))))
			Next
			' An empty channel list makes this throw, so it ends in the catch below.
			dboxsender.SelectedIndex = 0
		Catch ex As Exception
			' Any failure also ends a running automatic pass by clearing both flags.
			Autoxmlclick.Text = "Auto"
			inloop = False
			dboxloop = inloop
			tabControl1.SelectedTab = tabPage1
			tabPage1.Show
			If InStr(ex.Message,"Das Zeitlimit") <> 0 Then
				dboxsender.Text = "Nicht möglich!"
				Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbcrlf & "Bitte IP-Adresse überprüfen!")
			Else
				Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbcrlf & "Bitte im Forum melden!")
			End If
		End Try
	End Sub
	
	Private Sub DboxunterkanäleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		
		If dboxloop Then 
			Exit Sub
		End If
		
		Dim i As Int32 = 0
		Dim timeout As Int32
		Dim result As String
		Dim senderliste() As String
		If inloop Then
			timeout = 4000
		Else
			timeout = 2000
		End If
		Try
			' Zaps to the channel whose ID sits at the same index as the selected name.
			' Subchannels are only queried after an "ok" reply, checked without regard to case.
			result = inetReadFile("http://" & boxip.Text & "/control/zapto?"& chid.SelectedItem,timeout)
			If InStr(result.ToLower,"ok") <> 0  then
				statusBarPanel1.Text = result & " von ChannelID: " & chid.SelectedItem
				result = inetReadFile("http://" & boxip.Text & "/control/zapto?getallsubchannels",timeout)
				If result = "" Then
					statusBarPanel1.Text = "Keine Unterkanäle"
				Exit Sub
				End If
				senderliste=getchannels(result)
				' Element 0 and the last element are skipped. Each kept entry gets ";" and its
				' parent channel name added, and the file builder later splits on that ";".
				For i = 1 To senderliste.Length - 2 Step 1
					senderliste(i) = senderliste(i) & ";" & dboxsender.SelectedItem
					Dim neu as Boolean = true
					' Leaves out entries that are already listed, so repeated or automatic scans
					' add no duplicates.
					For Each o As Object In Me.myservicescheck.Items
						If senderliste(i) = o Then
							neu = False
							Exit For
						End If
					Next
					If neu = True Then
						Me.myservicescheck.Items.Add(senderliste(i))
					End If
				Next
			Else
				statusBarPanel1.Text = "Keine Unterkanäle"
			End If
		Catch ex As Exception
			Autoxmlclick.Text = "Auto"
			inloop = False
			dboxloop = inloop
			If InStr(ex.Message,"Das Zeitlimit") <> 0 Then
				tabControl1.SelectedTab = tabPage1
				tabPage1.Show
				statusBarPanel1.Text = "Nicht möglich!"
				Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbcrlf & "Bitte IP-Adresse überprüfen!")
				Me.Refresh
			ElseIf InStr(ex.Message,"Objektverweis") or InStr(ex.Message,"501") Then
				statusBarPanel1.Text = "Nicht möglich! Erst Sender holen!"
			Else
				tabControl1.SelectedTab = tabPage1
				tabPage1.Show
				Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbcrlf & "Bitte im Forum melden!")
			End If
		End Try
	End Sub
	
	Private Sub DboxsenderSelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Keeps the hidden ID list on the same index as the visible name list.
		chid.SelectedIndex = dboxsender.SelectedIndex
	End Sub
	
	Private Sub ErstellemyservicesClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If dboxloop Then 
			Exit Sub
		End If
		
		Dim ch As Int32 = 0
		Dim pfad As String = mydir & "myservices.xml"
		' The file is opened only when its content is complete, so a failed request leaves it as it
		' was. The Catch closes the writer if it was opened.
		Dim objStreamWriter As StreamWriter = Nothing
		Dim flagout As Boolean = false
		Dim i As Int32 = 0
		' Only used for the default replacement texts when the ini has no entry.
		Dim senderform3 As Form3 = new Form3
		Dim timeout As Int32
		Dim str As String
		Dim eintrag As Object
		
		If inloop Then
			timeout = 4000
		Else
			timeout = 2000
		End If
		Try
			' Erstellen der Header-Zeilen für die myservices.xml
			str = "<?xml version=""1.0"" encoding=""UTF-8"" ?>;" & vbcrlf
			' Einlesen aller Kanäle und entsprechende Filterung
			Dim xmlliste As String = inetReadFile("http://" & boxip.Text & "/control/getservicesxml",timeout)
			Dim senderliste() As String = getchannels(xmlliste)
			' The first pass only counts transponder lines, so the array can be sized.
			For i = 0 To senderliste.Length - 2 Step 1
				If InStr(senderliste(i), "<transponder id=")  <> 0 Then 
					ch = ch + 1
				End If
			Next
			' einlesen der einzelnen Kanäle in ein Array
			Dim lesesender(ch) As String
			ch=-1
			Dim zapitname As String
			Dim zapiton As Boolean
			For i = 0 To senderliste.Length - 2 Step 1
				'Anpassung zapit - Übernahme ins neue File nach Optionen
				If senderliste(i).StartsWith("<zapit>") Then
					zapiton = True
					str = str & "<zapit>" & ";" & vbCrLf
				End If
				If zapiton = True And senderliste(i).StartsWith("<zapit>") = False Then
					zapitname = senderliste(i).Trim
					str = str & "  " & zapitname & ";" & vbCrLf
					zapiton = False
				End If
				'Ende Anpassung Zapit
				If InStr(senderliste(i), "<transponder id=")  <> 0 Then 
					ch = ch + 1
					lesesender(ch) = senderliste(i).Trim
				End If
			Next
			
			' Füllen der myservices.xml mit gefundenen Subkanälen innerhalb der <transponder id ="..">-Blöcke
			For i = 0 To lesesender.Length - 1 Step 1
				' aufteilen der Checkbox-Zeilen in: Namenanteil und IDs
				For Each eintrag in(myservicescheck.CheckedItems)
					' The first token packs three IDs, with the last four characters as sid and
					' the four before as onid. The rest, left-padded with zeros to four, is the
					' transport id. Example: "4d8528006e" gives sid "006e", onid "8528" and id
					' "004d".
					Dim teilelesender() As String = eintrag.ToString.Split(" "c)
					Dim sid As String = Strings.Right(teilelesender(0), 4)
					teilelesender(0)= teilelesender(0).Remove(Len(teilelesender(0)) - 4, 4)
					Dim onid As String = Strings.Right(teilelesender(0), 4)
					teilelesender(0)= teilelesender(0).Remove(Len(teilelesender(0)) - 4, 4)
					Dim id As String = teilelesender(0)
					Do Until Len(id) >= 4
						id = "0" & id
					Loop
					Dim teilelesendername() As String = eintrag.ToString.Split(";"c)
					
					' The five pairs run in order, so a later pair sees the text an earlier one
					' produced.
					For j as Integer = 1 To 5 Step 1
						Select Case j
							Case 1
								' Index 1 is the parent channel name appended during the
								' subchannel scan. The defaults come from the Form3 text boxes
								' when the ini has no key.
								teilelesendername(1) = teilelesendername(1).Replace(ini.ReadString("Standard","Sender 1 original", senderform3.sender1.Text), ini.ReadString("Standard","Sender 1 neu", senderform3.senderneu1.Text) )
							Case 2
								teilelesendername(1) = teilelesendername(1).Replace(ini.ReadString("Standard","Sender 2 original", senderform3.sender2.Text), ini.ReadString("Standard","Sender 2 neu", senderform3.senderneu2.Text) )					
							Case 3
								teilelesendername(1) = teilelesendername(1).Replace(ini.ReadString("Standard","Sender 3 original", senderform3.sender3.Text), ini.ReadString("Standard","Sender 3 neu", senderform3.senderneu3.Text) )						
							Case 4
								teilelesendername(1) = teilelesendername(1).Replace(ini.ReadString("Standard","Sender 4 original", senderform3.sender4.Text), ini.ReadString("Standard","Sender 4 neu", senderform3.senderneu4.Text) )						
							Case 5
								teilelesendername(1) = teilelesendername(1).Replace(ini.ReadString("Standard","Sender 5 original", senderform3.sender5.Text), ini.ReadString("Standard","Sender 5 neu", senderform3.senderneu5.Text) )											
						End Select										
					Next
					' Matches the transponder line on the exact quoted id and onid pair, e.g. `
					' id="004d" onid="8528"`.
					If InStr(lesesender(i), " id=""" & id & """" & " onid=" & """" & onid & """")  <> 0 Then
						flagout = true
						' Writes the transponder opening line only once, before its first channel.
						If InStr(str, lesesender(i)) < 1 Then
							str = str & "    " & lesesender(i) & ";" & vbcrlf
						End If
						' The channel name is the renamed parent name plus the sid, and
						' service_type is always "01".
						str = str & "      " & "<channel action=""add"" name=" & """" & teilelesendername(1) & " " & sid & """" & " service_id=" & """" & sid & """" & " service_type=""01"" />" & ";" & vbCrLf
					End If
				Next
				' Only transponders that received at least one channel get a closing tag.
				If flagout = true Then
					str = str & "    " & "</transponder>" & ";" & vbcrlf
				End If
				flagout = false
			Next
			' Builds the closing tag from the tag name in zapitname. Example: "<sat
			' name=\"Astra\">" gives "<sat" and then "</sat>". If there is no space, or no zapit
			' line at all, this throws before the file is opened.
			str = str & "  " & replace(Strings.Left(zapitname, zapitname.IndexOf(" ")) & ">", "<", "</" ) & ";" & vbCrLf
			str = str & ("</zapit>")
			objStreamWriter = New StreamWriter(pfad)
			' Lines are written with LF endings only.
			objStreamWriter.NewLine = vbLf
			Dim zeilen() As String = str.split (";"c)
			For i = 0 To zeilen.Length - 1 Step 1
				zeilen(i) = zeilen(i).Replace(vbcrlf, "") 
				objStreamWriter.WriteLine(zeilen(i))
			Next
			objStreamWriter.Close()
			tabControl1.SelectedTab = tabPage1
			tabPage1.Show
			Statusakt("Datei erstellt: " & vbCrLf & pfad)
		Catch ex As Exception
			If objStreamWriter IsNot Nothing Then objStreamWriter.Close()
			Autoxmlclick.Text = "Auto"
			inloop = False
			dboxloop = inloop
			tabControl1.SelectedTab = tabPage1
			tabPage1.Show
			If InStr(ex.Message,"Das Zeitlimit") <> 0 Then
				statusBarPanel1.Text = "Nicht möglich!"
				Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbcrlf & "Bitte IP-Adresse überprüfen!")
			Else
				Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbcrlf & "Bitte im Forum melden!")
			End If
		End Try
	End Sub
	
	Private Sub AllesubclickClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If dboxloop Then 
			Exit Sub
		End If
		
		Dim anzahlliste As Int32 = 0
		Dim i As Int32 = 0
		Dim eintrag As Object
		
		' Counts the entries first, then checks each one by index. Selection is set and then
		' cleared again, so only the checked state remains.
		For Each eintrag In Me.myservicescheck.Items
			anzahlliste = anzahlliste + 1
		Next
		
		For i = 0 To anzahlliste - 1 Step 1
			myservicescheck.SetSelected(i, true)
			myservicescheck.SetItemChecked(i, true)
			myservicescheck.ClearSelected()
		Next
	End Sub
	
	Private Sub KeinesubclickClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If dboxloop then
			Exit Sub
		End If
		
		
		Dim anzahlliste As Int32 = 0
		Dim i As Int32 = 0
		Dim eintrag As Object
		
		For Each eintrag In Me.myservicescheck.Items
			anzahlliste = anzahlliste + 1
		Next
		
		For i = 0 To anzahlliste - 1 Step 1
			myservicescheck.SetSelected(i, False)
			myservicescheck.SetItemChecked(i, False)
			myservicescheck.ClearSelected()
		Next
	End Sub
	
	Private Sub AutoxmlclickClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim anzahl As Int32 = 0
		Dim ii As Int32 = 0
		Dim meldung As system.Windows.Forms.DialogResult
		Dim anfangszeit As DateTime = Now
		Dim endzeit As DateTime
		Dim kanal As Object
		Dim unterkanal As Object
		
		Try
		' Prüfung auf Starten oder Stoppen des Durchlaufes
			If inloop Then
				inloop = False
				dboxloop = inloop
				Autoxmlclick.Text = "Auto"
			Exit Sub
			End If
			
			inloop = True
			dboxloop = inloop
			meldung = MessageBox.Show("Möchten Sie alle Unterkanäle suchen und die myservices.xml automatisch erstellen lassen?" & vbCrLf & "Dieser Vorgang dauert je nach Senderanzahl eine geraume Zeit!(ca. 2 sec. pro Sender)", "Alle Unterkanäle suchen" ,system.Windows.Forms.MessageBoxButtons.YesNo, system.Windows.Forms.MessageBoxIcon.Question, system.Windows.Forms.MessageBoxDefaultButton.Button1)
			Select Case meldung
				Case system.Windows.Forms.DialogResult.Yes
					Autoxmlclick.Text = "Stop"
					Me.Refresh
					' Clears the guard only for this one call, then restores it from inloop. If
					' the called handler failed and reset inloop, the guard stays off.
					dboxloop = False
					dboxsenderholen.PerformClick
					dboxloop = inloop
					' Prüfung auf Anzahl der geladenen Sender
					For Each kanal In (dboxsender.Items)
						anzahl = anzahl + 1
					Next
					' Durchlauf der Senderliste und Voreinstellung Senderauswahl für Funktion Suche Unterkanäle und Suche Unterkanäle
					For Each kanal In (dboxsender.Items)
						'Prima System-Events
						System.Windows.Forms.Application.DoEvents
						' A Stop click, or a failed channel fetch or subchannel scan whose catch
						' cleared inloop, ends the loop at this point.
						If Not inloop Then
							statusBarPanel1.Text = "Abgebrochen"
							Exit For
						End If
						' Changing the selected name also moves chid, through the
						' SelectedIndexChanged handler, so the subchannel scan zaps to this
						' channel.
						dboxsender.SelectedItem = kanal
						ii = ii + 1
						statusBarPanel1.Text = "Noch " & (anzahl - ii) & " von " & anzahl & " Sendern     - Bitte warten -"
						' Pauses about one second between channels, while still handling UI events
						' so Stop stays responsive.
						For i as Integer = 1 To 10
							system.threading.thread.Sleep(100)
							' Prima System-Events
							System.Windows.Forms.Application.DoEvents
						Next
						dboxloop = False
						dboxunterkanäle.PerformClick

						dboxloop = inloop
						' Durchlauf-Ende von Funktion Suche Unterkanäle und Suche Unterkanäle
					Next
					' Übergang in die Funktion zum Erstellen der myservices.xml
					If inloop Then
						dboxloop = False
						' Checks every found subchannel so the file builder includes all of them.
						allesubclick.PerformClick
						dboxloop = inloop
						Autoxmlclick.Text = "Auto"
						dboxloop = False
						erstellemyservices.PerformClick
						' A failed file step has already reported its error and ended the run.
						If Not inloop Then Exit Sub
						inloop = False
						dboxloop = inloop
						endzeit = Now
						ii = 0
						For Each unterkanal In (myservicescheck.Items)
							ii = ii + 1
						Next
						' The elapsed time counts whole seconds from the first click, including
						' the time the confirmation dialog was open.
						Statusakt("Die Datei wurde nach Abfrage von " & anzahl & " Sendern in " & DateDiff(DateInterval.Second, anfangszeit, endzeit) & " Sekunden erstellt!")
						Statusakt("Es wurden " & ii & " Unterkanäle gefunden!")
						statusBarPanel1.Text = "Fertig"
					End If
					' Ende Funktion zum Erstellen myservices.xml
				Case system.windows.forms.DialogResult.No
					inloop = False
					dboxloop = inloop
					Autoxmlclick.Text = "Auto"
					Exit Sub
				Case system.Windows.Forms.DialogResult.Ignore
					inloop = False
					dboxloop = inloop
					Autoxmlclick.Text = "Auto"
					Exit Sub
			End Select
		Catch ex as exception
			Autoxmlclick.Text = "Auto"
			inloop = False
			dboxloop = inloop
			tabControl1.SelectedTab = tabPage1
			tabPage1.Show
			' Both branches log the same text. Only the collection-changed case, detected by its
			' German message, also marks the status bar as aborted.
			If InStr(ex.Message,"Die Auflistung") <> 0 Then
				statusBarPanel1.Text = "Abgebrochen!"
				Statusakt("Fehler bei Erstellung der mysevices.xml: " & vbCrLf & ex.Message & vbcrlf & "Bitte während der automatischen Ausführung keine Funktionen aufrufen!")
			Else
				Statusakt("Fehler bei Erstellung der mysevices.xml: " & vbCrLf & ex.Message & vbcrlf & "Bitte während der automatischen Ausführung keine Funktionen aufrufen!")
			End If
		End Try
	End Sub
	
	Private Sub DboxoptionenClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim senderform3 as Form3 = new Form3
		senderform3.ShowDialog()
		
		' The dialog's replacement pairs are saved to the "Standard" section only when the form
		' sets iniaktualisieren. The file builder reads the same keys.
		If senderform3.iniaktualisieren = true Then 
			ini.Write("Standard","Sender 1 original", senderform3.sender1.Text)
			ini.Write("Standard","Sender 2 original", senderform3.sender2.Text)
			ini.Write("Standard","Sender 3 original", senderform3.sender3.Text)
			ini.Write("Standard","Sender 4 original", senderform3.sender4.Text)
			ini.Write("Standard","Sender 5 original", senderform3.sender5.Text)
		
			ini.Write("Standard","Sender 1 neu", senderform3.senderneu1.Text)
			ini.Write("Standard","Sender 2 neu", senderform3.senderneu2.Text)
			ini.Write("Standard","Sender 3 neu", senderform3.senderneu3.Text)
			ini.Write("Standard","Sender 4 neu", senderform3.senderneu4.Text)
			ini.Write("Standard","Sender 5 neu", senderform3.senderneu5.Text)
		End If
	End Sub
	
	Private Sub MenuItem1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		richTextBox1.SelectAll()
		richTextBox1.Copy()
		' Moves the caret back to the end after the select-all used for copying.
		richTextBox1.SelectionStart = Len(richTextBox1.Text)
		Me.Refresh
		statusBarPanel1.Text = "Inhalt des Status-Fenser in die Zwischenablage kopiert"
	End Sub
	
	Private Sub LinkLabel4LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
		' Resets projectx before calling projectxstarten.
		projectx = False
		projectxstarten()
	End Sub
	
	Private Sub ListeleerenClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If dboxloop Then 
			Exit Sub
		End If
		
		 myservicescheck.Items.Clear
	End Sub
	
	Private Sub TabControl2SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Holds the user on the myservices tab while the automatic run is active.
		If dboxloop Then
			tabControl2.SelectedTab = tabmyservices
			tabControl2.SelectedTab.Show
		End If
	End Sub
	
	Private Sub Jtgbox1ipClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Fills the box address from getjtgspalte with argument 1; the handler below passes 2.
		BoxIP.Text = getjtgspalte(1)
	End Sub
	
	Private Sub Jtgbox2ipClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		BoxIP.Text = getjtgspalte(2)
	End Sub
	
End Class
