' Stand-in for the Jet/OLE DB data layer (System.Data.OleDb), which Mono does not implement.
' It hands the SQL on to SQLite through Mono.Data.Sqlite and is compiled in only off Windows.
' Only the members the program calls are here. Each execution makes its own SQLite command and
' disposes it, so no statement is left open when the program closes the connection.
Imports System.Collections.Generic
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>Only the type the program names.</summary>
    Public Enum OleDbType
        LongVarWChar = 203
    End Enum

    ''' <summary>
    ''' Holds one SQLite connection. Of the Jet connection string only Data Source is used, as the
    ''' SQLite file.
    ''' </summary>
    Public Class OleDbConnection
        Friend ReadOnly Inner As New SqliteConnection()
        Private text As String = ""

        Public Sub New()
        End Sub

        Public Property ConnectionString As String
            Get
                Return text
            End Get
            Set(value As String)
                Dim file As String = ""
                For Each part As String In If(value, "").Split(";"c)
                    Dim eq As Integer = part.IndexOf("="c)
                    If eq > 0 AndAlso String.Equals(part.Substring(0, eq).Trim(), "Data Source", StringComparison.OrdinalIgnoreCase) Then
                        file = part.Substring(eq + 1).Trim().Trim(""""c)
                    End If
                Next
                ' A missing file is an error, as with Jet, rather than a new empty database.
                Dim sqlite As New SqliteConnectionStringBuilder()
                sqlite.DataSource = file
                sqlite.FailIfMissing = True
                Inner.ConnectionString = sqlite.ConnectionString
                text = If(value, "")
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property Value As Object
    End Class

    ''' <summary>Parameters bind by position to the ? marks, as in OLE DB; names are ignored.</summary>
    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        Public Function Add(name As String, type As OleDbType) As OleDbParameter
            Dim p As New OleDbParameter()
            Items.Add(p)
            Return p
        End Function

        Public Sub Clear()
            Items.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String = ""
        Public Property CommandType As CommandType = Global.System.Data.CommandType.Text
        Public ReadOnly Property Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(text As String, connection As OleDbConnection)
            CommandText = text
            Me.Connection = connection
        End Sub

        ''' <summary>A new SQLite command for one execution; the caller disposes it.</summary>
        Friend Function MakeInner() As SqliteCommand
            If Connection Is Nothing Then Throw New InvalidOperationException("The command has no connection.")
            Dim cmd As New SqliteCommand(CommandText, Connection.Inner)
            For Each p As OleDbParameter In Parameters.Items
                Dim sp As New SqliteParameter()
                sp.Value = If(p.Value, DBNull.Value)
                cmd.Parameters.Add(sp)
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = MakeInner()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>The rows are read at once, so the reader outlives the connection's closing.</summary>
        Public Function ExecuteReader() As OleDbDataReader
            Using cmd As SqliteCommand = MakeInner()
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    Return New OleDbDataReader(r)
                End Using
            End Using
        End Function
    End Class

    ''' <summary>A forward reader over rows held in memory.</summary>
    Public Class OleDbDataReader
        Private ReadOnly names As New List(Of String)
        Private ReadOnly rows As New List(Of Object())
        Private current As Integer = -1

        Friend Sub New(r As SqliteDataReader)
            For i As Integer = 0 To r.FieldCount - 1
                names.Add(r.GetName(i))
            Next
            While r.Read()
                Dim values(r.FieldCount - 1) As Object
                r.GetValues(values)
                rows.Add(values)
            End While
        End Sub

        Public Function Read() As Boolean
            If current < rows.Count Then current += 1
            Return current < rows.Count
        End Function

        ''' <summary>The rows held are let go; the SQLite reader was closed already.</summary>
        Public Sub Close()
            rows.Clear()
        End Sub

        Public Function IsDBNull(ordinal As Integer) As Boolean
            Return Convert.IsDBNull(rows(current)(ordinal))
        End Function

        ''' <summary>The value of the named column (any case) in the current row.</summary>
        Default Public ReadOnly Property Item(name As String) As Object
            Get
                For i As Integer = 0 To names.Count - 1
                    If String.Equals(names(i), name, StringComparison.OrdinalIgnoreCase) Then Return rows(current)(i)
                Next
                Throw New IndexOutOfRangeException(name)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps a SQLite adapter. The select command is made anew for each Fill or Update; a command
    ''' builder made over this adapter supplies the insert, update and delete commands.
    ''' </summary>
    Public Class OleDbDataAdapter
        Friend ReadOnly Inner As New SqliteDataAdapter()

        Public Sub New()
        End Sub

        Public Property SelectCommand As OleDbCommand

        Public Function Fill(table As DataTable) As Integer
            Return WithSelect(Function() Inner.Fill(table))
        End Function

        Public Function Update(table As DataTable) As Integer
            Return WithSelect(Function() Inner.Update(table))
        End Function

        ''' <summary>Runs work with the inner adapter given a fresh select command, disposed after.</summary>
        Private Function WithSelect(work As Func(Of Integer)) As Integer
            Using cmd As SqliteCommand = SelectCommand.MakeInner()
                Inner.SelectCommand = cmd
                Try
                    Return work()
                Finally
                    Inner.SelectCommand = Nothing
                End Try
            End Using
        End Function
    End Class

    ''' <summary>
    ''' Makes the adapter's insert, update and delete commands from its select. Rows are found by
    ''' key alone: comparing every old value misses rows whose dates SQLite holds as text.
    ''' </summary>
    Public Class OleDbCommandBuilder
        Private ReadOnly inner As SqliteCommandBuilder

        Public Sub New(adapter As OleDbDataAdapter)
            inner = New SqliteCommandBuilder(adapter.Inner)
            inner.ConflictOption = ConflictOption.OverwriteChanges
        End Sub
    End Class

End Namespace
