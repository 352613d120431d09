' Stand-in for the Jet OLE DB provider and the Access file data.mdb, which can't be had here.
' It keeps the members that the forms call and hands their SQL on to SQLite through
' Mono.Data.Sqlite: the file that the connection string's Data Source names is a SQLite database,
' made from data.sql beside it where it does not exist yet. "?" markers bind by position, as
' OleDb's do, and the collation datetext orders the date text that the forms store as dates.
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String
        Friend Sqlite As SqliteConnection

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(DateTextCollation))
        End Sub

        Public Sub Open()
            Dim file As String = ""
            For Each part As String In ConnectionString.Split(";"c)
                Dim pair() As String = part.Split("="c)
                If pair(0).Trim().ToLowerInvariant() = "data source" Then file = pair(1).Trim().Trim("'"c)
            Next
            file = file.Replace("\"c, Path.DirectorySeparatorChar)
            Dim isNew As Boolean = Not IO.File.Exists(file)
            Sqlite = New SqliteConnection("Data Source=" & file)
            Sqlite.Open()
            If isNew Then
                Using create As SqliteCommand = Sqlite.CreateCommand()
                    create.CommandText = IO.File.ReadAllText(Path.Combine(Path.GetDirectoryName(file), "data.sql"))
                    create.ExecuteNonQuery()
                End Using
            End If
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Private Function Prepare() As SqliteCommand
            Dim command As SqliteCommand = Connection.Sqlite.CreateCommand()
            command.CommandText = CommandText
            For Each value As Object In Parameters.Values
                command.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Return command
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Prepare().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using command As SqliteCommand = Prepare()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteScalar() As Object
            Dim reader As OleDbDataReader = ExecuteReader()
            Dim value As Object = Nothing
            If reader.Read() Then value = reader(0)
            reader.Close()
            Return value
        End Function
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        ' The name is a label only: values bind to the "?" markers in the order they are added.
        Public Sub AddWithValue(parameterName As String, value As Object)
            Values.Add(value)
        End Sub

        Public Sub Clear()
            Values.Clear()
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly reader As SqliteDataReader

        Friend Sub New(reader As SqliteDataReader)
            Me.reader = reader
        End Sub

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return reader.GetValue(ordinal)
            End Get
        End Property

        Public Sub Close()
            reader.Close()
        End Sub
    End Class

    ' Orders the date text that the forms store (CStr of a date, in the current culture) as dates.
    <SqliteFunction(Name:="datetext", FuncType:=FunctionType.Collation)>
    Friend Class DateTextCollation
        Inherits SqliteFunction

        Public Overrides Function Compare(param1 As String, param2 As String) As Integer
            Return Date.Compare(CDate(param1), CDate(param2))
        End Function
    End Class

End Namespace
