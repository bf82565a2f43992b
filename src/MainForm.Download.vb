' Builds the remote and local movie-guide file names from form fields, refreshes which controls
' are enabled and reads the udrec.exe version once, then downloads the guide over HTTP and unpacks
' its first zip entry. updatemovieguide sets movieguide and movieguidelokal first, then calls
' nutzedownload and nutzejtg, which derive the input and output paths from them. download writes
' the server file to lokalpfad.Text, and entpacken reads that file or the configured input file.
' entpacken then points eingabedatei at the unpacked copy. download and entpacken both record
' their outcome in the shared erfolg field.
Option Strict Off
Imports System.Resources
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Tar
Imports ICSharpCode.SharpZipLib.GZip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.DateAndTime
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes every derived path and control state from the current form settings, so it can
    ''' run again after any option changes.
    ''' </summary>
    Private Sub updatemovieguide(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim udrecprozess As New Process
        Dim zeile As Integer = 0

        ' Only the remote name changes between the two modes: with the standard option it is
        ' copied from mgstandard, otherwise it is built from mg1 to mg5, while the local name
        ' always comes from mg6 to mg10.
        If mgstandardradio.Checked = True Then
            movieguide.Text = mgstandard.Text
            movieguidelokal.Text = mg6.Text & mg7.SelectedItem & mg8.Text & mg9.SelectedItem & mg10.Text
        Else
            movieguidelokal.Text = mg6.Text & mg7.SelectedItem & mg8.Text & mg9.SelectedItem & mg10.Text
            movieguide.Text = mg1.Text & mg2.SelectedItem & mg3.Text & mg4.SelectedItem & mg5.Text
        End If
        ' The literal placeholders "(Monat)" and "(Jahr)" become a two-digit month and year, and
        ' "(k.A.)" is removed.
        If aktuellermonatradio.Checked = True Then
            movieguide.Text = Replace(movieguide.Text, "(Monat)", Format(Now, "MM"))
            movieguide.Text = Replace(movieguide.Text, "(Jahr)", Format(Now, "yy"))
            movieguide.Text = Replace(movieguide.Text, "(k.A.)", "")
            movieguidelokal.Text = Replace(movieguidelokal.Text, "(Monat)", Format(Now, "MM"))
            movieguidelokal.Text = Replace(movieguidelokal.Text, "(Jahr)", Format(Now, "yy"))
            movieguidelokal.Text = Replace(movieguidelokal.Text, "(k.A.)", "")
        Else
            ' The next-month branch also moves the year at year end, so in month 12 "(Monat)"
            ' becomes "01" and "(Jahr)" becomes the two-digit year one higher.
            movieguide.Text = Replace(movieguide.Text, "(Monat)", Format(DateAdd(DateInterval.Month, 1, Now), "MM"))
            movieguide.Text = Replace(movieguide.Text, "(Jahr)", Format(DateAdd(DateInterval.Month, 1, Now), "yy"))
            movieguide.Text = Replace(movieguide.Text, "(k.A.)", "")
            movieguidelokal.Text = Replace(movieguidelokal.Text, "(Monat)", Format(DateAdd(DateInterval.Month, 1, Now), "MM"))
            movieguidelokal.Text = Replace(movieguidelokal.Text, "(Jahr)", Format(DateAdd(DateInterval.Month, 1, Now), "yy"))
            movieguidelokal.Text = Replace(movieguidelokal.Text, "(k.A.)", "")
        End If
        ' These calls must follow the name building, because nutzejtg reads movieguidelokal.Text
        ' to form the output path.
        nutzedownload(sender, e)
        nutzejtg(sender, e)
        tempaktiv(sender, e)
        pxinicheckCheckedChanged(sender, e)
        ArchivcheckCheckedChanged(sender, e)
        splitpfadbutton.Enabled = splitcheck.Checked
        archivpfad = Replace(archivpfad, ":\\", ":\")
        internmdbpfad = Replace(jtgpfad.Text & "\intern.mdb", ":\\", ":\")
        udrecpfad = Replace(jtgpfad.Text & "\udrec.exe", ":\\", ":\")

        ' The options that depend on intern.mdb are enabled only when that file exists in the JtG
        ' folder, and all of them follow internmdb.Enabled.
        internmdb.Enabled = File.Exists(internmdbpfad)
        udrecv.Enabled = File.Exists(udrecpfad)
        jtgbox1ip.Enabled = internmdb.Enabled
        jtgbox2ip.Enabled = internmdb.Enabled
        dbcheck.Enabled = internmdb.Enabled
        MovieDBini.Enabled = internmdb.Enabled
        internmdbkomprimieren.Enabled = internmdb.Enabled
        chkNurNeue.Enabled = (internmdb.Checked And internmdb.Enabled)

        tabspezial.Enabled = (dbcheck.Checked And dbcheck.Enabled)
        epg2xmlbutton.Enabled = ((MovieDBini.Enabled And MovieDBini.Checked) Or (epg2xmlcheck.Checked))

        Try
            ' The "nicht geprüft" text acts as a run-once flag, because success or a timeout
            ' overwrites it and later calls skip the probe.
            If udrecaktver.Text = "nicht geprüft" And udrecv.Enabled = True And projectx = False Then
                With udrecprozess
                    .StartInfo.FileName = udrecpfad
                    .StartInfo.Arguments = "-help"
                    .StartInfo.CreateNoWindow = True
                    .StartInfo.RedirectStandardOutput = True
                    .StartInfo.UseShellExecute = False
                    .Start()
                    Dim Ausgabe As StreamReader = .StandardOutput()

                    ' Waits at most one second for udrec.exe to answer -help, and only then reads
                    ' the captured output.
                    If udrecprozess.WaitForExit(1000) = True Then
                        ' Reads two lines and keeps only the second, which holds the version text.
                        For zeile = 0 To 1
                            udrecaktver.Text = Ausgabe.ReadLine
                        Next
                        ' Cuts the text at the space before "by": in "udrec 2.0 by x", "by" starts
                        ' at position 11, so Left keeps 9 characters, "udrec 2.0". Without "by",
                        ' InStr gives 0, Left gets a negative length and raises, and the Catch
                        ' below handles it.
                        udrecaktver.Text = Strings.Left(udrecaktver.Text, InStr(udrecaktver.Text, "by") - 2)
                    Else
                        ' A process still running after the timeout is killed, so it does not stay
                        ' in the background.
                        udrecprozess.Kill()
                        udrecaktver.Text = "Fehler bei Prüfung"
                        Statusakt("Fehler bei Versionsprüfung udrec.exe: udrec.exe mußte vom MovieGuider beendet werden!")
                    End If
                End With
            End If
        Catch ex As Exception
            Statusakt("Fehler bei Versionsprüfung udrec.exe: " & vbCrLf & ex.Message & vbCrLf & _
             "Bitte im Forum melden!")
        End Try
        ' The tooltips are set after archivpfad is normalized, so they show the cleaned paths.
        toolTip1.SetToolTip(archivpfadbutton, "Pfad zum Archivverzeichnis:" & vbCrLf & archivpfad)
        toolTip1.SetToolTip(groupBox2, "Diese Optionen werden für alle Profile gespeichert!")
        toolTip1.SetToolTip(splitpfadbutton, "Pfad zum Fragmentverzeichnis:" & vbCrLf & splitpfad)
        toolTip1.SetToolTip(pxinipfadclick, "Alternative (normale) X.ini (Version 0.90):" & vbCrLf & pxinipfad)
        toolTip1.SetToolTip(pxinidarpfadclick, "Alternative (DAR16:9) X.ini (Version 0.90):" & vbCrLf & pxinidarpfad)
        toolTip1.SetToolTip(pxinialtcheck, "Wenn aktiviert, wird die X.ini im alten Format(ProjectX vor 0.90)" & vbCrLf & _
        "ausgewertet, welche im JtG-Verzeichnis liegt")
        toolTip1.SetToolTip(pxinicheck, "Hier aktivieren, wenn statt dem JtG-Verzeichnis ein" & vbCrLf & _
        "anderes Verzeichnis mit einer X.ini verwendet werden soll")
        toolTip1.SetToolTip(epg2xmlbutton, "Zum Konvertieren von bestehenden Aufnahmen hier den TS-Stream auswählen")
        toolTip1.SetToolTip(dbcheck, "Expertenfunktion! Ihr solltet wissen, was Ihr dort macht!")
    End Sub
#Region "Eingabedatei"
    Private Sub eingabedateidialog(ByVal sender As Object, ByVal e As System.EventArgs)
        With openFileDialog1
            .Title = "Pfad zur Eingabedatei"
            .Filter = "Text-Dateien|*.txt|ZIP-Dateien|*.zip|Alle Dateien |*.*"
            .FileName = eingabedatei.Text
            .ShowDialog()
            eingabedatei.Text = .FileName
        End With
    End Sub
    ''' <summary>
    ''' With the download option set, the input file is fixed to the download target. Otherwise it
    ''' is editable and reloaded from the profile named by the selected combo entry.
    ''' </summary>
    Private Sub nutzedownload(ByVal sender As Object, ByVal e As System.EventArgs)
        If downloadausgabecheck.Checked = True Then
            eingabedatei.Enabled = False
            eingabesuchen.Enabled = False
            eingabedatei.Text = lokalpfad.Text
        Else
            eingabedatei.Enabled = True
            eingabesuchen.Enabled = True
            eingabedatei.Text = ini.ReadString(comboBox1.SelectedItem, "Pfad zur Eingabedatei")
        End If
        eingabedatei.Text = Replace(eingabedatei.Text, ":\\", ":\")
    End Sub
    ''' <summary>
    ''' With the JtG option set, the output goes into the JtG folder under the local guide name
    ''' built in updatemovieguide.
    ''' </summary>
    Private Sub nutzejtg(ByVal sender As Object, ByVal e As System.EventArgs)
        If jtgcheck.Checked = True Then
            ausgabedatei.Enabled = False
            ausgabesuchen.Enabled = False
            ausgabedatei.Text = jtgpfad.Text & "\" & movieguidelokal.Text
        Else
            ausgabedatei.Enabled = True
            ausgabesuchen.Enabled = True
            ausgabedatei.Text = ini.ReadString(comboBox1.SelectedItem, "Pfad zur Ausgabedatei")
        End If
        ausgabedatei.Text = Replace(ausgabedatei.Text, ":\\", ":\")
    End Sub
#End Region
#Region "Ausgabedatei"
    Private Sub ausgabedateidialog(ByVal sender As Object, ByVal e As System.EventArgs)
        saveFileDialog1.FileName = ausgabedatei.Text
        saveFileDialog1.Title = "Pfad zur Ausgabedatei"
        saveFileDialog1.AddExtension = False
        saveFileDialog1.ShowDialog()
        ausgabedatei.Text = saveFileDialog1.FileName
    End Sub
    Private Sub autosavesave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Str puts a leading space before non-negative numbers, so a checked box is stored as "
        ' 1".
        ini.Write("Standard", "Auto-Save", Str(savecheck.CheckState))
    End Sub
#End Region
#Region "Entpacken und Download"
    'lädt movieguide runter
    Private Sub download()

        Dim iReadCount As Int32
        Dim byteBuffer() As Byte = New Byte(1024) {}
        ' The online udrec version check runs only when both its option and the udreconce flag are
        ' set.
        If udrecversioncheck.Checked = True And udreconce = True Then
            udrecversiononline()
        End If
        ' The three parts are joined without separators, so the server and path fields must
        ' already end in "/" where one is needed.
        Dim movieguideurl As String = server.Text & onlinepfad.Text & movieguide.Text
        Statusakt("Download von: " & vbCrLf & movieguideurl)
        Refresh()
        progressBar1.Value = 0
        Dim objFileStream As System.IO.FileStream = Nothing
        Try
            Dim myHttpWebRequest As System.Net.HttpWebRequest = System.Net.WebRequest.Create(movieguideurl) '--> Url
            ' Gives up on the request after 15000 ms, and the exception is then reported in the
            ' Catch below.
            myHttpWebRequest.Timeout = 15000
            Dim myHttpWebResponse As System.Net.HttpWebResponse = myHttpWebRequest.GetResponse '--> Stream
            ' The response length sets the progress bar range. Because of Option Strict Off, the
            ' Long length is converted to Integer implicitly.
            progressBar1.Maximum = myHttpWebResponse.ContentLength
            Statusakt("Downloadgröße: " & progressBar1.Maximum & " byte")
            ' Val turns the stored size text into a number, so a missing or non-numeric entry
            ' gives 0 and does not match a real size. When the size matches and the size check is
            ' on, the file is taken to be unchanged.
            If Val(ini.ReadString(comboBox1.SelectedItem, "Downloadgrösse")) = progressBar1.Maximum And checksize.Checked = True Then
                ' In autostart mode no dialog is shown, and an unchanged size always cancels the
                ' download.
                If autostart <> True Then
                    Select Case MessageBox.Show("Der Download hat die selbe Größe" & _
                                                " wie der letzte Download unter diesem Profil!" & vbCrLf & "Soll der Download erneut gestartet werden?", "Downloadgröße bekannt", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                        Case DialogResult.Yes
                            Statusakt("Download wird wiederholt!")
                        Case DialogResult.No
                            Statusakt("Download abgebrochen!")
                            myHttpWebRequest.Abort()
                            myHttpWebResponse.Close()
                            erfolg = False
                            Exit Sub
                        Case DialogResult.Ignore
                    End Select
                Else
                    Statusakt("Dateigröße auf dem Server entspricht dem letzten Download. Download abgebrochen!")
                    myHttpWebRequest.Abort()
                    myHttpWebResponse.Close()
                    erfolg = False
                    Exit Sub
                End If
            Else
                ' The new size is stored only when it differs or the size check is off. Repeating
                ' an unchanged download keeps the stored value, which is already equal.
                ini.Write(comboBox1.SelectedItem, "Downloadgrösse", progressBar1.Maximum)
            End If

            Dim objBinaryWriter As System.IO.BinaryWriter
            Dim objBinaryReader As System.IO.BinaryReader
            ' FileMode.Create overwrites any earlier download at the same path.
            objFileStream = New System.IO.FileStream(lokalpfad.Text, IO.FileMode.Create)
            objBinaryReader = New System.IO.BinaryReader(myHttpWebResponse.GetResponseStream)
            objBinaryWriter = New System.IO.BinaryWriter(objFileStream)
            ' Copies in chunks of up to 1024 bytes until Read returns 0. The last pass writes zero
            ' bytes, which leaves the file unchanged.
            Do
                iReadCount = objBinaryReader.Read(byteBuffer, 0, 1024)
                objBinaryWriter.Write(byteBuffer, 0, iReadCount)
                progressBar1.Value += iReadCount
                progressBar1.Update()
            Loop While iReadCount <> 0
            objBinaryWriter.Close()
            objBinaryReader.Close()
            objFileStream.Close()
            progressBar1.Value = 0
            progressBar1.Update()
            myHttpWebRequest.Abort()
            myHttpWebResponse.Close()
            Statusakt("Download erfolgreich")
            erfolg = True
        Catch ex As Exception
            ' A download that breaks off leaves the local file closed.
            If objFileStream IsNot Nothing Then objFileStream.Close()
            ' A missing file is recognised only by "404" in the exception message. Every other
            ' error is shown as a generic message.
            If InStr(1, ex.Message, "404") > 0 Then
                MessageBox.Show("Die Datei wurde nicht gefunden!", "Nicht gefunden", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                erfolg = False
            Else
                MessageBox.Show("Fehler: " & vbCrLf & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                erfolg = False
            End If
        End Try
        Refresh()
    End Sub
    Private Sub entpacken()
        Dim zipstream As New ZipInputStream(File.OpenRead(config))
        Dim endung As String = ".unzipped"
        Dim dateiname As String
        ' The downloaded file is used only if it exists and both the online and download options
        ' are set. Otherwise the configured input file is used.
        ' The stream on the ini is only a placeholder; closed, it no longer locks the ini.
        zipstream.Close()
        ' The downloaded file is used only if it exists and both the online and download options
        ' are set. Otherwise the configured input file is used.
        If File.Exists(lokalpfad.Text) And onlinecheck.Checked = True And downloadausgabecheck.Checked = True Then
            zipstream = New ZipInputStream(File.OpenRead(lokalpfad.Text))
        ElseIf File.Exists(eingabedatei.Text) Then
            zipstream = New ZipInputStream(File.OpenRead(eingabedatei.Text))
        Else
            zipstream.Close()
            Statusakt("Fehler in Profil: " & comboBox1.SelectedItem)
            Statusakt("Datei nicht vorhanden:")
            Statusakt(eingabedatei.Text)
            erfolg = False
            Exit Sub
        End If
        Dim entpacktedatei As FileStream = Nothing
        Try


            ' Only the first entry is extracted. In an empty archive this entry is Nothing,
            ' reading its Name raises, and the Catch reports the error.
            Dim theEntry As ZipEntry = zipstream.GetNextEntry()
            dateiname = Path.GetFileName(theEntry.Name)
            ' An entry without a file name part, such as a folder, writes nothing.
            If dateiname <> String.Empty Then
                Dim size As Integer = 2048
                Dim data(2048) As Byte
                ' The same choice as for eingabedatei after the Try, so the unpacked file is read.
                If downloadausgabecheck.Checked = True Then
                    entpacktedatei = File.Create(lokalpfad.Text & ".unzipped")
                Else
                    entpacktedatei = File.Create(eingabedatei.Text & ".unzipped")
                End If
                Do
                    ' Copies until Read returns 0, writing only the bytes actually read in each
                    ' pass.
                    size = zipstream.Read(data, 0, data.Length)
                    If size > 0 Then
                        entpacktedatei.Write(data, 0, size)
                    Else
                        Exit Do
                    End If
                Loop
                entpacktedatei.Close()
            End If
            ' A second entry is only reported and never extracted.
            theEntry = zipstream.GetNextEntry
            If Not theEntry Is Nothing Then
                Statusakt("ACHTUNG: Das Archiv enthält mehrere Dateien." & vbCrLf & "Es wird nur die erste verarbeitet!")
            End If
            Statusakt("Datei " & dateiname & " entpackt")
            zipstream.Close()
            erfolg = True
        Catch ex As Exception
            zipstream.Close()
            If entpacktedatei IsNot Nothing Then entpacktedatei.Close()
            ' SharpZipLib reports this message when the input is not a zip archive. The file is
            ' then treated as plain text, and clearing endung keeps eingabedatei pointing at the
            ' original file.
            If InStr(1, ex.Message, "Wrong Local header") > 0 Then
                Statusakt("Datei nicht gepackt!")
                endung = ""
                erfolg = True
            Else
                MessageBox.Show("Fehler: " & vbCrLf & ex.Message, "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                erfolg = False
            End If
        End Try
        ' Redirects the input path to the unpacked copy, so "mg.zip" becomes "mg.zip.unzipped".
        ' When the file was not packed, the path stays unchanged.
        If downloadausgabecheck.Checked = True Then
            eingabedatei.Text = lokalpfad.Text & endung
        Else
            eingabedatei.Text = eingabedatei.Text & endung
        End If
        Refresh()
    End Sub
#End Region

End Class
