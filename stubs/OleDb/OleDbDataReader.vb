' Stands in for System.Data.OleDb.OleDbDataReader (System.Data), which Mono does not implement.
' It hands on to the OdbcDataReader the ODBC command returned.
Imports System.Data.Odbc

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataReader
        Implements IDisposable

        Private ReadOnly mInner As OdbcDataReader
        Private ReadOnly mIsSelect As Boolean

        Friend Sub New(ByVal inner As OdbcDataReader)
            mInner = inner
            mIsSelect = inner.FieldCount > 0
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return mInner(name)
            End Get
        End Property

        Public ReadOnly Property HasRows() As Boolean
            Get
                Return mInner.HasRows
            End Get
        End Property

        ' -1 for a SELECT, as OLE DB gives it (Mono's ODBC reader gives the number of rows).
        Public ReadOnly Property RecordsAffected() As Integer
            Get
                If mIsSelect Then Return -1
                Return mInner.RecordsAffected
            End Get
        End Property

        Public Function Read() As Boolean
            Return mInner.Read()
        End Function

        Public Function GetSchemaTable() As DataTable
            Return mInner.GetSchemaTable()
        End Function

        Public Sub Close()
            mInner.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mInner.Dispose()
        End Sub

    End Class

End Namespace
