' Stand-in for the Jet OLE DB provider: the command, its parameters and OleDbType. A command runs
' its Jet SQL, made SQLite's (OleDbConnection.ToSqlite), on the connection's SQLite database,
' binding its parameters by position as Jet does; extra parameters are ignored.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    ''' <summary>
    ''' Only five of OleDbType's members are here; their numbers match those of the real enum.
    ''' </summary>
    Public Enum OleDbType
        [Integer] = 3
        [Date] = 7
        VarChar = 200
        LongVarWChar = 203
        VarWChar = 202
    End Enum

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand
        Private mConn As OleDbConnection
        ''' <summary>
        ''' The transaction is only stored. A command runs whether or not it matches the
        ''' connection's pending one, unlike the real OleDbCommand, which throws when the connection
        ''' has a pending local transaction that the command lacks.
        ''' </summary>
        Private mTrans As OleDbTransaction
        Private ReadOnly mParams As New OleDbParameterCollection
        Private mRowSource As UpdateRowSource = UpdateRowSource.Both

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            CommandText = cmdText
            mConn = connection
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction)
            Me.New(cmdText, connection)
            mTrans = transaction
        End Sub

        Public Overrides Property CommandText() As String
        ''' <summary>
        ''' CommandTimeout starts at 0 and is never passed to SQLite, unlike the real command, whose
        ''' default is 30 seconds. CommandType is stored, but every command text runs as SQL.
        ''' </summary>
        Public Overrides Property CommandTimeout() As Integer
        Public Overrides Property CommandType() As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible() As Boolean

        Public Overrides Property UpdatedRowSource() As UpdateRowSource
            Get
                Return mRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                mRowSource = value
            End Set
        End Property

        Public Shadows Property Connection() As OleDbConnection
            Get
                Return mConn
            End Get
            Set(ByVal value As OleDbConnection)
                mConn = value
            End Set
        End Property

        Protected Overrides Property DbConnection() As DbConnection
            Get
                Return mConn
            End Get
            Set(ByVal value As DbConnection)
                mConn = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows Property Transaction() As OleDbTransaction
            Get
                Return mTrans
            End Get
            Set(ByVal value As OleDbTransaction)
                mTrans = value
            End Set
        End Property

        Protected Overrides Property DbTransaction() As DbTransaction
            Get
                Return mTrans
            End Get
            Set(ByVal value As DbTransaction)
                mTrans = DirectCast(value, OleDbTransaction)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return mParams
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
            Get
                Return mParams
            End Get
        End Property

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        ''' <summary>
        ''' Cancel and Prepare do nothing here. The real command tries to stop a running command,
        ''' and prepares the command on the data source.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        ''' <summary>The SQLite command for this one run; SQLite's transaction is the connection's own.</summary>
        Private Function ToSqlite() As SqliteCommand
            If mConn Is Nothing OrElse mConn.State <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is not open.")
            Dim count As Integer
            Dim cmd As New SqliteCommand(OleDbConnection.ToSqlite(CommandText, count), mConn.Db)
            For i As Integer = 0 To Math.Min(count, mParams.Count) - 1
                cmd.Parameters.Add(New SqliteParameter("@p" & i.ToString(), mParams(i).JetValue()))
            Next
            Return cmd
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Dim cmd As SqliteCommand = ToSqlite()
            Return New OleDbDataReader(cmd, cmd.ExecuteReader(behavior), mConn)
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function
    End Class

    Public NotInheritable Class OleDbParameter
        Inherits DbParameter
        Private mType As OleDbType = OleDbType.VarWChar
        Private mTyped As Boolean

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType)
            ParameterName = name
            OleDbType = dataType
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer, ByVal srcColumn As String)
            Me.New(name, dataType)
            Me.Size = size
            SourceColumn = srcColumn
        End Sub

        Public Property OleDbType() As OleDbType
            Get
                Return mType
            End Get
            Set(ByVal value As OleDbType)
                mType = value
                mTyped = True
            End Set
        End Property

        ''' <summary>
        ''' DbType is not tied to OleDbType here, unlike the real parameter, where setting either
        ''' one sets the other.
        ''' </summary>
        Public Overrides Property DbType() As DbType = DbType.Object
        ''' <summary>
        ''' Direction and Size are stored but never read, so no output parameter receives a value
        ''' here, as it can with the real provider.
        ''' </summary>
        Public Overrides Property Direction() As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable() As Boolean
        Public Overrides Property ParameterName() As String = ""
        Public Overrides Property Size() As Integer
        Public Overrides Property SourceColumn() As String = ""
        Public Overrides Property SourceColumnNullMapping() As Boolean
        Public Overrides Property SourceVersion() As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value() As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
            mTyped = False
        End Sub

        ''' <summary>
        ''' The value as Jet would store it: True is -1, a typed parameter converts its value
        ''' (e.g. the text "5" of an Integer parameter) and a Decimal goes as a Double.
        ''' </summary>
        Friend Function JetValue() As Object
            Dim v As Object = Value
            If v Is Nothing OrElse v Is DBNull.Value Then Return DBNull.Value
            If TypeOf v Is Boolean Then Return If(CBool(v), -1, 0)
            If TypeOf v Is Decimal Then Return CDbl(v)
            If mTyped AndAlso TypeOf v Is String Then
                Select Case mType
                    Case OleDbType.Integer : Return CInt(v)
                    Case OleDbType.Date : Return CDate(v)
                End Select
            End If
            Return v
        End Function
    End Class

    Public NotInheritable Class OleDbParameterCollection
        Inherits DbParameterCollection
        Private ReadOnly mList As New List(Of OleDbParameter)

        Public Overloads Function Add(ByVal value As OleDbParameter) As OleDbParameter
            ' There is no check for Nothing or for a parameter already in another collection,
            ' unlike the real collection, which throws on both.
            mList.Add(value)
            Return value
        End Function

        Public Overloads Function Add(ByVal name As String, ByVal dataType As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter(name, dataType))
        End Function

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter(name, value))
        End Function

        Public Overloads Overrides Function Add(ByVal value As Object) As Integer
            mList.Add(DirectCast(value, OleDbParameter))
            Return mList.Count - 1
        End Function

        Default Public Shadows Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return mList(index)
            End Get
            Set(ByVal value As OleDbParameter)
                mList(index) = value
            End Set
        End Property

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            mList.Clear()
        End Sub

        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            DirectCast(mList, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count() As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return mList.GetEnumerator()
        End Function

        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return mList(index)
        End Function

        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return mList(IndexOf(parameterName))
        End Function

        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return mList.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return mList.FindIndex(Function(p) String.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            mList.Insert(index, DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(ByVal value As Object)
            mList.Remove(DirectCast(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            mList.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            RemoveAt(IndexOf(parameterName))
        End Sub

        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            mList(index) = DirectCast(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            SetParameter(IndexOf(parameterName), value)
        End Sub

        Public Overrides ReadOnly Property SyncRoot() As Object
            Get
                Return mList
            End Get
        End Property
    End Class
End Namespace
