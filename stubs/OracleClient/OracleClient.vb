' Stand-in for the Oracle client (System.Data.OracleClient): the classes that the screen and the
' common classes call, handing the work to PostgreSQL through Npgsql. The connection string is
' Npgsql's (see src/INI/COMMON.XML). Before a command runs, OracleDialect turns the Oracle SQL
' that the callers write into PostgreSQL's.
Imports System.Data.Common
Imports Npgsql

Namespace System.Data.OracleClient

    ''' <summary>
    ''' Unlike the library's OracleConnection, this class has no Dispose. It cannot stand in a Using
    ''' block, and only Close closes it.
    ''' </summary>
    Public Class OracleConnection
        Friend ReadOnly Npgsql As New NpgsqlConnection()

        Public Property ConnectionString As String
            Get
                Return Npgsql.ConnectionString
            End Get
            Set(value As String)
                Npgsql.ConnectionString = value
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return Npgsql.State
            End Get
        End Property

        Public Sub Open()
            Npgsql.Open()
        End Sub

        Public Sub Close()
            Npgsql.Close()
        End Sub
    End Class

    ''' <summary>
    ''' Unlike the library's OracleCommand, this command is not disposable. It has no ExecuteReader
    ''' overload that takes a CommandBehavior.
    ''' </summary>
    Public Class OracleCommand
        Private ReadOnly mcmd As New NpgsqlCommand()

        Public Property CommandText As String
        Public Property Connection As OracleConnection

        ''' <summary>Parameters are written :NAME in the SQL, as Oracle has them.</summary>
        Public ReadOnly Property Parameters As NpgsqlParameterCollection
            Get
                Return mcmd.Parameters
            End Get
        End Property

        Private Function Prepared() As NpgsqlCommand
            mcmd.CommandText = OracleDialect.ToPostgreSql(CommandText)
            ' If Connection was never set, this line throws a NullReferenceException. The
            ' library's command throws an InvalidOperationException instead.
            mcmd.Connection = Connection.Npgsql
            Return mcmd
        End Function

        Public Function ExecuteReader() As OracleDataReader
            Return New OracleDataReader(Prepared().ExecuteReader())
        End Function

        Public Function ExecuteScalar() As Object
            Return Prepared().ExecuteScalar()
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Prepared().ExecuteNonQuery()
        End Function
    End Class

    ''' <summary>The reader of a query; every member hands on to Npgsql's reader.</summary>
    Public Class OracleDataReader
        Inherits DbDataReader

        Private ReadOnly mrdr As NpgsqlDataReader

        Friend Sub New(reader As NpgsqlDataReader)
            mrdr = reader
        End Sub

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return mrdr.Depth
            End Get
        End Property
        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return mrdr.FieldCount
            End Get
        End Property
        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return mrdr.HasRows
            End Get
        End Property
        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return mrdr.IsClosed
            End Get
        End Property
        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return mrdr.RecordsAffected
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return mrdr(ordinal)
            End Get
        End Property
        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return mrdr(name)
            End Get
        End Property

        Public Overrides Sub Close()
            mrdr.Close()
        End Sub
        Public Overrides Function Read() As Boolean
            Return mrdr.Read()
        End Function
        Public Overrides Function NextResult() As Boolean
            Return mrdr.NextResult()
        End Function
        Public Overrides Function GetSchemaTable() As DataTable
            Return mrdr.GetSchemaTable()
        End Function
        Public Overrides Function GetName(ordinal As Integer) As String
            Return mrdr.GetName(ordinal)
        End Function
        Public Overrides Function GetOrdinal(name As String) As Integer
            Return mrdr.GetOrdinal(name)
        End Function
        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return mrdr.GetDataTypeName(ordinal)
        End Function
        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return mrdr.GetFieldType(ordinal)
        End Function
        Public Overrides Function GetValue(ordinal As Integer) As Object
            Return mrdr.GetValue(ordinal)
        End Function
        Public Overrides Function GetValues(values As Object()) As Integer
            Return mrdr.GetValues(values)
        End Function
        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return mrdr.IsDBNull(ordinal)
        End Function
        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return mrdr.GetBoolean(ordinal)
        End Function
        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return mrdr.GetByte(ordinal)
        End Function
        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer As Byte(), bufferOffset As Integer, length As Integer) As Long
            Return mrdr.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return mrdr.GetChar(ordinal)
        End Function
        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer As Char(), bufferOffset As Integer, length As Integer) As Long
            Return mrdr.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return mrdr.GetDateTime(ordinal)
        End Function
        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return mrdr.GetDecimal(ordinal)
        End Function
        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return mrdr.GetDouble(ordinal)
        End Function
        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return mrdr.GetFloat(ordinal)
        End Function
        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return mrdr.GetGuid(ordinal)
        End Function
        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return mrdr.GetInt16(ordinal)
        End Function
        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return mrdr.GetInt32(ordinal)
        End Function
        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return mrdr.GetInt64(ordinal)
        End Function
        Public Overrides Function GetString(ordinal As Integer) As String
            Return mrdr.GetString(ordinal)
        End Function
        Public Overrides Function GetEnumerator() As IEnumerator
            Return mrdr.GetEnumerator()
        End Function
    End Class

End Namespace
