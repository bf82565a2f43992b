Imports System.IO
Imports System.Text

''' <summary>
''' Text helpers for the files the program reads.
''' </summary>
Module myprocessing
    ''' <summary>
    ''' The fields of one CSV line, separated by ";". Quotes stay for the caller to strip.
    ''' </summary>
    Public Function getcsv(ByVal zeile As String) As String()
        Return zeile.Split(";"c)
    End Function

    ''' <summary>
    ''' True when the X.ini that JtG passed has DAR 16:9 switched on (a line such as "DAR=16:9"),
    ''' False otherwise and when the file is missing.
    ''' </summary>
    Public Function dar(ByVal xini As String) As Boolean
        If Not File.Exists(xini) Then Return False
        For Each zeile As String In File.ReadAllLines(xini, Encoding.Default)
            If zeile.Replace(" ", "").ToUpper().Contains("DAR=16:9") Then Return True
        Next
        Return False
    End Function
End Module
