' Stand-in for the Microsoft Jet OLE DB provider, which Mono does not have. It declares the System.Data.OleDb
' classes that the forms use, with only the members that they call, and hands the work to SQLite through
' Mono.Data.Sqlite. Daily.vbproj compiles it in only off Windows, where it takes the place of System.Data's.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As SqliteConnection
        Private ReadOnly File As String

        ' Only the data source counts: the Jet password is not checked, since the plain database has none.
        Public Sub New(ByVal connectionString As String)
            File = Regex.Match(connectionString, "data source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value
            Sqlite = New SqliteConnection("Data Source=" & File)
        End Sub

        ' A database that does not exist yet is made from main.sql, which ships beside Daily.exe.
        Public Sub Open()
            Dim isNew As Boolean = Not IO.File.Exists(File)
            Sqlite.Open()
            If isNew Then
                Dim schema As String = Path.Combine(Path.GetDirectoryName(GetType(OleDbConnection).Assembly.Location), "main.sql")
                Call New SqliteCommand(IO.File.ReadAllText(schema), Sqlite).ExecuteNonQuery()
            End If
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Public ReadOnly Parameters As New OleDbParameterCollection
        Private ReadOnly Text As String
        Private ReadOnly Connection As OleDbConnection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Text = cmdText
            Me.Connection = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return ToSqlite().ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ToSqlite().ExecuteReader())
        End Function

        ' Jet's "delete * from" is SQLite's "delete from". OLE DB binds parameters by position, not by name,
        ' so each named placeholder becomes a "?" that takes the next parameter.
        Private Function ToSqlite() As SqliteCommand
            Dim sql As String = Regex.Replace(Text, "^\s*delete\s+\*\s+from", "delete from", RegexOptions.IgnoreCase)
            Dim command As New SqliteCommand(Regex.Replace(sql, "@\w+", "?"), Connection.Sqlite)
            For Each parameter As OleDbParameter In Parameters
                command.Parameters.Add(New SqliteParameter With {.Value = parameter.Value})
            Next
            Return command
        End Function
    End Class

    Public Class OleDbParameter
        Public ParameterName As String
        Public Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits ObjectModel.KeyedCollection(Of String, OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            AddWithValue = New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Add(AddWithValue)
        End Function

        Protected Overrides Function GetKeyForItem(ByVal item As OleDbParameter) As String
            Return item.ParameterName
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Rows As SqliteDataReader

        Friend Sub New(ByVal rows As SqliteDataReader)
            Me.Rows = rows
        End Sub

        Public Function Read() As Boolean
            Return Rows.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return Rows(ordinal)
            End Get
        End Property

        Public Sub Close()
            Rows.Close()
        End Sub
    End Class
End Namespace
