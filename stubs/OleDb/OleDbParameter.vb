' Stands in for System.Data.OleDb.OleDbParameter (System.Data), which Mono does not implement.
' It hands on to an OdbcParameter; OLE DB and ODBC both bind "?" markers by position.
Imports System.Data.Odbc

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbParameter

        Friend ReadOnly Inner As OdbcParameter

        Friend Sub New(ByVal inner As OdbcParameter)
            Me.Inner = inner
        End Sub

        Public Sub New(ByVal name As String, ByVal value As Object)
            Inner = New OdbcParameter(name, value)
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType)
            Inner = New OdbcParameter(name, OdbcTypeOf(dataType))
        End Sub

        Public Property Value() As Object
            Get
                Return Inner.Value
            End Get
            Set(ByVal value As Object)
                Inner.Value = value
            End Set
        End Property

        Friend Shared Function OdbcTypeOf(ByVal dataType As OleDbType) As OdbcType
            Select Case dataType
                Case OleDbType.Integer
                    Return OdbcType.Int
                Case Else
                    Return OdbcType.NVarChar
            End Select
        End Function

    End Class

End Namespace
