''' <summary>
''' The program's arguments: Command() split at spaces. With no arguments this is one empty
''' element, so element 0 can always be read.
''' </summary>
Module globals
    Public Function GetCommandLineArgs() As String()
        Return Command().Split(" "c)
    End Function

    ''' <summary>
    ''' The arguments of a px call as JtG passes them: split at spaces outside double quotes, the
    ''' quotes removed, so a recording path with spaces stays one element.
    ''' </summary>
    Public Function GetpxArgs() As String()
        Dim teile As New List(Of String)
        Dim teil As String = ""
        Dim inQuotes As Boolean = False
        For Each zeichen As Char In Command()
            If zeichen = """"c Then
                inQuotes = Not inQuotes
            ElseIf zeichen = " "c And Not inQuotes Then
                teile.Add(teil)
                teil = ""
            Else
                teil &= zeichen
            End If
        Next
        teile.Add(teil)
        Return teile.ToArray()
    End Function
End Module
