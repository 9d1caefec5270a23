' Stand-in for the Jet OLE DB provider: the data reader, over a SQLite reader. Values are read
' back as Jet gives them: Jet's True (-1) as a Boolean, SMALLINT columns as Int16, dates as Date.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader
        Private ReadOnly mCmd As SqliteCommand
        Private ReadOnly mRd As SqliteDataReader
        Private ReadOnly mConn As OleDbConnection

        Friend Sub New(ByVal cmd As SqliteCommand, ByVal rd As SqliteDataReader, ByVal conn As OleDbConnection)
            mCmd = cmd
            mRd = rd
            mConn = conn
            mConn.Track(Me, True)
        End Sub

        ''' <summary>
        ''' Close here also disposes the SQLite command and reports the reader gone to the
        ''' connection; the real OleDbDataReader.Close does not dispose the command that ran it.
        ''' </summary>
        Public Overrides Sub Close()
            mRd.Close()
            mCmd.Dispose()
            mConn.Track(Me, False)
        End Sub

        Public Overrides ReadOnly Property Depth() As Integer
            Get
                Return mRd.Depth
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount() As Integer
            Get
                Return mRd.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows() As Boolean
            Get
                Return mRd.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed() As Boolean
            Get
                Return mRd.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected() As Integer
            Get
                Return mRd.RecordsAffected
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            Return mRd.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return mRd.NextResult()
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Return mRd.GetSchemaTable()
        End Function

        Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
            Return mRd.GetValue(ordinal)
        End Function

        Public Overrides Function GetValues(ByVal values() As Object) As Integer
            Return mRd.GetValues(values)
        End Function

        Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
            Return mRd.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetName(ByVal ordinal As Integer) As String
            Return mRd.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(ByVal name As String) As Integer
            Return mRd.GetOrdinal(name)
        End Function

        Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
            Return mRd.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
            Return mRd.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        ''' <summary>
        ''' These typed getters convert whatever the column holds through Convert, so an Int64 or a
        ''' numeric text comes back as the type asked for; the real OleDbDataReader does no such
        ''' conversion and throws InvalidCastException when the column's provider type differs from
        ''' the getter's.
        ''' </summary>
        Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function

        Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
            Return Convert.ToDateTime(GetValue(ordinal))
        End Function

        ''' <summary>As with Jet, a Null or a value that is no text throws.</summary>
        Public Overrides Function GetString(ByVal ordinal As Integer) As String
            Return DirectCast(GetValue(ordinal), String)
        End Function

        Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
            Return mRd.GetChar(ordinal)
        End Function

        Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Char, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return mRd.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer() As Byte, ByVal bufferOffset As Integer, ByVal length As Integer) As Long
            Return mRd.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
            Return mRd.GetGuid(ordinal)
        End Function
    End Class
End Namespace
