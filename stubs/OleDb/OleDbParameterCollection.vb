' Stands in for System.Data.OleDb.OleDbParameterCollection (System.Data), which Mono does not
' implement. It hands on to the parameters of the command's OdbcCommand.
Imports System.Data.Odbc

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbParameterCollection

        Private ReadOnly mInner As OdbcParameterCollection

        Friend Sub New(ByVal inner As OdbcParameterCollection)
            mInner = inner
        End Sub

        Default Public ReadOnly Property Item(ByVal parameterName As String) As OleDbParameter
            Get
                ' Each call wraps the ODBC parameter in a new OleDbParameter, so two lookups are
                ' not the same object as in OLE DB, though both reach one value.
                Return New OleDbParameter(mInner(parameterName))
            End Get
        End Property

        Public Function Add(ByVal value As OleDbParameter) As OleDbParameter
            mInner.Add(value.Inner)
            Return value
        End Function

        Public Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
            Return New OleDbParameter(mInner.Add(parameterName, OleDbParameter.OdbcTypeOf(oleDbType)))
        End Function

        Public Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType, ByVal size As Integer) As OleDbParameter
            Return New OleDbParameter(mInner.Add(parameterName, OleDbParameter.OdbcTypeOf(oleDbType), size))
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Return New OleDbParameter(mInner.AddWithValue(parameterName, value))
        End Function

        Public Sub AddRange(ByVal values As OleDbParameter())
            For Each value As OleDbParameter In values
                mInner.Add(value.Inner)
            Next
        End Sub

        Public Sub Clear()
            mInner.Clear()
        End Sub

    End Class

End Namespace
