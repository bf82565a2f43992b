' Stand-in for System.Data.OleDb (Mono has no Jet or OLE DB): the file that "data source=" names
' is a SQLite database, reached through Mono.Data.Sqlite. Only the members the program calls.
' It takes the program's Jet SQL and says what Jet says where the callers test an error's text.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Date] = 7
    End Enum

    Public Class OleDbInfoMessageEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub OleDbInfoMessageEventHandler(ByVal sender As Object, ByVal e As OleDbInfoMessageEventArgs)

    Public Class OleDbConnection
        Friend sqlite As SqliteConnection
        ''' <summary>
        ''' Never raised in this stub; the real event carries warnings and messages from the
        ''' provider.
        ''' </summary>
        Public Event InfoMessage As OleDbInfoMessageEventHandler

        ''' <summary>
        ''' After this constructor sqlite stays Nothing, so Open throws NullReferenceException here.
        ''' The real OleDbConnection throws InvalidOperationException when the connection string is
        ''' missing.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Dim pfad As String = Regex.Match(connectionString, "data source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim()
            pfad = pfad.Replace("\"c, IO.Path.DirectorySeparatorChar)
            sqlite = New SqliteConnection("Data Source=" & pfad & ";FailIfMissing=True")
        End Sub

        Public ReadOnly Property State() As ConnectionState
            Get
                Return If(sqlite Is Nothing, ConnectionState.Closed, sqlite.State)
            End Get
        End Property

        Public Sub Open()
            sqlite.Open()
        End Sub

        Public Sub Close()
            If sqlite IsNot Nothing Then sqlite.Close()
        End Sub

        ' Closing the connection before Commit rolls the transaction back.
        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction With {.sqlite = sqlite.BeginTransaction()}
        End Function
    End Class

    Public Class OleDbTransaction
        Friend sqlite As SqliteTransaction

        Public Sub Commit()
            sqlite.Commit()
        End Sub
    End Class

    ' Bound by position, so the name is not kept.
    Public Class OleDbParameter
        Public Value As Object

        Public Sub New(ByVal name As String, ByVal value As Object)
            Me.Value = value
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Shadows Function Add(ByVal p As OleDbParameter) As OleDbParameter
            MyBase.Add(p)
            Return p
        End Function

        ''' <summary>
        ''' The OleDbType is ignored here; the real overload sets it on the parameter.
        ''' </summary>
        Public Shadows Function Add(ByVal name As String, ByVal type As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, Nothing))
        End Function

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function
    End Class

    Public Class OleDbCommand
        Public CommandText As String
        Public ReadOnly Parameters As New OleDbParameterCollection
        Public Transaction As OleDbTransaction
        Private ReadOnly verbindung As OleDbConnection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            CommandText = sql
            verbindung = connection
        End Sub

        ' The Jet SQL in SQLite's words, with the parameters bound by position.
        Friend Function sqliteBefehl() As SqliteCommand
            Dim sql As String = Regex.Replace(CommandText, "delete\s+\*\s+from", "DELETE FROM", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "INT\s+IDENTITY\s*\(\s*\d+\s*,\s*1\s*\)\s+PRIMARY\s+KEY(\s+UNIQUE)?", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            Dim cmd As New SqliteCommand(sql, verbindung.sqlite)
            If Transaction IsNot Nothing Then cmd.Transaction = Transaction.sqlite
            For Each p As OleDbParameter In Parameters
                cmd.Parameters.Add(New SqliteParameter() With {.Value = If(p.Value, DBNull.Value)})
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Dim anzahl As Integer = sqliteBefehl().ExecuteNonQuery()
                Dim start As Match = Regex.Match(CommandText, "CREATE\s+TABLE\s+(\w+)\s*\(\s*\w+\s+INT\s+IDENTITY\s*\(\s*(\d+)", RegexOptions.IgnoreCase)
                If start.Success Then
                    ' The auto-number starts where IDENTITY(start, 1) says.
                    Dim seed As New OleDbCommand("INSERT INTO sqlite_sequence (name, seq) VALUES (?, ?)", verbindung)
                    seed.Parameters.AddWithValue("name", start.Groups(1).Value)
                    seed.Parameters.AddWithValue("seq", CLng(start.Groups(2).Value) - 1)
                    seed.ExecuteNonQuery()
                End If
                Return anzahl
            Catch ex As SqliteException
                Throw JetFehler(ex)
            End Try
        End Function

        ''' <summary>
        ''' The real provider throws OleDbException. This stub gives InvalidOperationException with
        ''' Jet's German text for the two cases callers test, and the SqliteException itself for
        ''' every other error.
        ''' </summary>
        Friend Shared Function JetFehler(ByVal ex As SqliteException) As Exception
            Dim tabelle As Match = Regex.Match(ex.Message, "no such table: (\w+)")
            If tabelle.Success Then
                Return New InvalidOperationException("Das Microsoft Jet-Datenbankmodul kann die Eingabetabelle oder -abfrage '" & tabelle.Groups(1).Value & "' nicht finden.", ex)
            End If
            If ex.Message.Contains("UNIQUE constraint failed") Then
                Return New InvalidOperationException("Die Änderungen wurden nicht durchgeführt, da der Index, Primärschlüssel oder die Beziehung mehrfach vorkommende Werte enthalten würde.", ex)
            End If
            Return ex
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public SelectCommand As OleDbCommand

        Public Function Fill(ByVal ds As DataSet, ByVal table As String) As Integer
            Try
                Return New SqliteDataAdapter(SelectCommand.sqliteBefehl()).Fill(ds, table)
            Catch ex As SqliteException
                Throw OleDbCommand.JetFehler(ex)
            End Try
        End Function
    End Class

End Namespace
