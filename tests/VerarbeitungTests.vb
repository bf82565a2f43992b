Imports Org.Mentalis.Files

''' <summary>Processing a profile: "Ausgewähltes Profil starten" offline and online, and auto mode.</summary>
Public Class VerarbeitungTests
    ''' <summary>
    ''' Each test gets a fresh folder for its input, output, JtG path and database.
    ''' </summary>
    Private ReadOnly ordner As String = NeuerOrdner()

    ''' <summary>An offline profile "Profil 1" reading the given file, with further settings.</summary>
    Private Function Offline(ByVal eingabe As String, Optional ByVal mehr As Action(Of IniReader) = Nothing) As mguide2.MainForm
        ' Profile 1 is set offline, without download output or JtG. Its output goes to aus.txt in
        ' the folder. The extra settings run last and can override any of these.
        Return Starte(Sub(ini)
                          ini.Write("Profil 1", "Online", " 0")
                          ini.Write("Profil 1", "Nutze Downloadausgabe", " 0")
                          ini.Write("Profil 1", "JtG verwenden", " 0")
                          ini.Write("Profil 1", "Pfad zu JtG", ordner)
                          ini.Write("Profil 1", "Pfad zur Eingabedatei", eingabe)
                          ini.Write("Profil 1", "Pfad zur Ausgabedatei", Path.Combine(ordner, "aus.txt"))
                          If mehr IsNot Nothing Then mehr(ini)
                      End Sub)
    End Function

    Private Function Bereinigt() As String
        Return File.ReadAllText(Path.Combine(ordner, "aus.txt"))
    End Function

    <Fact>
    Public Sub OfflineKlartextWirdBereinigtUndErkannt()
        Dim eingabe = Path.Combine(ordner, "mguide.txt")
        ' Plain text, not zipped, so the status should report "nicht gepackt".
        File.WriteAllText(eingabe, Monatsende())
        Dim form = Offline(eingabe)
        Klicke(form, "prozess")
        Assert.Contains("Datei nicht gepackt!", Status(form))
        Assert.Contains("Format mguide_d_s erkannt!!", Status(form))
        ' Record 1's 65 minutes should appear as 01:05, and record 3's 115 minutes as 01:55.
        Assert.Contains("Länge: 01:05 Stunden", Bereinigt())
        Assert.Contains("Länge: 01:55 Stunden", Bereinigt())
        ' The 01:30 broadcast is dated with the month's last day in the input, but the test
        ' expects it in the output under the next month's first day.
        Dim erster As Date = New Date(Today.Year, Today.Month, 1).AddMonths(1)
        Assert.Contains("Sender A: " & erster.ToString("dd.MM.") & "/01:30", Bereinigt())
        Assert.DoesNotContain("Fehler", Status(form))
        ' The input is free again, and its last line is kept when no empty line follows it.
        File.WriteAllText(eingabe, Monatsende().TrimEnd())
        Klicke(form, "prozess")
        Assert.EndsWith("Beschreibung von Film 4." & Environment.NewLine, Bereinigt())
        form.Close()
    End Sub

    <Fact>
    Public Sub OfflineZipWirdEntpackt()
        Dim eingabe = Path.Combine(ordner, "mguide.zip")
        ' Record 2's 90 minutes should show as 01:30 once the archive entry is unpacked.
        Zippe(eingabe, "mguide.txt", Monatsende())
        Dim form = Offline(eingabe)
        Klicke(form, "prozess")
        Assert.Contains("Datei mguide.txt entpackt", Status(form))
        Assert.Contains("Länge: 01:30 Stunden", Bereinigt())
        form.Close()
    End Sub

    <Fact>
    Public Sub LeereUndFehlendeEingabeBrechenAb()
        Dim leer = Path.Combine(ordner, "leer.zip")
        ' The archive holds an empty entry. Processing should stop and enable the prozess button
        ' again.
        Zippe(leer, "leer.txt", "")
        Dim form = Offline(leer)
        Klicke(form, "prozess")
        Assert.Contains("Datei enthält keine Daten! Abbruch...", Status(form))
        Assert.True(Feld(Of Button)(form, "prozess").Enabled)
        form.Close()
        form = Offline(Path.Combine(ordner, "fehlt.txt"))
        Klicke(form, "prozess")
        Assert.Contains("Datei nicht vorhanden:", Status(form))
        form.Close()
    End Sub

    ''' <summary>An online profile that downloads the guide from a web server on this machine.</summary>
    Private Function Online(ByVal inhalt As Byte(), Optional ByVal mehr As Action(Of IniReader) = Nothing) As mguide2.MainForm
        ' The server holds just one path. Offline gets an empty input path, and the settings that
        ' follow turn the profile online and point it at that server.
        Dim server = Webserver(New Dictionary(Of String, Byte()) From {{"/guide/mguide.txt", inhalt}})
        Return Offline("", Sub(ini)
                               ini.Write("Profil 1", "Online", " 1")
                               ini.Write("Profil 1", "Nutze Downloadausgabe", " 1")
                               ini.Write("Profil 1", "Pfad temporaer", " 0")
                               ini.Write("Profil 1", "Lokalpfad", Path.Combine(ordner, "download.tmp"))
                               ini.Write("Profil 1", "Server", server)
                               ini.Write("Profil 1", "OnlinePfad", "/guide/")
                               ini.Write("Profil 1", "MovieGuide", "mguide.txt")
                               If mehr IsNot Nothing Then mehr(ini)
                           End Sub)
    End Function

    <Fact>
    Public Sub OnlineLaedtPrueftGroesseUndMeldet404()
        Dim inhalt = Text.Encoding.UTF8.GetBytes(Monatsende())
        Dim lokal = Path.Combine(ordner, "download.tmp")
        ' With the size check on, a second download of the same size asks first. Answering "No"
        ' aborts.
        Dim form = Online(inhalt, Sub(ini) ini.Write("Profil 1", "Downloadgröße prüfen", "True"))
        Klicke(form, "prozess")
        Assert.Contains("Download erfolgreich", Status(form))
        Assert.Equal(inhalt, File.ReadAllBytes(lokal))
        Assert.Contains("Länge: 01:05 Stunden", Bereinigt())
        Antworte(Taste(DialogResult.No))
        Klicke(form, "prozess")
        Assert.Contains("selbe Größe", Meldungen.Last())
        Assert.Contains("Download abgebrochen!", Status(form))
        ' Pointing the guide name at a file the server does not have gives a 404, reported in a
        ' message box.
        Feld(Of Label)(form, "mgstandard").Text = "fehlt.txt"
        Antworte(Taste(DialogResult.OK))
        Klicke(form, "prozess")
        Assert.Equal("Die Datei wurde nicht gefunden!", Meldungen.Last())
        form.Close()
        ' Without "Nutze Downloadausgabe" the profile's zipped input file is unpacked and read.
        Dim zip = Path.Combine(ordner, "eigene.zip")
        ' A guide with one broadcast under "Sender Z" proves that the output comes from this zip
        ' and not from the download.
        Zippe(zip, "eigene.txt", Mguide(Sendung("Sender Z", Now)))
        form = Online(inhalt, Sub(ini)
                                  ini.Write("Profil 1", "Nutze Downloadausgabe", " 0")
                                  ini.Write("Profil 1", "Pfad zur Eingabedatei", zip)
                              End Sub)
        Klicke(form, "prozess")
        Assert.Contains("Sender Z: ", Bereinigt())
        form.Close()
    End Sub

    <Fact>
    Public Sub FragmenteArchivUndTemporaereDateien()
        Dim eingabe = Path.Combine(ordner, "mguide.zip")
        Zippe(eingabe, "mguide.txt", Monatsende())
        ' Both folders are passed with a trailing "/".
        Dim fragmente = Directory.CreateDirectory(Path.Combine(ordner, "frag")).FullName & "/"
        Dim archiv = Directory.CreateDirectory(Path.Combine(ordner, "archiv")).FullName & "/"
        Dim form = Offline(eingabe, Sub(ini)
                                        ini.Write("Profil 1", "Fragmente erstellen", "True")
                                        ini.Write("Profil 1", "Pfad zum Fragmentverzeichnis", fragmente)
                                        ini.Write("Profil 1", "Archiv", "True")
                                        ini.Write("Profil 1", "Archiv aus Daten", "True")
                                        ini.Write("Profil 1", "Pfad zum Archiv", archiv)
                                        ini.Write("Standard", "Temporäre Dateien löschen", "True")
                                    End Sub)
        Klicke(form, "prozess")
        ' The test expects two fragment files, the one numbered 1 holding Film 4.
        Assert.Equal(2, Directory.GetFiles(fragmente, "mguide_split_*").Length)
        Assert.Contains("Titel: Film 4", File.ReadAllText(Directory.GetFiles(fragmente, "mguide_split_*_1_*").Single()))
        ' The archive copy's name contains "(vom ", and its text equals the cleaned output. The
        ' ".unzipped" temporary file must be gone.
        Dim kopie = Directory.GetFiles(archiv).Single()
        Assert.Contains("(vom ", kopie)
        Assert.Equal(Bereinigt(), File.ReadAllText(kopie))
        Assert.False(File.Exists(eingabe & ".unzipped"))
        ' A second run finds the archive file already there. With zippen on, the third run
        ' archives into a single zip.
        Klicke(form, "prozess")
        Assert.Contains("Archivdatei existiert schon!", Status(form))
        Feld(Of CheckBox)(form, "zippen").Checked = True
        Klicke(form, "prozess")
        Assert.Single(Directory.GetFiles(archiv, "*.zip"))
        form.Close()
    End Sub

    <Fact>
    Public Sub SendungenInPmgOhneBlockUndVergangeneDannKomprimiert()
        Dim mdb = InternMdb(ordner)
        ' Film 1 starts two hours ago, Film 3 is on Sender B, which "Block beginnt mit" names, and
        ' Films 2 and 4 are on Sender A in the future. Only Films 2 and 4 are expected in pmg.
        Dim guide = Mguide(Sendung("Sender A", Now.AddHours(-2)), Sendung("Sender A", Now.AddDays(1)), _
                                          Sendung("Sender B", Now.AddDays(1).AddHours(2)), Sendung("Sender A", Now.AddDays(2)))
        ' Three empty lines after the first broadcast, and a description of 1100 characters.
        guide = guide.Insert(guide.IndexOf(vbCrLf & vbCrLf), vbCrLf & vbCrLf).Replace("Beschreibung von Film 2.", New String("x"c, 1100))
        Dim form = Online(Text.Encoding.UTF8.GetBytes(guide), Sub(ini)
                                                                  ini.Write("Profil 1", "intern.mdb bearbeiten", "True")
                                                                  ini.Write("Profil 1", "Block beginnt mit", "Sender B")
                                                                  ini.Write("Profil 1", "Nur Neue in Datenbank", "True")
                                                              End Sub)
        Klicke(form, "prozess")
        Assert.Equal({"Film 2|Sender A", "Film 4|Sender A"}, Abfrage(mdb, "SELECT Titel, Sender FROM pmg ORDER BY Titel"))
        Assert.Contains("intern.mdb komprimiert", Status(form))
        ' After compaction the ".neu" working file must be gone.
        Assert.False(File.Exists(mdb & ".neu"))
        form.Close()
    End Sub

    <Fact>
    Public Sub AutoModusBearbeitetProfileUndSchliesst()
        ' The program runs as its own Mono process, exactly as from the command line.
        ' Starte().Close() first leaves an ini with defaults.
        Dim programm = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "mguide2.exe")
        Starte().Close()
        Dim ini As New IniReader(IniPfad)
        Dim log = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MovieGuider.log")
        File.Delete(log)
        ' Both profiles read their own copy of the guide and write next to it with ".aus"
        ' appended. The section for Profil 2 is created by these writes.
        For Each profil In {"Profil 1", "Profil 2"}
            Dim eingabe = Path.Combine(ordner, profil & ".txt")
            File.WriteAllText(eingabe, Monatsende())
            ini.Write(profil, "Online", " 0")
            ini.Write(profil, "Nutze Downloadausgabe", " 0")
            ini.Write(profil, "JtG verwenden", " 0")
            ini.Write(profil, "Pfad zur Eingabedatei", eingabe)
            ini.Write(profil, "Pfad zur Ausgabedatei", eingabe & ".aus")
        Next
        ' The edited ini is copied beside mguide2.exe in the test's base directory, and the log is
        ' read from there too.
        File.Copy(IniPfad, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MovieGuider.ini"), True)
        ' "/p1;2" selects profiles 1 and 2. The run is given two minutes to finish.
        Using p = Process.Start(New ProcessStartInfo("mono", """" & programm & """ auto /p1;2") With {.UseShellExecute = False})
            Assert.True(p.WaitForExit(120000))
        End Using
        Assert.True(File.Exists(Path.Combine(ordner, "Profil 1.txt.aus")))
        Assert.True(File.Exists(Path.Combine(ordner, "Profil 2.txt.aus")))
        Assert.Contains("Start mit folgenden Parametern: auto /p1;2", File.ReadAllText(log))
        Assert.Contains("Profilbearbeitung ""Profil 2"" beendet", File.ReadAllText(log))
        ' "auto" alone takes profile 1 only, without waiting on further entries.
        Dim uhr = Stopwatch.StartNew()
        Using p = Process.Start(New ProcessStartInfo("mono", """" & programm & """ auto") With {.UseShellExecute = False})
            Assert.True(p.WaitForExit(120000))
        End Using
        Assert.Contains("Keine Profilangabe! Setze Profil:1", File.ReadAllText(log))
        Assert.InRange(uhr.Elapsed.TotalSeconds, 0, 15)
    End Sub
End Class
