' Stands in for System.Data.OleDb.OleDbDataAdapter (System.Data), which Mono does not implement.
' It fills through an OdbcDataAdapter running the select command's OdbcCommand.
Imports System.Data.Odbc

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Unlike the System.Data class, this one is not a DbDataAdapter and has no Update,
    ''' InsertCommand, UpdateCommand or DeleteCommand.
    ''' </summary>
    Public NotInheritable Class OleDbDataAdapter

        Private ReadOnly mInner As New OdbcDataAdapter()
        Private mSelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Property SelectCommand() As OleDbCommand
            Get
                Return mSelectCommand
            End Get
            Set(ByVal value As OleDbCommand)
                mSelectCommand = value
                If value Is Nothing Then
                    mInner.SelectCommand = Nothing
                Else
                    mInner.SelectCommand = value.Inner
                End If
            End Set
        End Property

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return mInner.Fill(dataSet, srcTable)
        End Function

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return mInner.Fill(dataTable)
        End Function

    End Class

End Namespace
