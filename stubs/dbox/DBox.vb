' Stand-in for the d-box 2 (a device, not rebuilt): serves the box's web API
' http://127.0.0.1:<port>/control/... from a data file of channels in zapit layout, answering
' the way the program reads it. Start: mono dbox.exe [port] [services.xml]
Imports System.IO
Imports System.Net
Imports System.Text

Public Class DBox
    Private ReadOnly zapit As XElement
    Private ReadOnly datei As String
    Private aktuell As XElement
    Private sectionsd As Boolean = True
    ' The box's clock runs this far from the machine's; gettime and getdate read it.
    Public Gangabweichung As TimeSpan = TimeSpan.Zero

    Public Sub New(ByVal dienste As String)
        datei = dienste
        zapit = XElement.Load(dienste)
    End Sub

    Public Shared Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8080)
        Dim dienste As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "services.xml"))
        Call New DBox(dienste).Starte(port)
        Console.WriteLine("d-box stand-in: http://127.0.0.1:" & port & "/control/")
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Function Starte(ByVal port As Integer) As HttpListener
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim t As New Threading.Thread(Sub()
                                          While listener.IsListening
                                              Try
                                                  Bediene(listener.GetContext())
                                              Catch ex As HttpListenerException
                                              End Try
                                          End While
                                      End Sub)
        t.IsBackground = True
        t.Start()
        Return listener
    End Function

    Private Sub Bediene(ByVal context As HttpListenerContext)
        Dim antwort As String = Antworte(context.Request.Url.AbsolutePath, context.Request.Url.Query.TrimStart("?"c))
        If antwort Is Nothing Then
            context.Response.StatusCode = 404
            antwort = "404 Not Found"
        End If
        Dim bytes() As Byte = Encoding.UTF8.GetBytes(antwort)
        context.Response.ContentType = "text/plain; charset=UTF-8"
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    ' The channel id as the box writes it: transport id, onid (4 hex digits), service id (4 hex).
    Private Shared Function Id(ByVal transponder As XElement, ByVal sid As String) As String
        Return (Convert.ToInt32(transponder.@id, 16).ToString("x") & transponder.@onid & sid).ToLower()
    End Function

    Private Function Kanaele() As IEnumerable(Of XElement)
        Return zapit.Descendants("channel")
    End Function

    Public Function Antworte(ByVal pfad As String, ByVal abfrage As String) As String
        Select Case pfad & "?" & abfrage
            Case "/control/gettime?"
                Return DateTime.Now.Add(Gangabweichung).ToString("HH:mm:ss") & vbLf
            Case "/control/getdate?"
                Return DateTime.Now.Add(Gangabweichung).ToString("dd.MM.yyyy") & vbLf
            Case "/control/zapto?statussectionsd"
                Return If(sectionsd, "1", "0")
            Case "/control/zapto?startsectionsd", "/control/zapto?stopsectionsd"
                sectionsd = abfrage.StartsWith("start")
                Return "ok"
            Case "/control/channellist?"
                Return String.Concat(Kanaele().Select(Function(k) Id(k.Parent, k.@service_id) & " " & k.@name & vbLf))
            Case "/control/zapto?getallsubchannels"
                If aktuell Is Nothing OrElse Not aktuell.Elements("subchannel").Any() Then Return ""
                Return Id(aktuell.Parent, aktuell.@service_id) & " " & aktuell.@name & vbLf & _
                    String.Concat(aktuell.Elements("subchannel").Select(Function(s) Id(aktuell.Parent, s.@service_id) & " " & s.@name & vbLf))
            Case "/control/zapto?getallpids"
                If aktuell Is Nothing Then Return "0" & vbLf
                Return aktuell.@vpid & vbLf & String.Concat(aktuell.@apids.Split(";"c).Select(Function(a) a & vbLf))
            Case "/control/getservicesxml?"
                Dim text As String = File.ReadAllText(datei).Replace(vbCr, "")
                Return text.Substring(text.IndexOf("<zapit>"))
            Case "/control/rc?unlock"
                Return "ok"
        End Select
        If pfad = "/control/zapto" And abfrage <> "" Then
            aktuell = Kanaele().FirstOrDefault(Function(k) Id(k.Parent, k.@service_id) = abfrage.ToLower())
            Return "ok"
        End If
        Return Nothing
    End Function
End Class
