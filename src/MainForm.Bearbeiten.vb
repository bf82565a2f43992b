Imports System.IO
Imports System.Data.OleDb
Imports System.Text
Imports System.text.RegularExpressions
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one profile. It optionally downloads, unpacks, checks the format and writes a
    ''' cleaned copy to ausgabedatei. It then parses the records, can split them into month
    ''' files and store them in the table pmg, archives the cleaned file and deletes temporary
    ''' files.
    ''' </summary>
    Private Sub bearbeiten(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Controls stay disabled during the run. Every early Exit Sub calls enableall first.
        disableall()
        Call updatemovieguide(sender, e)
        If onlinecheck.Checked = True Then
            statusBarPanel1.Text = "hole Datei vom Server..."
            'internetverbindung
            download()
            udreconce = False
        Else
            ' Without the online step no download can fail, so erfolg is set for the checks
            ' below.
            erfolg = True
        End If

        If erfolg = False Then ' wenn vorgang internet gescheitert 
            enableall()
            Exit Sub
        End If
        statusBarPanel1.Text = "entpacken..."
        entpacken()
        If erfolg = False Then 'wenn vorgang entpacken gescheitert 
            enableall()
            Exit Sub 'funktion verlassen
        End If

        'Finden der Zeilen zu jeder Sendung ---------------------------------
        If File.Exists(eingabedatei.Text) = True Then
            Dim sr As New StreamReader(eingabedatei.Text) 'Streamreader erzeugen und zeiger setzen
            Dim ltext As Integer = 0
            Dim sachanz As Integer = 0
            Dim gedreht As Integer = 0
            Dim temparr(10) As String
            Dim az As Integer = 0
            Dim zaehler As Integer = 0
            Dim erkmguide_d_s As Boolean = True
            statusBarPanel1.Text = "bereite vor..."
            ' An empty file is rejected before anything is written.
            If sr.Peek() = -1 Then 'file lesen ist no allright!
                sr.Close()
                Statusakt("Datei enthält keine Daten! Abbruch...")
                statusBarPanel1.Text = "Abgebrochen!"
                enableall()
                Exit Sub
            End If
            Dim strline As String
            Do
                strline = sr.ReadLine()
                ' Concatenating "----" also catches an empty line. Empty lines separate
                ' broadcasts, and their count sizes the arrays below.
                If strline + "----" = "----" Then
                    zaehler += 1
                End If
                ltext += 1
                If strline.StartsWith("Titel:") Then
                    sachanz += 1
                End If
            Loop Until sr.Peek = -1
            sr.Close()

            progressBar1.Maximum = ltext

            sr = New StreamReader(eingabedatei.Text) 'file anlegen
            az = 0
            Do
                If sr.Peek <> -1 Then
                    temparr(az) = sr.ReadLine()
                End If
                ' Each of the first six lines must contain its pattern from the ini key
                ' "Erkennung mguide_d_s Zeile N". Str(az) adds a leading space, so the key
                ' reads "Zeile 0" to "Zeile 5". If any line fails, the file is cleaned but not
                ' parsed, split or stored.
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
            ' The record count starts as the number of empty lines found above.
            Dim sachanzneu As Integer = zaehler
            Dim isschalt As Boolean = False

            sr = New StreamReader(eingabedatei.Text)  ' Textdatei zum Lesen öffnen
            Dim sw As New StreamWriter(ausgabedatei.Text, False, Encoding.Default) 'Textdatei zum schreiben öffnen
            Dim Line As String = sr.ReadLine 'Zeile laden
            Dim temp1 As Integer = 0
            Dim lemperzel As Integer
            ' VB bounds are inclusive, so there are sachanzneu + 1 rows, and the 8 columns are
            ' indexed 0 to 7, one per record line.
            Dim sendungenarr(,) As String = New String(sachanzneu, 7) {}
            Dim sendervornamenneu(sachanzneu) As String
            Dim sendunganfang(sachanzneu) As DateTime
            Dim sendungendeV(sachanzneu) As DateTime
            Dim episodengenrearrneu(sachanzneu) As String
            Dim nebentitelarr(sachanzneu) As String
            Dim tonoptionenarr(sachanzneu) As String
            Dim beschreiben1arr(sachanzneu) As String
            Dim beschreiben2arr(sachanzneu) As String
            Dim beschreiben3arr(sachanzneu) As String
            Dim beschreiben4arr(sachanzneu) As String
            Dim dessieler_arr(sachanzneu) As String
            Dim genrearr(sachanzneu) As String
            Dim produktionarr(sachanzneu) As String
            Dim laengearr2(sachanzneu) As String
            Dim Gesamtlaenge(sachanzneu) As Integer
            Dim splitzeichen As String = ";"
            Dim sparr() As String = suchenach.Text.Split(splitzeichen.ToCharArray())
            ' The current system year is used both for the leap-year test and as the year of
            ' every broadcast start.
            Dim akt_jahr As Decimal = Val(Format(Now, "yyyy"))
            isschalt = System.DateTime.IsLeapYear(Convert.ToInt32(akt_jahr))
            Statusakt("" & akt_jahr & " Schaltjahr = " & isschalt)
            'erzeugen der neuen temp-datei ----------------------------------------------
            statusBarPanel1.Text = "erstelle bereinigte Datei..."
            Do
                Application.DoEvents()

                Dim umbrechen As String
                Dim text_1 As Integer
                Dim timestr1 As String
                Dim timestr2 As String
                Dim lfsdf As String
                ' A duration such as "- Länge: 95 Minuten" becomes "- Länge: 01:35 Stunden".
                ' The last 11 characters hold the number. The ":" is blanked so that a form
                ' without a space after the colon still gives a number to Val.
                If InStr(Line, "- Länge:") And Microsoft.VisualBasic.Right(Line, 7) = "Minuten" Then
                    umbrechen = Microsoft.VisualBasic.Right(Line, 11)
                    text_1 = Val(Replace(Microsoft.VisualBasic.Left(umbrechen, 4), ":", " "))
                    timestr1 = Int(text_1 / 60)
                    timestr2 = text_1 - (Int(text_1 / 60) * 60)
                    If Len(timestr1) < 2 Then
                        timestr1 = "0" & timestr1
                    End If
                    If Len(timestr2) < 2 Then
                        timestr2 = "0" & timestr2
                    End If
                    ' Hours and minutes are always two digits each, so the parser below can
                    ' take Left 2 and Right 2 of "hh:mm".
                    lfsdf = " " & timestr1 & ":" & timestr2 & " Stunden"
                    If Len(lfsdf) < 14 Then
                        lfsdf = " " & lfsdf
                    End If
                    Line = Replace(Line, umbrechen, "")
                    ' If the cut-off part contained the colon, Replace removed it from the
                    ' line, so it is added back here.
                    If InStr(umbrechen, ":") <> 0 Then
                        Line = Replace(Line, "- Länge", "- Länge:") & lfsdf
                    Else
                        Line = Replace(Line, "- Länge: ", "- Länge:") & lfsdf
                    End If
                End If

                Dim zielstr As String
                Dim fdsf As String 'Hilfestrings
                Dim monat As String
                Dim date1 As String
                Dim newzeile As String
                ' And is bitwise here: True is -1, so the position from InStr survives only
                ' when the format was recognised, and is 0 otherwise.
                If (InStr(Line, "./") And (erkmguide_d_s = True)) <> 0 Then
                    ' The header ends in dd.MM./HH:mm, which is exactly 12 characters: day,
                    ' month, and after "./" the hour and the minutes.
                    zielstr = Microsoft.VisualBasic.Right(Line, 12)
                    fdsf = Microsoft.VisualBasic.Left(zielstr, 2)
                    monat = Mid(zielstr, 4, 2)
                    date1 = Mid(zielstr, 8, 2)
                    fehlerzeile = 0
                    If (monat = "01") And (fdsf = "31") Then fehlerzeile = 1 'januar
                    ' A 28 in February counts as month end only outside a leap year. The leap
                    ' year is taken from the current system year, not from the listing.
                    If (monat = "02") And (fdsf = "28") And (isschalt = False) Then fehlerzeile = 1 'februar 28 tage
                    If (monat = "02") And (fdsf = "29") Then fehlerzeile = 1 'februar 29 tage
                    If (monat = "03") And (fdsf = "31") Then fehlerzeile = 1
                    If (monat = "04") And (fdsf = "30") Then fehlerzeile = 1
                    If (monat = "05") And (fdsf = "31") Then fehlerzeile = 1
                    If (monat = "06") And (fdsf = "30") Then fehlerzeile = 1
                    If (monat = "07") And (fdsf = "31") Then fehlerzeile = 1
                    If (monat = "08") And (fdsf = "31") Then fehlerzeile = 1
                    If (monat = "09") And (fdsf = "30") Then fehlerzeile = 1
                    If (monat = "10") And (fdsf = "31") Then fehlerzeile = 1
                    If (monat = "11") And (fdsf = "30") Then fehlerzeile = 1
                    If (monat = "12") And (fdsf = "31") Then fehlerzeile = 1
                    ' Hours before 06 belong to the previous listing day, so the day is moved
                    ' on by one. For example 14.03./02:15 becomes 15.03./02:15, and
                    ' 31.12./01:30 becomes 01.01./01:30.
                    If Val(date1) < 6 Then
                        If fehlerzeile = 1 Then 'fehlerzeile- Wert von wenn folgetag 1.tag eines neuen monats ist
                            monat = Val(monat) + 1
                            If monat = "13" Then monat = "01"
                            If Len(monat) < 2 Then monat = "0" & monat
                            fdsf = "01" 'hier wird tag auf 1 gasetzt wo sonst 31 für einen 1den des nächsten monats steht
                        Else
                            fdsf = Val(fdsf) + 1
                            If Len(fdsf) < 2 Then fdsf = "0" & fdsf
                        End If
                        newzeile = fdsf & "." & monat & "./" & date1 & ":" & Microsoft.VisualBasic.Right(zielstr, 2)
                        Line = Replace(Line, zielstr, newzeile)
                    End If
                End If
                sw.WriteLine(Line)
                Dim letzteline As String = Line
                Dim doppelte As Integer = -1
                ' Identical consecutive lines are written only once. Each skipped empty line is
                ' one separator fewer and lowers sachanzneu by one, so the arrays keep their size
                ' while fewer records are read back.
                Do
                    Line = sr.ReadLine 'from der orginal datei lesen
                    doppelte += 1
                    gedreht += 1
                    progressBar1.Value = gedreht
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

            sw.Flush() 'zum lesen bereit
            sr.Close()
            sw.Close()
            Statusakt("Premiere-Tag zu Standard-Tag und Minuten zu Stunden geändert!")
            Statusakt("Datei gespeichert:" & Environment.NewLine & ausgabedatei.Text)
            'füllen der einzelnen punkte in das Array aus.----------------------------------------------------------------------------------------
            If erkmguide_d_s = True Then
                Statusakt("erstelle Daten...")
                sr = New StreamReader(ausgabedatei.Text, Encoding.Default)   ' Textdatei zum Lesen öffnen
                progressBar1.Maximum = sachanzneu
                statusBarPanel1.Text = "Erstelle Daten aus der Textdatei..."
                ' A malformed record, such as a header without a colon, makes Left get a
                ' negative length and throw. That ends the whole run here.
                Try
                    Dim mena As Integer
                    ' Each record has up to eight lines. 0 is "Sender: dd.MM./HH:mm", 1 the
                    ' title, 2 episode, genre and length, 3 production, 4 picture and sound
                    ' formats, 5 actors, 6 the description and 7 the empty separator.
                    For lemperzel = 0 To sachanzneu - 1
                        temp1 += 1
                        Application.DoEvents()
                        az = 0
                        Do
                            sendungenarr(lemperzel, az) = sr.ReadLine() ' nacheinander wird die datei zeilenweise gelesen 
                            If az = 6 And sendungenarr(lemperzel, az) + "----" = "----" Then
                                sendungenarr(lemperzel, az) = "Keine Beschreibung vorhanden!(MovieGuider)"
                            End If
                            Select Case az
                                Case 0
                                    sendervornamenneu(lemperzel) = Microsoft.VisualBasic.Left(sendungenarr(lemperzel, az), InStr(sendungenarr(lemperzel, az), ":") - 1)
                                    ' The part after "Sender: " is cut to "dd.MM.", then the
                                    ' current year and HH:mm are added. For example "14.03." &
                                    ' year & " 20:15". The implicit conversion to DateTime
                                    ' relies on the current culture reading the day first.
                                    sendunganfang(lemperzel) = Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Right(sendungenarr(lemperzel, az), Len(sendungenarr(lemperzel, az)) - (InStr(sendungenarr(lemperzel, az), ":") + 1)), 6) & akt_jahr & " " & Microsoft.VisualBasic.Right(sendungenarr(lemperzel, az), 5)
                                    If lemperzel > 0 Then
                                        ' A start earlier than the previous one means the
                                        ' listing crossed New Year, so a year is added. The
                                        ' comparison is made against the already adjusted
                                        ' previous start, so every later record keeps the new
                                        ' year. The listing must be in time order for this to
                                        ' work.
                                        If sendunganfang(lemperzel) < sendunganfang(lemperzel - 1) Then sendunganfang(lemperzel) = DateAdd(DateInterval.Year, 1, sendunganfang(lemperzel))
                                    End If
                                Case 1
                                    nebentitelarr(lemperzel) = Replace(sendungenarr(lemperzel, az), "Titel: ", "")


                                Case 2
                                    episodengenrearrneu(lemperzel) = Replace(Microsoft.VisualBasic.Left(sendungenarr(lemperzel, az), InStr(sendungenarr(lemperzel, az), "- Genre:")), "Episode: ", "")
                                    genrearr(lemperzel) = Microsoft.VisualBasic.Right(sendungenarr(lemperzel, az), Len(sendungenarr(lemperzel, az)) - InStr(sendungenarr(lemperzel, az), "- Genre:") - 1)
                                    genrearr(lemperzel) = Replace(Microsoft.VisualBasic.Left(genrearr(lemperzel), InStr(genrearr(lemperzel), "- Länge:") - 1), "Genre: ", "")
                                    laengearr2(lemperzel) = Replace(Microsoft.VisualBasic.Right(sendungenarr(lemperzel, az), Len(sendungenarr(lemperzel, az)) - InStr(sendungenarr(lemperzel, az), "Länge:") + 1), "Länge: ", "")
                                    laengearr2(lemperzel) = Replace(laengearr2(lemperzel), " Stunden", "")
                                    ' "01:35" gives 1 * 60 + 35 = 95 minutes. This only holds
                                    ' for the fixed two-digit hh:mm written during cleanup.
                                    Gesamtlaenge(lemperzel) = (Val(Microsoft.VisualBasic.Left(laengearr2(lemperzel), 2)) * 60) + Val(Microsoft.VisualBasic.Right(laengearr2(lemperzel), 2))
                                    ' The end is the start plus the length. For example 20:15
                                    ' plus 95 minutes gives 21:50.
                                    sendungendeV(lemperzel) = DateAdd(DateInterval.Minute, Gesamtlaenge(lemperzel), sendunganfang(lemperzel))
                                Case 3
                                    produktionarr(lemperzel) = sendungenarr(lemperzel, az)
                                Case 4
                                    tonoptionenarr(lemperzel) = Replace(sendungenarr(lemperzel, az), "Bild- und Tonformate: ", "")
                                Case 5
                                    dessieler_arr(lemperzel) = Replace(sendungenarr(lemperzel, az), "Darsteller: ", "")
                                Case 6
                                    mena = Len(sendungenarr(lemperzel, az))
                                    ' The description is cut into parts of 112 characters for
                                    ' the first three columns and up to 255 for the fourth, so
                                    ' at most 591 characters are kept. For example 300
                                    ' characters give 112, 112 and 76, and the fourth part is
                                    ' a single space. Unused parts are set to " ", not left
                                    ' empty.
                                    If mena >= 0 And mena <= 112 Then
                                        beschreiben1arr(lemperzel) = sendungenarr(lemperzel, az)
                                        beschreiben2arr(lemperzel) = " "
                                        beschreiben3arr(lemperzel) = " "
                                        beschreiben4arr(lemperzel) = " "
                                    End If
                                    If mena >= 113 And mena <= 224 Then
                                        beschreiben1arr(lemperzel) = Microsoft.VisualBasic.Left(sendungenarr(lemperzel, az), 112)
                                        Dim L As Integer = Len(sendungenarr(lemperzel, az))
                                        beschreiben2arr(lemperzel) = Mid(sendungenarr(lemperzel, az), 113, L - 112)
                                        beschreiben3arr(lemperzel) = " "
                                        beschreiben4arr(lemperzel) = " "
                                    End If
                                    If mena >= 225 And mena <= 336 Then
                                        beschreiben1arr(lemperzel) = Microsoft.VisualBasic.Left(sendungenarr(lemperzel, az), 112)
                                        beschreiben2arr(lemperzel) = Mid(sendungenarr(lemperzel, az), 113, 112)
                                        Dim L As Integer = Len(sendungenarr(lemperzel, az))
                                        beschreiben3arr(lemperzel) = Mid(sendungenarr(lemperzel, az), 225, L - 224)
                                        beschreiben4arr(lemperzel) = " "
                                    End If
                                    If mena >= 337 And mena <= 448 Then
                                        beschreiben1arr(lemperzel) = Microsoft.VisualBasic.Left(sendungenarr(lemperzel, az), 112)
                                        beschreiben2arr(lemperzel) = Mid(sendungenarr(lemperzel, az), 113, 112)
                                        beschreiben3arr(lemperzel) = Mid(sendungenarr(lemperzel, az), 225, 112)
                                        Dim L As Integer
                                        L = Len(sendungenarr(lemperzel, az))
                                        beschreiben4arr(lemperzel) = Mid(sendungenarr(lemperzel, az), 337, L - 336)
                                    End If
                                    If mena >= 449 Then
                                        beschreiben1arr(lemperzel) = Microsoft.VisualBasic.Left(sendungenarr(lemperzel, az), 112)
                                        beschreiben2arr(lemperzel) = Mid(sendungenarr(lemperzel, az), 113, 112)
                                        beschreiben3arr(lemperzel) = Mid(sendungenarr(lemperzel, az), 225, 112)
                                        beschreiben4arr(lemperzel) = Mid(sendungenarr(lemperzel, az), 337, 255)
                                    End If
                                    ' An empty description line is already the separator.
                                    ' Reading stops here so the next record starts on its
                                    ' header line and does not drift by one line.
                                    If sendungenarr(lemperzel, az) = "Keine Beschreibung vorhanden!(MovieGuider)" Then
                                        Exit Do
                                    End If
                            End Select
                            az = az + 1
                            If az > 7 Then
                                Exit Do
                            End If
                        Loop
                        progressBar1.Value = lemperzel
                        progressBar1.Update()
                    Next
                    Statusakt(lemperzel & " Datensatzvariablen erstellt!")
                    progressBar1.Value = 0
                    progressBar1.Update()
                Catch f As Exception
                    sr.Close()
                    Statusakt("Fehler bei Variablenerstellung: " & Chr(13) & Chr(10) & f.Message)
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
                Dim datenz_sendungenjahzeiten(3) As DateTime
                Dim letztsuchpunkt(3) As Integer
                Dim Sendungarraypunkt As Integer
                Try
                    datenz_sendungenjahzeiten(0) = sendunganfang(0)
                    ' The first boundary is the first broadcast. The second is 05:58:59 on the
                    ' 1st of the next month, matching the rule above that hours before 06
                    ' belong to the previous listing day. The third and fourth boundaries are
                    ' one and two months after the second.
                    datenz_sendungenjahzeiten(1) = "01." & Format(DateAdd(DateInterval.Month, 1, sendunganfang(0)), "MM") & "." & Format(DateAdd(DateInterval.Month, 1, sendunganfang(0)), "yyyy") & " 05:58:59"  'setzen der zeiten für das splitten
                    datenz_sendungenjahzeiten(2) = DateAdd(DateInterval.Month, 1, datenz_sendungenjahzeiten(1))
                    datenz_sendungenjahzeiten(3) = DateAdd(DateInterval.Month, 2, datenz_sendungenjahzeiten(1))
                    Dim dateanpassung As DateTime
                    ' letztsuchpunkt keeps the index of the last broadcast in each period.
                    ' This relies on the records being in time order. A start exactly on a
                    ' boundary goes to the earlier period because the first matching ElseIf
                    ' wins.
                    For lemperzel = 0 To temp1 - 1
                        dateanpassung = sendunganfang(lemperzel)
                        If dateanpassung >= datenz_sendungenjahzeiten(0) And dateanpassung <= datenz_sendungenjahzeiten(1) Then
                            letztsuchpunkt(0) = lemperzel
                        ElseIf dateanpassung >= datenz_sendungenjahzeiten(1) And dateanpassung <= datenz_sendungenjahzeiten(2) Then
                            letztsuchpunkt(1) = lemperzel
                        ElseIf dateanpassung >= datenz_sendungenjahzeiten(2) And dateanpassung <= datenz_sendungenjahzeiten(3) Then
                            letztsuchpunkt(2) = lemperzel
                        ElseIf dateanpassung > datenz_sendungenjahzeiten(3) Then
                            letztsuchpunkt(3) = lemperzel
                        End If
                    Next
                    For lemperzel = 0 To 3
                        If letztsuchpunkt(lemperzel) > 0 And lemperzel = 0 Then
                            Dim datefile As New StreamWriter(splitpfad & "mguide_split_" & Format(Now, "yyyy-MM-dd") & "_" & lemperzel & "_(vom " & Format(datenz_sendungenjahzeiten(lemperzel), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(lemperzel)), "dd-MM-yyyy#hh-mm") & ").txt", False, Encoding.Default)
                            For Sendungarraypunkt = 0 To letztsuchpunkt(lemperzel)
                                ' Records are written back in the same eight-line layout with
                                ' an empty separator, so a part file can be read again like
                                ' the cleaned file.
                                datefile.WriteLine(sendervornamenneu(Sendungarraypunkt) & ": " & Format(sendunganfang(Sendungarraypunkt), "dd.MM.") & "/" & Format(sendunganfang(Sendungarraypunkt), "HH:mm"))
                                datefile.WriteLine("Titel: " & nebentitelarr(Sendungarraypunkt))
                                datefile.WriteLine("Episode: " & episodengenrearrneu(Sendungarraypunkt) & " Genre: " & genrearr(Sendungarraypunkt) & "- Länge: " & laengearr2(Sendungarraypunkt) & " Stunden")
                                datefile.WriteLine(produktionarr(Sendungarraypunkt))
                                datefile.WriteLine("Bild- und Tonformate: " & tonoptionenarr(Sendungarraypunkt))
                                datefile.WriteLine("Darsteller: " & dessieler_arr(Sendungarraypunkt))
                                datefile.WriteLine(beschreiben1arr(Sendungarraypunkt) & beschreiben2arr(Sendungarraypunkt) & beschreiben3arr(Sendungarraypunkt) & beschreiben4arr(Sendungarraypunkt))
                                datefile.WriteLine("")
                            Next
                            datefile.Close()
                            Statusakt("Datei im Fragment-Ordner erstellt: " & Chr(13) & Chr(10) & "mguide_split_" & Format(Now, "yyyy-MM-dd") & "_" & lemperzel & "_(vom " & Format(datenz_sendungenjahzeiten(lemperzel), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(lemperzel)), "dd-MM-yyyy#hh-mm") & ").txt")
                            Me.Refresh()
                        End If
                        If letztsuchpunkt(lemperzel) > 0 And lemperzel = 1 Then
                            Dim datefile As New StreamWriter(splitpfad & "mguide_split_" & Format(Now, "yyyy-MM-dd") & "_" & lemperzel & "_(vom " & Format(datenz_sendungenjahzeiten(lemperzel), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(lemperzel)), "dd-MM-yyyy#hh-mm") & ").txt", False, Encoding.Default)
                            ' Each later part starts right after the last broadcast of the
                            ' part before it.
                            For Sendungarraypunkt = letztsuchpunkt(lemperzel - 1) + 1 To letztsuchpunkt(lemperzel)
                                datefile.WriteLine(sendervornamenneu(Sendungarraypunkt) & ": " & Format(sendunganfang(Sendungarraypunkt), "dd.MM.") & "/" & Format(sendunganfang(Sendungarraypunkt), "HH:mm"))
                                datefile.WriteLine("Titel: " & nebentitelarr(Sendungarraypunkt))
                                datefile.WriteLine("Episode: " & episodengenrearrneu(Sendungarraypunkt) & " Genre: " & genrearr(Sendungarraypunkt) & "- Länge: " & laengearr2(Sendungarraypunkt) & " Stunden")
                                datefile.WriteLine(produktionarr(Sendungarraypunkt))
                                datefile.WriteLine("Bild- und Tonformate: " & tonoptionenarr(Sendungarraypunkt))
                                datefile.WriteLine("Darsteller: " & dessieler_arr(Sendungarraypunkt))
                                datefile.WriteLine(beschreiben1arr(Sendungarraypunkt) & beschreiben2arr(Sendungarraypunkt) & beschreiben3arr(Sendungarraypunkt) & beschreiben4arr(Sendungarraypunkt))
                                datefile.WriteLine("")
                            Next
                            datefile.Close()
                            Statusakt("Datei im Fragment-Ordner erstellt: " & Chr(13) & Chr(10) & "mguide_split_" & Format(Now, "yyyy-MM-dd") & "_" & lemperzel & "_(vom " & Format(datenz_sendungenjahzeiten(lemperzel), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(lemperzel)), "dd-MM-yyyy#hh-mm") & ").txt")
                        End If
                        If letztsuchpunkt(lemperzel) > 0 And lemperzel = 2 Then
                            Dim datefile As New StreamWriter(splitpfad & "mguide_split_" & Format(Now, "yyyy-MM-dd") & "_" & lemperzel & "_(vom " & Format(datenz_sendungenjahzeiten(lemperzel), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(lemperzel)), "dd-MM-yyyy#hh-mm") & ").txt", False, Encoding.Default)
                            For Sendungarraypunkt = letztsuchpunkt(lemperzel - 1) + 1 To letztsuchpunkt(lemperzel)
                                datefile.WriteLine(sendervornamenneu(Sendungarraypunkt) & ": " & Format(sendunganfang(Sendungarraypunkt), "dd.MM.") & "/" & Format(sendunganfang(Sendungarraypunkt), "HH:mm"))
                                datefile.WriteLine("Titel: " & nebentitelarr(Sendungarraypunkt))
                                datefile.WriteLine("Episode: " & episodengenrearrneu(Sendungarraypunkt) & " Genre: " & genrearr(Sendungarraypunkt) & "- Länge: " & laengearr2(Sendungarraypunkt) & " Stunden")
                                datefile.WriteLine(produktionarr(Sendungarraypunkt))
                                datefile.WriteLine("Bild- und Tonformate: " & tonoptionenarr(Sendungarraypunkt))
                                datefile.WriteLine("Darsteller: " & dessieler_arr(Sendungarraypunkt))
                                datefile.WriteLine(beschreiben1arr(Sendungarraypunkt) & beschreiben2arr(Sendungarraypunkt) & beschreiben3arr(Sendungarraypunkt) & beschreiben4arr(Sendungarraypunkt))
                                datefile.WriteLine("")
                            Next
                            datefile.Close()
                            Statusakt("Datei im Fragment-Ordner erstellt: " & Chr(13) & Chr(10) & "mguide_split_" & Format(Now, "yyyy-MM-dd") & "_" & lemperzel & "_(vom " & Format(datenz_sendungenjahzeiten(lemperzel), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(lemperzel)), "dd-MM-yyyy#hh-mm") & ").txt")
                        End If

                        If letztsuchpunkt(lemperzel) > 0 And lemperzel = 3 Then
                            Dim datefile As New StreamWriter(splitpfad & "mguide_split_" & lemperzel & "_(vom " & Format(datenz_sendungenjahzeiten(lemperzel), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(lemperzel)), "dd-MM-yyyy#hh-mm") & ").txt", False, Encoding.Default)
                            For Sendungarraypunkt = letztsuchpunkt(lemperzel - 1) + 1 To letztsuchpunkt(lemperzel)
                                datefile.WriteLine(sendervornamenneu(Sendungarraypunkt) & ": " & Format(sendunganfang(Sendungarraypunkt), "dd.MM.") & "/" & Format(sendunganfang(Sendungarraypunkt), "HH:mm"))
                                datefile.WriteLine("Titel: " & nebentitelarr(Sendungarraypunkt))
                                datefile.WriteLine("Episode: " & episodengenrearrneu(Sendungarraypunkt) & " Genre: " & genrearr(Sendungarraypunkt) & "- Länge: " & laengearr2(Sendungarraypunkt) & " Stunden")
                                datefile.WriteLine(produktionarr(Sendungarraypunkt))
                                datefile.WriteLine("Bild- und Tonformate: " & tonoptionenarr(Sendungarraypunkt))
                                datefile.WriteLine("Darsteller: " & dessieler_arr(Sendungarraypunkt))
                                datefile.WriteLine(beschreiben1arr(Sendungarraypunkt) & beschreiben2arr(Sendungarraypunkt) & beschreiben3arr(Sendungarraypunkt) & beschreiben4arr(Sendungarraypunkt))
                                datefile.WriteLine("")
                            Next
                            datefile.Close()
                            Statusakt("Datei im Fragment-Ordner erstellt: " & Chr(13) & Chr(10) & "mguide_split_" & lemperzel & "_(vom " & Format(datenz_sendungenjahzeiten(lemperzel), "dd-MM-yyyy") & " bis " & Format(sendunganfang(letztsuchpunkt(lemperzel)), "dd-MM-yyyy#hh-mm") & ").txt")
                        End If

                    Next

                    '****************************************************************************************************************
                Catch f As Exception
                    Statusakt("Fehler beim splitten: " & Chr(13) & Chr(10) & f.Message)
                    enableall()
                    Exit Sub
                End Try
            End If
            'schreiben in die tabelle "pmg" der internen Datenbank -----------------------------------------------------------------------------
            If erkmguide_d_s = True And internmdb.Enabled = True And internmdb.Checked = True Then
                Dim uebertragungszaehler, honk2 As Integer
                uebertragungszaehler = 0
                Dim akt_uberunter As Boolean = True
                Dim zeilenzahlwrite As Integer = 10000
                Dim intmdbcon As New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source=" & internmdbpfad & ";")
                Try
                    statusBarPanel1.Text = "Schreibe Daten in die Datenbank..."
                    ' The table is emptied first, so it holds only the broadcasts of this run.
                    Dim clearcmd As New OleDbCommand("delete * from pmg", intmdbcon)
                    Dim intoutDBcmd As New OleDbCommand(" ", intmdbcon)
                    intmdbcon.Open()
                    clearcmd.ExecuteNonQuery()
                    Dim mena As Integer
                    For mena = 0 To sachanzneu - 1
                        'searchcriterias
                        If sparr.Length > 0 And sparr(0) <> "" Then
                            For honk2 = 0 To sparr.Length - 1
                                If sendervornamenneu(mena) = sparr(honk2) Then
                                    uebertragungszaehler += 1
                                    akt_uberunter = False
                                End If
                            Next
                        End If
                        ' With chkNurNeue, broadcasts that have already started are not
                        ' written.
                        If chkNurNeue.Checked = True And sendunganfang(mena) < Now And akt_uberunter = True Then
                            uebertragungszaehler += 1
                            akt_uberunter = False
                        End If

                        Application.DoEvents()
                        'writing
                        If akt_uberunter = True Then
                            zeilenzahlwrite += 1
                            ' OLE DB parameters are positional with "?" placeholders. Their
                            ' order must match the column list, and their names, such as
                            ' "Laenge" for Länge, do not matter.
                            intoutDBcmd.CommandText = "INSERT INTO pmg(Titel,Sender,Start,Ende,Tonoptionen,Beschreibung1,Beschreibung2,Beschreibung3,Beschreibung4,Episode,Genre,Darsteller,Produktion,Länge) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            intoutDBcmd.Parameters.Clear()
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Titel", nebentitelarr(mena).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Sender", sendervornamenneu(mena).Replace("'", "")))
                            ' Start and end are stored as culture-formatted text.
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Start", sendunganfang(mena).ToString))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Ende", sendungendeV(mena).ToString))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Tonoptionen", tonoptionenarr(mena).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Beschreibung1", beschreiben1arr(mena).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Beschreibung2", beschreiben2arr(mena).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Beschreibung3", beschreiben3arr(mena).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Beschreibung4", beschreiben4arr(mena).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Episode", episodengenrearrneu(mena).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Genre", genrearr(mena).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Darsteller", dessieler_arr(mena).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Produktion", produktionarr(mena).Replace("'", "")))
                            intoutDBcmd.Parameters.Add(New OleDbParameter("Laenge", laengearr2(mena) & ""))
                            intoutDBcmd.ExecuteNonQuery()
                        End If
                        ' Reset for every record, so one skipped broadcast does not block the
                        ' next.
                        akt_uberunter = True

                        progressBar1.Value = mena
                        progressBar1.Update()
                    Next
                    intmdbcon.Close()
                    progressBar1.Value = 0
                    progressBar1.Update()
                    Statusakt((sachanzneu - uebertragungszaehler) & " Datensätze wurden in die Datenbank:" & vbCrLf & internmdbpfad & vbCrLf & "geschrieben!")
                Catch f As Exception
                    intmdbcon.Close()
                    Statusakt("Fehler bei schreiben in Tabelle: " & Chr(13) & Chr(10) & f.Message)
                    enableall()
                    Exit Sub
                End Try
                '*****************************************************************************************************************

                statusBarPanel1.Text = "komprimiere Datenbank..."
                Try
                    ' Errors from compacting are ignored, because the data is already written
                    ' at this point.
                    InternmdbkomprimierenClick(sender, e)
                Catch f As Exception

                End Try

                statusBarPanel1.Text = "Dateibearbeitung abgeschlossen!"
            Else
                statusBarPanel1.Text = "Dateibearbeitung abgeschlossen!"
            End If

            'Archivieren oder nicht archivieren-------------------------------------------------------------------------------------
            Try
                If archivcheck.Checked = True Then
                    Dim NewArchivPfad As String
                    If archivdatencheck.Checked = True Then
                        If erkmguide_d_s = True Then
                            ' The archive name carries the range from the first to the last
                            ' broadcast start when the format was recognised, and today's date
                            ' otherwise.
                            NewArchivPfad = Replace(archivpfad & movieguidelokal.Text, ".txt", "(vom " & Format(sendunganfang(0), "dd-MM-yyyy") & " bis " & Format(sendunganfang(sachanzneu - 1), "dd-MM-yyyy") & ").txt")
                        Else
                            NewArchivPfad = Replace(archivpfad & movieguidelokal.Text, ".txt", "(" & Format(Now, "dd-MM-yyyy") & ").txt")
                        End If
                    Else
                        NewArchivPfad = Replace(archivpfad & movieguidelokal.Text, ".txt", "(" & Format(Now, "dd-MM-yyyy") & ").txt")
                    End If
                    If zippen.Checked = True Then
                        NewArchivPfad = Path.ChangeExtension(NewArchivPfad, ".zip")
                        If File.Exists(NewArchivPfad) = True Then
                            Statusakt("Archivdatei existiert schon! Kopieren abgebrochen!")

                        Else
                            Statusakt("Packe die Textdatei in .zip...")
                            statusBarPanel1.Text = "erstelle gepackte Archivdatei..."
                            Dim abr_ausgabedatei_pfad As String = Path.GetDirectoryName(ausgabedatei.Text)
                            Dim abr_ausgabedatei_name As String = Path.GetFileName(ausgabedatei.Text)
                            packen(NewArchivPfad, abr_ausgabedatei_pfad, abr_ausgabedatei_name)
                            Statusakt("Archivdatei: " & NewArchivPfad & vbCrLf & "wurde erstellt.")
                        End If

                    Else
                        ' File.Copy is called without overwrite, so an existing archive ends
                        ' up in the handler below. It is told apart only by its message text.
                        File.Copy(ausgabedatei.Text, NewArchivPfad)
                        Statusakt("Archivdatei: " & NewArchivPfad & vbCrLf & "wurde erstellt.")
                    End If

                End If
            Catch x As Exception
                If InStr(x.Message, "already exists") Then 'Destination Datei existiert schon
                    Statusakt("Archivdatei existiert schon! Kopieren abgebrochen!")
                Else
                    Statusakt("kopieren fehlgeschlagen: " & x.Message)
                End If
            End Try

        Else
            'If no file is specified! Nothing will be read!------------------------
            MessageBox.Show("Fehler: " & Chr(13) & Chr(10) & "Datei nicht vorhanden!", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If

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
            ' InStr And Boolean is bitwise. The result is nonzero only when ".unzipped" occurs
            ' and the file exists.
            If InStr(eingabedatei.Text, ".unzipped") And File.Exists(eingabedatei.Text) = True Then
                File.Delete(eingabedatei.Text)
                Statusakt("Entpackte Datei: " & Path.GetFileName(eingabedatei.Text) & " gelöscht.")
            End If
        End If
        Statusakt("Profilbearbeitung " + Chr(34) + comboBox1.SelectedItem + Chr(34) + " beendet")
        statusBarPanel1.Text = "Fertig"


        eingabedatei.Text = Replace(eingabedatei.Text, ".unzipped", "")

        enableall()

    End Sub

End Class
