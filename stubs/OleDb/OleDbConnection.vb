' Stand-in for the Jet OLE DB provider (System.Data.OleDb throws off Windows): the connection, its
' transaction, and the translation of the Jet SQL the program writes into SQLite's, handing the
' work to SQLite through Mono.Data.Sqlite. Compiled into GartaTia only where the OS is not Windows.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    ''' <summary>The database file named by Data Source (backslashes made '/'); the Jet password is ignored.</summary>
    Public NotInheritable Class OleDbConnection
        Inherits DbConnection
        Private mConnStr As String = ""
        Private mDb As SqliteConnection
        Private ReadOnly mReaders As New List(Of OleDbDataReader)

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            mConnStr = connectionString
        End Sub

        Public Overrides Property ConnectionString() As String
            Get
                Return mConnStr
            End Get
            Set(ByVal value As String)
                ' Setting the string drops the SQLite connection without closing it, even while it
                ' is open. The real connection throws InvalidOperationException when it is open.
                mConnStr = value
                mDb = Nothing
            End Set
        End Property

        Public Overrides ReadOnly Property DataSource() As String
            Get
                ' A string without Data Source makes the builder's indexer throw ArgumentException
                ' here, and backslashes become '/', unlike the real property, which gives the
                ' value as written.
                Dim b As New DbConnectionStringBuilder With {.ConnectionString = mConnStr}
                Return CStr(b("Data Source")).Replace("\", "/")
            End Get
        End Property

        Public Overrides ReadOnly Property Database() As String
            Get
                Return DataSource
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion() As String
            Get
                ' This is a fixed text, given even while closed. The real connection names the
                ' provider's version and throws when closed.
                Return "SQLite"
            End Get
        End Property

        Public Overrides ReadOnly Property State() As ConnectionState
            Get
                If mDb Is Nothing Then Return ConnectionState.Closed
                Return mDb.State
            End Get
        End Property

        Friend ReadOnly Property Db() As SqliteConnection
            Get
                Return mDb
            End Get
        End Property

        ''' <summary>Like Jet, a missing file is an error and an open connection is not opened again.</summary>
        Public Overrides Sub Open()
            If mDb Is Nothing Then
                mDb = New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = DataSource, .FailIfMissing = True}.ConnectionString)
            End If
            mDb.Open()
        End Sub

        ''' <summary>Closes the readers left open on it, then the file; an open transaction is rolled back.</summary>
        Public Overrides Sub Close()
            For Each r As OleDbDataReader In mReaders.ToArray()
                r.Close()
            Next
            mReaders.Clear()
            If mDb IsNot Nothing Then mDb.Close()
        End Sub

        Friend Sub Track(ByVal r As OleDbDataReader, ByVal open As Boolean)
            If open Then mReaders.Add(r) Else mReaders.Remove(r)
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return DirectCast(BeginDbTransaction(IsolationLevel.ReadCommitted), OleDbTransaction)
        End Function

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            ' The isolation level asked for is ignored and ReadCommitted is always used. On a
            ' connection never opened, mDb is Nothing and this throws NullReferenceException,
            ' where the real connection throws InvalidOperationException.
            Return New OleDbTransaction(Me, mDb.BeginTransaction(IsolationLevel.ReadCommitted))
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        ''' <summary>
        ''' Jet's dialect as the program writes it, made SQLite's: #dates#, DELETE *, FROM(Table),
        ''' @@IDENTITY, bare names in INSERT ... VALUES as parameters, UPDATE with INNER JOIN and
        ''' table.column in SET, True/False as Jet's -1/0, and every ? or @name made @p0, @p1...
        ''' in order, since Jet binds parameters by position. count is the number of placeholders.
        ''' </summary>
        Friend Shared Function ToSqlite(ByVal sql As String, ByRef count As Integer) As String
            sql = Regex.Replace(sql, "#(\d{4}-\d{1,2}-\d{1,2})#", "'$1'")
            sql = Regex.Replace(sql, "(?i)\bDELETE\s*\*\s*FROM\b", "DELETE FROM")
            sql = Regex.Replace(sql, "(?i)\bFROM\s*\(\s*(\w+)\s*\)", "FROM $1")
            sql = Regex.Replace(sql, "(?i)@@IDENTITY", "last_insert_rowid()")
            Dim m As Match = Regex.Match(sql, "(?is)^(\s*INSERT\s+INTO\b.*?\bVALUES\s*\()(.*)\)\s*$")
            If m.Success Then
                Dim items As New List(Of String)
                For Each v As String In SplitList(m.Groups(2).Value)
                    If Regex.IsMatch(v, "^\s*[A-Za-z_]\w*\s*$") AndAlso Not Regex.IsMatch(v, "(?i)^\s*(true|false|null)\s*$") Then v = "?"
                    items.Add(v)
                Next
                sql = m.Groups(1).Value & String.Join(",", items) & ")"
            End If
            m = Regex.Match(sql, "(?is)^\s*UPDATE\s+(.+?)\s+SET\s+(.+?)(\s+WHERE\s+.*)?$")
            If m.Success Then
                Dim sets As String = Regex.Replace(m.Groups(2).Value, "(^|,)\s*\w+\.(\[?\w+\]?)\s*=", "$1$2=")
                If Regex.IsMatch(m.Groups(1).Value, "(?i)\bJOIN\b") Then
                    Dim target As String = Regex.Match(m.Groups(2).Value, "^\s*(\w+)\.").Groups(1).Value
                    sql = "UPDATE " & target & " SET " & sets & " WHERE rowid IN (SELECT " & target & ".rowid FROM " & m.Groups(1).Value & m.Groups(3).Value & ")"
                Else
                    sql = "UPDATE " & m.Groups(1).Value & " SET " & sets & m.Groups(3).Value
                End If
            End If
            Dim n As Integer = 0
            sql = Regex.Replace(sql, "'[^']*'|\[[^\]]*\]|@@\w+|@\w+|\?|(?i)\b(true|false)\b",
                Function(x As Match) As String
                    Select Case Char.ToLowerInvariant(x.Value(0))
                        Case "?"c, "@"c
                            If x.Value.StartsWith("@@") Then Return x.Value
                            n += 1
                            Return "@p" & (n - 1).ToString()
                        Case "t"c
                            Return "-1"
                        Case "f"c
                            Return "0"
                    End Select
                    Return x.Value
                End Function)
            count = n
            Return sql
        End Function

        Private Shared Function SplitList(ByVal s As String) As List(Of String)
            Dim parts As New List(Of String)
            Dim depth As Integer = 0, start As Integer = 0, quoted As Boolean = False
            For i As Integer = 0 To s.Length - 1
                Select Case s(i)
                    Case "'"c : quoted = Not quoted
                    Case "("c : If Not quoted Then depth += 1
                    Case ")"c : If Not quoted Then depth -= 1
                    Case ","c
                        If Not quoted AndAlso depth = 0 Then
                            parts.Add(s.Substring(start, i - start))
                            start = i + 1
                        End If
                End Select
            Next
            parts.Add(s.Substring(start))
            Return parts
        End Function
    End Class

    Public NotInheritable Class OleDbTransaction
        Inherits DbTransaction
        Private ReadOnly mConn As OleDbConnection
        Private ReadOnly mTrans As SqliteTransaction

        Friend Sub New(ByVal conn As OleDbConnection, ByVal trans As SqliteTransaction)
            mConn = conn
            mTrans = trans
        End Sub

        Protected Overrides ReadOnly Property DbConnection() As DbConnection
            Get
                Return mConn
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel() As IsolationLevel
            Get
                Return mTrans.IsolationLevel
            End Get
        End Property

        Public Overrides Sub Commit()
            mTrans.Commit()
        End Sub

        Public Overrides Sub Rollback()
            mTrans.Rollback()
        End Sub
    End Class
End Namespace
