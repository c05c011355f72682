' Stands in for System.Data.OleDb with the Microsoft.Jet.OLEDB.4.0 provider, which cannot run here.
' The .mdb file that the connection string's Data Source names is a SQLite file, reached through
' Mono.Data.Sqlite; the database password is ignored. JetSql.vb rewrites each command's Jet SQL for
' SQLite and types the results as Jet does. Only the members the two programs call are here.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable
        Friend Sqlite As Mono.Data.Sqlite.SqliteConnection
        ' Declared type (first word, upper case) of each column, by table; emptied by ALTER TABLE.
        Friend ReadOnly Colonne As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _file As String

        Public Sub New(ByVal connectionString As String)
            For Each parte As String In connectionString.Split(";"c)
                Dim kv() As String = parte.Split(New Char() {"="c}, 2)
                If kv.Length = 2 AndAlso kv(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    _file = kv(1).Trim().Trim(""""c).Replace("\"c, IO.Path.DirectorySeparatorChar)
                End If
            Next
        End Sub

        Public Sub Open()
            ' Jet does not create a missing database, SQLite would.
            If Not IO.File.Exists(_file) Then Throw New IO.FileNotFoundException("Impossibile trovare il file '" & _file & "'.", _file)
            JetSql.RegistraFunzioni()
            Sqlite = New Mono.Data.Sqlite.SqliteConnection("Data Source=""" & _file & """")
            Sqlite.Open()
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ' Only the Columns schema is asked for: restrictions(2) is the table name (Nothing = all).
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            Dim dt As New DataTable("Columns")
            dt.Columns.Add("TABLE_NAME", GetType(String))
            dt.Columns.Add("COLUMN_NAME", GetType(String))
            dt.Columns.Add("ORDINAL_POSITION", GetType(Long))
            Dim tabella As Object = If(restrictions IsNot Nothing AndAlso restrictions.Length > 2, restrictions(2), Nothing)
            Dim tabelle As New List(Of String)
            Using cmd As New Mono.Data.Sqlite.SqliteCommand("select name from sqlite_master where type = 'table' and name not like 'sqlite%'", Sqlite), r = cmd.ExecuteReader()
                While r.Read()
                    tabelle.Add(r.GetString(0))
                End While
            End Using
            For Each t As String In tabelle
                If tabella Is Nothing OrElse String.Equals(t, CStr(tabella), StringComparison.OrdinalIgnoreCase) Then
                    Dim i As Long = 1
                    For Each c As String In JetSql.ColonneDi(Me, t).Keys
                        dt.Rows.Add(t, c, i)
                        i += 1
                    Next
                End If
            Next
            Return dt
        End Function
    End Class

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Columns As Guid = Guid.NewGuid()
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Friend ReadOnly Conn As OleDbConnection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            Conn = connection
        End Sub

        Public Property CommandText As String
        ' Bound by position, as Jet binds them, to the ? or @name marks in the text.
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Using cmd As Mono.Data.Sqlite.SqliteCommand = JetSql.Comando(Me, Nothing)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ' First column of the first row, or Nothing when there is no row.
        Public Function ExecuteScalar() As Object
            Dim dt As New DataTable
            JetSql.Riempi(Me, dt)
            If dt.Rows.Count = 0 Then Return Nothing
            Return dt.Rows(0)(0)
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Dim dt As New DataTable
            JetSql.Riempi(Me, dt)
            Return New OleDbDataReader(dt)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of OleDbParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = parameterName, .Value = value}
            Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Private ReadOnly _cmd As OleDbCommand

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            _cmd = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Sub New(ByVal selectCommand As OleDbCommand)
            _cmd = selectCommand
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return JetSql.Riempi(_cmd, dataTable)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ' Reads forward through the rows the command returned.
    Public Class OleDbDataReader
        Private ReadOnly _dt As DataTable
        Private _riga As Integer = -1

        Friend Sub New(ByVal dt As DataTable)
            _dt = dt
        End Sub

        Public Function Read() As Boolean
            _riga += 1
            Return _riga < _dt.Rows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                If _riga < 0 OrElse _riga >= _dt.Rows.Count Then Throw New InvalidOperationException("Nessun dato per la riga o la colonna.")
                Return _dt.Rows(_riga)(name)
            End Get
        End Property

        ' The rows are already read into a table, so closing holds nothing to release.
        Public Sub Close()
        End Sub
    End Class

End Namespace
