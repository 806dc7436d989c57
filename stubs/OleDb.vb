' Stand-in for System.Data.OleDb with the Microsoft.Jet.OLEDB.4.0 provider, which is not to be had
' here (Mono's OleDb throws from every member). It is compiled into BraroLia.exe, so its classes
' replace System.Data's for every caller, and it hands the work on to SQLite through Mono.Data.Sqlite:
' the file named by "Data Source=" is the SQLite database. The Jet SQL that the program sends is
' put into SQLite's words first (see JetSql).
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Friend ReadOnly FileName As String
        Friend Sqlite As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            FileName = JetSql.DataSource(connectionString)
        End Sub

        Public Sub Open()
            If Not IO.File.Exists(FileName) Then Throw New InvalidOperationException("ファイル '" & FileName & "' が見つかりません。")
            Sqlite = New SqliteConnection("Data Source=" & FileName & ";Version=3")
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
            Sqlite = Nothing
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New List(Of Object)

        ' OLE DB binds each ? by its position, so the name is not used.
        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            Values.Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Public CommandText As String
        Public CommandTimeout As Integer
        Public Connection As OleDbConnection
        Public Transaction As Object
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            CommandText = sql
            Me.Connection = connection
        End Sub

        Private Function Sqlite() As SqliteCommand
            Dim cmd As New SqliteCommand(JetSql.ToSqlite(CommandText), Connection.Sqlite)
            For Each v As Object In Parameters.Values
                cmd.Parameters.Add(New SqliteParameter() With {.Value = v})
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Return Sqlite().ExecuteNonQuery()
            Catch ex As SqliteException
                Throw JetSql.JetError(ex)
            End Try
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Try
                Return New OleDbDataReader(Sqlite().ExecuteReader())
            Catch ex As SqliteException
                Throw JetSql.JetError(ex)
            End Try
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly mReader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            mReader = reader
        End Sub

        Public Function Read() As Boolean
            Return mReader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Value(mReader.GetOrdinal(name))
            End Get
        End Property

        Friend ReadOnly Property FieldCount() As Integer
            Get
                Return mReader.FieldCount
            End Get
        End Property

        Friend Function IsDate(ByVal i As Integer) As Boolean
            Return String.Equals(mReader.GetDataTypeName(i), "DateTime", StringComparison.OrdinalIgnoreCase)
        End Function

        Friend Function Name(ByVal i As Integer) As String
            Return mReader.GetName(i)
        End Function

        ' A DateTime column holds the text that the program wrote ('09:05', '2024/01/31 10:00:00');
        ' it reads back as a Date, as from Jet.
        Friend Function Value(ByVal i As Integer) As Object
            If mReader.IsDBNull(i) Then Return DBNull.Value
            If Not IsDate(i) Then Return mReader.GetValue(i)
            Dim text As String = mReader.GetString(i)
            Dim d As DateTime
            If DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.NoCurrentDateDefault, d) Then Return d
            Return text
        End Function

        Public Sub Close()
            mReader.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly mCommand As OleDbCommand

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            mCommand = New OleDbCommand(sql, connection)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal tableName As String) As Integer
            Dim reader As OleDbDataReader = mCommand.ExecuteReader()
            Dim table As DataTable = dataSet.Tables.Add(tableName)
            Dim i As Integer
            For i = 0 To reader.FieldCount - 1
                table.Columns.Add(reader.Name(i), GetType(Object))
            Next
            While reader.Read()
                Dim row As DataRow = table.NewRow()
                For i = 0 To reader.FieldCount - 1
                    row(i) = reader.Value(i)
                Next
                table.Rows.Add(row)
            End While
            reader.Close()
            Return table.Rows.Count
        End Function
    End Class

    ' Puts the Jet SQL of the program into SQLite's words, and SQLite's errors into Jet's.
    Friend Module JetSql
        Friend Function DataSource(ByVal connectionString As String) As String
            Dim m As Match = Regex.Match(connectionString, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
            Return m.Groups(1).Value.Trim().Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function

        Friend Function ToSqlite(ByVal sql As String) As String
            ' #yyyy/MM/dd HH:mm:ss# date literals become text, outside quoted strings.
            Dim parts() As String = sql.Split("'"c)
            For i As Integer = 0 To parts.Length - 1 Step 2
                parts(i) = Regex.Replace(parts(i), "#([^#]*)#", "'$1'")
            Next
            sql = String.Join("'", parts)
            sql = Regex.Replace(sql, "^\s*DELETE\s+\*\s+FROM", "DELETE FROM", RegexOptions.IgnoreCase)
            ' Jet's index names belong to their table, SQLite's to the database.
            Dim m As Match = Regex.Match(sql, "^\s*CREATE\s+(UNIQUE\s+)?INDEX\s+(\S+)\s+ON\s+\[?([^\s\[\](]+)\]?\s*(\(.*\))\s*(WITH\s+PRIMARY)?\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If m.Success Then
                sql = "CREATE " & m.Groups(1).Value & "INDEX [" & m.Groups(3).Value & "_" & m.Groups(2).Value & "] ON [" & m.Groups(3).Value & "] " & m.Groups(4).Value
            End If
            Return sql
        End Function

        ' Jet's Japanese message for a missing table says 見つかりません; the program looks for it.
        Friend Function JetError(ByVal ex As SqliteException) As Exception
            Dim m As Match = Regex.Match(ex.Message, "no such table: (\S+)")
            If m.Success Then
                Return New InvalidOperationException("入力テーブルまたはクエリ '" & m.Groups(1).Value & "' が見つかりません。", ex)
            End If
            Return New InvalidOperationException(ex.Message, ex)
        End Function
    End Module
End Namespace
