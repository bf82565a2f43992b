' Loads the Pids table of the Jet database at internmdbpfad into a read-only grid, copies a
' selected row into the edit boxes, and writes updates, additions, deletions and CSV imports back
' to the table. After each successful write it reloads the grid by clicking the read button.
' Channel pids and names can also be fetched over HTTP from the receiver at the address in BoxIP,
' which fills the same edit boxes. The edit boxes are the shared state: grid clicks, box queries
' and the channel picker fill them, and the update, add and delete handlers read them.
' dataGrid1.Enabled also records whether the last read succeeded, and the update, delete and add
' handlers check it before they write.
Imports System.Net.HttpWebRequest
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.IO
Partial Public Class MainForm
 Inherits System.Windows.Forms.Form
 	
 	
	Private Sub DataGrid1Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
	 Dim ppids(5) As String
	 Try
	  ' getrows gives the upper bound for the selected row index, and an index above it is
	  ' ignored.
	  If dataGrid1.CurrentRowIndex > getrows() Then Exit Sub ' Fehler möglich sind wenn die Tabelle gar nicht oder prinzipiell falsch ist
	  		' getpidrow returns six strings in column order (id, name, video pid, three audio
	  		' pids), or Nothing when there is no row.
	  		ppids = getpidrow(dataGrid1.CurrentRowIndex)
	   		If ppids Is Nothing Then Exit Sub
	   		dbkanalid.Text = ppids(0)
	   		dbkanalname.Text = ppids(1)
	   		dbvpid.Text = ppids(2)
	   		dbapid1.Text = ppids(3)
	   		' The tooltips mark the audio values as coming from the database and replace any
	   		' description left by a box query.
	   		toolTip1.SetToolTip(dbapid1, "aus Datenbank")
	   		dbapid2.Text = ppids(4)
	   		toolTip1.SetToolTip(dbapid2, "aus Datenbank")
	   		dbapid3.Text = ppids(5)
	   		toolTip1.SetToolTip(dbapid3, "aus Datenbank")

	 Catch ex As Exception
	  ' A failure while reading the row only clears the status bar, and the edit boxes keep what
	  ' they already held.
	  statusBarPanel1.Text = ""
	 End Try
	End Sub
	 
	 
	 
	Private Sub DblesenClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

	 	 Dim da As New OleDb.OleDbDataAdapter
	 Dim ds As New DataSet
	 Dim thedbcon As New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source=" & internmdbpfad & ";") 'Connection-Object erzeugen
	
	 Try
	
	    ' The edit boxes are cleared first, so no stale selection is left for update or delete
	    ' after the grid is rebound.
	    dbkanalid.Text = ""
	    dbkanalname.Text = ""
	    dbvpid.Text = ""
	    dbapid1.Text = ""
	    dbapid2.Text = ""
	    dbapid3.Text = ""
	    statusBarPanel1.Text = "Lese Daten aus Datenbank..."
		  		 Dim thedbcmdd As New OleDb.OleDbCommand("delete * from Pids", thedbcon)
		   		 Dim thedbcmds As New OleDb.OleDbCommand("SELECT * FROM Pids", thedbcon) 'Command-Object erzeugen
		   		 Dim thedbcmdi As New OleDb.OleDbCommand(" ", thedbcon)
		   		 ' The grid is enabled here and disabled again in the catch, so Enabled shows
		   		 ' whether the last read succeeded.
		   		 dataGrid1.Enabled = True
		   		 thedbcon.Open()
		   		 da.SelectCommand = thedbcmds
		   		 da.Fill(ds, "Pids")
				 dataGrid1.DataSource = ds.Tables("Pids")
				 dataGrid1.ReadOnly = True
				 dataGrid1.CaptionText = "Tabelle 'Pids' aus intern.mdb, Datensatz zur Bearbeitung auswählen"
				 dataGrid1.RowHeaderWidth = 19
				 thedbcon.Close()
				 statusBarPanel1.Text = "Fertig"
	 Catch ex As Exception
	  ' A failed read does not count as read.
	  dataGrid1.Enabled = False
	  thedbcon.Close()
	  Statusakt("Fehler bei PID-DB: " & ex.Message)
	 End Try
	 	
	End Sub
	 
	 
	Private Sub DbdboxtestClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
	 Dim lpids As String
	 Dim ls As Integer
	 
	 	' The text KanalId is turned away just like an empty box.
	 	If dbkanalid.Text = "" Or dbkanalid.Text = "KanalId" Then
	  statusBarPanel1.Text = "Kein Sender ausgewählt!"
	  return
	 End If
	 
	 
	 
	Dim lpidswerte() As String
	' This limit is passed to every inetReadFile call below, and the catch recognises a timeout by
	' its message.
	Dim sverbzeit As Integer = 2000
	 Dim gefunden As Boolean = False
	 Try
	  ' The box first switches to the channel, so that getallpids then reports the pids of that
	  ' channel. Any reply other than ok skips the rest and leaves the boxes unchanged.
	  lpids = inetReadFile("http://" & BoxIP.Text & "/control/zapto?" & dbkanalid.Text, sverbzeit)

	   	  
	   	  If lpids = "ok" Then
	   	  lpids = inetReadFile("http://" & BoxIP.Text & "/control/zapto?getallpids", sverbzeit)		
	    ' A reply without a line feed is not treated as a list, so the fallback values are used
	    ' instead.
	    If InStr(lpids, vbLf) <> 0 Then
	   		
	   	  lpidswerte = GetChannels(lpids)
	   		   	  
	     ' Entries from index 1 on that have no space get " unbekannt" appended, so the
	     ' Left/IndexOf split below finds a space. Index 0, the video pid, is used whole.
	     For ls = 1 To lpidswerte.Length -2 ' Letzter Wert ist leer! Der erste nur Header ist aber hier nicht vorhanden
	      If InStr(lpidswerte(ls)," ") = 0 Then
	       statusBarPanel1.Text = "Die Anfrage an die Box ist nicht eindeutig, bitte prüfen!"
	       lpidswerte(ls) = lpidswerte(ls) & " unbekannt"
	      End IF
	     Next
	     
	   Else
	     ' Five fallback entries make every field show 0, the audio fields with the failure text as
	     ' their tooltip.
	     ReDim lpidswerte(4)
	     For ls = 0 To 4 ' Keine Antwort
	      lpidswerte(ls) = "0" & " Anfrage nicht erfolgreich"
	     Next
	     lpidswerte(0) = "0"
	     statusBarPanel1.Text = "Senderanfrage für " &dbkanalid.Text & " war nicht erfolgreich!"
	   End If
	   
	   For ls = 0 To lpidswerte.Length - 1
	    Select Case ls
	    Case 0
	     dbvpid.Text = lpidswerte(ls)
	    Case 1  
	     ' Example: for "512 deutsch" IndexOf is 3, so the box gets "512" and the tooltip gets
	     ' Right(s, 11 - 3) = " deutsch", leading space included.
	     dbapid1.Text = Microsoft.VisualBasic.Left(lpidswerte(ls),lpidswerte(ls).IndexOf(" "))
		 If InStr(lpidswerte(ls)," ") <> 0 Then  toolTip1.SetToolTip(dbapid1, Microsoft.VisualBasic.Right(lpidswerte(ls),lpidswerte(ls).Length-lpidswerte(ls).IndexOf(" ")))
	    Case 2
	     ' InStr returns 0 or a positive position, so the Or of both is non-zero when either word
	     ' occurs. Such an entry shows 0 and has an empty tooltip.
	     If (InStr(lpidswerte(ls), "vtxt") OR InStr(lpidswerte(ls), "pmt")) <> 0 Then 
	      dbapid2.Text = "0"
		  toolTip1.SetToolTip(dbapid2, "")
	     Else
	      dbapid2.Text = Microsoft.VisualBasic.Left(lpidswerte(ls),lpidswerte(ls).IndexOf(" "))
	      If InStr(lpidswerte(ls)," ") <> 0 Then  toolTip1.SetToolTip(dbapid2, Microsoft.VisualBasic.Right(lpidswerte(ls),lpidswerte(ls).Length-lpidswerte(ls).IndexOf(" ")))
	     End IF
	    Case 3
	     If (InStr(lpidswerte(ls), "vtxt") OR InStr(lpidswerte(ls), "pmt")) <> 0 Then 
	      dbapid3.Text = "0"
		  toolTip1.SetToolTip(dbapid3, "")
	     Else
	      dbapid3.Text = Microsoft.VisualBasic.Left(lpidswerte(ls),lpidswerte(ls).IndexOf(" "))
	      if InStr(lpidswerte(ls)," ") <> 0 Then  toolTip1.SetToolTip(dbapid3, Microsoft.VisualBasic.Right(lpidswerte(ls),lpidswerte(ls).Length-lpidswerte(ls).IndexOf(" ")))
	     End IF
	    ' Only the first four entries are mapped, and any later ones are ignored.
	    Case 4
	     Exit For
	    End Select  
	   Next
	   
	   
	   
	   ' Channel list lines have the form id, space, name, so the name for the current id is
	   ' looked up here.
	   lpids = inetReadFile("http://" & BoxIP.Text & "/control/channellist", sverbzeit)
	   lpidswerte = GetChannels(lpids)
	   Dim idn As Integer
	   For idn = 0 To lpidswerte.Length-1
	    ' The first channel line that starts with the id text and a space wins, and "id " is
	    ' removed from it to leave the name.
	    If lpidswerte(idn).StartsWith(dbkanalid.Text & " ") Then
	     dbkanalname.Text = lpidswerte(idn).Replace(dbkanalid.Text & " ", "")
	     gefunden = True
	     Exit For
	    End IF
	   Next
	   ' When the id is not in the channel list, every value is set to 0 and no pids from the zap
	   ' reply are kept.
	   If Not gefunden Then
	    dbkanalname.Text = "Nicht gefunden!"
	    dbvpid.Text = "0"
	    dbapid1.Text = "0"
	     toolTip1.SetToolTip(dbapid1, "")
	    dbapid2.Text = "0"
	     toolTip1.SetToolTip(dbapid2, "")
	    dbapid3.Text = "0"
	     toolTip1.SetToolTip(dbapid3, "")
	   End If


	  End If

	 Catch ex As Exception
	 ' A timeout is recognised by the German text of the exception message, so this check depends
	 ' on the message language.
	 If InStr(ex.Message,"Das Zeitlimit") <>0 Then
	   statusBarPanel1.Text = "Fehler: Box nicht verfügbar oder IP prüfen"
	  Else
	   statusBarPanel1.Text = "Fehler bei Boxverbindung"
	   	Statusakt("Fehler bei Boxverbindung: " & vbcrlf & ex.Message & vbCrLf & "Bitte im Forum melden!")	  
	  End If
	 End Try

	End Sub
	 
	Private Sub DbcheckCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
	 ' The change is passed on unchanged, with the original sender and arguments, to the movie
	 ' guide handling.
	 updatemovieguide(sender, e)
	End Sub
	 
	''' <summary>
	''' OleDb binds the ? markers by position, so the values must come in the order id, name, vpid,
	''' apid1, apid2, apid3. Clearing the parameters first lets one command be reused for many
	''' inserts. A Nothing value is stored as an empty string.
	''' </summary>
	Private Sub PidsInsertVorbereiten(ByVal cmd As OleDb.OleDbCommand, ByVal ParamArray werte() As String)
	 cmd.CommandText = "INSERT INTO Pids (Kanal_ID,[Kanal Name],Vpid,Apid_1,Apid_2,Apid_3) values (?,?,?,?,?,?)"
	 cmd.Parameters.Clear()
	 For Each wert As String In werte
	  cmd.Parameters.AddWithValue("?", If(wert, ""))
	 Next
	End Sub
	 
	Private Sub DbupdateClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

	 Dim anzahl As Integer = 0
	Try
	  ' The row count is read before the guards below, so a failure here ends the method before
	  ' any other check.
	  anzahl = getrows()
	 Catch ex As Exception
	 		 Statusakt("Fehler beim prüfen der Datengridlänge: " & ex.Message)
	 		 Exit Sub
	end try	 
	 Dim x As Integer = 0
	 Dim y As Integer = 0
	 ' The arrays are sized anzahl + 1, but only indexes 0 to anzahl - 1 are filled and written.
	 Dim kanalids(anzahl) As String
	 Dim kanalnames(anzahl) As String
	 Dim vpids(anzahl) As String
	 Dim apids1(anzahl) As String
	 Dim apids2(anzahl) As String
	 Dim apids3(anzahl) As String
	 Dim wartehinweis As New Form2
	 Dim thedbcon2 As New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source=" & internmdbpfad & ";") 'Connection-Object erzeugen
	Try
	  If Not dataGrid1.Enabled Then 
	  		statusBarPanel1.Text = "Erst die Datenbank einlesen!"
	   		Exit Sub
	  	End If
	  	If dbkanalid.Text ="" Then 
	  		statusBarPanel1.Text = "Ohne Daten keine gute Idee..."
	   		Exit Sub
	  	End If
	  wartehinweis.Show()
	  ' The special tab stays disabled while the table is rebuilt, and both the success path and
	  ' the catch enable it again.
	  tabspezial.Enabled = False
	   For x = 0 To anzahl -1
	    statusBarPanel1.Text = "Aktualisiere Daten: Zeile " & x & " von " & anzahl
	    ' The selected row takes its values from the edit boxes, so edits there replace that row,
	    ' even a changed id. All other rows are copied from the grid as they are.
	    If dataGrid1.CurrentRowIndex = x Then
	     kanalids(x) = dbkanalid.Text
	     kanalnames(x) = dbkanalname.Text
	     vpids(x) = dbvpid.Text
	     apids1(x) = dbapid1.Text
	     apids2(x) = dbapid2.Text
	     apids3(x) = dbapid3.Text
	    Else
	     Dim zeilenwert() As String
	     zeilenwert = getpidrow(x)
	     kanalids(x) = zeilenwert(0)
	     kanalnames(x) = zeilenwert(1)
	     vpids(x) = zeilenwert(2)
	     apids1(x) = zeilenwert(3)
	     apids2(x) = zeilenwert(4)
	     apids3(x) = zeilenwert(5)
	    End If
	    wartehinweis.Refresh()
	   Next
	   statusBarPanel1.Text = "Schreibe in Datenbank..."

		  		 Dim thedbcmdd As New OleDb.OleDbCommand("delete * from Pids", thedbcon2)
		   		 Dim thedbcmds As New OleDb.OleDbCommand("SELECT * FROM Pids", thedbcon2) 'Command-Object erzeugen
		   		 Dim thedbcmdi As New OleDb.OleDbCommand(" ", thedbcon2)

		   		 thedbcon2.Open()
		   		 
		   		 ' The table is rebuilt by deleting every row and inserting all rows again, in one
		   		 ' transaction: a failed insert leaves the table as it was, since closing the
		   		 ' connection without Commit rolls the delete back.
		   		 Dim transaktion As OleDb.OleDbTransaction = thedbcon2.BeginTransaction()
		   		 thedbcmdd.Transaction = transaktion
		   		 thedbcmdi.Transaction = transaktion
		   		 thedbcmdd.ExecuteNonQuery() 
		   	   For y = 0 To anzahl -1
		   		wartehinweis.Refresh()
		   		statusBarPanel1.Text = "Datensatz " & y & " von " & anzahl -1
		   		 PidsInsertVorbereiten(thedbcmdi, kanalids(y), kanalnames(y), vpids(y), apids1(y), apids2(y), apids3(y)) 'Sql-Kommando
                 thedbcmdi.ExecuteNonQuery() 'Kommando ausfuehren
            Next		   
	   		 transaktion.Commit()
	   		 thedbcon2.Close() 'verbindung schliessen

	  wartehinweis.Close()
	  tabspezial.Enabled = True
	  ' Reading again rebinds the grid to the rewritten table and clears the edit boxes.
	  dblesen.PerformClick()
	  
	 Catch ex As Exception
	  thedbcon2.Close()
	  wartehinweis.Close()
	  statusBarPanel1.Text = "Fehler!"
	 		 Statusakt("Fehler beim Datenbankupdate(Pids): " & ex.Message )
	  	tabspezial.Enabled = True
	 End Try
	 
	End Sub
	 
	Private Sub DbkanallisteClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
	Dim sverbzeit As Integer = 1000
	 Dim chform As New Form1 
	 Try
	  Dim lpids As String = inetReadFile("http://" & BoxIP.Text & "/control/channellist", sverbzeit)
	  Dim lpidswerte() As String = getChannels(lpids)
	  Dim idn As Integer
	  For idn = 0 To lpidswerte.Length-1
	   ' Example: for "12ab Das Erste" the length is 14 and IndexOf is 4, so Right(s, 9) gives
	   ' "Das Erste". A line without a space is added whole.
	   chform.listBox1.Items.add(Microsoft.VisualBasic.Right(lpidswerte(idn),(lpidswerte(idn).Length-1)-lpidswerte(idn).IndexOf(" ")))
	    ' listBox2 keeps the full line for each entry in listBox1, at the same position.
	    chform.listBox2.Items.add(lpidswerte(idn))
	  Next
	  chform.ShowDialog()
	  ' Only a confirmed choice changes the boxes, and the id and name are read from Form1 after
	  ' ShowDialog returns.
	  if Form1.result Then
	   dbkanalname.Text = Form1.kanalname
	   dbkanalid.Text = Form1.kanalid
	   ' Refresh paints the chosen id and name before the box query, which may wait on the
	   ' network.
	   Me.Refresh
	   dbdboxtest.PerformClick()
	  End If
	  statusBarPanel1.Text = "Fertig"
	 Catch ex As Exception
	  If InStr(ex.Message,"Das Zeitlimit") <>0 Then
	   statusBarPanel1.Text = "Fehler: Box nicht verfügbar oder IP prüfen"
	  Else
	   statusBarPanel1.Text = "Fehler!"
	   Statusakt("Fehler beim aufrufen der Kanalliste: " & ex.Message)
	  End If
	 End Try
	End Sub
	 
	 
	 
	 
	Private Sub DbdazuClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
	   ' Adding is refused only when the grid is empty and also not read, so a read but empty
	   ' table accepts its first row.
	   If getrows =0 AndAlso Not dataGrid1.Enabled Then 
	  statusBarPanel1.Text = "Erst die Datenbank einlesen!"
	  Exit Sub
	 End If
	  	If dbkanalid.Text ="" Then 
	  		statusBarPanel1.Text = "Keine gute Idee, einen leeren Datensatz einzufügen"
	   		Exit Sub
	  	End If
	 Dim thedbcon As OleDb.OleDbConnection  
	 Try
	  statusBarPanel1.Text = "Schreibe in Datenbank..."
	        thedbcon = New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source=" & internmdbpfad & ";") 'Connection-Object erzeuge
       			  Dim thedbcmdd As New OleDb.OleDbCommand("delete * from Pids", thedbcon)
		   		 Dim thedbcmds As New OleDb.OleDbCommand("SELECT * FROM Pids", thedbcon) 'Command-Object erzeugen
		   		 Dim thedbcmdi As New OleDb.OleDbCommand(" ", thedbcon)
		   		 thedbcon.Open()
		   		 ' The new row comes straight from the edit boxes and is written as a single
		   		 ' insert.
		   		 PidsInsertVorbereiten(thedbcmdi, dbkanalid.Text, dbkanalname.Text, dbvpid.Text, dbapid1.Text, dbapid2.Text, dbapid3.Text) 'Sql-Kommando
		   		  thedbcmdi.ExecuteNonQuery() 'Kommando ausfuehren
                 thedbcon.Close()

		   		 dblesen.PerformClick()
		   		 statusBarPanel1.Text = "Fertig"
	
	 Catch ex As Exception
	  thedbcon.Close()
	  statusBarPanel1.Text = "Fehler!"
			' A duplicate Kanal_ID is recognised by the German Jet text for key violations and
			' reported in a dialog.
			If InStr(ex.Message,"Primärschlüssel oder die Beziehung mehrfach vorkommende Werte") <>0 Then
	   			Msgbox("Die Kanal-ID '" & dbkanalid.Text & "' existiert schon in der Datenbank!")	   
	  		Else
	 	   	Statusakt("Fehler beim zufügen zu 'Pids': " & ex.Message )
	  		End If
	 End Try
	End Sub
	 
	 
	 
	Private Sub DbentfernenClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
	 	
	 If Not dataGrid1.Enabled Then 
	  statusBarPanel1.Text = "Erst die Datenbank einlesen!"
	  Exit Sub
	 End If
	 If  dbkanalid.Text ="" Then
	  statusBarPanel1.Text = "Nichts zum löschen ausgewählt..."
	  
	  Exit Sub	
	 End If
	      Dim thedbcon As New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source=" & internmdbpfad & ";") 'Connection-Object erzeugen
	   Try
	 
	  statusBarPanel1.Text = "Schreibe in Datenbank..."
       			  Dim thedbcmdd As New OleDb.OleDbCommand("delete * from Pids", thedbcon)
		   		 Dim thedbcmds As New OleDb.OleDbCommand("SELECT * FROM Pids", thedbcon) 'Command-Object erzeugen
		   		 Dim thedbcmdi As New OleDb.OleDbCommand(" ", thedbcon)		   		
		   		 ' The database is touched only in the Yes branch, after the user confirms.
		   		 Select Case MessageBox.Show("Wollen Sie die KanalID: " &  dbkanalid.Text & "  endgültig aus der Datenbank löschen?" ,  "Datensatz endgültig löschen" , MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        			 	Case Windows.Forms.DialogResult.Yes
		   		thedbcon.Open()
		   		 ' The delete removes every row whose Kanal_ID equals the id box text, whichever
		   		 ' grid row is selected.
		   		 thedbcmdd.CommandText = "DELETE * FROM Pids WHERE Kanal_ID=?"
		   		 thedbcmdd.Parameters.AddWithValue("?", dbkanalid.Text)
		   		 thedbcmdd.ExecuteNonQuery()    
                 thedbcon.Close() 'verbindung schliessen
			   	 dblesen.PerformClick()
			   	 statusBarPanel1.Text = "Fertig"
								Case Windows.Forms.DialogResult.No
		   		 statusBarPanel1.Text = "Löschen abgebrochen!"
		   		Case Windows.Forms.DialogResult.Ignore
				 statusBarPanel1.Text =  "Löschen abgebrochen!"
				 End Select

	 Catch ex As Exception
	  thedbcon.Close()
	  statusBarPanel1.Text = "Fehler!"
	  				 Statusakt("Fehler beim löschen aus 'Pids': " & ex.Message )
	 End Try
	
	 	
	End Sub
	 
	 
	Private Sub DataGrid1MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
	 Try
	   	 ' Hit-testing lets a press on any cell select its row and fill the edit boxes at once.
	   	 ' Presses on headers or empty space do nothing, and errors are ignored.
	   	 Dim htsi As System.Windows.Forms.DataGrid.HitTestInfo = dataGrid1.HitTest(e.X, e.Y)
		Select Case htsi.Type
		Case System.Windows.Forms.DataGrid.HitTestType.Cell
	   		datagrid1.CurrentRowIndex = htsi.Row
	   		DataGrid1Click(sender,e)
	 	End Select
	 Catch ex As Exception
	 End Try
	End Sub
	 
	Private Sub DbimportClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
	 ' Indexes 0 to 100 give room for 101 CSV lines. A longer file makes room for each further
	 ' line and keeps one empty slot after it, where inserting stops.
	 Dim kanalids(100) As String
	 Dim kanalnames(100) As String
	 Dim vpids(100) As String
	 Dim apids1(100)  As String
	 Dim apids2(100)  As String
	 Dim apids3(100)  As String
	 openFileDialog1.FileName = ""
	 openFileDialog1.Title = "Pids als csv importieren"
	 openFileDialog1.Filter = "csv-Dateien|*.csv|Alle Dateien|*.*"
	 openFileDialog1.InitialDirectory = mydir
	 openFileDialog1.ShowDialog()
	 Dim thedbcon As OleDb.OleDbConnection = Nothing
	 ' When no existing file was chosen, the method does nothing.
	 If System.IO.File.Exists(openFileDialog1.FileName) Then
	  Dim dateiname As String = openFileDialog1.FileName
	  Dim csvleser As New StreamReader(dateiname)
	 
	 
	 
	Try
	  thedbcon = New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source=" & internmdbpfad & ";") 'Connection-Object erzeugen
       Dim thedbcmdd As New OleDb.OleDbCommand("delete * from Pids", thedbcon)
       Dim thedbcmds As New OleDb.OleDbCommand("SELECT * FROM Pids", thedbcon) 'Command-Object erzeugen
       Dim thedbcmdi As New OleDb.OleDbCommand(" ", thedbcon)
    
	  Dim z As Integer = 0
	  Dim felder() As String
	  Dim transaktion As OleDb.OleDbTransaction = Nothing
	  While csvleser.Peek <> -1
		   		   If z >= kanalids.Length - 1 Then ReDim Preserve kanalids(z + 1), kanalnames(z + 1), vpids(z + 1), apids1(z + 1), apids2(z + 1), apids3(z + 1)
		   		   ' Each line must give at least six fields from getcsv, and fewer raise an index
		   		   ' error that the catch reports. Double quotes are removed from every field.
		   		   felder = getcsv(csvleser.ReadLine)
		   		   kanalids(z) = felder(0).Replace("""","")
					kanalnames(z) = felder(1).Replace("""","")
					vpids(z) = felder(2).Replace("""","")
		   		   apids1(z) = felder(3).Replace("""","")
		   			apids2(z) = felder(4).Replace("""","")
		   			apids3(z) = felder(5).Replace("""","")
		   			z += 1
		  End While
		  ' Yes appends to the existing rows, No replaces them, and Cancel stops before the
		  ' database is opened.
		  Select Case MessageBox.Show("Sollen die vorhandenen Daten erhalten bleiben?" ,  "Datenimport", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        	 	Case Windows.Forms.DialogResult.Yes
			Case Windows.Forms.DialogResult.No
				thedbcon.Open() 
				' Replacing runs in one transaction: closing the connection without Commit after a
				' failed insert rolls the delete back.
				transaktion = thedbcon.BeginTransaction()
				thedbcmdd.Transaction = transaktion
				thedbcmdi.Transaction = transaktion
		 		thedbcmdd.ExecuteNonQuery()
				Case Windows.Forms.DialogResult.Cancel
				 csvleser.Close()
				 statusBarPanel1.Text =  "Abgebrochen"
				 Exit Sub
				Case Windows.Forms.DialogResult.Ignore
				 csvleser.Close()
				 statusBarPanel1.Text =  "Abgebrochen"
				 Exit Sub
				End Select
		  ' After Yes the connection is still closed and is opened here. Those inserts run without
		  ' a transaction, so rows inserted before a failing one stay in the table.
		  If thedbcon.State = ConnectionState.Closed Then
		   thedbcon.Open()
		  End If
	   		   	 z = 0
		   		 ' Inserting stops at the first empty Kanal id, which is the free slot after the
		   		 ' last line. A CSV line with an empty first field also ends inserting there.
		   		 While kanalids(z) <> ""
		   		 PidsInsertVorbereiten(thedbcmdi, kanalids(z), kanalnames(z), vpids(z), apids1(z), apids2(z), apids3(z))
                 thedbcmdi.ExecuteNonQuery()
                 z += 1
                 End While
                 If transaktion IsNot Nothing Then transaktion.Commit()
                 thedbcon.Close() 'verbindung schliessen
                 csvleser.Close()
			   	 dblesen.PerformClick()
    Catch ex As exception
    thedbcon.Close()
     csvleser.Close()
     ' Errors are sorted by the German text of their message, and a missing field and a duplicate
     ' key each get their own dialog.
     If InStr(ex.Message,"Der Index war") <> 0  Then
      MsgBox("Die Datei " & vbCrLf & dateiname & vbcrlf & " enthält nicht die benötigten Felder")
      ElseIf InStr(ex.Message,"Primärschlüssel oder die Beziehung mehrfach vorkommende Werte") <> 0 Then
       Msgbox("Die Werte sind nicht eindeutig! Import abgebrochen!")
     Else
     statusBarPanel1.Text = "Fehler!"
     Statusakt("Fehler beim Import: " & ex.Message)
     End If
    
    End Try
   
   End If
  
	 End Sub
	 
End Class
