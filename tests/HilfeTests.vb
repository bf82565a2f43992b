''' <summary>The help tab: ReadMe.txt, the links, JtG-Info starten, auf Update prüfen.</summary>
Public Class HilfeTests
    ''' <summary>
    ''' Each test gets its own folder, used below as the JtG path.
    ''' </summary>
    Private ReadOnly ordner As String = NeuerOrdner()

    <Fact>
    Public Sub HilfeZeigtReadMe()
        Dim form = Starte()
        ' The form is shown without its Load handler, so the ReadMe is copied into form.mydir and
        ' MainFormLoad is then called by hand to fill the help box.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ReadMe.txt"), Path.Combine(form.mydir, "ReadMe.txt"), True)
        Rufe(form, "MainFormLoad")
        Assert.Contains("mguide2.exe auto /p1;2", Feld(Of RichTextBox)(form, "richTextBox2").Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub JtgInfoStartenOderMelden()
        Dim form = Starte(Sub(ini) ini.Write("Profil 1", "Pfad zu JtG", ordner))
        ' The folder holds no JtG-Info.exe yet, so starting it must fail with a status line.
        Rufe(form, "Jtginfo2LinkClicked", Nothing, Nothing)
        Assert.Contains("JtG-Info.exe konnte nicht gestartet werden", Status(form))
        Dim gestartet = Path.Combine(ordner, "gestartet.txt")
        Dim info = Path.Combine(ordner, "JtG-Info.exe")
        ' A shell script named JtG-Info.exe is made executable. When the link starts it, it writes
        ' gestartet.txt, which is polled for up to 50 × 100 ms, or 5 seconds.
        File.WriteAllText(info, "#!/bin/sh" & vbLf & "echo JtG-Info > """ & gestartet & """" & vbLf)
        Process.Start(New ProcessStartInfo("chmod", "+x """ & info & """") With {.UseShellExecute = False}).WaitForExit()
        Rufe(form, "Jtginfo2LinkClicked", Nothing, Nothing)
        For i = 1 To 50
            If File.Exists(gestartet) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.True(File.Exists(gestartet))
        form.Close()
    End Sub

    <Fact>
    Public Sub AufUpdatePruefenMeldetNeueOderAktuelleVersion()
        ' "99.0" should count as newer than the running version and "0.1" as older. The first
        ' gives a message box, the second a status line.
        Dim server = Webserver(New Dictionary(Of String, Byte()) From {{"/neu.txt", Text.Encoding.UTF8.GetBytes("99.0")}, {"/alt.txt", Text.Encoding.UTF8.GetBytes("0.1")}})
        Dim form = Starte(Sub(ini) ini.Write("Standard", "MovieGuider Update-URL", server & "/neu.txt"))
        Antworte(Taste(DialogResult.OK))
        Rufe(form, "LinkLabel6LinkClicked", Nothing, Nothing)
        Assert.Equal("Es ist eine neue Version des MovieGuider verfügbar!", Meldungen.Single())
        ' The URL is changed on the running form's own ini object, so no restart is needed.
        form.ini.Write("Standard", "MovieGuider Update-URL", server & "/alt.txt")
        Rufe(form, "LinkLabel6LinkClicked", Nothing, Nothing)
        Assert.Contains("Der MovieGuider ist aktuell.", Status(form))
        form.Close()
    End Sub
End Class
