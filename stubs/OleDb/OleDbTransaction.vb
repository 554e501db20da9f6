' Stands in for System.Data.OleDb.OleDbTransaction (System.Data), which Mono does not implement.
' It hands on to an OdbcTransaction of the connection's ODBC connection.
Imports System.Data.Odbc

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbTransaction

        Friend ReadOnly Inner As OdbcTransaction
        Private ReadOnly mConnection As OleDbConnection

        Friend Sub New(ByVal inner As OdbcTransaction, ByVal connection As OleDbConnection)
            Me.Inner = inner
            mConnection = connection
        End Sub

        ' Nothing once the transaction is committed or rolled back, as with OLE DB.
        Public ReadOnly Property Connection() As OleDbConnection
            Get
                If Inner.Connection Is Nothing Then Return Nothing
                Return mConnection
            End Get
        End Property

        Public Sub Commit()
            Inner.Commit()
        End Sub

        Public Sub Rollback()
            Inner.Rollback()
        End Sub

    End Class

End Namespace
