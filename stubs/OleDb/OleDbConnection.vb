' Stands in for System.Data.OleDb.OleDbConnection (System.Data), which Mono does not implement.
' The connection string the program gives (gStrConnectionStringDB1, an ODBC DSN string) is
' opened through System.Data.Odbc.
Imports System.Data.Odbc

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Implements IDisposable

        Friend ReadOnly Inner As OdbcConnection

        Public Sub New()
            Inner = New OdbcConnection()
        End Sub

        ''' <summary>
        ''' The string goes to ODBC unchanged and so takes ODBC keywords; the real class requires an
        ''' OLE DB Provider keyword.
        ''' </summary>
        Public Sub New(ByVal connectionString As String)
            Inner = New OdbcConnection(connectionString)
        End Sub

        Public Property ConnectionString() As String
            Get
                Return Inner.ConnectionString
            End Get
            Set(ByVal value As String)
                Inner.ConnectionString = value
            End Set
        End Property

        Public ReadOnly Property State() As ConnectionState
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

        Public Function BeginTransaction(ByVal isolationLevel As IsolationLevel) As OleDbTransaction
            Return New OleDbTransaction(Inner.BeginTransaction(isolationLevel), Me)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub

    End Class

End Namespace
