Imports Org.Mentalis.Files

''' <summary>Settings and profiles: MovieGuider.ini, the profile list and its buttons.</summary>
Public Class EinstellungenTests
    <Fact>
    Public Sub ErsterStartLegtIniMitStandardUndErstemProfilAn()
        ' Starte deletes MovieGuider.ini first, so this run must create it.
        Dim form = Starte()
        Assert.True(File.Exists(IniPfad))
        Dim liste = Feld(Of ComboBox)(form, "comboBox1")
        Assert.Equal({"Standard", "Profil 1"}, liste.Items.Cast(Of String)())
        Assert.Equal("Profil 1", liste.SelectedItem)
        Assert.Equal("./", New IniReader(IniPfad).ReadString("Standard", "Erkennung mguide_d_s Zeile 0"))
        form.Close()
    End Sub

    <Fact>
    Public Sub ProfilWahlLaedtFelderUndStandardSperrtTabs()
        ' The on/off values carry a leading space, as in " 1", matching the form in which the ini
        ' stores them. The list then holds Standard, Profil 1 and Online, at indices 0 to 2.
        Dim form = Starte(Sub(ini)
                              ini.Write("Profil 1", "Server", "http://127.0.0.1:9")
                              ini.Write("Profil 1", "Online", " 0")
                              ini.Write("Online", "Online", " 1")
                              ini.Write("Online", "Nutze Downloadausgabe", " 1")
                              ini.Write("Online", "JtG verwenden", " 0")
                          End Sub)
        Dim liste = Feld(Of ComboBox)(form, "comboBox1")
        Assert.Equal("http://127.0.0.1:9", Feld(Of TextBox)(form, "server").Text)
        ' Choosing Standard locks the five tabs and both buttons.
        liste.SelectedIndex = 0
        For Each name In {"tabPage2", "tabPage3", "tabPage4", "tabPage5", "tabPage6"}
            Assert.False(Feld(Of TabPage)(form, name).Enabled, name)
        Next
        Assert.False(Feld(Of Button)(form, "profilweg").Enabled)
        Assert.False(Feld(Of Button)(form, "prozess").Enabled)
        ' Profil 1 unlocks tabPage2 and the prozess button.
        liste.SelectedIndex = 1
        Assert.True(Feld(Of TabPage)(form, "tabPage2").Enabled)
        Assert.True(Feld(Of Button)(form, "prozess").Enabled)
        ' Profil 1 is offline, like Standard before it: tabs 3 and 4 lock all the same.
        Assert.False(Feld(Of TabPage)(form, "tabPage3").Enabled)
        Assert.False(Feld(Of TabPage)(form, "tabPage4").Enabled)
        Assert.False(Feld(Of TextBox)(form, "server").Enabled)
        ' The online profile unlocks tabs 3 and 4 and the server field. Its checkbox values come
        ' from its own section.
        liste.SelectedIndex = 2
        Assert.True(Feld(Of TabPage)(form, "tabPage3").Enabled)
        Assert.True(Feld(Of TabPage)(form, "tabPage4").Enabled)
        Assert.True(Feld(Of TextBox)(form, "server").Enabled)
        Assert.True(Feld(Of CheckBox)(form, "downloadausgabecheck").Checked)
        Assert.False(Feld(Of CheckBox)(form, "jtgcheck").Checked)
        form.Close()
    End Sub

    <Fact>
    Public Sub JetztSpeichernUeberlebtNeustartUndVerweigertStandard()
        ' Three different kinds of control are changed so that each must survive a restart.
        Dim form = Starte()
        Feld(Of TextBox)(form, "server").Text = "http://127.0.0.1:8000"
        Feld(Of CheckBox)(form, "splitcheck").Checked = True
        Feld(Of ComboBox)(form, "mg2").SelectedIndex = 2
        Klicke(form, "speichern")
        form.Close()
        ' Zeige builds a second form on the existing ini without deleting it, which plays the part
        ' of a restart.
        form = Zeige(New mguide2.MainForm())
        Assert.Equal("http://127.0.0.1:8000", Feld(Of TextBox)(form, "server").Text)
        Assert.True(Feld(Of CheckBox)(form, "splitcheck").Checked)
        Assert.Equal(2, Feld(Of ComboBox)(form, "mg2").SelectedIndex)
        ' With Standard chosen, saving is refused with a message, and the ini must stay byte for
        ' byte the same.
        Feld(Of ComboBox)(form, "comboBox1").SelectedIndex = 0
        Dim vorher = File.ReadAllText(IniPfad)
        Antworte(Taste(DialogResult.OK))
        Rufe(form, "speichernclick")
        Assert.Contains("Das Standardprofil sollte nicht", Meldungen.Single())
        Assert.Equal(vorher, File.ReadAllText(IniPfad))
        form.Close()
    End Sub

    <Fact>
    Public Sub ProfilPlusLegtAnUndKenntVorhandene()
        Dim form = Starte()
        Dim liste = Feld(Of ComboBox)(form, "comboBox1")
        ' A name typed into the combo box becomes a new section, given the default MG1 value.
        liste.Text = "Sport"
        Klicke(form, "profilzu")
        Assert.Contains("Sport", liste.Items.Cast(Of String)())
        Assert.Equal("mguide_d_s_", New IniReader(IniPfad).ReadString("Sport", "MG1"))
        Dim vorher = File.ReadAllText(IniPfad)
        ' Adding the same name again must show one message and leave the ini unchanged.
        liste.Text = "Sport"
        Antworte(Taste(DialogResult.OK))
        Rufe(form, "profilzuclick")
        Assert.Equal("Das Profil existiert schon!", Meldungen.Single())
        Assert.Equal(vorher, File.ReadAllText(IniPfad))
        form.Close()
    End Sub

    <Fact>
    Public Sub ProfilMinusLoeschtNachRueckfrage()
        Dim form = Starte(Sub(ini) ini.Write("Zweites", "Server", "x"))
        Dim liste = Feld(Of ComboBox)(form, "comboBox1")
        ' The profile is selected again before each call so that the handler acts on "Zweites".
        liste.SelectedItem = "Zweites"
        Antworte(Taste(DialogResult.No))
        Rufe(form, "profilwegclick")
        Assert.Contains("Zweites", New IniReader(IniPfad).GetSectionNames())
        liste.SelectedItem = "Zweites"
        Antworte(Taste(DialogResult.Yes))
        Rufe(form, "profilwegclick")
        Assert.DoesNotContain("Zweites", New IniReader(IniPfad).GetSectionNames())
        ' After deletion the list shows only the two profiles a fresh start creates.
        Assert.Equal({"Standard", "Profil 1"}, liste.Items.Cast(Of String)())
        form.Close()
    End Sub

    <Fact>
    Public Sub StandardLadenHoltServerUndPfad()
        Dim form = Starte(Sub(ini) ini.Write("Standard", "OnlinePfad", "/guide/"))
        Feld(Of TextBox)(form, "onlinepfad").Text = "/anders/"
        ' button1 sits on a tab page, so its tab is selected first. Clicking it copies Standard's
        ' OnlinePfad over the edited field.
        Waehle(Feld(Of Button)(form, "button1"))
        Klicke(form, "button1")
        Assert.Equal("/guide/", Feld(Of TextBox)(form, "onlinepfad").Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub AutoSpeichernBeiTabwechselUndSchliessenMitLog()
        Dim form = Starte()
        ' With savecheck on, changing tab saves the profile and closing saves it again. logimmer
        ' makes closing write the log.
        Feld(Of CheckBox)(form, "savecheck").Checked = True
        Feld(Of CheckBox)(form, "logimmer").Checked = True
        Feld(Of TextBox)(form, "server").Text = "http://127.0.0.1:1"
        ' The tab change alone must already have written server 1 to the ini.
        Feld(Of TabControl)(form, "tabControl1").SelectedIndex = 2
        Assert.Equal("http://127.0.0.1:1", New IniReader(IniPfad).ReadString("Profil 1", "Server"))
        Feld(Of TextBox)(form, "server").Text = "http://127.0.0.1:2"
        Dim log = Path.Combine(Application.StartupPath, "MovieGuider.log")
        ' The log is deleted just before closing, so its text in the assertions must come from the
        ' close. Standard's Profil is expected to be " 1", the profile that was last selected.
        File.Delete(log)
        form.Close()
        Dim ini As New IniReader(IniPfad)
        Assert.Equal("http://127.0.0.1:2", ini.ReadString("Profil 1", "Server"))
        Assert.Equal(" 1", ini.ReadString("Standard", "Profil"))
        Assert.Contains("MovieGuider Start", File.ReadAllText(log))
    End Sub

    <Fact>
    Public Sub KontextmenueKopiertStatus()
        Dim form = Starte()
        ' Statusakt puts the line into the status box. MenuItem1Click copies that box's text to
        ' the clipboard.
        Rufe(form, "Statusakt", "Zeile für die Ablage")
        Rufe(form, "MenuItem1Click")
        Assert.Contains("Zeile für die Ablage", Clipboard.GetText())
        form.Close()
    End Sub
End Class
