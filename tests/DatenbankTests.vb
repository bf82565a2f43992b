''' <summary>JtG's intern.mdb: the Pids table on tab "Expert!", CSV, BoxIP from JtG, compaction.</summary>
Public Class DatenbankTests
    ''' <summary>
    ''' Each test gets its own temporary folder and database. mdb is initialised after ordner
    ''' because it needs that folder.
    ''' </summary>
    Private ReadOnly ordner As String = NeuerOrdner()
    Private ReadOnly mdb As String = InternMdb(ordner)

    Private Function StarteMitPids() As mguide2.MainForm
        ' The second id ends in a letter, so sorting as text puts it after '100850001'. The column
        ' values follow the table's column order.
        Abfrage(mdb, "INSERT INTO Pids VALUES ('100850001', 'Das Erste', '255', '256', '257', '0'), ('10085000a', 'Sportkanal', '511', '512', '0', '0')")
        ' The JtG path points at the folder holding intern.mdb, and "PIDs bearbeiten" is switched
        ' on. Clicking dblesen then loads the table into the grid.
        Dim form = Starte(Sub(ini)
                              ini.Write("Profil 1", "Pfad zu JtG", ordner)
                              ini.Write("Standard", "PIDs bearbeiten", "True")
                          End Sub)
        Klicke(form, "dblesen")
        Return form
    End Function

    Private Function Pids() As List(Of String)
        ' Each row comes back as its fields joined by "|", and the sort gives a fixed order for
        ' whole-list comparisons.
        Return Abfrage(mdb, "SELECT * FROM Pids ORDER BY Kanal_ID")
    End Function

    <Fact>
    Public Sub DbEinlesenZeigtZeilenUndKlickFuelltFelder()
        Dim form = StarteMitPids()
        Dim grid = Feld(Of DataGrid)(form, "dataGrid1")
        ' Row indices run from 0, so index 2 is past the last of the two rows, and getpidrow
        ' returns Nothing for it.
        Assert.Equal(2, Rufe(form, "getrows"))
        grid.CurrentRowIndex = 1
        Rufe(form, "DataGrid1Click")
        Assert.Equal("10085000a", Feld(Of TextBox)(form, "dbkanalid").Text)
        Assert.Equal("Sportkanal", Feld(Of TextBox)(form, "dbkanalname").Text)
        Assert.Equal("512", Feld(Of TextBox)(form, "dbapid1").Text)
        Assert.Null(Rufe(form, "getpidrow", 2))
        form.Close()
    End Sub

    <Fact>
    Public Sub HinzufuegenUndDoppelteKanalId()
        Dim form = StarteMitPids()
        Feld(Of TextBox)(form, "dbkanalid").Text = "200850021"
        Feld(Of TextBox)(form, "dbkanalname").Text = "Filmkanal"
        Klicke(form, "dbdazu")
        ' Only id and name were filled, so the four PID fields come back empty.
        Assert.Contains("200850021|Filmkanal||||", Pids())
        Assert.Equal(3, Rufe(form, "getrows"))
        Feld(Of TextBox)(form, "dbkanalid").Text = "200850021"
        ' The answer is queued before the click because the click blocks in the modal message box
        ' until the timer in Hilfe answers it.
        Antworte(Taste(DialogResult.OK))
        Klicke(form, "dbdazu")
        ' Single also checks that exactly one message box appeared.
        Assert.Equal("Die Kanal-ID '200850021' existiert schon in der Datenbank!", Meldungen.Single())
        Assert.Equal(3, Pids().Count)
        form.Close()
    End Sub

    <Fact>
    Public Sub EntfernenNachRueckfrage()
        Dim form = StarteMitPids()
        Feld(Of TextBox)(form, "dbkanalid").Text = "100850001"
        ' "No" must leave both rows in place; only the following "Yes" deletes one.
        Antworte(Taste(DialogResult.No))
        Klicke(form, "dbentfernen")
        Assert.Equal(2, Pids().Count)
        Antworte(Taste(DialogResult.Yes))
        Klicke(form, "dbentfernen")
        Assert.Equal({"10085000a|Sportkanal|511|512|0|0"}, Pids())
        form.Close()
    End Sub

    <Fact>
    Public Sub AktualisierenSchreibtZeileZurueck()
        Dim form = StarteMitPids()
        Feld(Of DataGrid)(form, "dataGrid1").CurrentRowIndex = 0
        Rufe(form, "DataGrid1Click")
        Feld(Of TextBox)(form, "dbvpid").Text = "300"
        Klicke(form, "dbupdate")
        ' Only the video PID of row 0 changes. No Form2 window may be left open afterwards.
        Assert.Equal({"100850001|Das Erste|300|256|257|0", "10085000a|Sportkanal|511|512|0|0"}, Pids())
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is mguide2.Form2)
        ' An edit that repeats another row's id fails and leaves every row in place.
        Feld(Of DataGrid)(form, "dataGrid1").CurrentRowIndex = 0
        Rufe(form, "DataGrid1Click")
        ' Row 0 is given the id that row 1 already has.
        Feld(Of TextBox)(form, "dbkanalid").Text = "10085000a"
        Klicke(form, "dbupdate")
        Assert.Contains("Fehler beim Datenbankupdate(Pids)", Status(form))
        Assert.Equal({"100850001|Das Erste|300|256|257|0", "10085000a|Sportkanal|511|512|0|0"}, Pids())
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is mguide2.Form2)
        form.Close()
    End Sub

    <Fact>
    Public Sub ExportUndImportBehaltenOderErsetzen()
        Dim form = StarteMitPids()
        Dim csv = Path.Combine(ordner, "pids.csv")
        ' The save dialog is answered with this path. Each field is expected in quotes, with ";"
        ' between fields.
        Antworte(Datei(csv))
        Klicke(form, "dbexport")
        Assert.Equal("""100850001"";""Das Erste"";""255"";""256"";""257"";""0""", File.ReadAllLines(csv)(0))
        ' The table is changed before importing, so the imports' effects can be told apart:
        ' Sportkanal is removed and a row with id '1' is added.
        Abfrage(mdb, "DELETE FROM Pids WHERE Kanal_ID = '10085000a'")
        Abfrage(mdb, "INSERT INTO Pids VALUES ('1', 'Eigener', '1', '2', '3', '4')")
        Dim andere = Path.Combine(ordner, "andere.csv")
        File.WriteAllText(andere, "10085000a;Sportkanal;511;512;0;0" & vbCrLf)
        ' "Yes" keeps the existing rows and adds the file's one row, giving 3. The next import
        ' answers "No", which replaces everything with the two exported rows.
        Antworte(Datei(andere), Taste(DialogResult.Yes))
        Klicke(form, "dbimport")
        Assert.Equal(3, Pids().Count)
        Antworte(Datei(csv), Taste(DialogResult.No))
        Klicke(form, "dbimport")
        Assert.Equal({"100850001|Das Erste|255|256|257|0", "10085000a|Sportkanal|511|512|0|0"}, Pids())
        ' Replacing with a file that repeats an id stops and keeps the rows that were there.
        Dim doppelt = Path.Combine(ordner, "doppelt.csv")
        ' Both lines carry id 5. The third queued answer dismisses the message box that reports
        ' the abort.
        File.WriteAllText(doppelt, "5;Eins;1;2;3;4" & vbCrLf & "5;Zwei;1;2;3;4" & vbCrLf)
        Antworte(Datei(doppelt), Taste(DialogResult.No), Taste(DialogResult.OK))
        Klicke(form, "dbimport")
        Assert.Equal("Die Werte sind nicht eindeutig! Import abgebrochen!", Meldungen.Last())
        Assert.Equal({"100850001|Das Erste|255|256|257|0", "10085000a|Sportkanal|511|512|0|0"}, Pids())
        form.Close()
    End Sub

    <Fact>
    Public Sub BoxIpAusJtgUndKomprimieren()
        ' The box addresses come from the Optionen table of the freshly made intern.mdb. That
        ' table is checked again at the end, after compaction.
        Dim form = Starte(Sub(ini) ini.Write("Profil 1", "Pfad zu JtG", ordner))
        Klicke(form, "jtgbox1ip")
        Assert.Equal("127.0.0.1:8080", Feld(Of TextBox)(form, "BoxIP").Text)
        Klicke(form, "jtgbox2ip")
        Assert.Equal("127.0.0.1:8081", Feld(Of TextBox)(form, "BoxIP").Text)
        ' Inserting and then deleting a 100000-character title leaves unused space in the file, so
        ' compaction has something to shrink.
        Abfrage(mdb, "INSERT INTO pmg (Titel) VALUES ('" & New String("x"c, 100000) & "')")
        Abfrage(mdb, "DELETE FROM pmg")
        Dim vorher = New FileInfo(mdb).Length
        Klicke(form, "internmdbkomprimieren")
        Assert.Contains("intern.mdb komprimiert", Status(form))
        Assert.True(New FileInfo(mdb).Length < vorher)
        Assert.Equal({"127.0.0.1:8080|127.0.0.1:8081"}, Abfrage(mdb, "SELECT * FROM Optionen"))
        form.Close()
    End Sub
End Class
