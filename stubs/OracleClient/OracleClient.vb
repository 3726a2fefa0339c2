' Stand-in for System.Data.OracleClient: the program's Oracle client, handing every call on to
' Npgsql, so that PostgreSQL serves as the Oracle database. SQL and :NAME parameters pass through,
' but for a sequence's NAME.NEXTVAL, handed on as PostgreSQL's NEXTVAL('NAME').
Imports System.Data
Imports Npgsql
Imports NpgsqlTypes

Namespace System.Data.OracleClient

    ''' <summary>
    ''' The real OracleType has many more members, such as DateTime, Clob and Cursor, but only these
    ''' three exist here, and ToNpgsql sends every type other than Char or VarChar as PostgreSQL
    ''' numeric.
    ''' </summary>
    Public Enum OracleType
        [Char]
        VarChar
        Number
    End Enum

    Public Class OracleConnection
        Implements IDisposable
        ''' <summary>
        ''' Unlike the real OracleConnection, the connection string goes to Npgsql unchanged, so it
        ''' must use Npgsql's keys (Server, Port, Database, User Id), and there is no constructor
        ''' that takes it.
        ''' </summary>
        Friend ReadOnly Npg As New NpgsqlConnection()

        Public Property ConnectionString As String
            Get
                Return Npg.ConnectionString
            End Get
            Set(value As String)
                Npg.ConnectionString = value
            End Set
        End Property
        Public ReadOnly Property State As ConnectionState
            Get
                Return Npg.State
            End Get
        End Property
        Public Sub Open()
            Npg.Open()
        End Sub
        Public Sub Close()
            Npg.Close()
        End Sub
        Public Function BeginTransaction() As OracleTransaction
            Return New OracleTransaction(Npg.BeginTransaction())
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
            Npg.Dispose()
        End Sub
    End Class

    Public Class OracleTransaction
        Implements IDisposable
        Friend ReadOnly Npg As NpgsqlTransaction
        Friend Sub New(t As NpgsqlTransaction)
            Npg = t
        End Sub
        Public Sub Commit()
            Npg.Commit()
        End Sub
        Public Sub Rollback()
            Npg.Rollback()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Npg.Dispose()
        End Sub
    End Class

    Public Class OracleParameter
        Friend ReadOnly Npg As NpgsqlParameter
        Friend Sub New(p As NpgsqlParameter)
            Npg = p
        End Sub
        Public Property Value As Object
            Get
                Return Npg.Value
            End Get
            Set(v As Object)
                Npg.Value = If(v, DBNull.Value)
            End Set
        End Property
    End Class

    Public Class OracleParameterCollection
        Private ReadOnly mNpg As NpgsqlParameterCollection
        Friend Sub New(c As NpgsqlParameterCollection)
            mNpg = c
        End Sub
        Public Function Add(name As String, type As OracleType) As OracleParameter
            Return New OracleParameter(mNpg.Add(name.TrimStart(":"c), ToNpgsql(type)))
        End Function
        Public Sub Clear()
            mNpg.Clear()
        End Sub

        Private Shared Function ToNpgsql(type As OracleType) As NpgsqlDbType
            Select Case type
                Case OracleType.Char : Return NpgsqlDbType.Char
                Case OracleType.VarChar : Return NpgsqlDbType.Varchar
                Case Else : Return NpgsqlDbType.Numeric
            End Select
        End Function
    End Class

    Public Class OracleCommand
        Implements IDisposable
        Friend ReadOnly Npg As New NpgsqlCommand()
        Private mConnection As OracleConnection
        Private mTransaction As OracleTransaction
        Public ReadOnly Parameters As New OracleParameterCollection(Npg.Parameters)

        Public Sub New()
        End Sub
        Public Sub New(commandText As String, connection As OracleConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub
        Public Property CommandText As String
            Get
                Return Npg.CommandText
            End Get
            Set(value As String)
                ' Unlike the real class, reading CommandText back gives the rewritten text:
                ' setting "SELECT SEQ_A.NEXTVAL" makes the getter return "SELECT
                ' NEXTVAL('SEQ_A')".
                Npg.CommandText = Global.System.Text.RegularExpressions.Regex.Replace(value, "\b(\w+)\.NEXTVAL\b", "NEXTVAL('$1')")
            End Set
        End Property
        Public Property Connection As OracleConnection
            Get
                Return mConnection
            End Get
            Set(value As OracleConnection)
                mConnection = value
                Npg.Connection = If(value Is Nothing, Nothing, value.Npg)
            End Set
        End Property
        Public Property Transaction As OracleTransaction
            Get
                Return mTransaction
            End Get
            Set(value As OracleTransaction)
                mTransaction = value
                Npg.Transaction = If(value Is Nothing, Nothing, value.Npg)
            End Set
        End Property
        Public Function ExecuteReader() As OracleDataReader
            Return New OracleDataReader(Npg.ExecuteReader())
        End Function
        Public Function ExecuteNonQuery() As Integer
            Return Npg.ExecuteNonQuery()
        End Function
        Public Function ExecuteScalar() As Object
            Return Npg.ExecuteScalar()
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
            Npg.Dispose()
        End Sub
    End Class

    Public Class OracleDataReader
        Implements IDisposable
        Private ReadOnly mNpg As NpgsqlDataReader
        Friend Sub New(r As NpgsqlDataReader)
            mNpg = r
        End Sub
        Public Function Read() As Boolean
            Return mNpg.Read()
        End Function
        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return mNpg(name)
            End Get
        End Property
        Default Public ReadOnly Property Item(i As Integer) As Object
            Get
                Return mNpg(i)
            End Get
        End Property
        Public ReadOnly Property FieldCount As Integer
            Get
                Return mNpg.FieldCount
            End Get
        End Property
        Public Sub Close()
            mNpg.Close()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            mNpg.Dispose()
        End Sub
    End Class

End Namespace
