' Runs the program's start-up and its external launches. At load, the first command-line argument
' can trigger one of two one-shot paths. "px" calls projectxstarten, which builds a "java -jar"
' command line from the passed arguments and starts it, with optional steps before it: the box end
' command, an XML export and a helper pass over .ts recordings. "dbox" requests one URL on the
' box. The "auto" and "/p" arguments select profiles and press the process button, and the runs
' that call schreibelog append the collected status text to MovieGuider.log. The remaining
' handlers keep option checkboxes and their dependent buttons in step and store chosen paths, most
' of them followed by updatemovieguide.
Imports System
Imports System.IO
Imports System.Windows.Forms
Imports System.Threading

Imports ICSharpCode.SharpZipLib.Zip

Imports Org.Mentalis.Files
Imports System.Diagnostics
Imports System.Data.OleDb

Partial Public Class MainForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Greys out the six controls that start or change a run and sets inloop; enableall restores
	''' both, so the two calls belong around the same piece of work.
	''' </summary>
	Private Sub disableall()
		prozess.Enabled = false
		profilweg.Enabled = false
		profilzu.Enabled = false
		speichern.Enabled = false
		comboBox1.Enabled = false
		savecheck.Enabled = false
		inloop = true
	End Sub
	
	Private Sub enableall()
		prozess.Enabled = true
		profilweg.Enabled = true
		profilzu.Enabled = true
		speichern.Enabled = true
		comboBox1.Enabled = true
		savecheck.Enabled = true
		inloop = false
	End Sub
	
	Private Sub Label15Click(sender As Object, e As EventArgs)
		
	End Sub
	
	Private Sub OpenFileDialog1FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs)
		
	End Sub
	
	Private Sub Label8Click(sender As Object, e As EventArgs)
		
	End Sub
	
	''' <summary>
	''' Hands the clicked link text to the shell, which opens it with the default handler for its
	''' scheme.
	''' </summary>
	Private Sub RichTextBox1LinkClicked(sender As Object, e As LinkClickedEventArgs)
		System.Diagnostics.Process.Start(e.LinkText)
	End Sub
	
	Private Sub InternmdbCheckedChanged(sender As Object, e As EventArgs)
		updatemovieguide(sender,e)
	End Sub
	
	Private Sub InternDbConnectionInfoMessage(sender As Object, e As OleDbInfoMessageEventArgs)
		
	End Sub
	
	Private Sub LinkLabel1LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
		System.Diagnostics.Process.Start("http://www.jackthegrabber.de")
	End Sub
	
	Private Sub Label14Click(sender As Object, e As EventArgs)
		
	End Sub
	
	Private Sub LinkLabel2LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
		System.Diagnostics.Process.Start("http://www.icsharpcode.net/OpenSource/SharpZipLib/")
	End Sub
	
	''' <summary>
	''' The archive controls follow archivcheck, and the call below sets archivlokalcheck to the
	''' inverse of archivdatencheck, so the pair is consistent whenever the group is enabled.
	''' </summary>
	Private Sub ArchivcheckCheckedChanged(sender As Object, e As EventArgs)
		archivlokalcheck.Enabled = archivcheck.Checked
		archivdatencheck.Enabled = archivcheck.Checked
		archivpfadbutton.Enabled = archivcheck.Checked
		zippen.Enabled = archivcheck.Checked
		ArchivdatencheckClick(sender,e)
	End Sub
	
	Private Sub ArchivpfadbuttonClick(sender As Object, e As EventArgs)
		folderBrowserDialog1.SelectedPath = archivpfad
		folderBrowserDialog1.ShowDialog()
		' Adds a trailing backslash unless there is one, so "C:\" stays "C:\". If the
		' dialog is cancelled, the preset path is kept.
		archivpfad = folderBrowserDialog1.SelectedPath.TrimEnd("\"c) & "\"
		updatemovieguide(sender,e)
	End Sub
	
	''' <summary>
	''' This handler and ArchivdatencheckClick keep exactly one of the two archive options ticked,
	''' because each sets the other to the inverse of itself.
	''' </summary>
	Private Sub ArchivlokalcheckClick(sender As Object, e As EventArgs)
		archivdatencheck.Checked = Not archivlokalcheck.Checked
	End Sub
	
	Private Sub ArchivdatencheckClick(sender As Object, e As EventArgs)
		archivlokalcheck.Checked = Not archivdatencheck.Checked
	End Sub
	
	''' <summary>
	''' FastZip.CreateZip writes the archive zieldatei from the folder source. It recurses into
	''' subfolders and takes only files whose names match the filter datei.
	''' </summary>
	Private Sub packen(zieldatei As String,source As String,datei As String)
		Dim fz As FastZip
		fz = new FastZip()
		fz.CreateZip(zieldatei,source,true,datei)
	End Sub
	
	
	
	''' <summary>
	''' Appends a dated block to MovieGuider.log in mydir and never overwrites the file: a header
	''' with the start parameters and window title, then each line of strStatusLog, then an end
	''' marker.
	''' </summary>
	Private Sub schreibelog()
		' Create an instance of StreamWriter to write text to a file.
		Dim sw As StreamWriter
		sw = new StreamWriter(mydir & "MovieGuider.log", True)
		Dim kommando as String = Command()
		if richTextBox1.Text = "" And autostart = true
			Statusakt("Vermutlich ungültige Profile gesetzt!!")
		End If
		Dim logtext as string = vbCRLF & "Log vom " & Now() & vbCRLF & "---------------------------" & vbCRLF
		' In px mode the header holds a fixed description and the jar path instead of the raw
		' command line.
		If projectx = True Then
			logtext = logtext & "Start mit folgenden Parametern: " & "Starte ProjectX mit übergebenen Parametern..." & vbCRLF & "Versionsinfo: " & me.Text & vbCRLF & vbCRLF
			logtext = logtext & "Pfad zu ProjectX: " & pxpfad.Text & vbCRLF
		Else
			
			logtext = logtext & "Start mit folgenden Parametern: " & kommando & vbCRLF & "Versionsinfo: " & me.Text & vbCRLF & vbCRLF
		End If
		' VB compares a string with Nothing as if it were "", so both a null and an empty status
		' log skip the copy.
		If strStatusLog <> Nothing Then
			Dim zeilen() As String
			Dim x As Integer
			zeilen = strStatusLog.Split(vbCr)
			' The loop stops one short of the last segment, which drops whatever follows the final
			' CR. Example: "a" CR LF "b" CR LF splits into {"a", LF "b", LF}; x runs 0 to 1, and
			' the log gets "a" and "b".
			For x = 0 To zeilen.GetUpperBound(0) - 1
				logtext = logtext & ((zeilen(x).Replace(vbLf,"")) & vbCRLF)
			Next
		End If
		
		logtext = logtext &  "----------ENDE-------------" & vbCRLF
		
		sw.Write(logtext)
		
		sw.Close
	End Sub
	
	Private Sub projectxstarten()
		' Eleven argument slots, 0 to 10, all joined later in order after "-jar" and the quoted
		' jar path.
		Dim args(10) as String
		Dim argument as String = "-jar " & Chr(34) & pxpfad.Text & Chr(34)
		Dim startprozess As New Process(), _
		startinfo As New ProcessStartInfo("java", argument)
		Try
			Console.WriteLine(vbCrLf)
			' The end command goes to the box before anything else is launched; in px mode it
			' waits 5 seconds first.
			If nhttpendcheck.Checked = True Then
				If projectx = false Then
					nhttpendcommand()
				else
					Thread.Sleep(5000)
					nhttpendcommand()
				End If
			End If
			
			If projectx = True Then
				Console.WriteLine("MovieGuider: versuche den Start von " & pxpfad.Text)
				
				' Every slot starts empty, so unused positions add only a space when the slots are
				' joined.
				args(0) = ""
				Dim i as integer
				For i = 1 To 10
					args(i) = ""
				Next
				
				' At least five arguments are required, the recording being the fifth; with
				' fewer, the launch ends with a status message.
				If GetpxArgs.Length < 5 Then
					Console.WriteLine("MovieGuider: Nicht genug Argumente für den Start von ProjectX(Dateiname fehlt?)")
					Statusakt("Nicht genug Argumente für den Start von ProjectX(Dateiname fehlt?)")
					Exit Sub
				End If
				' Slots 1 and 3 always receive the fixed flags -ini and -log, and the incoming
				' values there are only reported. Slots 2 and 4 to 7 take the passed values in
				' quotes. Position 0 and anything beyond 7 are ignored, so args(0) stays empty.
				If GetpxArgs.Length > 0 And GetpxArgs(0) <> Nothing Then
					For i = 0 To GetpxArgs.Length -1
						Select case i
							Case 1
								args(i) = "-ini"
								Console.WriteLine("MovieGuider: JtG-Argument Nr " & i & " = " & GetpxArgs(i))
								Statusakt("JtG-Argument Nr " & i & " = " & GetpxArgs(i))
								
							Case 2
								Console.WriteLine("MovieGuider: JtG-Argument Nr " & i & " = " & GetpxArgs(i))
								args(i) = Chr(34) & GetpxArgs(i) & Chr(34)
								Statusakt("JtG-Argument Nr " & i & " = " & GetpxArgs(i))
								
							Case 3
								args(i) = "-log"
								Console.WriteLine("MovieGuider: JtG-Argument Nr " & i & " = " & GetpxArgs(i))
								Statusakt("JtG-Argument Nr " & i & " = " & GetpxArgs(i))
								
							Case 4
								args(i) = (Chr(34) & GetpxArgs(i) & Chr(34))
								Console.WriteLine("MovieGuider: JtG-Argument Nr " & i & " = " & GetpxArgs(i))
								Statusakt("JtG-Argument Nr " & i & " = " & GetpxArgs(i))
							Case 5
								args(i) = (Chr(34) & GetpxArgs(i) & Chr(34))
								Console.WriteLine("MovieGuider: JtG-Argument Nr " & i & " = " & GetpxArgs(i))
								Statusakt("JtG-Argument Nr " & i & " = " & GetpxArgs(i))
								
							Case 6
								args(i) = (Chr(34) & GetpxArgs(i) & Chr(34))
								Console.WriteLine("MovieGuider: JtG-Argument Nr " & i & " = " & GetpxArgs(i))
								Statusakt("JtG-Argument Nr " & i & " = " & GetpxArgs(i))
								
							Case 7
								args(i) = (Chr(34) & GetpxArgs(i) & Chr(34))
								Console.WriteLine("MovieGuider: JtG-Argument Nr " & i & " = " & GetpxArgs(i))
								Statusakt("JtG-Argument Nr " & i & " = " & GetpxArgs(i))
						End Select
					Next
				End If
				
				' When the configured ini exists, it replaces slot 2. The DAR ini is used instead
				' only when its checkbox is ticked, its file exists and dar returns True for the
				' passed ini argument.
				If pxinicheck.Checked = True And System.IO.File.Exists(pxinipfad) Then
					If pxinialtcheck.Checked = True And System.IO.File.Exists(pxinidarpfad) And dar(GetpxArgs(2)) Then
						args(2) = (Chr(34) & pxinidarpfad & Chr(34))
						Console.WriteLine("MovieGuider: Benutze DAR16:9 X.ini...")
						Statusakt("Benutze DAR16:9 X.ini...")
					Else
						args(2) = (Chr(34) & pxinipfad & Chr(34))
						Console.WriteLine("MovieGuider: Benutze 'normale' X.ini...")
						Statusakt("Benutze 'normale' X.ini...")
					End If
				End If
				Dim dateien() as string
				Dim q as integer
				Dim filename as string = GetpxArgs(4)
				Dim aufnamefilename as string = GetpxArgs(4)
				
				' Looks the recording up in its own folder without regard to case, to get the
				' name as stored on disk. With no match, both keep the name as passed.
				dateien = System.IO.Directory.GetFiles(System.IO.Path.GetDirectoryName(GetpxArgs(4)), "*.*")
				For q = 0 To dateien.Length - 1
					If GetpxArgs(4).ToLower = dateien(q).ToLower Then
						filename = dateien(q)
						aufnamefilename = dateien(q)
						Exit For
					End If
				Next
				If epg2xmlbutton.Enabled = True Then
					erstellexml(System.IO.Path.GetDirectoryName(filename),System.IO.Path.ChangeExtension(filename,".xml"),"",aufnamefilename)
				End If
				' Example: with slots 1 to 5 filled, the result reads -jar "jar"  -ini "x.ini"
				' -log "l.txt" "rec.ts" followed by five trailing spaces. The double space comes
				' from the empty args(0).
				For i = 0 To 10
					argument = argument & " " & args(i)
				Next
				
				If args(4) = "" Then
					Console.WriteLine("MovieGuider: Nicht genug Argumente für den Start(Dateiname fehlt?)")
					Statusakt("Nicht genug Argumente für den Start(Dateiname fehlt?)")
				Else
					' The helper is looked for only in the application's own folder and runs only
					' on an existing recording whose extension is .ts in any case. The 2-second
					' pause comes before the existence check.
					If IO.File.Exists(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath),"genpsi.exe")) = true Then
						Console.WriteLine("MovieGuider: genpsi.exe gefunden")
						Statusakt("genpsi.exe gefunden")
						
						Console.WriteLine("MovieGuider: warte 2 sek.")
						Thread.Sleep(2000)
						If IO.File.Exists(aufnamefilename) = True Then
							Console.WriteLine("MovieGuider: Aufnahmedatei gefunden... prüfe Erweiterung")
							Statusakt("Aufnahmedatei gefunden... prüfe Erweiterung")
							If IO.Path.GetExtension(aufnamefilename).ToLower = ".ts" Then
								Dim genps As New Process()
								Console.WriteLine("MovieGuider: Erweiterung ist .ts, starte genpsi.exe, warte max. 30sek auf beenden von genpsi")
								Statusakt("Erweiterung ist .ts, starte genpsi.exe, warte max. 30sek auf beenden von genpsi")
								With genps.StartInfo
									.FileName = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(Application.ExecutablePath),"genpsi.exe")
									.Arguments = Chr(34) & aufnamefilename & Chr(34)
									.UseShellExecute = False
									.RedirectStandardError = True
									.CreateNoWindow = True
								End With
								' Standard error is read to its end before waiting. ReadToEnd
								' returns only when the helper closes that stream, so the
								' 30-second limit of WaitForExit applies after that point.
								genps.Start
								Dim fehlerausgabe As System.IO.StreamReader = genps.StandardError
								Dim Output As String = fehlerausgabe.ReadToEnd()
								Console.Write(Output)
								genps.WaitForExit(30000)
								Statusakt("genpsi Ausgabe:")
								Statusakt(Output)
								Console.WriteLine("")
								Console.WriteLine("MovieGuider: genpsi beendet!")
								Statusakt("genpsi beendet!")
							End If
						End If
					Else
						Console.WriteLine("MovieGuider: genpsi.exe nicht gefunden")
						Statusakt("genpsi.exe nicht gefunden")
					End If
					
					' The Java launch takes precedence over the alternative program when both are
					' ticked and both files exist.
					If System.IO.File.Exists(pxpfad.Text) And startpxcheck.Checked = true Then
						Console.WriteLine("MovieGuider: starte 'java " & argument & "'")
						
						startinfo.CreateNoWindow = pxausgabecheck.Checked
						Statusakt("starte 'java " & argument & "'")
						startinfo.FileName = "java"
						startinfo.Arguments = argument
						' With output capture on, the child's standard output is copied to this
						' console and the method waits for the child to exit. Otherwise the
						' process is started and left running.
						If pxausgabecheck.Checked = True Then
							startinfo.UseShellExecute = False
							startinfo.RedirectStandardOutput = True
							startprozess.StartInfo = startinfo
							startprozess.Start()
							Console.WriteLine("MovieGuider: Warte auf Ausgabe von ProjectX....")
							Dim myStreamReader As System.IO.StreamReader = _
							startprozess.StandardOutput
							Console.Write(myStreamReader.ReadToEnd())
							' Wait until it is finished.
							startprozess.WaitForExit()
							Console.WriteLine("")
							Console.WriteLine("MovieGuider: ProjectX beendet!")
						Else
							startprozess.StartInfo = startinfo
							startprozess.Start()
							
							Console.WriteLine("MovieGuider: MovieGuider beendet!")
						End If
					ElseIf System.IO.File.Exists(tbPfadalternativ.Text) And startalternativchk.Checked = true Then
						' Each %1 to %4 in the template gets args(4) to args(7) with their quotes
						' kept. A slot that is empty, or only quotes, removes its placeholder.
						' Example: "%1 %2" with log "l.txt" and recording "rec.ts" gives "l.txt"
						' "rec.ts", each in quotes.
						Dim alternativargumente as string = tbAlternativeArgs.Text
						For i = 1 To 4
							If args(i + 3).Replace(Chr(34), "") <> "" Then
								alternativargumente = alternativargumente.Replace("%" & i,args(i + 3))
							Else
								alternativargumente = alternativargumente.Replace("%" & i,"")
							End If
						Next
						startinfo.FileName = tbPfadalternativ.Text
						startinfo.Arguments = alternativargumente
						Console.WriteLine("MovieGuider: starte '" & System.IO.Path.GetFileName(tbPfadalternativ.Text) & " " & alternativargumente & "'")
						
						Statusakt("starte '" & System.IO.Path.GetFileName(tbPfadalternativ.Text) & " " & alternativargumente & "'")
						startprozess.StartInfo = startinfo
						startprozess.Start()
						Console.WriteLine("MovieGuider: MovieGuider beendet!")
					Else
						' Reports which of the two start options named a missing file, or that
						' neither option is ticked.
						If startpxcheck.Checked = true Then
							Console.WriteLine("MovieGuider: " & pxpfad.Text & " existiert nicht! Abbruch...")
							Statusakt("Fehler: " & pxpfad.Text & " existiert nicht! Abbruch...")
						ElseIf startalternativchk.Checked = True Then
							Console.WriteLine("MovieGuider: " & tbPfadalternativ.Text & " existiert nicht! Abbruch...")
							Statusakt("Fehler: " & tbPfadalternativ.Text & " existiert nicht! Abbruch...")
						Else
							Console.WriteLine("MovieGuider: Keine Startoption gesetzt! Abbruch...")
							Statusakt("Information: Keine Startoption gesetzt! Abbruch...")
						End If
						
						
					End If
				End If
			End If
		Catch ex As Exception
			' Any exception during the launch ends it with a status message and is not passed on
			' to the caller.
			Statusakt("Fehler beim Start von ProjectX: " & vbCrLf & ex.Message & "Bitte im Forum melden!")
		End Try
	End Sub
	
	''' <summary>
	''' Interprets the command line before the form is used, then sets the tooltip timings and loads
	''' the ReadMe text.
	''' </summary>
	Private Sub MainFormLoad(sender As Object, e As EventArgs)
		' A single slot holding Nothing, which VB treats as equal to "" in the checks below.
		Dim profile(0) As String
		Dim dbox As Boolean
		
		
		Try
			
			
			If GetCommandLineArgs.Length > 0 And GetCommandLineArgs(0) <> Nothing Then
				
				' One-shot launch mode: no profiles are run, and the log is written before the
				' form closes.
				If GetCommandLineArgs(0) = "px" Then
					autostart = False
					projectx = True
					projectxstarten()
					schreibelog()
					Me.Close()
				End If
				' Sends the second argument as a path on the box at BoxIP and then closes the
				' form.
				If GetCommandLineArgs(0) = "dbox" Then
					Dim returnstring As String
					autostart = False
					projectx = false
					dbox = true
					If GetCommandLineArgs.Length > 1 And GetCommandLineArgs(0) <> Nothing Then
						returnstring = Me.inetReadFile("http://" & BoxIP.Text & GetCommandLineArgs(1),5000)
						Console.WriteLine("MovieGuider: " & "http://" & BoxIP.Text & GetCommandLineArgs(1) & " = " & returnstring)
						Statusakt("http://" & BoxIP.Text & GetCommandLineArgs(1) & " = " & returnstring)
					Else
						Console.WriteLine("MovieGuider: Nichts zu senden ;)")
						Statusakt("Nichts zu senden!")
					End If
					Me.Close()
				End If
				
				Dim i As Integer
				For i = 0 To GetCommandLineArgs.Length - 1
					If GetCommandLineArgs(i) = "auto" Then
						autostart = True
						Me.Text = "MovieGuider .net " & version & " -AutoModus aktiv-"
					End If
					' "/p1;3" gives profile = {"1","3"}, and a bare "/p" falls back to profile 1.
					If InStr(GetCommandLineArgs(i), "/p") <> 0 Then
						
						' "/p1;3" yields {"1","3"} and replaces the one-slot default, so the
						' array then has one slot per entry.
						profile = Replace(GetCommandLineArgs(i), "/p", "").Split(";"c)
						If profile(0) = "" Then
							profile(0) = "1"
						End If
					End If
				Next
				' In auto mode with no /p argument, profile 1 is used.
				If profile(0) = "" And autostart = true Then
					profile(0) = "1"
					Statusakt("Keine Profilangabe! Setze Profil:1")
				End If
				
				If profile.Length > 0 And projectx = false Then
					For i = 0 To profile.Length - 1
						
						' Val turns the entry into a number, and indexes past the last combo entry
						' are skipped. Example: with 3 entries, "/p1;5" selects index 1 only; text
						' such as "x" gives Val 0 and selects index 0.
						If Not (Val(profile(i)) > comboBox1.Items.Count - 1) Then
							comboBox1.SelectedIndex = CInt(Val(profile(i)))
							' Me.Show comes first because PerformClick raises Click only on a
							' button that can be selected.
							If autostart = true And prozess.Enabled = true Then
								me.Show	
								prozess.PerformClick							
							End If
							
						End If
						' Waits one second after each profile before the next one is selected.
						System.Threading.Thread.Sleep(1000)
					Next
					
					' The log is written once after all profiles, and only auto mode closes the
					' form.
					schreibelog()
					If autostart = true Then Me.Close
					
				End If
				
				
			End If
		Catch ex As Exception
			Statusakt("Fehler beim Autostart: " & vbCrLf & ex.Message & "Bitte im Forum melden!")
			schreibelog()
			' After an error, the form stays open for interactive use and closes only in auto or
			' dbox mode.
			If autostart = true or dbox = true Then me.Close
		End Try
		
		' All three tooltip delays are in milliseconds.
		toolTip1.AutoPopDelay = 3000
		toolTip1.InitialDelay = 200
		toolTip1.ReshowDelay = 500
		toolTip1.ShowAlways = True
		
		If System.IO.File.Exists(mydir & "ReadMe.txt") = True Then
			' Encoding.Default reads the ReadMe in the system's ANSI code page.
			Dim tr As System.IO.StreamReader = New System.IO.StreamReader(mydir & "ReadMe.txt", System.Text.Encoding.Default)
			richTextBox2.AppendText(tr.ReadToEnd())
			tr.Close()
		Else
			richTextBox2.AppendText("Die ReadMe.txt im MovieGuider-Verzeichnis wurde nicht gefunden")
			
		End If
	End Sub
	
	Private Sub SplitpfadbuttonClick(sender As Object, e As EventArgs)
		folderBrowserDialog1.SelectedPath = splitpfad
		folderBrowserDialog1.ShowDialog()
		' Stores the folder with exactly one trailing backslash, as ArchivpfadbuttonClick does.
		splitpfad = folderBrowserDialog1.SelectedPath.TrimEnd("\"c) & "\"
		updatemovieguide(sender,e)
	End Sub
	
	Private Sub Button2Click(sender As Object, e As EventArgs)
		openFileDialog1.Title = "Pfad zur ProjectX.jar"
		openFileDialog1.Filter = "ProjectX.jar | projectx.jar"
		' The dialog is preset with the current path, so cancelling leaves pxpfad unchanged.
		openFileDialog1.FileName = pxpfad.Text
		openFileDialog1.ShowDialog()
		pxpfad.Text = openFileDialog1.FileName
	End Sub
	
	''' <summary>
	''' Requests the configured end-command path on the box. Any exception is caught and reported
	''' here, so projectxstarten continues with the launch either way.
	''' </summary>
	Private Sub nhttpendcommand()
		Try
			If nhttpend.Text <> "" Then
				Dim returnstring As String = ""
				returnstring = inetReadFile("http://" & BoxIP.Text & nhttpend.Text, 5000)
				Console.WriteLine("MovieGuider: " & "http://" & BoxIP.Text & nhttpend.Text & " = " & returnstring)
				Statusakt("http://" & BoxIP.Text & nhttpend.Text & " = " & returnstring)
				' The status bar is written only outside px mode.
				If projectx = False Then
					statusBarPanel1.Text = "http://" & BoxIP.Text & nhttpend.Text & " = " & returnstring
				End If
			Else
				Console.WriteLine("MovieGuider: Nichts zu senden ;)")
				Statusakt("Nichts zu senden!")
				If projectx = False Then statusBarPanel1.Text = "Nichts zu senden!"
			End If
		Catch ex As Exception
			Console.WriteLine("MovieGuider: Ende-Kommando nicht an Box gesendet!")
			Console.WriteLine("MovieGuider: Fehler: " & ex.Message)
			Statusakt("http://" & BoxIP.Text & nhttpend.Text & " konnte nicht gesendet werden!")
			Statusakt("Fehler: " & ex.Message)
		End Try
		
	End Sub
	
	Private Sub Label19Click(sender As Object, e As EventArgs)
		
	End Sub
	
	Private Sub PxinipfadclickClick(sender As Object, e As EventArgs)
		openFileDialog1.Title = "Pfad zur (normalen) X.ini"
		openFileDialog1.Filter = "X.ini | x*.ini"
		openFileDialog1.FileName = pxinipfad
		openFileDialog1.ShowDialog()
		pxinipfad = openFileDialog1.FileName
		updatemovieguide(sender,e)
	End Sub
	
	
	Private Sub pxinicheckCheckedChanged(sender As Object, e As EventArgs)
		' The three ini options are usable only while pxinicheck is ticked.
		pxinipfadclick.Enabled = pxinicheck.Checked
		pxinialtcheck.Enabled = pxinicheck.checked
		pxinidarpfadclick.Enabled = pxinicheck.Checked
	End Sub
	
	Public Sub pxinibearbeiten(altini As String, neuini As String)
		
	End Sub
	
	Private Sub PxinidarpfadclickClick(sender As Object, e As EventArgs)
		' Same pattern as PxinipfadclickClick, but for the DAR ini path stored in pxinidarpfad.
		openFileDialog1.Title = "Pfad zur (DAR16:9) X.ini"
		openFileDialog1.Filter = "X.ini | x*.ini"
		openFileDialog1.FileName = pxinidarpfad
		openFileDialog1.ShowDialog()
		pxinidarpfad = openFileDialog1.FileName
		updatemovieguide(sender,e)
	End Sub
	
	
End Class
