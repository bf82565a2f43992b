' Stand-in for the JRO.JetEngine COM class (there is no COM here): CreateObject("JRO.JetEngine")
' finds this class by its ProgId. It compacts the SQLite file that the OleDb stand-in uses as
' intern.mdb into the destination file, as Jet's CompactDatabase does.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

<ComVisible(True), ProgId("JRO.JetEngine")> _
Public Class JetEngineStandIn
    Public Sub CompactDatabase(ByVal SourceConnection As String, ByVal Destconnection As String)
        Dim ziel As String = Regex.Match(Destconnection, "data source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim()
        Dim quelle As New OleDbConnection(SourceConnection)
        quelle.Open()
        Try
            Dim cmd As New OleDbCommand("VACUUM INTO ?", quelle)
            cmd.Parameters.AddWithValue("ziel", ziel.Replace("\"c, IO.Path.DirectorySeparatorChar))
            cmd.ExecuteNonQuery()
        Finally
            quelle.Close()
        End Try
    End Sub
End Class
