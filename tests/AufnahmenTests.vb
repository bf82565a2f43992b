Imports Org.Mentalis.Files

''' <summary>Recordings: px mode, EPG to XML, FilmDB, the path dialogs and the udrec checks.</summary>
Public Class AufnahmenTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own folder, recordings
    ''' folder and intern.mdb. These initializers run in the order written, which matters because
    ''' aufnahmen and mdb both use ordner.
    ''' </summary>
    Private ReadOnly ordner As String = NeuerOrdner()
    Private ReadOnly aufnahmen As String = Directory.CreateDirectory(Path.Combine(ordner, "meine Aufnahmen")).FullName
    Private ReadOnly mdb As String = InternMdb(ordner)

    ''' <summary>A recording as JtG leaves it: the .ts with epg.txt and, if wanted, log.txt.</summary>
    Private Function Aufnahme(ByVal mitLog As Boolean) As String
        Dim ts = Path.Combine(aufnahmen, "Film Eins.ts")
        ' VB array bounds are inclusive, so this writes 188 zero bytes.
        File.WriteAllBytes(ts, New Byte(187) {})
        ' The '95 Min.' in the fourth line is what the px test expects back as
        ' <length>95</length>.
        File.WriteAllLines(Path.Combine(aufnahmen, "epg.txt"), {"Film Eins", "Krimi", "Ein Kommissar ermittelt.", "USA 1999. 95 Min. Von Regie Rita, mit Anna Alt."})
        If mitLog Then
            ' APid 3 is 0, and the px test expects only 200 and 201 as selected audio pids. Kanal
            ' supplies the channel name for the XML and for the FilmDB row.
            File.WriteAllLines(Path.Combine(aufnahmen, "log.txt"), {"Erstellt am: 15.12.2026 20:10", "Start=15.12.2026 20:15", "Ende=15.12.2026 21:50",
                                                                    "Kanal=Sportkanal", "KanalID: 10085000a", "VPid: 1ff", "APid 1: 200", "APid 2: 201", "APid 3: 0",
                                                                    "average: 4.5 MBit/s total data rate"})
        End If
        Return ts
    End Function

    ''' <summary>Runs the program as JtG does after a recording; returns its log.</summary>
    Private Function PxAufruf(ByVal xini As String, ByVal ts As String, ByVal einstellungen As Action(Of IniReader)) As String
        Dim basis = AppDomain.CurrentDomain.BaseDirectory
        Starte(Sub(ini)
                   ini.Write("Profil 1", "Pfad zu JtG", ordner)
                   ini.Write("Standard", "EPG2XML", "True")
                   ini.Write("Standard", "MovieDB aktualisieren", "True")
                   einstellungen(ini)
               End Sub).Close()
        File.Copy(IniPfad, Path.Combine(basis, "MovieGuider.ini"), True)
        ' Deleting the old log first means the returned text covers only this run.
        File.Delete(Path.Combine(basis, "MovieGuider.log"))
        ' Quoting each path keeps the spaces in 'meine Aufnahmen' and 'Film Eins.ts' inside one
        ' argument.
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(basis, "mguide2.exe") & """ px -ini """ & xini & """ -log """ & ts & """") With {.UseShellExecute = False}
        Using p = Process.Start(start)
            ' Fails the test if the run takes longer than 60 seconds.
            Assert.True(p.WaitForExit(60000))
        End Using
        Return File.ReadAllText(Path.Combine(basis, "MovieGuider.log"))
    End Function

    <Fact>
    Public Sub PxModusSchreibtXmlFilmDbUndStartetProjectXMitDarIni()
        Dim ts = Aufnahme(True)
        Dim xini = Path.Combine(ordner, "X.ini")
        File.WriteAllLines(xini, {"[Video]", "DAR=16:9"})
        Dim jar = Path.Combine(ordner, "ProjectX.jar")
        File.WriteAllText(jar, "")
        Dim log = PxAufruf(xini, ts, Sub(ini)
                                         ini.Write("Standard", "ProjectX starten", "True")
                                         ini.Write("Standard", "Pfad zu ProjectX", jar)
                                         ini.Write("Standard", "PX-Alternative ini", "True")
                                         ini.Write("Standard", "PX-Pfad zur Alternativen ini", xini)
                                         ini.Write("Standard", "PX-alte Version bearbeiten", "True")
                                         ini.Write("Standard", "PX-Pfad zur DAR16:9 ini", Path.Combine(ordner, "dar.ini"))
                                     End Sub)
        File.WriteAllText(Path.Combine(ordner, "dar.ini"), "")
        Dim xml = File.ReadAllText(Path.ChangeExtension(ts, ".xml"))
        Assert.Contains("<epgtitle>Film Eins</epgtitle>", xml)
        Assert.Contains("<channelname>Sportkanal</channelname>", xml)
        Assert.Contains("<audiopids selected=""200 201"">", xml)
        Assert.Contains("<length>95</length>", xml)
        ' One row, joined with '|' in the order of the SELECT; 10000 is the id the test expects
        ' for the first film.
        Assert.Equal({"10000|Film Eins|95|Sportkanal"}, Abfrage(mdb, "SELECT id, Titel, Laenge, Kanal FROM Filme"))
        ' The expected command has two spaces between the jar path and -ini, so the text must
        ' match exactly, quotes included.
        Assert.Contains("starte 'java -jar """ & jar & """  -ini """ & xini & """ -log """ & ts & """", log)
    End Sub

    <Fact>
    Public Sub PxModusStartetAnderesProgrammOderMeldetKeineOption()
        Dim ts = Aufnahme(True)
        Dim programm = Path.Combine(ordner, "anderes.sh")
        ' The script writes the arguments it receives into argumente.txt, which the test reads to
        ' see how the placeholders were filled.
        File.WriteAllText(programm, "#!/bin/sh" & vbLf & "echo ""$@"" > """ & ordner & "/argumente.txt""" & vbLf)
        Process.Start("chmod", "+x """ & programm & """").WaitForExit()
        PxAufruf(Path.Combine(ordner, "X.ini"), ts, Sub(ini)
                                                        ini.Write("Standard", "Alternatives Programm starten", "True")
                                                        ini.Write("Standard", "Alternatives Programm Pfad", programm)
                                                        ini.Write("Standard", "Alternatives Programm Argumente", "-i %1 -o %2")
                                                    End Sub)
        Dim argumente = Path.Combine(ordner, "argumente.txt")
        ' Polls for up to 50 × 100 ms = 5 seconds, since the started script may not have written
        ' its file when PxAufruf returns.
        For i = 1 To 50
            If File.Exists(argumente) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        ' From '-i %1 -o %2', %1 became the recording's path and nothing followed -o, so the
        ' trimmed line ends in '-o'.
        Assert.Equal("-i " & ts & " -o", File.ReadAllText(argumente).Trim())
        ' Given with a doubled slash, the recording matches no name that its folder lists.
        Dim log = PxAufruf(Path.Combine(ordner, "X.ini"), ts.Replace("/Film Eins", "//Film Eins"), Sub(ini) ini.Write("Standard", "EPG2XML", "False"))
        Assert.Contains("Information: Keine Startoption gesetzt! Abbruch...", log)
    End Sub

    <Fact>
    Public Sub EpgDatenKonvertierenOhneLogSchreibtKurzeXml()
        Dim ts = Aufnahme(False)
        Dim form = Starte(Sub(ini)
                              ini.Write("Profil 1", "Pfad zu JtG", ordner)
                              ini.Write("Standard", "EPG2XML", "True")
                              ini.Write("Standard", "MovieDB aktualisieren", "True")
                          End Sub)
        ' Queued before the click, so the file dialog that epg2xmlbutton opens is answered with
        ' the recording.
        Antworte(Datei(ts))
        Klicke(form, "epg2xmlbutton")
        Dim xml = File.ReadAllText(Path.ChangeExtension(ts, ".xml"))
        Assert.Contains("<epgtitle>Film Eins</epgtitle>", xml)
        ' Without log.txt there is no channel name, so the XML has no channelname element and the
        ' status reports the short XML.
        Assert.DoesNotContain("channelname", xml)
        Assert.Contains("Erstelle kurze xml - LOG.txt fehlt", Status(form))
        ' The FilmDB row then holds the title from epg.txt and the recording's full path as
        ' Speicherort.
        Assert.Equal({"Film Eins|" & ts}, Abfrage(mdb, "SELECT Titel, Speicherort FROM Filme"))
        ' The EPG file is free again; "Entferne _00" cuts the file name only, not its folder.
        Dim serie = Directory.CreateDirectory(Path.Combine(ordner, "Serie_01")).FullName
        File.Copy(Path.Combine(aufnahmen, "epg.txt"), Path.Combine(serie, "epg.txt"))
        ' Emptying the first epg.txt ensures the title in Folge.xml can only come from the copy in
        ' Serie_01.
        File.WriteAllText(Path.Combine(aufnahmen, "epg.txt"), "")
        Feld(Of CheckBox)(form, "entferne00check").Checked = True
        ' Called with the series folder, Folge_02.xml, an empty string and Folge_02.ts. With
        ' entferne00 checked, 'Folge_02.xml' becomes 'Folge.xml' in the same Serie_01 folder, as
        ' the next line reads.
        Rufe(form, "erstellexml", serie, Path.Combine(serie, "Folge_02.xml"), "", Path.Combine(serie, "Folge_02.ts"))
        Assert.Contains("<epgtitle>Film Eins</epgtitle>", File.ReadAllText(Path.Combine(serie, "Folge.xml")))
        form.Close()
    End Sub

    <Fact>
    Public Sub PfadDialogBehaeltDieWahl()
        Dim form = Starte(Sub(ini) ini.Write("Profil 1", "Pfad zum Archiv", "\\server\share\"))
        Dim xini = Path.Combine(ordner, "X.ini")
        File.WriteAllText(xini, "")
        Antworte(Datei(xini))
        Rufe(form, "PxinipfadclickClick")
        Assert.Equal(xini, Feld(Of String)(form, "pxinipfad"))
        ' The chosen path is checked in the ini file itself, not only in the form's field.
        Rufe(form, "inispeichern")
        Assert.Equal(xini, New IniReader(IniPfad).ReadString("Standard", "PX-Pfad zur Alternativen ini"))
        ' A network share keeps its leading double backslash when the folder dialog is cancelled.
        Rufe(form, "ArchivpfadbuttonClick")
        Assert.Equal("\\server\share\", Feld(Of String)(form, "archivpfad"))
        form.Close()
    End Sub

    <Fact>
    Public Sub UdrecVersionLokalUndOnline()
        Dim udrec = Path.Combine(ordner, "udrec.exe")
        ' The fake udrec prints two lines; the label is expected to show the version from the
        ' second, cut before ' by'.
        File.WriteAllText(udrec, "#!/bin/sh" & vbLf & "echo udrec" & vbLf & "echo 'udrec 0.9rc2 by Someone'" & vbLf)
        Process.Start("chmod", "+x """ & udrec & """").WaitForExit()
        ' A local web server answers /udrec.txt with 'udrec 1.0', which differs from the local
        ' 0.9rc2, so the check must announce a new version.
        Dim server = Webserver(New Dictionary(Of String, Byte()) From {{"/udrec.txt", Text.Encoding.UTF8.GetBytes("udrec 1.0")}})
        Dim form = Starte(Sub(ini)
                              ini.Write("Profil 1", "Pfad zu JtG", ordner)
                              ini.Write("Standard", "udrec Versions-URL", server & "/udrec.txt")
                              ini.Write("Standard", "Benachrichtigen bei neuer udrec-Version", "True")
                          End Sub)
        Assert.Equal("udrec 0.9rc2", Feld(Of Label)(form, "udrecaktver").Text)
        ' OK is queued for the message box the link click shows. Meldungen.Single then fails
        ' unless exactly one message appeared.
        Antworte(Taste(DialogResult.OK))
        Rufe(form, "UdrecversiontestLinkClicked", Nothing, Nothing)
        Assert.Equal("udrec 1.0", Feld(Of Label)(form, "udreconver").Text)
        Assert.Equal("Es ist eine neue Version von udrec verfügbar!", Meldungen.Single())
        form.Close()
    End Sub
End Class
