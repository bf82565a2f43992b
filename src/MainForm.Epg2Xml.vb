' Builds the recording metadata for one recording and offers a few helpers that talk to the
' receiver box over HTTP. erstellexml reads the title and descriptions from an EPG text file and
' the date, times, channel and PIDs from log.txt in the same folder. From these it optionally
' writes an indented XML file and optionally adds a row to the Filme table of a Jet database.
' Epg2xmlbuttonClick sets the shared epg2xmlbutclicked flag before calling erstellexml, and
' erstellexml clears it only after the XML file is written. The box handlers read the box's time,
' date and EPG status, and each returns at once while dboxloop is set.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports System.Xml

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Erstelle xml/EPG2xml"


    'erstellt die Filmxml-Datei für Neutrino
    Private Sub erstellexml(ByVal pfad$, ByVal dateiname$, ByVal epgtxt$, ByVal videoname$)
        ' The outer Catch gets every failure from reading and writing files, switches to the first
        ' tab and shows the message there. The database step has its own Try, so a database error
        ' is reported separately and does not reach this Catch.
        Try
            ' videoname is used only as the Speicherort value of the database row, so with no
            ' recording given the output path is stored there.
            If videoname = "" Then videoname = dateiname
            ' With no EPG file given, the file epg.txt in the recording folder is used.
            If epgtxt = "" Then epgtxt = pfad & "\epg.txt"
            Dim b%
            Dim kurz As Boolean = False
            ' A missing EPG file aborts the whole method, while a missing log only sets kurz,
            ' which drops channel, PIDs and data rate from the output.
            If File.Exists(epgtxt) = False Then
                Console.WriteLine("MovieGuider: Kann xml-Datei nicht erstellen - EPG.txt fehlt")
                Statusakt("Kann xml-Datei nicht erstellen - EPG.txt fehlt")
                Exit Sub
            End If
            If File.Exists(pfad & "\log.txt") = False Then
                Console.WriteLine("MovieGuider: erstelle kurze xml - LOG.txt fehlt")
                Statusakt("Erstelle kurze xml - LOG.txt fehlt")
                kurz = True
            End If
            If entferne00check.Checked = True Then
                ' This removes "_00" through "_09" from the file name of the output path, for
                ' example "film_01.xml" becomes "film.xml", and leaves its folder as it is. It stops
                ' once no underscore is left or after ten tries, so an underscore in a folder name
                ' cannot loop forever.
                Do Until InStr(dateiname, "_") = 0 Or b = 10
                    dateiname = Path.Combine(Path.GetDirectoryName(dateiname), Path.GetFileName(dateiname).Replace("_0" & b, ""))
                    b = b + 1
                Loop
            End If
            ' Encoding.Default is the system ANSI code page, so umlauts in the EPG text are read
            ' as that code page writes them.
            Dim epgstreamReader As New StreamReader(epgtxt, Encoding.Default)
            Dim sendername$ = "unbekannt"
            ' These string literals are converted to Date with the current culture. The time-only
            ' "00:00" gives midnight on the first day of year 1, which the end-time repair further
            ' down relies on.
            Dim aufnahmedatum As Date = "1.1.2000 00:00"
            Dim aufnahmegröße$ = "unbekannt"
            Dim aufnahmestart As Date = "1.1.2000 00:00"
            Dim aufnahmeende As Date = "00:00"
            Dim min As Integer = 0
            b = 0
            ' Index 0 is never filled; slots 1 to 3 hold the values of the log lines "APid 1:" to
            ' "APid 3:".
            Dim audioid(3) As String
            For b = 0 To 3
                audioid(b) = ""
            Next
            Dim epgtitel$, epgbeschreibung1$, epgbeschreibung2$, epgbeschreibung3$
            b = 0
            ' Reads at most the first four lines, one per variable. A shorter file leaves the
            ' remaining variables Nothing, and VB treats Nothing as equal to "" in the checks that
            ' follow.
            Do Until epgstreamReader.Peek() = -1 Or b >= 4
                Select Case b
                    Case 0
                        epgtitel = epgstreamReader.ReadLine
                    Case 1
                        epgbeschreibung1 = epgstreamReader.ReadLine
                    Case 2
                        epgbeschreibung2 = epgstreamReader.ReadLine
                    Case 3
                        epgbeschreibung3 = epgstreamReader.ReadLine
                End Select
                b = b + 1
            Loop
            epgstreamReader.Close()
            ' Takes the title from the output file name, cut at its last hyphen, so
            ' "Krimi-Kanal.xml" gives "Krimi". A name without a hyphen is kept whole.
            If titelausnamen.Checked Then
                epgtitel = Path.GetFileNameWithoutExtension(dateiname)
                If InStr(epgtitel, "-") Then
                    epgtitel = epgtitel.Remove(epgtitel.LastIndexOf("-"), epgtitel.Length - epgtitel.LastIndexOf("-"))
                End If
            End If
            If epgtitel = "" Then epgtitel = "Keine Titel vorhanden"
            If epgbeschreibung1 = "" Then epgbeschreibung1 = "Keine Information vorhanden"
            If epgbeschreibung2 = "" Then epgbeschreibung2 = "Keine Information vorhanden"
            ' The fourth EPG line has no element of its own and is appended to info2, separated by
            ' a space.
            If epgbeschreibung3 <> "" Then epgbeschreibung2 = epgbeschreibung2 & " " & epgbeschreibung3

            Dim vpid$, audiospuren$
            If kurz = False Then
                Using logfile As New StreamReader(pfad & "\log.txt", Encoding.Default)
                b = 0
                ' b counts matched fields and ends the scan after nine matches, the number of
                ' checks in the loop. With fewer matching lines the whole log is read.
                Do While logfile.Peek() <> -1 And b < 9
                    Dim strline As String = logfile.ReadLine
                    If InStr(strline, "Erstellt am:") Then
                        ' CDate parses with the current culture, so the log date must be in a
                        ' format that culture accepts, or the outer Catch ends the method.
                        aufnahmedatum = CDate(strline.Replace("Erstellt am: ", ""))
                        b = b + 1
                    End If
                    If InStr(strline, "Start=") Then
                        aufnahmestart = CDate(strline.Replace("Start=", ""))
                        b = b + 1
                    End If
                    If InStr(strline, "Ende=") Then
                        If strline.Replace("Ende=", "").Trim(" ") <> "" Then
                            aufnahmeende = CDate(strline.Replace("Ende=", ""))
                        Else
                            ' An empty Ende= value makes the end one hour after the start, which
                            ' needs the Start= line to come earlier in the log; otherwise the
                            ' default start is used.
                            aufnahmeende = DateAdd(DateInterval.Hour, 1, aufnahmestart)
                        End If
                        b = b + 1
                    End If
                    If InStr(strline, "Kanal=") Then
                        sendername = strline.Replace("Kanal=", "")
                        b = b + 1
                    End If
                    If InStr(strline, "KanalID:") Then
                        ' Takes the text after the last colon and trims leading spaces, so "VPid:
                        ' 255" gives "255". The PID lines below are parsed the same way.
                        Dim kanalid$ = LTrim(Microsoft.VisualBasic.Right(strline, strline.Length - strline.LastIndexOf(":") - 1))
                        b = b + 1
                    End If
                    If InStr(strline, "VPid:") Then
                        vpid = LTrim(Microsoft.VisualBasic.Right(strline, strline.Length - strline.LastIndexOf(":") - 1))
                        b = b + 1
                    End If
                    If InStr(strline, "APid 1:") Then
                        audioid(1) = LTrim(Microsoft.VisualBasic.Right(strline, strline.Length - strline.LastIndexOf(":") - 1))
                        b = b + 1
                    End If
                    If InStr(strline, "APid 2:") Then
                        audioid(2) = LTrim(Microsoft.VisualBasic.Right(strline, strline.Length - strline.LastIndexOf(":") - 1))
                        b = b + 1
                    End If
                    If InStr(strline, "APid 3:") Then
                        audioid(3) = LTrim(Microsoft.VisualBasic.Right(strline, strline.Length - strline.LastIndexOf(":") - 1))
                        b = b + 1
                    End If
                Loop
                End Using
                ' Builds a space-separated list of the valid audio PIDs, with "0" counted as
                ' absent. For PIDs "256", "0" and "257" the list is "256 257", and slot 2 is
                ' cleared so it is neither written nor stored.
                b = 0
                For b = 1 To 3
                    If audioid(b) = "0" Then audioid(b) = ""
                    If audioid(b) <> "" Then
                        audiospuren = LTrim(audiospuren) & " " & audioid(b)
                    End If
                Next
                audiospuren = LTrim(audiospuren)
            End If
            ' A time-only end has year 1 as its date, so the difference is negative. The end is
            ' then rebuilt with the start's date part, which also needs the start's ToString to
            ' put a space between date and time.
            If DateDiff(DateInterval.Minute, aufnahmestart, aufnahmeende) < 0 Then
                aufnahmeende = CDate(aufnahmestart.ToString.Split(" ")(0) & " " & aufnahmeende)
            End If
            ' An end still before the start crossed midnight. For a start at 23:30 and an end at
            ' 00:45, the end moves to the next day and the length is 75 minutes.
            If DateDiff(DateInterval.Minute, aufnahmestart, aufnahmeende) < 0 Then
                aufnahmeende = DateAdd(DateInterval.Day, 1, aufnahmeende)
            End If
            min = DateDiff(DateInterval.Minute, aufnahmestart, aufnahmeende)
            ' XML writing and the database step are controlled by separate checkboxes, so either
            ' can run without the other.
            If epg2xmlcheck.Checked Then
                ' The XML is written to a .temp file first because the final file is produced by
                ' copying it line by line further down.
                Dim writer As XmlTextWriter = New XmlTextWriter(dateiname & ".temp", System.Text.Encoding.UTF8)
                writer.WriteStartDocument()
                writer.Formatting = Formatting.Indented
                writer.WriteStartElement("neutrino")
                writer.WriteAttributeString("commandversion", "1")
                writer.WriteStartElement("record")
                writer.WriteAttributeString("command", "record")

                writer.WriteElementString("epgtitle", epgtitel)
                writer.WriteElementString("info1", epgbeschreibung1)
                writer.WriteElementString("info2", epgbeschreibung2)
                writer.WriteElementString("mode", "1")
                ' Channel, video PID and audio elements appear only when the log was read. The
                ' short form keeps title, info, mode, length and the fixed fields.
                If kurz = False Then
                    writer.WriteElementString("channelname", sendername)
                    writer.WriteElementString("videopid", vpid)

                    writer.WriteStartElement("audiopids")
                    ' The selected attribute holds the space-separated list built above, and one
                    ' audio element follows for each PID that is not empty.
                    writer.WriteAttributeString("selected", audiospuren)
                    For b = 1 To 3
                        If audioid(b) <> "" Then
                            writer.WriteStartElement("audio")
                            writer.WriteAttributeString("pid", audioid(b))
                            writer.WriteAttributeString("name", "unbekannt")
                            writer.WriteEndElement()
                        End If
                    Next
                    writer.WriteEndElement()
                End If
                ' length is the recording duration in whole minutes, from the start and end times
                ' above.
                writer.WriteElementString("length", min)
                writer.WriteElementString("genremajor", "0")
                writer.WriteElementString("genreminor", "0")

                writer.WriteElementString("serienname", " ")
                writer.WriteElementString("productioncountry", " ")
                writer.WriteElementString("productiondate", "0")
                writer.WriteEndElement()

                writer.Close()

                ' The copy uses LF line ends and adds an empty line after the first line, the XML
                ' declaration. StreamReader drops the UTF-8 byte order mark that XmlTextWriter
                ' wrote, and StreamWriter writes UTF-8 without one.
                Dim tempreader As New StreamReader(dateiname & ".temp")
                Dim sw As StreamWriter
                sw = New StreamWriter(dateiname)
                sw.NewLine = vbLf
                b = 0
                Do While tempreader.Peek() <> -1
                    b = b + 1
                    sw.WriteLine(tempreader.ReadLine)
                    If b = 1 Then sw.WriteLine("")
                Loop
                tempreader.Close()
                sw.Close()
                File.Delete(dateiname & ".temp")
                ' Clears the flag set by Epg2xmlbuttonClick. This happens only when an XML file
                ' was written, so a run with XML output switched off leaves the flag set.
                epg2xmlbutclicked = False
                Console.WriteLine("MovieGuider: Erstelle " & Path.GetFileName(dateiname))
                Statusakt("Erstelle: " & Path.GetFileName(dateiname))
                statusBarPanel1.Text = "Erstelle: " & Path.GetFileName(dateiname)
            End If
            ' Runs only while the database option is both checked and enabled, against the file at
            ' internmdbpfad.
            If MovieDBini.Checked And MovieDBini.Enabled Then
                Dim dbc As New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source=" & internmdbpfad & ";")
                Try
                    Console.WriteLine("MovieGuider: Aktualisiere FilmDB...")
                    Statusakt("Aktualisiere FilmDB: " & epgtitel.Replace("'", ""))
                    If kurz = False Then
                        ' Reads the whole log again for the "average:" line and keeps the text
                        ' after its last colon without " total data rate" as the data rate.
                        ' Without that line the rate stays "unbekannt".
                        Dim logfile As New StreamReader(pfad & "\log.txt", Encoding.Default)
                        b = 0
                        Do While logfile.Peek() <> -1
                            Dim strline As String = logfile.ReadLine
                            If InStr(strline, "average:") Then
                                aufnahmegröße = LTrim(Microsoft.VisualBasic.Right(strline, strline.Length - strline.LastIndexOf(":") - 1)).Replace(" total data rate", "")
                                b = b + 1
                            End If
                        Loop
                        logfile.Close()
                    End If

                    Dim ole_cmdload As New OleDbCommand("delete * from pmg", dbc)
                    Dim ole_cmd As New OleDbCommand("SELECT * FROM Filme", dbc)
                    ' The id column counts up from 10000 in steps of 1.
                    Dim ole_cmdcreate As String = "CREATE TABLE Filme (id INT IDENTITY(10000,1) PRIMARY KEY UNIQUE,Titel CHAR(128),Beschreibung1 TEXT,Beschreibung2 TEXT,Audio1 CHAR(30),Audio2 CHAR(30),Audio3 CHAR(30),Aufnahmezeit DATE,FSK TINYINT,DVD BIT ,Speicherort TEXT,Kanal CHAR(30),Datenrate Char(30),Laenge SMALLINT,Genre Char(30),Darsteller Char(255),Regie Char(128),Land Char(30),Jahr SMALLINT,Serie BIT,Serientitel CHAR(128),Folgentitel CHAR(128),Staffel SMALLINT,Folge SMALLINT,Aufloesung CHAR(30),Cover BIT)"

                    ' The SELECT checks whether Filme exists. If it fails with a message that
                    ' mentions 'Filme', the CREATE TABLE runs on the same connection, which is
                    ' still open from the probe. Any other error is only reported and the insert
                    ' is still tried.
                    Try
                        dbc.Open()
                        ole_cmd.ExecuteNonQuery()
                        dbc.Close()
                    Catch ex As Exception
                        If InStr(ex.Message, "'Filme'") Then
                            ole_cmd = New OleDbCommand(ole_cmdcreate, dbc)
                            ole_cmd.ExecuteNonQuery()
                        Else
                            Console.WriteLine("MovieGuider: " & ex.Message)
                            Statusakt(ex.Message)
                        End If
                        dbc.Close()
                    End Try
                    Dim ole_serie$ = ""
                    Dim ole_beschreibung1$ = ""
                    Dim ole_darsteller$ = ""
                    Dim ole_folgentitel$ = ""
                    Dim ole_jahr% = 2000
                    Dim ole_land$ = ""

                    ' Channel names come from the ini file, with a built-in default list. A
                    ' channel counts as matching when its upper-cased name contains one of the
                    ' entries, and the first match ends the loop.
                    Dim namen As String = ini.ReadString("Standard", "Premiere Sender", "PREMIERE,DISNEY,TH STREET,MGM,SCI FI,JUNIOR")
                    Dim getrennt() = namen.Split(",")
                    For n = 0 To getrennt.Length - 1
                        If InStr(sendername.ToUpper, getrennt(n)) Then
                            ' The extra fields are parsed only when the EPG file had a fourth
                            ' line; otherwise all of them keep their defaults.
                            If epgbeschreibung3 <> "" Then
                                If InStr(sendername.ToUpper, "SERIE") Then
                                    ole_serie = epgbeschreibung1
                                Else
                                    ' A first description of 30 characters or more goes to
                                    ' ole_serie, and a shorter one goes to ole_beschreibung1.
                                    If epgbeschreibung1.Length >= 30 Then
                                        ole_serie = epgbeschreibung1
                                    Else
                                        ole_beschreibung1 = epgbeschreibung1
                                    End If
                                End If
                                ' Splits the fourth line at "Min. Von". Example: "D 1999. 90 Min.
                                ' Von A, mit B." gives part 0 "D 1999. 90 " and part 1 " A, mit
                                ' B.".
                                Dim getrennt2 = epgbeschreibung3.Replace("Min. Von", "|").Split("|")
                                If getrennt2.Length <= 1 Then Exit For
                                ' Part 1 is split at ", mit": "A" goes to ole_darsteller and "B"
                                ' to ole_folgentitel, without the trailing period. Without ",
                                ' mit", all of part 1 goes to ole_darsteller.
                                If getrennt2(1).Replace(", mit", "|").Split("|").Length > 1 Then
                                    ole_folgentitel = getrennt2(1).Replace(", mit", "|").Split("|")(1).TrimEnd(".").TrimStart(" ")
                                    ole_darsteller = getrennt2(1).Replace(", mit", "|").Split("|")(0).TrimStart(" ")
                                Else
                                    ole_darsteller = getrennt2(1).TrimStart(" ").TrimEnd(".")
                                End If
                                ' Uses the second-to-last period-separated piece of part 0, "D
                                ' 1999" in the example: its first word becomes ole_land and its
                                ' second word the year. A year that is not a number gives Val 0,
                                ' and it falls back to 2000 like any year outside 1900 to 2100.
                                If getrennt2(0).Split(".").Length > 1 Then
                                    If getrennt2(0).Split(".")(getrennt2(0).Split(".").Length - 2).Split(" ").Length > 1 Then
                                        If Val(getrennt2(0).Split(".")(getrennt2(0).Split(".").Length - 2).Split(" ")(1)) > 2100 Or Val(getrennt2(0).Split(".")(getrennt2(0).Split(".").Length - 2).Split(" ")(1)) < 1900 Then
                                            ole_jahr = 2000
                                        Else
                                            ole_jahr = Val(getrennt2(0).Split(".")(getrennt2(0).Split(".").Length - 2).Split(" ")(1))
                                        End If
                                        ole_land = getrennt2(0).Split(".")(getrennt2(0).Split(".").Length - 2).Split(" ")(0)
                                    End If
                                End If
                            End If
                            Exit For
                        End If
                    Next
                    ' OLE DB binds "?" placeholders by position and ignores the parameter names.
                    ' The 21 values below fill the listed columns in the order they are added, so
                    ' the two lists must stay in the same order.
                    Dim insertcmd As String = "INSERT INTO Filme (Titel,Serientitel,Beschreibung1,Beschreibung2,Laenge,Speicherort,Aufnahmezeit, Datenrate,Audio1,Audio2,Audio3,FSK,Staffel,Folge,Jahr,Land,Genre,Regie,Darsteller,Folgentitel,Kanal) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                    ole_cmd = New OleDbCommand(insertcmd, dbc)
                    ' Apostrophes are removed and surrounding spaces trimmed from the text values.
                    ole_cmd.Parameters.AddWithValue("@Titel", epgtitel.Replace("'", "").Trim(" "))   'titel
                    ole_cmd.Parameters.AddWithValue("@Serientitel", epgtitel.Replace("'", "").Trim(" "))     'serientitel
                    ole_cmd.Parameters.AddWithValue("@Beschreibung1", epgbeschreibung1.Replace("'", "").Trim(" ")) 'Beschreibung1
                    ole_cmd.Parameters.AddWithValue("@Beschreibung2", epgbeschreibung2.Replace("'", "").Trim(" ")) 'Beschreibung2
                    ole_cmd.Parameters.AddWithValue("@Laenge", min)     'laenge
                    ole_cmd.Parameters.AddWithValue("@Speicherort", Path.GetFullPath(videoname))   'speicherort
                    ' The recording date is added with an explicit Date type rather than an
                    ' inferred one.
                    ole_cmd.Parameters.Add("@Aufnahmezeit", OleDbType.Date).Value = aufnahmedatum    'Aufnahmezeit
                    ole_cmd.Parameters.AddWithValue("@Datenrate", aufnahmegröße.Trim(" "))           'Datenrate
                    ole_cmd.Parameters.AddWithValue("@Audio1", audioid(1).Trim(" "))          'audio1
                    ole_cmd.Parameters.AddWithValue("@Audio2", audioid(2).Trim(" "))          'audio2
                    ole_cmd.Parameters.AddWithValue("@Audio3", audioid(3).Trim(" "))          'audio3
                    ole_cmd.Parameters.AddWithValue("@FSK", 0)             'fsk
                    ole_cmd.Parameters.AddWithValue("@Staffel", 0)             'staffel
                    ole_cmd.Parameters.AddWithValue("@Folge", 0)             'folge
                    ole_cmd.Parameters.AddWithValue("@Jahr", ole_jahr)
                    ole_cmd.Parameters.AddWithValue("@Land", ole_land)        'Land
                    ole_cmd.Parameters.AddWithValue("@Genre", ole_beschreibung1)        'Genre
                    ole_cmd.Parameters.AddWithValue("@Regie", ole_darsteller)        'Regie
                    ole_cmd.Parameters.AddWithValue("@Darsteller", ole_folgentitel)        'Darsteller
                    ole_cmd.Parameters.AddWithValue("@Folgentitel", ole_serie)        'Folgentitel
                    ole_cmd.Parameters.AddWithValue("@Kanal", sendername.Replace("'", "").Trim(" "))   'senderEPG
                    ' The connection is opened only around this one insert.
                    dbc.Open()
                    ole_cmd.ExecuteNonQuery()
                    dbc.Close()
                Catch ex As Exception
                    ' A database failure closes the connection and reports the message. Because
                    ' the outer Catch is not reached, an XML file written above stays in place.
                    dbc.Close()
                    Statusakt("Fehler bei Erstellung der FilmDB-Einträge: " & vbCrLf & ex.Message)
                    Console.WriteLine("MovieGuider: Fehler bei Erstellung der FilmDB-Einträge!")
                End Try
            End If

        Catch ex As Exception
            tabControl1.SelectedTab = tabPage1
            tabPage1.Show()
            Statusakt("Fehler bei Erstellung der xml-Datei: " & vbCrLf & ex.Message & vbCrLf & " Bitte im Forum melden!")

        End Try
    End Sub

    ''' <summary>
    ''' Clicking the link starts the online udrec version check.
    ''' </summary>
    Private Sub UdrecversiontestLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        udrecversiononline()
    End Sub

    Private Sub udrecversiononline()
        Try
            ' The text fetched from udrecversionurl is shown unchanged as the online version.
            Dim udrecaktuelleversion As String = inetReadFile(udrecversionurl, 5000)
            udreconver.Text = udrecaktuelleversion
            Statusakt("aktuelle udrec.exe Version: " & udrecaktuelleversion)
            ' The popup appears only when the option is checked and the program was not started by
            ' autostart. The versions are compared as strings, after a space is inserted before
            ' "rc" in the local version text.
            If udrecversionpopup.Checked = True And autostart = False Then
                If udreconver.Text > udrecaktver.Text.Replace("rc", " rc") Then
                    MessageBox.Show("Es ist eine neue Version von udrec verfügbar!", "Neue Version", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Catch ex As Exception
            Statusakt("Fehler bei online-Versionsprüfung udrec.exe: " & vbCrLf & ex.Message & vbCrLf & "Bitte im Forum melden!")
        End Try
    End Sub

    Private Sub UdrecversioncheckCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' udreconce mirrors the checkbox state.
        udreconce = udrecversioncheck.Checked
    End Sub

    Private Sub LinkLabel3LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Opens a fixed web page with the system's default handler.
        Diagnostics.Process.Start("http://www.autor-webseite.example/")
    End Sub

    ''' <summary>
    ''' A chosen .txt file is taken as the EPG file; any other file is taken as the recording, whose
    ''' folder must contain epg.txt. In both cases the XML file gets the chosen file's name with
    ''' .xml, next to it.
    ''' </summary>
    Private Sub Epg2xmlbuttonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        openFileDialog1.Title = "Pfad zur Aufnahme"
        openFileDialog1.Filter = "TS-Dateien|*.ts|Textdateien|*.txt|Alle Dateien|*.*"
        openFileDialog1.ShowDialog()
        Dim videoname As String = openFileDialog1.FileName
        ' The check skips the call when no existing file is chosen, for example when the dialog
        ' returns an empty name.
        If File.Exists(videoname) Then
            If Path.GetExtension(videoname) = ".txt" Then
                epg2xmlbutclicked = True
                erstellexml(Path.GetDirectoryName(videoname), Path.ChangeExtension(videoname, ".xml"), videoname, "")
            Else
                epg2xmlbutclicked = True
                erstellexml(Path.GetDirectoryName(videoname), Path.ChangeExtension(videoname, ".xml"), "", videoname)
            End If
        End If
    End Sub

#End Region

    Private Sub TextBox1TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    'liest die Zeit der Box aus
    Private Sub HoldboxzeitClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reads the box's time and date from its HTTP control interface, strips the line feeds and
        ' puts the PC's time and date beside them for comparison.
        Try
            If dboxloop = True Then Exit Sub
            boxzeit.Text = inetReadFile("http://" & BoxIP.Text & "/control/gettime", 1000)
            boxzeit.Text = boxzeit.Text.Replace(vbLf, "")
            boxdatum.Text = inetReadFile("http://" & BoxIP.Text & "/control/getdate", 1000)
            boxdatum.Text = boxdatum.Text.Replace(vbLf, "")
            pczeit.Text = TimeString
            pcdatum.Text = Today
        Catch ex As Exception
            tabControl1.SelectedTab = tabPage1
            tabPage1.Show()
            ' A timeout is recognised by the beginning of the German exception message and leads
            ' to a hint to check the IP address; other errors get the generic hint.
            If InStr(ex.Message, "Das Zeitlimit") Then
                boxzeit.Text = "Nicht möglich!"
                boxdatum.Text = "Nicht möglich!"
                Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbCrLf & "Bitte IP-Adresse überprüfen!")
            Else
                Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbCrLf & "Bitte im Forum melden!")
            End If
        End Try
    End Sub

    'stellt die Zeit des PCs auf die der Box
    Private Sub SetzepczeitClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' PerformClick runs the read handler at once, so the box time is fresh before it is used.
        ' On a timeout that handler writes "Nicht möglich!" and the clock is left alone.
        If dboxloop = True Then Exit Sub
        holdboxzeit.PerformClick()
        If boxzeit.Text <> "Nicht möglich!" Then
            ' Assigning TimeString and Today sets the PC's system clock from the box text, and the
            ' second read then shows both sides after the change.
            TimeString = boxzeit.Text
            Today = boxdatum.Text
            holdboxzeit.PerformClick()
        End If
    End Sub

    'testet, ob der EPG der Box noch läuft
    Private Sub EpgstatusClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The box answers "1" while its EPG is running; any other answer is shown as switched off.
        Try
            If dboxloop = True Then Exit Sub
            epgmeldung.Text = inetReadFile("http://" & BoxIP.Text & "/control/zapto?statussectionsd", 1000)
            If epgmeldung.Text = "1" Then
                epgmeldung.Text = "Der EPG läuft!"
            Else
                epgmeldung.Text = "EPG ist abgeschaltet!"
            End If
        Catch ex As Exception
            tabControl1.SelectedTab = tabPage1
            tabPage1.Show()
            If InStr(ex.Message, "Das Zeitlimit") Then
                epgmeldung.Text = "Nicht möglich!"
                Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbCrLf & "Bitte IP-Adresse überprüfen!")
            Else
                Statusakt("Fehler bei Boxverbindung: " & vbCrLf & ex.Message & vbCrLf & "Bitte im Forum melden!")
            End If
        End Try
    End Sub

End Class
