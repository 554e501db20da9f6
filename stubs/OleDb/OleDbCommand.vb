' Stands in for System.Data.OleDb.OleDbCommand (System.Data), which Mono does not implement.
' It hands on to an OdbcCommand on the connection's ODBC connection.
Imports System.Data.Odbc

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Implements IDisposable

        Friend ReadOnly Inner As OdbcCommand
        Private mConnection As OleDbConnection
        Private ReadOnly mParameters As OleDbParameterCollection

        Public Sub New()
            Inner = New OdbcCommand()
            mParameters = New OleDbParameterCollection(Inner.Parameters)
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Me.New()
            Inner.CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection, ByVal transaction As OleDbTransaction)
            Me.New(cmdText, connection)
            ' A Nothing transaction throws here, whereas the real OleDbCommand accepts Nothing for
            ' it.
            Inner.Transaction = transaction.Inner
        End Sub

        Public Property CommandText() As String
            Get
                Return Inner.CommandText
            End Get
            Set(ByVal value As String)
                Inner.CommandText = value
            End Set
        End Property

        Public Property CommandType() As CommandType
            Get
                Return Inner.CommandType
            End Get
            Set(ByVal value As CommandType)
                Inner.CommandType = value
            End Set
        End Property

        Public Property Connection() As OleDbConnection
            Get
                Return mConnection
            End Get
            Set(ByVal value As OleDbConnection)
                mConnection = value
                If value Is Nothing Then
                    Inner.Connection = Nothing
                Else
                    Inner.Connection = value.Inner
                End If
            End Set
        End Property

        Public ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return mParameters
            End Get
        End Property

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Inner.ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return Inner.ExecuteScalar()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

End Namespace
