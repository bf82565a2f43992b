Imports System.Net
Imports ICSharpCode.SharpZipLib.Zip

''' <summary>The input files and servers that the tests make.</summary>
Public Module Daten
    ''' <summary>
    ''' A movie guide in mguide_d_s layout, one record a start time. A start before 06:00 stands
    ''' under the listing day before, as the guide writes it.
    ''' </summary>
    Public Function Mguide(ByVal ParamArray sendungen() As KeyValuePair(Of String, Date)) As String
        ' Each record is eight CRLF-terminated lines, the last one empty, and n numbers the
        ' records from 1 in argument order. With no arguments the result is an empty string.
        Dim text As New Text.StringBuilder()
        Dim n As Integer = 0
        For Each s In sendungen
            n += 1
            ' A start at 01:30 on the 1st is dated with the last day of the month before, but
            ' keeps "01:30" as its time.
            Dim tag As Date = If(s.Value.Hour < 6, s.Value.AddDays(-1), s.Value)
            text.Append(s.Key & ": " & tag.ToString("dd.MM.") & "/" & s.Value.ToString("HH:mm") & vbCrLf)
            text.Append("Titel: Film " & n & vbCrLf)
            ' The length grows by 25 minutes a record: record 1 is 65 minutes, 2 is 90, 3 is 115
            ' and 4 is 140. The tests look for these as "01:05", "01:30" and "01:55" Stunden.
            text.Append("Episode: Folge " & n & " - Genre: Krimi - Länge: " & (40 + 25 * n) & " Minuten" & vbCrLf)
            text.Append("USA 1999" & vbCrLf)
            text.Append("Bild- und Tonformate: 16:9, Dolby Digital" & vbCrLf)
            text.Append("Darsteller: Anna Alt, Bernd Bär" & vbCrLf)
            text.Append("Beschreibung von Film " & n & "." & vbCrLf)
            ' The blank line closes each record, so the text ends in an empty line. Calling
            ' TrimEnd on the result removes it.
            text.Append(vbCrLf)
        Next
        Return text.ToString()
    End Function

    ''' <summary>
    ''' Pairs a sender with its start, ready for Mguide.
    ''' </summary>
    Public Function Sendung(ByVal sender As String, ByVal start As Date) As KeyValuePair(Of String, Date)
        Return New KeyValuePair(Of String, Date)(sender, start)
    End Function

    ''' <summary>Four broadcasts over the end of this month: 20:15, 23:30, 01:30 and 20:15.</summary>
    Public Function Monatsende() As String
        ' The first of this month plus one month, minus one day, gives the last day of this month
        ' at midnight: 1 April less a day is 31 March. Adding 25.5 hours lands on 01:30 of the
        ' next month's first day, which Mguide dates back to this last day. Adding 44.25 hours
        ' gives 20:15 on that first day.
        Dim letzter As Date = New Date(Today.Year, Today.Month, 1).AddMonths(1).AddDays(-1)
        Return Mguide(Sendung("Sender A", letzter.AddHours(20.25)), Sendung("Sender B", letzter.AddHours(23.5)), _
                      Sendung("Sender A", letzter.AddHours(25.5)), Sendung("Sender B", letzter.AddHours(44.25)))
    End Function

    ''' <summary>
    ''' Writes a one-entry archive holding the text as UTF-8. An empty text still makes an entry,
    ''' with no bytes. Disposing the stream finishes the file.
    ''' </summary>
    Public Sub Zippe(ByVal ziel As String, ByVal name As String, ByVal inhalt As String)
        Using zip As New ZipOutputStream(File.Create(ziel))
            zip.PutNextEntry(New ZipEntry(name))
            Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes(inhalt)
            zip.Write(bytes, 0, bytes.Length)
        End Using
    End Sub

    ''' <summary>
    ''' A plain web server on this machine serving the given files; returns its address.
    ''' </summary>
    Public Function Webserver(ByVal dateien As Dictionary(Of String, Byte())) As String
        ' Binding port 0 lets the system pick a free port. The listener is stopped at once, so
        ' that the HttpListener can take that port instead.
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim adresse As String = "http://127.0.0.1:" & CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim server As New HttpListener()
        ' HttpListener prefixes must end with a slash.
        server.Prefixes.Add(adresse & "/")
        server.Start()
        ' A single thread answers one request after another for as long as the process runs.
        ' Marking it as a background thread keeps it from holding the test process open.
        Dim t As New Threading.Thread(Sub()
                                          While True
                                              Dim c = server.GetContext()
                                              Dim inhalt As Byte() = Nothing
                                              ' Keys are matched against the path alone, such as
                                              ' "/neu.txt", so a query string makes no difference.
                                              ' An unknown path gets a 404 with an empty body.
                                              If Not dateien.TryGetValue(c.Request.Url.AbsolutePath, inhalt) Then
                                                  c.Response.StatusCode = 404
                                                  inhalt = New Byte() {}
                                              End If
                                              ' The length is set before anything is written to
                                              ' the body.
                                              c.Response.ContentLength64 = inhalt.Length
                                              c.Response.OutputStream.Write(inhalt, 0, inhalt.Length)
                                              c.Response.Close()
                                          End While
                                      End Sub) With {.IsBackground = True}
        t.Start()
        Return adresse
    End Function
End Module
