Imports Org.Mentalis.Files

''' <summary>The box's web API, against the box stand-in on this machine.</summary>
Public Class BoxTests
    Private box As dbox.DBox
    Private ReadOnly adresse As String = BoxStarten(box)

    Private Function StarteMitBox(Optional ByVal mehr As Action(Of IniReader) = Nothing) As mguide2.MainForm
        Return Starte(Sub(ini)
                          ini.Write("Standard", "DBoxIP", adresse)
                          If mehr IsNot Nothing Then mehr(ini)
                      End Sub)
    End Function

    Private Function Unterkanaele(ByVal form As mguide2.MainForm) As String()
        Return Feld(Of CheckedListBox)(form, "myservicescheck").Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>Sender holen, then Unterkanäle abfragen for "Sportkanal".</summary>
    Private Sub HoleSportkanal(ByVal form As mguide2.MainForm)
        ' Sender holen must come first: it fills dboxsender, and setting SelectedItem to an item
        ' not yet in the list has no effect.
        Klicke(form, "dboxsenderholen")
        Feld(Of ComboBox)(form, "dboxsender").SelectedItem = "Sportkanal"
        Klicke(form, "dboxunterkanäle")
    End Sub

    <Fact>
    Public Sub DboxModusSendetUndSchliesst()
        Dim basis = AppDomain.CurrentDomain.BaseDirectory
        StarteMitBox().Close()
        File.Copy(IniPfad, Path.Combine(basis, "MovieGuider.ini"), True)
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(basis, "mguide2.exe") & """ dbox /control/rc?unlock") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(start)
            ' Reading all output before WaitForExit keeps the child process from blocking on a
            ' full output pipe.
            Dim ausgabe = p.StandardOutput.ReadToEnd()
            Assert.True(p.WaitForExit(60000))
            Assert.Contains("MovieGuider: http://" & adresse & "/control/rc?unlock = ok", ausgabe)
        End Using
    End Sub

    Private Function Zeit(ByVal form As mguide2.MainForm, ByVal wer As String) As Date
        ' Date and time sit in separate text boxes, e.g. boxdatum and boxzeit for wer = "box".
        Return Date.Parse(Feld(Of TextBox)(form, wer & "datum").Text & " " & Feld(Of TextBox)(form, wer & "zeit").Text)
    End Function

    <Fact>
    Public Sub HoleZeitUndSetzePcNachBoxzeit()
        box.Gangabweichung = TimeSpan.FromHours(3)
        Dim form = StarteMitBox()
        Klicke(form, "holdboxzeit")
        ' Each check allows 5 seconds either way for the time between the click and the test's
        ' Now.
        Assert.InRange((Zeit(form, "box") - Now.AddHours(3)).TotalSeconds, -5, 5)
        Assert.InRange((Zeit(form, "pc") - Now).TotalSeconds, -5, 5)
        Klicke(form, "setzepczeit")
        ' The test's Now is unchanged by the click, yet after setzepczeit the pc fields must show
        ' the box's time, 3 hours ahead.
        Assert.InRange((Zeit(form, "pc") - Now.AddHours(3)).TotalSeconds, -5, 5)
        form.Close()
    End Sub

    <Fact>
    Public Sub EpgStatusStoppenUndStarten()
        Dim form = StarteMitBox()
        Dim meldung = Feld(Of TextBox)(form, "epgmeldung")
        Klicke(form, "epgstatus")
        Assert.Equal("Der EPG läuft!", meldung.Text)
        Klicke(form, "epgstop")
        Assert.Equal("Der EPG wurde gestoppt!", meldung.Text)
        Klicke(form, "epgstatus")
        Assert.Equal("EPG ist abgeschaltet!", meldung.Text)
        Klicke(form, "epgstart")
        Assert.Equal("Der EPG wurde gestartet!", meldung.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub SenderHolenUndUnterkanaeleAbfragen()
        Dim form = StarteMitBox()
        HoleSportkanal(form)
        Assert.Equal({"Das Erste", "Sportkanal", "Filmkanal"}, Feld(Of ComboBox)(form, "dboxsender").Items.Cast(Of String)())
        Assert.Equal({"100850011 Sport Bundesliga 1;Sportkanal", "100850012 Sport Bundesliga 2;Sportkanal"}, Unterkanaele(form))
        Feld(Of ComboBox)(form, "dboxsender").SelectedItem = "Das Erste"
        Klicke(form, "dboxunterkanäle")
        Assert.Equal("Keine Unterkanäle", Feld(Of StatusBarPanel)(form, "statusBarPanel1").Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub AlleKeineUndListeLoeschen()
        Dim form = StarteMitBox()
        HoleSportkanal(form)
        Dim liste = Feld(Of CheckedListBox)(form, "myservicescheck")
        Klicke(form, "allesubclick")
        Assert.Equal(2, liste.CheckedItems.Count)
        Klicke(form, "keinesubclick")
        Assert.Equal(0, liste.CheckedItems.Count)
        Klicke(form, "Listeleeren")
        Assert.Empty(Unterkanaele(form))
        form.Close()
    End Sub

    <Fact>
    Public Sub OptionenBenennenUmUndXmlErstellen()
        Dim form = StarteMitBox()
        HoleSportkanal(form)
        ' Only the second entry, service id 0012, is checked, so 0011 must be absent from the
        ' file.
        Feld(Of CheckedListBox)(form, "myservicescheck").SetItemChecked(1, True)
        Antworte(Sub(f)
                     Dim optionen = CType(f, mguide2.Form3)
                     optionen.sender1.Text = "Sportkanal"
                     optionen.senderneu1.Text = "Sport"
                     Rufe(optionen, "SpeichernClick")
                 End Sub)
        Klicke(form, "dboxoptionen")
        Assert.Equal("Sport", New IniReader(IniPfad).ReadString("Standard", "Sender 1 neu"))
        Klicke(form, "erstellemyservices")
        Dim xml = File.ReadAllText(Path.Combine(form.mydir, "myservices.xml"))
        Assert.Contains("<transponder id=""0001"" onid=""0085""", xml)
        ' The renamed channel gets the new name plus its service id, giving 'Sport 0012'.
        Assert.Contains("<channel action=""add"" name=""Sport 0012"" service_id=""0012"" service_type=""01"" />", xml)
        Assert.DoesNotContain("0011", xml)
        Assert.DoesNotContain("id=""0002""", xml)
        ' Lines end in a bare LF, and the file ends with one after </zapit>.
        Assert.EndsWith("</sat>" & vbLf & "</zapit>" & vbLf, xml)
        Dim dokument = System.Xml.Linq.XDocument.Parse(xml)
        ' Parsing proves the file is well-formed XML with exactly one channel.
        Assert.Equal(1, dokument.Descendants("channel").Count())
        ' A box that does not answer leaves the file as it was.
        Feld(Of TextBox)(form, "BoxIP").Text = "127.0.0.1:1"
        Klicke(form, "erstellemyservices")
        Assert.Contains("Fehler bei Boxverbindung", Status(form))
        Assert.Equal(xml, File.ReadAllText(Path.Combine(form.mydir, "myservices.xml")))
        form.Close()
    End Sub

    <Fact>
    Public Sub AutoErstelltMyservicesAllerUnterkanaele()
        Dim form = StarteMitBox()
        ' Deleting the file first makes the later read show only what Autoxmlclick wrote.
        File.Delete(Path.Combine(form.mydir, "myservices.xml"))
        Antworte(Taste(DialogResult.Yes))
        Klicke(form, "Autoxmlclick")
        ' Three subchannels across all channels; 0011 and 0031 are among them.
        Assert.Contains("Es wurden 3 Unterkanäle gefunden!", Status(form))
        Dim xml = File.ReadAllText(Path.Combine(form.mydir, "myservices.xml"))
        Assert.Contains("service_id=""0031""", xml)
        Assert.Contains("service_id=""0011""", xml)
        form.Close()
    End Sub

    <Fact>
    Public Sub WizardFuehrtDurchUndHaeltBeiNein()
        Dim form = StarteMitBox()
        File.Delete(Path.Combine(form.mydir, "myservices.xml"))
        Dim waehleSportkanal As Action(Of Form) = Sub(f)
                                                      Dim liste = CType(f, mguide2.Form1)
                                                      liste.listBox1.SelectedItem = "Sportkanal"
                                                      Rufe(liste, "KlnehmenClick")
                                                  End Sub
        ' Answers in the order the wizard asks: Yes, then Sportkanal chosen in the channel list,
        ' then No. That stops the wizard with two subchannels listed and none checked.
        Antworte(Taste(DialogResult.Yes), waehleSportkanal, Taste(DialogResult.No))
        Klicke(form, "wizardstart")
        Assert.Equal(2, Unterkanaele(form).Length)
        Assert.Equal(0, Feld(Of CheckedListBox)(form, "myservicescheck").CheckedItems.Count)
        ' Answering Yes to the last two questions carries the wizard through to writing
        ' myservices.xml, which must then contain 0012.
        Antworte(Taste(DialogResult.Yes), waehleSportkanal, Taste(DialogResult.Yes), Taste(DialogResult.Yes))
        Klicke(form, "wizardstart")
        Assert.Contains("service_id=""0012""", File.ReadAllText(Path.Combine(form.mydir, "myservices.xml")))
        form.Close()
    End Sub

    <Fact>
    Public Sub KanalAusListePrueftAufDbox()
        ' A separate folder with its own intern.mdb, given as the JtG path below.
        Dim ordner = NeuerOrdner()
        InternMdb(ordner)
        Dim form = StarteMitBox(Sub(ini)
                                    ini.Write("Profil 1", "Pfad zu JtG", ordner)
                                    ini.Write("Standard", "PIDs bearbeiten", "True")
                                End Sub)
        Dim ohneWahl As Exception = Nothing
        Antworte(Sub(f)
                     Dim liste = CType(f, mguide2.Form1)
                     ' Taking with nothing selected keeps the list open.
                     ohneWahl = Record.Exception(Sub() Rufe(liste, "KlnehmenClick"))
                     liste.listBox1.SelectedIndex = 0
                     Rufe(liste, "KlnehmenClick")
                 End Sub)
        Klicke(form, "dbkanalliste")
        ' Record.Exception returns Nothing when the call throws nothing, so this shows that taking
        ' without a selection raised no error.
        Assert.Null(ohneWahl)
        ' Index 0 is Das Erste: transponder 1, onid 0085, service 0001.
        Assert.Equal("100850001", Feld(Of TextBox)(form, "dbkanalid").Text)
        Assert.Equal("Das Erste", Feld(Of TextBox)(form, "dbkanalname").Text)
        Assert.Equal("255", Feld(Of TextBox)(form, "dbvpid").Text)
        Assert.Equal("256", Feld(Of TextBox)(form, "dbapid1").Text)
        Assert.Equal("257", Feld(Of TextBox)(form, "dbapid2").Text)
        Assert.Equal("0", Feld(Of TextBox)(form, "dbapid3").Text)
        ' dbdboxtest asks the box about this id and refills the name and pids with Sportkanal's
        ' values.
        Feld(Of TextBox)(form, "dbkanalid").Text = "10085000a"
        Klicke(form, "dbdboxtest")
        Assert.Equal("Sportkanal", Feld(Of TextBox)(form, "dbkanalname").Text)
        Assert.Equal("512", Feld(Of TextBox)(form, "dbapid1").Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub DiagnoseUndEndeAbfrage()
        Dim form = StarteMitBox(Sub(ini) ini.Write("Standard", "Ende-Abfrage starten", "True"))
        Klicke(form, "diagnose1")
        ' The status must include the box's time to the minute and, since this test writes no JtG
        ' path, the missing intern.mdb.
        Assert.Contains("Box " & adresse & " antwortet: " & Now.ToString("HH:mm"), Status(form))
        Assert.Contains("intern.mdb nicht gefunden!", Status(form))
        Assert.Same(Feld(Of TabPage)(form, "tabPage1"), Feld(Of TabControl)(form, "tabControl1").SelectedTab)
        Rufe(form, "LinkLabel4LinkClicked", Nothing, Nothing)
        Assert.Contains("http://" & adresse & "/control/rc?unlock = ok", Status(form))
        form.Close()
    End Sub

    <Fact>
    Public Sub BoxOhneAntwortMeldetFehler()
        ' Nothing is expected to listen on port 1, so every request to the box fails.
        Dim form = Starte(Sub(ini) ini.Write("Standard", "DBoxIP", "127.0.0.1:1"))
        Klicke(form, "holdboxzeit")
        Klicke(form, "dboxsenderholen")
        ' After both failed clicks the status must hold the connection error and tabPage1 must be
        ' the selected tab.
        Assert.Contains("Fehler bei Boxverbindung", Status(form))
        Assert.Same(Feld(Of TabPage)(form, "tabPage1"), Feld(Of TabControl)(form, "tabControl1").SelectedTab)
        form.Close()
    End Sub
End Class
