Imports System.Reflection
Imports Mono.Data.Sqlite
Imports Org.Mentalis.Files

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's own MainForm: starts it on a given MovieGuider.ini, reaches its Private
''' handlers and controls, answers its dialogs and makes the files a test needs.
''' </summary>
Public Module Hilfe
    Private Const Alle As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.IgnoreCase
    Public ReadOnly IniPfad As String = Path.Combine(Application.StartupPath, "MovieGuider.ini")
    ''' <summary>The texts of the message boxes answered so far.</summary>
    Public ReadOnly Meldungen As New List(Of String)
    Private ReadOnly antworten As New Queue(Of Action(Of Form))
    Private WithEvents uhr As Timer
    Private uhrThread As Threading.Thread

    ''' <summary>
    ''' Starts the program as a user does on a fresh MovieGuider.ini, changed by the given settings
    ''' first. The Load handler is left out: it reads the test host's arguments.
    ''' </summary>
    Public Function Starte(Optional ByVal einstellungen As Action(Of IniReader) = Nothing) As mguide2.MainForm
        File.Delete(IniPfad)
        Meldungen.Clear()
        antworten.Clear()
        If einstellungen IsNot Nothing Then
            Call New mguide2.MainForm().Dispose()
            einstellungen(New IniReader(IniPfad))
        End If
        Return Zeige(New mguide2.MainForm())
    End Function

    Public Function Zeige(ByVal form As mguide2.MainForm) As mguide2.MainForm
        RemoveHandler form.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), form, "MainFormLoad"), EventHandler)
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Public Function Feld(Of T)(ByVal form As Object, ByVal name As String) As T
        Return CType(form.GetType().GetField(name, Alle).GetValue(form), T)
    End Function

    ''' <summary>
    ''' Calls a Private member of the form; a handler without arguments gets (Nothing, Empty).
    ''' </summary>
    Public Function Rufe(ByVal form As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim methode As MethodInfo = form.GetType().GetMethod(name, Alle)
        If args.Length = 0 And methode.GetParameters().Length = 2 Then args = New Object() {Nothing, EventArgs.Empty}
        Return methode.Invoke(form, args)
    End Function

    ''' <summary>Selects every tab page around the control, so that PerformClick reaches it.</summary>
    Public Sub Waehle(ByVal steuerelement As Control)
        Dim c As Control = steuerelement
        While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        End While
        Application.DoEvents()
    End Sub

    Public Function Klicke(ByVal form As Object, ByVal knopf As String) As Button
        Dim b As Button = Feld(Of Button)(form, knopf)
        Waehle(b)
        b.PerformClick()
        Return b
    End Function

    Public Function Status(ByVal form As Object) As String
        Return Feld(Of RichTextBox)(form, "richTextBox1").Text
    End Function

    ''' <summary>
    ''' Queues answers for the modal windows that the next calls open, in their order.
    ''' </summary>
    Public Sub Antworte(ByVal ParamArray folge() As Action(Of Form))
        For Each a In folge
            antworten.Enqueue(a)
        Next
        ' A timer ticks on the thread that made it, so each test thread gets its own.
        If uhrThread IsNot Threading.Thread.CurrentThread Then
            uhr = New Timer() With {.Interval = 100}
            uhr.Start()
            uhrThread = Threading.Thread.CurrentThread
        End If
    End Sub

    Private ReadOnly offen As New HashSet(Of Form)

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles uhr.Tick
        ' A dialog's window is used again by its next ShowDialog: answered is only what still shows.
        offen.RemoveWhere(Function(f) Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal Or Not f.Visible Or Not offen.Add(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then Meldungen.Add(Convert.ToString(f.GetType().GetField("msgbox_text", Alle).GetValue(f)))
            If antworten.Count > 0 Then
                antworten.Dequeue()(f)
            Else
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>Answers a message box with the button of this result.</summary>
    Public Function Taste(ByVal ergebnis As DialogResult) As Action(Of Form)
        Return Sub(f) f.GetType().GetMethod(ergebnis.ToString() & "Click", Alle).Invoke(f, {Nothing, EventArgs.Empty})
    End Function

    ''' <summary>Chooses this file in an open or save dialog.</summary>
    Public Function Datei(ByVal pfad As String) As Action(Of Form)
        Return Sub(f)
                   ' The dialog fills its file view after it shows; answering before that crashes Mono.
                   For i = 1 To 10
                       Application.DoEvents()
                       Threading.Thread.Sleep(50)
                   Next
                   Dim dialog As Object = f.GetType().GetField("owner", Alle).GetValue(f)
                   Dim feldname As FieldInfo = GetType(FileDialog).GetField("fileNameComboBox", Alle)
                   CType(feldname.GetValue(dialog), ComboBox).Text = pfad
                   GetType(FileDialog).GetMethod("OnClickOpenSaveButton", Alle).Invoke(dialog, {Nothing, EventArgs.Empty})
               End Sub
    End Function

    Public Function NeuerOrdner() As String
        Dim pfad As String = Path.Combine(Path.GetTempPath(), "mguide-test-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(pfad)
        Return pfad
    End Function

    ''' <summary>An intern.mdb in the folder, made from the stand-in's schema.</summary>
    Public Function InternMdb(ByVal ordner As String) As String
        Dim pfad As String = Path.Combine(ordner, "intern.mdb")
        Using con As New SqliteConnection("Data Source=" & pfad)
            con.Open()
            Call New SqliteCommand(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "intern.sql")), con).ExecuteNonQuery()
        End Using
        Return pfad
    End Function

    Public Function Abfrage(ByVal mdb As String, ByVal sql As String) As List(Of String)
        Dim zeilen As New List(Of String)
        Using con As New SqliteConnection("Data Source=" & mdb)
            con.Open()
            Using leser = New SqliteCommand(sql, con).ExecuteReader()
                While leser.Read()
                    zeilen.Add(String.Join("|", Enumerable.Range(0, leser.FieldCount).Select(Function(i) Convert.ToString(leser(i)))))
                End While
            End Using
        End Using
        Return zeilen
    End Function

    ''' <summary>The box stand-in on a free port of this machine; returns "127.0.0.1:port".</summary>
    Public Function BoxStarten(Optional ByRef box As dbox.DBox = Nothing) As String
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        box = New dbox.DBox(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "services.xml"))
        box.Starte(port)
        Return "127.0.0.1:" & port
    End Function
End Module
