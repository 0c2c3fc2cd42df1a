' Stand-in for System.Data.OleDb: Access/Jet through OleDb is not available under Mono (its OleDb
' throws "not implemented"). These classes hold only the members the program calls and hand every
' command on to SQLite through Mono.Data.Sqlite. Compiled into the program, they win over the
' System.Data.OleDb types of System.Data.
' - Parameters are positional "?"; their names are ignored.
' - Only the Jet SQL that SQLite refuses is rewritten: "delete * from", "= yes" / "= no", and the type
'   MEMO in CREATE TABLE / ALTER TABLE (SQLite would give MEMO numeric affinity: '0001' becomes 1).
' - SQLite cannot drop a table while a reader on the connection is still open, and the program leaves
'   some readers open; so readers still open are closed before a DROP, CREATE or ALTER statement.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As Mono.Data.Sqlite.SqliteConnection
        Friend ReadOnly Readers As New System.Collections.Generic.List(Of OleDbDataReader)

        ''' <param name="connectionString">A SQLite connection string, e.g. "Data Source=/path/db.sqlite".</param>
        Public Sub New(ByVal connectionString As String)
            Sqlite = New Mono.Data.Sqlite.SqliteConnection(connectionString)
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            CloseReaders()
            Sqlite.Close()
        End Sub

        Friend Sub CloseReaders()
            For Each reader As OleDbDataReader In Readers
                reader.Close()
            Next
            Readers.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly sql As String
        Private ReadOnly con As OleDbConnection
        Public ReadOnly Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            sql = cmdText
            con = connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            If System.Text.RegularExpressions.Regex.IsMatch(sql, "^\s*(drop|create|alter)\b",
                    System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                con.CloseReaders()
            End If
            Using command As Mono.Data.Sqlite.SqliteCommand = MakeSqliteCommand()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            ' The reader owns the SQLite command and frees it when it is closed, so Dispose on this
            ' command before the reads (the program does so) changes nothing.
            Dim command As Mono.Data.Sqlite.SqliteCommand = MakeSqliteCommand()
            Dim reader As New OleDbDataReader(command, command.ExecuteReader())
            con.Readers.RemoveAll(Function(r) r.IsClosed)
            con.Readers.Add(reader)
            Return reader
        End Function

        ''' <summary>Nothing to free: each execution makes its own SQLite command.</summary>
        Public Sub Dispose()
        End Sub

        Friend Function MakeSqliteCommand() As Mono.Data.Sqlite.SqliteCommand
            Dim command As New Mono.Data.Sqlite.SqliteCommand(ToSqliteSql(sql), con.Sqlite)
            For Each p As OleDbParameter In Parameters.Items
                ' A Boolean is bound as 1 / 0, so it reads back as True / False from a YESNO or BIT
                ' column and matches "= true", "= false", "= 1".
                command.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter() With {.Value = p.Value})
            Next
            Return command
        End Function

        Private Shared Function ToSqliteSql(ByVal text As String) As String
            Dim ic As System.Text.RegularExpressions.RegexOptions = System.Text.RegularExpressions.RegexOptions.IgnoreCase
            text = System.Text.RegularExpressions.Regex.Replace(text, "\bdelete\s+\*\s*from\b", "delete from", ic)
            text = System.Text.RegularExpressions.Regex.Replace(text, "=\s*yes\b", "= 1", ic)
            text = System.Text.RegularExpressions.Regex.Replace(text, "=\s*no\b", "= 0", ic)
            If System.Text.RegularExpressions.Regex.IsMatch(text, "^\s*(create|alter)\s+table\b", ic) Then
                ' Only the type; a column named [memo] keeps its name.
                text = System.Text.RegularExpressions.Regex.Replace(text, "(?<!\[)\bmemo\b(?!\])", "TEXT", ic)
            End If
            Return text
        End Function
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New System.Collections.Generic.List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter() With {.Value = value}
            Items.Add(p)
            Return p
        End Function

        Public Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
            Dim p As New OleDbParameter()
            Items.Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbParameter
        Public Property Value As Object
    End Class

    Public Enum OleDbType
        LongVarWChar = 203
    End Enum

    Public Class OleDbDataReader
        Private ReadOnly command As Mono.Data.Sqlite.SqliteCommand
        Private ReadOnly reader As Mono.Data.Sqlite.SqliteDataReader
        Private ReadOnly hadRows As Boolean

        Friend Sub New(ByVal command As Mono.Data.Sqlite.SqliteCommand, ByVal reader As Mono.Data.Sqlite.SqliteDataReader)
            Me.command = command
            Me.reader = reader
            ' Taken before any Read: as in OleDb, HasRows stays True after the last row was read.
            hadRows = reader.HasRows
        End Sub

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return hadRows
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                Return reader.FieldCount
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return reader.GetValue(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return reader.GetValue(reader.GetOrdinal(name))
            End Get
        End Property

        Public Function GetName(ByVal ordinal As Integer) As String
            Return reader.GetName(ordinal)
        End Function

        Public Function GetFieldType(ByVal ordinal As Integer) As System.Type
            Return reader.GetFieldType(ordinal)
        End Function

        Public Sub Close()
            reader.Close()
            command.Dispose()
        End Sub

        Friend ReadOnly Property IsClosed As Boolean
            Get
                Return reader.IsClosed
            End Get
        End Property
    End Class

    Public Class OleDbDataAdapter
        Public ReadOnly Property SelectCommand As OleDbCommand

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Function Fill(ByVal dataTable As System.Data.DataTable) As Integer
            Using command As Mono.Data.Sqlite.SqliteCommand = SelectCommand.MakeSqliteCommand()
                Using adapter As New Mono.Data.Sqlite.SqliteDataAdapter(command)
                    Return adapter.Fill(dataTable)
                End Using
            End Using
        End Function

        ''' <summary>Nothing to free.</summary>
        Public Sub Dispose()
        End Sub
    End Class

    ''' <summary>Declared because the program imports it; errors come as SQLite's own exceptions.</summary>
    Public Class OleDbException
        Inherits System.Exception
    End Class

End Namespace
