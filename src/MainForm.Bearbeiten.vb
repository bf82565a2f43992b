' Turns a programme guide text file, fetched or local, into a cleaned copy. When the first lines
' of that copy match the configured mguide_d_s pattern, it also parses the records into per-field
' arrays that feed optional month split files, a local Jet database table and an archive copy.
' Everything runs inside bearbeiten in a fixed order: fetch and unpack (both report through the
' shared flag erfolg), count lines, detect the format, write the cleaned file, parse it back, then
' split, store, archive and delete temporary files. Parsing depends on the cleaning pass: lengths
' are rewritten as HH:MM Stunden, early-morning dates are moved to the calendar day, and repeated
' consecutive lines are collapsed. Every Exit Sub is preceded by enableall, and the normal end
' calls it too.
Imports System.IO
Imports System.Data.OleDb
Imports System.Text
Imports System.text.RegularExpressions
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the usual event-handler arguments and passes them on to updatemovieguide and
    ''' InternmdbkomprimierenClick. The user-facing progress goes to statusBarPanel1 and the
    ''' Statusakt log.
    ''' </summary>
    Private Sub bearbeiten(ByVal sender As Object, ByVal e As System.EventArgs)
        disableall()
        Call updatemovieguide(sender, e)
        ' In online mode, download is expected to leave its result in erfolg. Offline, erfolg is
        ' set to True so that the check below lets the local file through.
        If onlinecheck.Checked = True Then
            statusBarPanel1.Text = "hole Datei vom Server..."
            'internetverbindung
            download()
            udreconce = False
        Else
            erfolg = True
        End If

        If erfolg = False Then ' wenn vorgang internet gescheitert 
            enableall()
            Exit Sub
        End If
        statusBarPanel1.Text = "entpacken..."
        ' entpacken reports through the same erfolg flag, so the check after it must stay directly
        ' behind the call.
        entpacken()
        If erfolg = False Then 'wenn vorgang entpacken gescheitert 
            enableall()
            Exit Sub 'funktion verlassen
        End If

        'Finden der Zeilen zu jeder Sendung ---------------------------------
        If File.Exists(eingabedatei.Text) = True Then
            Dim sr As New StreamReader(eingabedatei.Text) 'Streamreader erzeugen und zeiger setzen
            Dim zeilenanzahl As Integer = 0
            Dim fortschritt As Integer = 0
            Dim temparr(10) As String
            Dim az As Integer = 0
            Dim zaehler As Integer = 0
            Dim erkmguide_d_s As Boolean = True
            statusBarPanel1.Text = "bereite vor..."
            ' Peek returns -1 at end of stream, so a zero-length file stops here before any output
            ' file is created.
            If sr.Peek() = -1 Then 'file lesen ist no allright!
                sr.Close()
                Statusakt("Datei enthält keine Daten! Abbruch...")
                statusBarPanel1.Text = "Abgebrochen!"
                enableall()
                Exit Sub
            End If
            Dim strline As String
            ' First pass. It counts all lines for the progress bar and the empty lines into
            ' zaehler. An empty line marks the end of a record, so zaehler is the first estimate
            ' of the record count. Appending "----" and comparing makes an empty string and
            ' Nothing both count as empty.
            Do
                strline = sr.ReadLine()
                If strline + "----" = "----" Then
                    zaehler += 1
                End If
                zeilenanzahl += 1
            Loop Until sr.Peek = -1
            sr.Close()

            ' The cleaning loop below advances the progress bar once per line read, so the total
            ' line count is its maximum.
            progressBar1.Maximum = zeilenanzahl

            sr = New StreamReader(eingabedatei.Text) 'file anlegen
            az = 0
            ' Format detection over the first six lines (az 0 to 5). Each line is checked against
            ' its own configured text from the ini section Standard.
            Do
                If sr.Peek <> -1 Then
                    temparr(az) = sr.ReadLine()
                End If
                ' Str puts a leading space before non-negative numbers, so the keys read
                ' "Erkennung mguide_d_s Zeile 0" to "... Zeile 5". The Or mixes the InStr position
                ' with a Boolean, so a line passes when it contains the configured text, or when
                ' the line and that text joined give exactly "leer". A single failing line clears
                ' erkmguide_d_s, and parsing, splitting, the database step and the dated archive
                ' name all depend on that flag.
                If InStr(temparr(az), ini.ReadString("Standard", "Erkennung mguide_d_s Zeile" & Str(az))) Or temparr(az) & ini.ReadString("Standard", "Erkennung mguide_d_s Zeile" & Str(az)) = "leer" Then
                Else
                    erkmguide_d_s = False
                End If
                az = az + 1
            Loop Until az > 5
            sr.Close()

            If erkmguide_d_s = True Then
                Statusakt("Format mguide_d_s erkannt!!")
            Else
                Statusakt("Format mguide_d_s nicht erkannt!!")
            End If

            Dim fehlerzeile As Integer = 0
            ' sachanzneu starts at the separator count and is lowered during cleaning for each
            ' collapsed empty line, so that it ends at the number of records the parse loop reads.
            Dim sachanzneu As Integer = zaehler
            Dim isschalt As Boolean = False

            sr = New StreamReader(eingabedatei.Text)  ' Textdatei zum Lesen öffnen
            Dim sw As New StreamWriter(ausgabedatei.Text, False, Encoding.Default) 'Textdatei zum schreiben öffnen
            Dim Line As String = sr.ReadLine 'Zeile laden
            Dim gelesen As Integer = 0
            Dim datensatz As Integer
            ' VB array bounds are upper bounds, so each array has sachanzneu + 1 slots.
            ' sendungenarr keeps the eight raw lines (columns 0 to 7) of each record, and the
            ' other arrays hold the fields parsed from them.
            Dim sendungenarr(,) As String = New String(sachanzneu, 7) {}
            Dim sendernamenarr(sachanzneu) As String
            Dim sendunganfang(sachanzneu) As DateTime
            Dim sendungende(sachanzneu) As DateTime
            Dim episodenarr(sachanzneu) As String
            Dim titelarr(sachanzneu) As String
            Dim tonoptionenarr(sachanzneu) As String
            Dim beschreiben1arr(sachanzneu) As String
            Dim beschreiben2arr(sachanzneu) As String
            Dim beschreiben3arr(sachanzneu) As String
            Dim beschreiben4arr(sachanzneu) As String
            Dim darstellerarr(sachanzneu) As String
            Dim genrearr(sachanzneu) As String
            Dim produktionarr(sachanzneu) As String
            Dim laengearr(sachanzneu) As String
            Dim Gesamtlaenge(sachanzneu) As Integer
            ' The search field holds sender names separated by semicolons. Records from these
            ' senders are left out of the database table.
            Dim sparr() As String = suchenach.Text.Split(";"c)
            ' Guide lines carry only day and month, so the current year is added to every start
            ' time. The leap-year flag decides whether 28 February counts as the last day of the
            ' month.
            Dim akt_jahr As Decimal = Val(Format(Now, "yyyy"))
            isschalt = System.DateTime.IsLeapYear(Convert.ToInt32(akt_jahr))
            Statusakt("" & akt_jahr & " Schaltjahr = " & isschalt)
            'erzeugen der neuen temp-datei ----------------------------------------------
            statusBarPanel1.Text = "erstelle bereinigte Datei..."
            ' Each outer pass rewrites one line, writes it, and then reads ahead past any
            ' identical repeats of it. The line that differs becomes the next one handled.
            Do
                ' DoEvents keeps the form repainting and responsive during the long read.
                Application.DoEvents()

                Dim minutentext As String
                Dim minuten As Integer
                Dim timestr1 As String
                Dim timestr2 As String
                Dim dauer As String
                ' Length lines ending in "Minuten" are rewritten as hours and minutes. The parse
                ' step later expects two-digit hours, a colon and two-digit minutes after
                ' "Länge:".
                If InStr(Line, "- Länge:") And Microsoft.VisualBasic.Right(Line, 7) = "Minuten" Then
                    minutentext = Microsoft.VisualBasic.Right(Line, 11)
                    ' The last 11 characters hold the number and " Minuten". Example: "- Länge: 95
                    ' Minuten" gives " 95 Minuten", its first four characters " 95 " give 95, then
                    ' 95 / 60 gives hours 1 and minutes 35, padded to "01" and "35". If the number
                    ' is short enough that the colon of "Länge:" falls inside the slice, the colon
                    ' is blanked before Val reads it.
                    minuten = Val(Replace(Microsoft.VisualBasic.Left(minutentext, 4), ":", " "))
                    timestr1 = Int(minuten / 60)
                    timestr2 = minuten - (Int(minuten / 60) * 60)
                    If Len(timestr1) < 2 Then
                        timestr1 = "0" & timestr1
                    End If
                    If Len(timestr2) < 2 Then
                        timestr2 = "0" & timestr2
                    End If
                    ' With two-digit hours the result, " 01:35 Stunden", already has 14
                    ' characters, so the extra leading space is added only when it is shorter.
                    dauer = " " & timestr1 & ":" & timestr2 & " Stunden"
                    If Len(dauer) < 14 Then
                        dauer = " " & dauer
                    End If
                    ' Removing the slice also removes a colon if the slice held one, and the first
                    ' branch puts it back. Example: "- Länge: 120 Minuten" loses "120 Minuten" and
                    ' keeps "- Länge: ". The second branch then drops that trailing space, because
                    ' dauer brings its own, giving "- Länge: 02:00 Stunden".
                    Line = Replace(Line, minutentext, "")
                    If InStr(minutentext, ":") <> 0 Then
                        Line = Replace(Line, "- Länge", "- Länge:") & dauer
                    Else
                        Line = Replace(Line, "- Länge: ", "- Länge:") & dauer
                    End If
                End If

                Dim zeitangabe As String
                Dim sendetag As String 'Hilfestrings
                Dim monat As String
                Dim stunde As String
                Dim newzeile As String
                ' Any line containing "./" is taken as a sender/time header, but only for the
                ' recognised format. The And of the InStr position with True keeps the position,
                ' and with False it gives 0.
                If (InStr(Line, "./") And (erkmguide_d_s = True)) <> 0 Then
                    ' The last 12 characters have the layout dd.MM./HH:mm. Day is characters 1–2,
                    ' month 4–5, hour 8–9 and minutes the last two.
                    zeitangabe = Microsoft.VisualBasic.Right(Line, 12)
                    sendetag = Microsoft.VisualBasic.Left(zeitangabe, 2)
                    monat = Mid(zeitangabe, 4, 2)
                    stunde = Mid(zeitangabe, 8, 2)
                    ' fehlerzeile marks the last day of a month, where the next day is the first
                    ' of the following month. 28 February counts only in a non-leap current year,
                    ' and 29 February always does.
                    fehlerzeile = 0
                    If (monat = "01") And (sendetag = "31") Then fehlerzeile = 1 'januar
                    If (monat = "02") And (sendetag = "28") And (isschalt = False) Then fehlerzeile = 1 'februar 28 tage
                    If (monat = "02") And (sendetag = "29") Then fehlerzeile = 1 'februar 29 tage
                    If (monat = "03") And (sendetag = "31") Then fehlerzeile = 1
                    If (monat = "04") And (sendetag = "30") Then fehlerzeile = 1
                    If (monat = "05") And (sendetag = "31") Then fehlerzeile = 1
                    If (monat = "06") And (sendetag = "30") Then fehlerzeile = 1
                    If (monat = "07") And (sendetag = "31") Then fehlerzeile = 1
                    If (monat = "08") And (sendetag = "31") Then fehlerzeile = 1
                    If (monat = "09") And (sendetag = "30") Then fehlerzeile = 1
                    If (monat = "10") And (sendetag = "31") Then fehlerzeile = 1
                    If (monat = "11") And (sendetag = "30") Then fehlerzeile = 1
                    If (monat = "12") And (sendetag = "31") Then fehlerzeile = 1
                    ' Broadcasts from 00:00 to 05:59 are moved to the following calendar day.
                    ' Example: "15.03./04:00" becomes "16.03./04:00", and "31.01./02:15" becomes
                    ' "01.02./02:15". Later hours are left as they are.
                    If Val(stunde) < 6 Then
                        If fehlerzeile = 1 Then 'fehlerzeile- Wert von wenn folgetag 1.tag eines neuen monats ist
                            ' Val plus one gives a number that is stored back as text, so a single
                            ' digit needs its zero again. Month 12 becomes 13 and wraps to "01",
                            ' and the year change is handled later when start dates are compared.
                            monat = Val(monat) + 1
                            If monat = "13" Then monat = "01"
                            If Len(monat) < 2 Then monat = "0" & monat
                            sendetag = "01" 'hier wird tag auf 1 gasetzt wo sonst 31 für einen 1den des nächsten monats steht
                        Else
                            ' Days inside a month are simply counted up, so "09" becomes 10 and a
                            ' single-digit result such as 2 is padded back to "02".
                            sendetag = Val(sendetag) + 1
                            If Len(sendetag) < 2 Then sendetag = "0" & sendetag
                        End If
                        newzeile = sendetag & "." & monat & "./" & stunde & ":" & Microsoft.VisualBasic.Right(zeitangabe, 2)
                        Line = Replace(Line, zeitangabe, newzeile)
                    End If
                End If
                sw.WriteLine(Line)
                Dim letzteline As String = Line
                ' doppelte starts at -1, so the first read of the inner loop, which fetches the
                ' ordinary next line, is not counted as a repeat.
                Dim doppelte As Integer = -1
                ' Identical consecutive lines are written only once. Each skipped empty line is
                ' one separator fewer and lowers sachanzneu by one, so the arrays keep their size
                ' while fewer records are read back.
                Do
                    Line = sr.ReadLine 'from der orginal datei lesen
                    doppelte += 1
                    fortschritt += 1
                    progressBar1.Value = fortschritt
                    progressBar1.Update()
                    If doppelte > 0 And letzteline + "----" = "----" Then sachanzneu = sachanzneu - 1
                Loop Until letzteline <> Line Or sr.Peek = -1
            Loop Until sr.Peek = -1
            ' The last line was read by the inner loop and is written here. In a guide that ends
            ' in an empty line it closes the last record the same way the separators close the
            ' others.
            sw.WriteLine(Line)
            progressBar1.Value = 0
            progressBar1.Update()

            ' The cleaned file is closed before it is opened again for parsing below, so all of
            ' its lines have to be on disk first.
            sw.Flush() 'zum lesen bereit
            sr.Close()
            sw.Close()
            Statusakt("Premiere-Tag zu Standard-Tag und Minuten zu Stunden geändert!")
            Statusakt("Datei gespeichert:" & Environment.NewLine & ausgabedatei.Text)
            'füllen der einzelnen punkte in das Array aus.----------------------------------------------------------------------------------------
            If erkmguide_d_s = True Then
                Statusakt("erstelle Daten...")
                ' The cleaned file was written with Encoding.Default, and it is read back with the
                ' same encoding so that umlauts such as in "Länge" match.
                sr = New StreamReader(ausgabedatei.Text, Encoding.Default)   ' Textdatei zum Lesen öffnen
                progressBar1.Maximum = sachanzneu
                statusBarPanel1.Text = "Erstelle Daten aus der Textdatei..."
                Try
                    Dim beschreibunglaenge As Integer
                    ' A record normally takes eight lines: six fixed lines, the description and
                    ' the empty separator. A record with an empty description takes seven, because
                    ' its collapsed empty line serves as both.
                    For datensatz = 0 To sachanzneu - 1
                        gelesen += 1
                        Application.DoEvents()
                        az = 0
                        Do
                            sendungenarr(datensatz, az) = sr.ReadLine() ' nacheinander wird die datei zeilenweise gelesen 
                            ' Column 6 is the description. An empty one is replaced by a fixed
                            ' text, and the loop checks for that same text below to stop early.
                            If az = 6 And sendungenarr(datensatz, az) + "----" = "----" Then
                                sendungenarr(datensatz, az) = "Keine Beschreibung vorhanden!(MovieGuider)"
                            End If
                            Select Case az
                                Case 0
                                    ' The sender is the text before the first colon of the header
                                    ' line.
                                    sendernamenarr(datensatz) = Microsoft.VisualBasic.Left(sendungenarr(datensatz, az), InStr(sendungenarr(datensatz, az), ":") - 1)
                                    ' The text after ": " gives "dd.MM.", the current year is
                                    ' appended, and the last five characters give the time.
                                    ' Example: "Kanal: 16.03./04:00" becomes "16.03." & year & "
                                    ' 04:00", which is turned into a DateTime by the implicit
                                    ' conversion under the current culture.
                                    sendunganfang(datensatz) = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(sendungenarr(datensatz, az), Len(sendungenarr(datensatz, az)) - (InStr(sendungenarr(datensatz, az), ":") + 1)), 6) & akt_jahr & " " & Microsoft.VisualBasic.Right(sendungenarr(datensatz, az), 5)
                                    If datensatz > 0 Then
                                        ' A start earlier than the one before it is taken as a
                                        ' change of year and moved one year on. Example: "01.01.
                                        ' 01:00" after "31.12. 23:00". Only the immediately
                                        ' preceding, already adjusted record is compared.
                                        If sendunganfang(datensatz) < sendunganfang(datensatz - 1) Then sendunganfang(datensatz) = DateAdd(DateInterval.Year, 1, sendunganfang(datensatz))
                                    End If
                                Case 1
                                    titelarr(datensatz) = Replace(sendungenarr(datensatz, az), "Titel: ", "")


                                Case 2
                                    ' The episode is the text up to the "-" of "- Genre:" with
                                    ' "Episode: " removed. The genre is the text between "Genre: "
                                    ' and "- Länge:".
                                    episodenarr(datensatz) = Replace(Microsoft.VisualBasic.Left(sendungenarr(datensatz, az), InStr(sendungenarr(datensatz, az), "- Genre:")), "Episode: ", "")
                                    genrearr(datensatz) = Microsoft.VisualBasic.Right(sendungenarr(datensatz, az), Len(sendungenarr(datensatz, az)) - InStr(sendungenarr(datensatz, az), "- Genre:") - 1)
                                    genrearr(datensatz) = Replace(Microsoft.VisualBasic.Left(genrearr(datensatz), InStr(genrearr(datensatz), "- Länge:") - 1), "Genre: ", "")
                                    ' Everything from "Länge:" on is kept, and then "Länge: " and
                                    ' " Stunden" are removed, leaving the "HH:MM" written by the
                                    ' cleaning pass.
                                    laengearr(datensatz) = Replace(Microsoft.VisualBasic.Right(sendungenarr(datensatz, az), Len(sendungenarr(datensatz, az)) - InStr(sendungenarr(datensatz, az), "Länge:") + 1), "Länge: ", "")
                                    laengearr(datensatz) = Replace(laengearr(datensatz), " Stunden", "")
                                    ' The first two characters give hours and the last two give
                                    ' minutes. "01:35" gives 95, and the end time is the start
                                    ' plus 95 minutes.
                                    Gesamtlaenge(datensatz) = (Val(Microsoft.VisualBasic.Left(laengearr(datensatz), 2)) * 60) + Val(Microsoft.VisualBasic.Right(laengearr(datensatz), 2))
                                    sendungende(datensatz) = DateAdd(DateInterval.Minute, Gesamtlaenge(datensatz), sendunganfang(datensatz))
                                Case 3
                                    produktionarr(datensatz) = sendungenarr(datensatz, az)
                                Case 4
                                    tonoptionenarr(datensatz) = Replace(sendungenarr(datensatz, az), "Bild- und Tonformate: ", "")
                                Case 5
                                    darstellerarr(datensatz) = Replace(sendungenarr(datensatz, az), "Darsteller: ", "")
                                Case 6
                                    ' The description is split into 112-character pieces over four
                                    ' fields, and unused fields get a single space. An empty
                                    ' description falls into the first range.
                                    beschreibunglaenge = Len(sendungenarr(datensatz, az))
                                    If beschreibunglaenge >= 0 And beschreibunglaenge <= 112 Then
                                        beschreiben1arr(datensatz) = sendungenarr(datensatz, az)
                                        beschreiben2arr(datensatz) = " "
                                        beschreiben3arr(datensatz) = " "
                                        beschreiben4arr(datensatz) = " "
                                    End If
                                    If beschreibunglaenge >= 113 And beschreibunglaenge <= 224 Then
                                        beschreiben1arr(datensatz) = Microsoft.VisualBasic.Left(sendungenarr(datensatz, az), 112)
                                        Dim L As Integer = Len(sendungenarr(datensatz, az))
                                        beschreiben2arr(datensatz) = Mid(sendungenarr(datensatz, az), 113, L - 112)
                                        beschreiben3arr(datensatz) = " "
                                        beschreiben4arr(datensatz) = " "
                                    End If
                                    If beschreibunglaenge >= 225 And beschreibunglaenge <= 336 Then
                                        beschreiben1arr(datensatz) = Microsoft.VisualBasic.Left(sendungenarr(datensatz, az), 112)
                                        beschreiben2arr(datensatz) = Mid(sendungenarr(datensatz, az), 113, 112)
                                        Dim L As Integer = Len(sendungenarr(datensatz, az))
                                        beschreiben3arr(datensatz) = Mid(sendungenarr(datensatz, az), 225, L - 224)
                                        beschreiben4arr(datensatz) = " "
                                    End If
                                    If beschreibunglaenge >= 337 And beschreibunglaenge <= 448 Then
                                        beschreiben1arr(datensatz) = Microsoft.VisualBasic.Left(sendungenarr(datensatz, az), 112)
                                        beschreiben2arr(datensatz) = Mid(sendungenarr(datensatz, az), 113, 112)
                                        beschreiben3arr(datensatz) = Mid(sendungenarr(datensatz, az), 225, 112)
                                        Dim L As Integer
                                        L = Len(sendungenarr(datensatz, az))
                                        beschreiben4arr(datensatz) = Mid(sendungenarr(datensatz, az), 337, L - 336)
                                    End If
                                    ' The fourth piece takes at most 255 characters from position
                                    ' 337, so text beyond character 591 is not kept.
                                    If beschreibunglaenge >= 449 Then
                                        beschreiben1arr(datensatz) = Microsoft.VisualBasic.Left(sendungenarr(datensatz, az), 112)
                                        beschreiben2arr(datensatz) = Mid(sendungenarr(datensatz, az), 113, 112)
                                        beschreiben3arr(datensatz) = Mid(sendungenarr(datensatz, az), 225, 112)
                                        beschreiben4arr(datensatz) = Mid(sendungenarr(datensatz, az), 337, 255)
                                    End If
                                    ' The placeholder marks a record whose empty description line
                                    ' also served as separator, so no eighth line is read for it.
                                    If sendungenarr(datensatz, az) = "Keine Beschreibung vorhanden!(MovieGuider)" Then
                                        Exit Do
                                    End If
                            End Select
                            az = az + 1
                            ' The eighth line (az = 7) is the separator. After reading it the
                            ' record is complete.
                            If az > 7 Then
                                Exit Do
                            End If
                        Loop
                        progressBar1.Value = datensatz
                        progressBar1.Update()
                    Next
                    ' After a completed For loop, datensatz equals sachanzneu, so the message
                    ' reports the number of records parsed.
                    Statusakt(datensatz & " Datensatzvariablen erstellt!")
                    progressBar1.Value = 0
                    progressBar1.Update()
                Catch ex As Exception
                    ' Closing the reader here matters, because the method leaves right after, and
                    ' the file stays open otherwise.
                    sr.Close()
                    Statusakt("Fehler bei Variablenerstellung: " & vbCrLf & ex.Message)
                    Me.Refresh()
                    enableall()
                    Exit Sub
                End Try
                sr.Close()
            End If
            '******************************************************************************************************************************
            'Arrays auslesen und den neuen Ausgabedateien zuweisen ----------------------------------------------------------------------
            '******************************************************************************************************************************
            If erkmguide_d_s = True And splitcheck.Checked = True Then
                Dim zeitgrenzen(3) As DateTime
                Dim letztsuchpunkt(3) As Integer
                Dim Sendungarraypunkt As Integer
                Try
                    ' Example: if the first start is 15.03. 20:15, the boundaries are 01.04.
                    ' 05:58:59, 01.05. 05:58:59 and 01.06. 05:58:59. The cut just before six on
                    ' the first keeps the early-morning shows of the first with the earlier part.
                    zeitgrenzen(0) = sendunganfang(0)
                    zeitgrenzen(1) = "01." & Format(DateAdd(DateInterval.Month, 1, sendunganfang(0)), "MM") & "." & Format(DateAdd(DateInterval.Month, 1, sendunganfang(0)), "yyyy") & " 05:58:59"  'setzen der zeiten für das splitten
                    zeitgrenzen(2) = DateAdd(DateInterval.Month, 1, zeitgrenzen(1))
                    zeitgrenzen(3) = DateAdd(DateInterval.Month, 2, zeitgrenzen(1))
                    Dim sendestart As DateTime
                    ' For each window, this keeps the index of the last record starting inside it.
                    ' Boundaries are inclusive, and the ElseIf chain gives a start exactly on a
                    ' boundary to the earlier window. The ranges written below assume starts
                    ' ascend with the index.
                    For datensatz = 0 To gelesen - 1
                        sendestart = sendunganfang(datensatz)
                        If sendestart >= zeitgrenzen(0) And sendestart <= zeitgrenzen(1) Then
                            letztsuchpunkt(0) = datensatz
                        ElseIf sendestart >= zeitgrenzen(1) And sendestart <= zeitgrenzen(2) Then
                            letztsuchpunkt(1) = datensatz
                        ElseIf sendestart >= zeitgrenzen(2) And sendestart <= zeitgrenzen(3) Then
                            letztsuchpunkt(2) = datensatz
                        ElseIf sendestart > zeitgrenzen(3) Then
                            letztsuchpunkt(3) = datensatz
                        End If
                    Next
                    For datensatz = 0 To 3
                        ' Each part is written only when its last index is above 0. Part 0 runs
                        ' from record 0, and every later part starts one after the last index of
                        ' the part before it.
                        If letztsuchpunkt(datensatz) > 0 And datensatz = 0 Then
                            Dim datefile As New StreamWriter(splitpfad & "mguide_split_" & Format(Now, "yyyy-MM-dd") & "_" & datensatz & "_(vom " & Format(zeitgrenzen(datensatz), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(datensatz)), "dd-MM-yyyy#hh-mm") & ").txt", False, Encoding.Default)
                            For Sendungarraypunkt = 0 To letztsuchpunkt(datensatz)
                                ' Each record is written back in the eight-line layout of the
                                ' guide, with its start in "dd.MM./HH:mm" form and an empty line
                                ' as separator.
                                datefile.WriteLine(sendernamenarr(Sendungarraypunkt) & ": " & Format(sendunganfang(Sendungarraypunkt), "dd.MM.") & "/" & Format(sendunganfang(Sendungarraypunkt), "HH:mm"))
                                datefile.WriteLine("Titel: " & titelarr(Sendungarraypunkt))
                                datefile.WriteLine("Episode: " & episodenarr(Sendungarraypunkt) & " Genre: " & genrearr(Sendungarraypunkt) & "- Länge: " & laengearr(Sendungarraypunkt) & " Stunden")
                                datefile.WriteLine(produktionarr(Sendungarraypunkt))
                                datefile.WriteLine("Bild- und Tonformate: " & tonoptionenarr(Sendungarraypunkt))
                                datefile.WriteLine("Darsteller: " & darstellerarr(Sendungarraypunkt))
                                datefile.WriteLine(beschreiben1arr(Sendungarraypunkt) & beschreiben2arr(Sendungarraypunkt) & beschreiben3arr(Sendungarraypunkt) & beschreiben4arr(Sendungarraypunkt))
                                datefile.WriteLine("")
                            Next
                            datefile.Close()
                            Statusakt("Datei im Fragment-Ordner erstellt: " & vbCrLf & "mguide_split_" & Format(Now, "yyyy-MM-dd") & "_" & datensatz & "_(vom " & Format(zeitgrenzen(datensatz), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(datensatz)), "dd-MM-yyyy#hh-mm") & ").txt")
                            Me.Refresh()
                        End If
                        If letztsuchpunkt(datensatz) > 0 And datensatz = 1 Then
                            Dim datefile As New StreamWriter(splitpfad & "mguide_split_" & Format(Now, "yyyy-MM-dd") & "_" & datensatz & "_(vom " & Format(zeitgrenzen(datensatz), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(datensatz)), "dd-MM-yyyy#hh-mm") & ").txt", False, Encoding.Default)
                            For Sendungarraypunkt = letztsuchpunkt(datensatz - 1) + 1 To letztsuchpunkt(datensatz)
                                datefile.WriteLine(sendernamenarr(Sendungarraypunkt) & ": " & Format(sendunganfang(Sendungarraypunkt), "dd.MM.") & "/" & Format(sendunganfang(Sendungarraypunkt), "HH:mm"))
                                datefile.WriteLine("Titel: " & titelarr(Sendungarraypunkt))
                                datefile.WriteLine("Episode: " & episodenarr(Sendungarraypunkt) & " Genre: " & genrearr(Sendungarraypunkt) & "- Länge: " & laengearr(Sendungarraypunkt) & " Stunden")
                                datefile.WriteLine(produktionarr(Sendungarraypunkt))
                                datefile.WriteLine("Bild- und Tonformate: " & tonoptionenarr(Sendungarraypunkt))
                                datefile.WriteLine("Darsteller: " & darstellerarr(Sendungarraypunkt))
                                datefile.WriteLine(beschreiben1arr(Sendungarraypunkt) & beschreiben2arr(Sendungarraypunkt) & beschreiben3arr(Sendungarraypunkt) & beschreiben4arr(Sendungarraypunkt))
                                datefile.WriteLine("")
                            Next
                            datefile.Close()
                            Statusakt("Datei im Fragment-Ordner erstellt: " & vbCrLf & "mguide_split_" & Format(Now, "yyyy-MM-dd") & "_" & datensatz & "_(vom " & Format(zeitgrenzen(datensatz), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(datensatz)), "dd-MM-yyyy#hh-mm") & ").txt")
                        End If
                        If letztsuchpunkt(datensatz) > 0 And datensatz = 2 Then
                            Dim datefile As New StreamWriter(splitpfad & "mguide_split_" & Format(Now, "yyyy-MM-dd") & "_" & datensatz & "_(vom " & Format(zeitgrenzen(datensatz), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(datensatz)), "dd-MM-yyyy#hh-mm") & ").txt", False, Encoding.Default)
                            For Sendungarraypunkt = letztsuchpunkt(datensatz - 1) + 1 To letztsuchpunkt(datensatz)
                                datefile.WriteLine(sendernamenarr(Sendungarraypunkt) & ": " & Format(sendunganfang(Sendungarraypunkt), "dd.MM.") & "/" & Format(sendunganfang(Sendungarraypunkt), "HH:mm"))
                                datefile.WriteLine("Titel: " & titelarr(Sendungarraypunkt))
                                datefile.WriteLine("Episode: " & episodenarr(Sendungarraypunkt) & " Genre: " & genrearr(Sendungarraypunkt) & "- Länge: " & laengearr(Sendungarraypunkt) & " Stunden")
                                datefile.WriteLine(produktionarr(Sendungarraypunkt))
                                datefile.WriteLine("Bild- und Tonformate: " & tonoptionenarr(Sendungarraypunkt))
                                datefile.WriteLine("Darsteller: " & darstellerarr(Sendungarraypunkt))
                                datefile.WriteLine(beschreiben1arr(Sendungarraypunkt) & beschreiben2arr(Sendungarraypunkt) & beschreiben3arr(Sendungarraypunkt) & beschreiben4arr(Sendungarraypunkt))
                                datefile.WriteLine("")
                            Next
                            datefile.Close()
                            Statusakt("Datei im Fragment-Ordner erstellt: " & vbCrLf & "mguide_split_" & Format(Now, "yyyy-MM-dd") & "_" & datensatz & "_(vom " & Format(zeitgrenzen(datensatz), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(datensatz)), "dd-MM-yyyy#hh-mm") & ").txt")
                        End If

                        If letztsuchpunkt(datensatz) > 0 And datensatz = 3 Then
                            ' Unlike parts 0 to 2, the file name of part 3 carries no creation
                            ' date.
                            Dim datefile As New StreamWriter(splitpfad & "mguide_split_" & datensatz & "_(vom " & Format(zeitgrenzen(datensatz), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(datensatz)), "dd-MM-yyyy#hh-mm") & ").txt", False, Encoding.Default)
                            For Sendungarraypunkt = letztsuchpunkt(datensatz - 1) + 1 To letztsuchpunkt(datensatz)
                                datefile.WriteLine(sendernamenarr(Sendungarraypunkt) & ": " & Format(sendunganfang(Sendungarraypunkt), "dd.MM.") & "/" & Format(sendunganfang(Sendungarraypunkt), "HH:mm"))
                                datefile.WriteLine("Titel: " & titelarr(Sendungarraypunkt))
                                datefile.WriteLine("Episode: " & episodenarr(Sendungarraypunkt) & " Genre: " & genrearr(Sendungarraypunkt) & "- Länge: " & laengearr(Sendungarraypunkt) & " Stunden")
                                datefile.WriteLine(produktionarr(Sendungarraypunkt))
                                datefile.WriteLine("Bild- und Tonformate: " & tonoptionenarr(Sendungarraypunkt))
                                datefile.WriteLine("Darsteller: " & darstellerarr(Sendungarraypunkt))
                                datefile.WriteLine(beschreiben1arr(Sendungarraypunkt) & beschreiben2arr(Sendungarraypunkt) & beschreiben3arr(Sendungarraypunkt) & beschreiben4arr(Sendungarraypunkt))
                                datefile.WriteLine("")
                            Next
                            datefile.Close()
                            Statusakt("Datei im Fragment-Ordner erstellt: " & vbCrLf & "mguide_split_" & datensatz & "_(vom " & Format(zeitgrenzen(datensatz), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(datensatz)), "dd-MM-yyyy#hh-mm") & ").txt")
                        End If

                    Next

                    '****************************************************************************************************************
                Catch ex As Exception
                    ' A failure in splitting ends the whole run here, so neither the database step
                    ' nor archiving take place.
                    Statusakt("Fehler beim splitten: " & vbCrLf & ex.Message)
                    enableall()
                    Exit Sub
                End Try
            End If
            'schreiben in die tabelle "pmg" der internen Datenbank -----------------------------------------------------------------------------
            If erkmguide_d_s = True And internmdb.Enabled = True And internmdb.Checked = True Then
                Dim uebertragungszaehler, suchindex As Integer
                uebertragungszaehler = 0
                Dim uebernehmen As Boolean = True
                Dim intmdbcon As New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source=" & internmdbpfad & ";")
                Try
                    statusBarPanel1.Text = "Schreibe Daten in die Datenbank..."
                    ' The table pmg is emptied first, so after a successful run it holds only the
                    ' records of this guide.
                    Dim clearcmd As New OleDbCommand("delete * from pmg", intmdbcon)
                    Dim intoutDBcmd As New OleDbCommand(" ", intmdbcon)
                    intmdbcon.Open()
                    clearcmd.ExecuteNonQuery()
                    Dim sendung As Integer
                    For sendung = 0 To sachanzneu - 1
                        'searchcriterias
                        If sparr.Length > 0 And sparr(0) <> "" Then
                            For suchindex = 0 To sparr.Length - 1
                                If sendernamenarr(sendung) = sparr(suchindex) Then
                                    uebertragungszaehler += 1
                                    uebernehmen = False
                                End If
                            Next
                        End If
                        ' With "only new" checked, shows that already started are skipped. The
                        ' uebernehmen test keeps a record that the sender filter already excluded
                        ' from being counted again.
                        If chkNurNeue.Checked = True And sendunganfang(sendung) < Now And uebernehmen = True Then
                            uebertragungszaehler += 1
                            uebernehmen = False
                        End If

                        Application.DoEvents()
                        'writing
                        If uebernehmen = True Then
                            ' OLE DB binds "?" placeholders by position, so the order of the Add
                            ' calls must match the column list. The parameter names do not matter.
                            intoutDBcmd.CommandText = "INSERT INTO pmg(Titel,Sender,Start,Ende,Tonoptionen,Beschreibung1,Beschreibung2,Beschreibung3,Beschreibung4,Episode,Genre,Darsteller,Produktion,Länge) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            intoutDBcmd.Parameters.Clear()
                            ' Apostrophes are removed from every text field before it is stored.
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Titel", titelarr(sendung).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Sender", sendernamenarr(sendung).Replace("'", "")))
                            ' Start and end are passed as text from DateTime.ToString, so their
                            ' format follows the current culture.
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Start", sendunganfang(sendung).ToString))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Ende", sendungende(sendung).ToString))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Tonoptionen", tonoptionenarr(sendung).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Beschreibung1", beschreiben1arr(sendung).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Beschreibung2", beschreiben2arr(sendung).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Beschreibung3", beschreiben3arr(sendung).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Beschreibung4", beschreiben4arr(sendung).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Episode", episodenarr(sendung).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Genre", genrearr(sendung).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Darsteller", darstellerarr(sendung).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Produktion", produktionarr(sendung).Replace("'", "")))
                            ' Concatenating with "" turns a missing length into an empty string.
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Laenge", laengearr(sendung) & ""))
                            intoutDBcmd.ExecuteNonQuery()
                        End If
                        ' The flag is reset after every record, so an exclusion applies only to
                        ' the record it was set for.
                        uebernehmen = True

                        progressBar1.Value = sendung
                        progressBar1.Update()
                    Next
                    intmdbcon.Close()
                    progressBar1.Value = 0
                    progressBar1.Update()
                    ' The reported number is the record count minus the skipped records.
                    Statusakt((sachanzneu - uebertragungszaehler) & " Datensätze wurden in die Datenbank:" & vbCrLf & internmdbpfad & vbCrLf & "geschrieben!")
                Catch ex As Exception
                    intmdbcon.Close()
                    Statusakt("Fehler bei schreiben in Tabelle: " & vbCrLf & ex.Message)
                    enableall()
                    Exit Sub
                End Try
                '*****************************************************************************************************************

                statusBarPanel1.Text = "komprimiere Datenbank..."
                Try
                    ' Any error from compacting is ignored, and the run continues to the archive
                    ' step.
                    InternmdbkomprimierenClick(sender, e)
                Catch ex As Exception

                End Try

                statusBarPanel1.Text = "Dateibearbeitung abgeschlossen!"
            Else
                statusBarPanel1.Text = "Dateibearbeitung abgeschlossen!"
            End If

            'Archivieren oder nicht archivieren-------------------------------------------------------------------------------------
            Try
                ' The archive copy is made from the cleaned output file, named after
                ' movieguidelokal.Text in archivpfad.
                If archivcheck.Checked = True Then
                    Dim NewArchivPfad As String
                    If archivdatencheck.Checked = True Then
                        If erkmguide_d_s = True Then
                            ' With the recognised format, ".txt" is replaced by the range from the
                            ' first to the last start, e.g. "(vom 15-03-yyyy bis 14-04-yyyy).txt".
                            ' Otherwise today's date is used. Replace acts on the whole joined
                            ' path.
                            NewArchivPfad = Replace(archivpfad & movieguidelokal.Text, ".txt", "(vom " & Format(sendunganfang(0), "dd-MM-yyyy") & " bis " & Format(sendunganfang(sachanzneu - 1), "dd-MM-yyyy") & ").txt")
                        Else
                            NewArchivPfad = Replace(archivpfad & movieguidelokal.Text, ".txt", "(" & Format(Now, "dd-MM-yyyy") & ").txt")
                        End If
                    Else
                        NewArchivPfad = Replace(archivpfad & movieguidelokal.Text, ".txt", "(" & Format(Now, "dd-MM-yyyy") & ").txt")
                    End If
                    If zippen.Checked = True Then
                        ' For zipping, the extension becomes .zip. An existing archive with that
                        ' name is left alone and reported.
                        NewArchivPfad = Path.ChangeExtension(NewArchivPfad, ".zip")
                        If File.Exists(NewArchivPfad) = True Then
                            Statusakt("Archivdatei existiert schon! Kopieren abgebrochen!")

                        Else
                            Statusakt("Packe die Textdatei in .zip...")
                            statusBarPanel1.Text = "erstelle gepackte Archivdatei..."
                            Dim abr_ausgabedatei_pfad As String = Path.GetDirectoryName(ausgabedatei.Text)
                            Dim abr_ausgabedatei_name As String = Path.GetFileName(ausgabedatei.Text)
                            ' packen receives the target archive path and the folder and name of
                            ' the cleaned file as separate values.
                            packen(NewArchivPfad, abr_ausgabedatei_pfad, abr_ausgabedatei_name)
                            Statusakt("Archivdatei: " & NewArchivPfad & vbCrLf & "wurde erstellt.")
                        End If

                    Else
                        ' File.Copy without overwrite throws when the target exists. The handler
                        ' tells that case apart only by the text "already exists" in the exception
                        ' message.
                        File.Copy(ausgabedatei.Text, NewArchivPfad)
                        Statusakt("Archivdatei: " & NewArchivPfad & vbCrLf & "wurde erstellt.")
                    End If

                End If
            Catch ex As Exception
                If InStr(ex.Message, "already exists") Then 'Destination Datei existiert schon
                    Statusakt("Archivdatei existiert schon! Kopieren abgebrochen!")
                Else
                    Statusakt("kopieren fehlgeschlagen: " & ex.Message)
                End If
            End Try

        Else
            'If no file is specified! Nothing will be read!------------------------
            MessageBox.Show("Fehler: " & vbCrLf & "Datei nicht vorhanden!", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If

        ' Temporary files are removed only with tempdel checked. The downloaded file and its
        ' ".unzipped" companion are removed only when tempcheck is also checked.
        If tempdel.Checked = True Then
            If tempcheck.Checked = True Then
                If File.Exists(lokalpfad.Text) = True Then
                    File.Delete(lokalpfad.Text)
                    Statusakt("Temporäre Datei: " & Path.GetFileName(lokalpfad.Text) & " gelöscht.")
                End If
                If File.Exists(lokalpfad.Text & ".unzipped") = True Then
                    File.Delete(lokalpfad.Text & ".unzipped")
                    Statusakt("Temporäre Datei: " & Path.GetFileName(lokalpfad.Text & ".unzipped") & " gelöscht.")
                End If
            End If
            ' An unpacked input file is recognised by ".unzipped" in its path and deleted after
            ' processing.
            If InStr(eingabedatei.Text, ".unzipped") And File.Exists(eingabedatei.Text) = True Then
                File.Delete(eingabedatei.Text)
                Statusakt("Entpackte Datei: " & Path.GetFileName(eingabedatei.Text) & " gelöscht.")
            End If
        End If
        ' The profile name is taken from the selected entry of comboBox1 and shown in quotation
        ' marks.
        Statusakt("Profilbearbeitung " + Chr(34) + comboBox1.SelectedItem + Chr(34) + " beendet")
        statusBarPanel1.Text = "Fertig"


        ' Removing ".unzipped" leaves the input field without that suffix, whether or not the
        ' unpacked file was deleted above.
        eingabedatei.Text = Replace(eingabedatei.Text, ".unzipped", "")

        enableall()

    End Sub

End Class
