' Stand-in for the outside IniReader class (no registry serves it): reads and writes the INI file
' itself, with only the members the program calls. Section and key names compare without regard
' to case, as Windows' profile functions do.
Imports System.IO
Imports System.Text

Namespace Global.Org.Mentalis.Files

    Public Class IniReader
        Private ReadOnly datei As String

        Public Sub New(ByVal file As String)
            datei = file
        End Sub

        ' The file as sections in file order, each with its "key=value" lines.
        Private Function lesen() As List(Of KeyValuePair(Of String, List(Of String)))
            Dim sections As New List(Of KeyValuePair(Of String, List(Of String)))
            If Not File.Exists(datei) Then Return sections
            ' lesen keeps only section headers and the lines with '=' below one, and Write and
            ' DeleteSection save through schreiben. So each save drops blank lines, comment lines
            ' and anything above the first header. Windows' WritePrivateProfileString, by
            ' contrast, changes only the affected entry.
            For Each zeile As String In File.ReadAllLines(datei, Encoding.Default)
                Dim t As String = zeile.Trim()
                If t.StartsWith("[") And t.EndsWith("]") Then
                    sections.Add(New KeyValuePair(Of String, List(Of String))(t.Substring(1, t.Length - 2), New List(Of String)))
                ElseIf t.Contains("=") And sections.Count > 0 Then
                    sections(sections.Count - 1).Value.Add(zeile)
                End If
            Next
            Return sections
        End Function

        Private Sub schreiben(ByVal sections As List(Of KeyValuePair(Of String, List(Of String))))
            Dim sb As New StringBuilder()
            For Each s In sections
                sb.Append("[" & s.Key & "]" & vbCrLf)
                For Each zeile As String In s.Value
                    sb.Append(zeile & vbCrLf)
                Next
                sb.Append(vbCrLf)
            Next
            File.WriteAllText(datei, sb.ToString(), Encoding.Default)
        End Sub

        Private Shared Function finde(ByVal sections As List(Of KeyValuePair(Of String, List(Of String))), ByVal section As String) As List(Of String)
            For Each s In sections
                If String.Equals(s.Key, section, StringComparison.OrdinalIgnoreCase) Then Return s.Value
            Next
            Return Nothing
        End Function

        Private Shared Function schluessel(ByVal zeile As String) As String
            Return zeile.Substring(0, zeile.IndexOf("="c)).Trim()
        End Function

        Public Sub Write(ByVal section As String, ByVal key As String, ByVal value As Object)
            Dim sections = lesen()
            Dim eintraege As List(Of String) = finde(sections, section)
            If eintraege Is Nothing Then
                eintraege = New List(Of String)
                sections.Add(New KeyValuePair(Of String, List(Of String))(section, eintraege))
            End If
            Dim neu As String = key & "=" & Convert.ToString(value)
            For i As Integer = 0 To eintraege.Count - 1
                If String.Equals(schluessel(eintraege(i)), key, StringComparison.OrdinalIgnoreCase) Then
                    eintraege(i) = neu
                    schreiben(sections)
                    Return
                End If
            Next
            eintraege.Add(neu)
            schreiben(sections)
        End Sub

        Public Function ReadString(ByVal section As String, ByVal key As String, Optional ByVal defVal As String = "") As String
            Dim eintraege As List(Of String) = finde(lesen(), section)
            If eintraege IsNot Nothing Then
                For Each zeile As String In eintraege
                    If String.Equals(schluessel(zeile), key, StringComparison.OrdinalIgnoreCase) Then
                        ' The text after the first '=' comes back untouched, whereas
                        ' GetPrivateProfileString strips leading and trailing blanks and enclosing
                        ' quotes.
                        Return zeile.Substring(zeile.IndexOf("="c) + 1)
                    End If
                Next
            End If
            Return defVal
        End Function

        Public Function GetSectionNames() As List(Of String)
            Return lesen().ConvertAll(Function(s) s.Key)
        End Function

        Public Sub DeleteSection(ByVal section As String)
            Dim sections = lesen()
            sections.RemoveAll(Function(s) String.Equals(s.Key, section, StringComparison.OrdinalIgnoreCase))
            schreiben(sections)
        End Sub
    End Class

End Namespace
