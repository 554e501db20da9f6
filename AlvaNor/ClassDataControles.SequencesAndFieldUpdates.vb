' Reads and writes single rows of SQL Server tables through a caller's SqlConnection, putting
' column, table and key names into the query text and passing key values as @p parameters. Each
' method opens the connection, fills a fresh DataSet, works on Rows(0), writes any changes back
' through a SqlCommandBuilder and SqlDataAdapter.Update, and closes the connection. Two methods
' hand out sequence numbers by adding one to a counter column. The others set or add to columns,
' and several keys, columns or values can be given as comma-terminated lists. Locked work runs in
' a Serializable transaction, and errors are shown in message boxes instead of being thrown.
Partial Friend Class ClassDataControles


    'Parametros Idtpos
    '
    'Function Name         : ProximoNumeroSecuencia
    'Id.Tipo Input         :idtIndiceBusqueda, idtArgumentoBusqueda, idtNombreCampo ,idtIncrementar,
    '                       strTabla
    '
    'Output Type-Meaning   : varUltimoNumerSecuencia
    'Description           : Esta funcion revisa el ultimo numero de secuencia de acuerdo al lo que
    '                        tenga el Registro control
    '
    'Date Created          : 14/12/2007

    Function ProximoNumeroSecuencia(ByVal idtIndiceBusqueda As String, ByVal idtArgumentoBusqueda As String, _
                                    ByVal idtNombreCampo As String, ByVal idtLongitudCampo As Integer, ByVal idtTabla As String, _
                                      ByVal idtdsDataSet As DataSet, ByVal idtIncrementar As Boolean, _
                                      ByVal idtSqlConexion As SqlClient.SqlConnection) As String

        ' Returns the value after the one stored in column idtNombreCampo of the row whose
        ' idtIndiceBusqueda equals idtArgumentoBusqueda, passed through PADL with
        ' idtLongitudCampo, and stores it back when idtIncrementar is True. Any failure, including
        ' no matching row, returns an empty string. The connection must be closed on entry: Open
        ' on an open connection throws, and the Catch then closes the caller's connection.
        Dim varIntContador As Integer
        Dim varDCColumna As DataColumn
        Dim varDRFila As DataRow 'fila del dataset al que haga referecia
        Dim varStrSQL As String
        Dim varStrArgumentoBusqueda As String
        Dim varStrNombreCampo As String
        Dim varIntValorCampo As Double
        Dim varFinalSQL As String

        Dim varStrNumeroProximo As String


        varStrNumeroProximo = ""
        varStrSQL = ""
        varIntContador = 0
        varIntValorCampo = 0.0
        varFinalSQL = ""

        varDCColumna = New DataColumn()

        ' The UPDLOCK hint makes the row read inside the Serializable transaction below keep an
        ' update lock until Commit. A second caller reading the same counter therefore waits
        ' instead of getting the same number.
        varStrSQL = _
                  " select " _
                   & idtNombreCampo.Trim() _
                   & "," _
                   & idtIndiceBusqueda.Trim() _
                   & " from " _
                   & idtTabla _
                   & " WITH (UPDLOCK)"


        ' Example: idtIndiceBusqueda "Codigo" gives "... WITH (UPDLOCK) Where Codigo = @p0", with
        ' @p0 set to the trimmed argument. Only the key value is a parameter; names go into the
        ' text as given.
        varStrSQL = varStrSQL & " Where " & idtIndiceBusqueda.Trim() & " = @p0"
        Try

            Dim varSqlDataAdapter As New SqlClient.SqlDataAdapter()
            Dim varSqlCommandBuilder As New SqlClient.SqlCommandBuilder()
            ' Reassigning the ByVal parameter only changes the local reference, so the caller's
            ' DataSet receives none of the rows read here.
            idtdsDataSet = New DataSet()

            idtSqlConexion.Open()
            ' Every command on this connection must carry this transaction, because SqlClient
            ' refuses to run a command on a connection with a pending local transaction unless the
            ' command is enlisted in it.
            Dim varSqlTransaction As SqlClient.SqlTransaction = idtSqlConexion.BeginTransaction(IsolationLevel.Serializable)
            Dim varSqlSelectCommand As New SqlClient.SqlCommand(varStrSQL, idtSqlConexion, varSqlTransaction)
            varSqlSelectCommand.Parameters.AddWithValue("@p0", idtArgumentoBusqueda.Trim())

            varSqlDataAdapter = New SqlClient.SqlDataAdapter(varSqlSelectCommand)
            varSqlDataAdapter.Fill(idtdsDataSet, idtTabla)
            ' Rows(0) is the only row used. With no match it throws IndexOutOfRangeException,
            ' which the Catch below handles.
            varDRFila = idtdsDataSet.Tables(idtTabla).Rows(0)

            ' A DBNull or empty counter leaves the value at 0, so the first number handed out is
            ' 1. Assigning the column into the Double relies on implicit conversion, so a value
            ' that is not numeric throws here.
            If Not String.IsNullOrEmpty(varDRFila(idtNombreCampo.Trim()).ToString()) Then
                varIntValorCampo = varDRFila(idtNombreCampo.Trim())
            Else
            End If
            ' Example: a stored 41 becomes 42, and 42 goes to PADL with "0" and idtLongitudCampo;
            ' PADL's result is the string returned.
            varIntValorCampo = varIntValorCampo + 1
            varFinalSQL = PADL(varIntValorCampo, "0", idtLongitudCampo)

            If idtIncrementar Then
                idtdsDataSet.Tables(idtTabla).Rows(0).Item(idtNombreCampo.Trim()) = varIntValorCampo
                ' The builder derives the UPDATE from the select command and needs a primary key
                ' or unique column among the selected columns. Since only idtNombreCampo and
                ' idtIndiceBusqueda are selected, one of them must be a key or unique column of
                ' idtTabla, or Update throws.
                varSqlCommandBuilder = New SqlClient.SqlCommandBuilder(varSqlDataAdapter)
                varSqlDataAdapter.Update(idtdsDataSet, idtTabla)
            End If
            ' Commit releases the lock. When idtIncrementar is False the number is only read and
            ' not stored, so another caller can receive the same value.
            varSqlTransaction.Commit()
            varSqlDataAdapter.Dispose()
            idtSqlConexion.Close()
            varStrNumeroProximo = varFinalSQL

        Catch ex As Exception
            ' Both messages are shown, and then Close rolls back any pending transaction. The
            ' function still returns the empty string set at the start.
            MsgBox("el error es en proximonumero " & Err.Description)
            System.Windows.Forms.MessageBox.Show(ex.Message & " Errores ")
            idtSqlConexion.Close()
        End Try

        Return varStrNumeroProximo

    End Function

    'Parametros Idtpos

    Function UltimoNumeroSecuencia(ByVal idtIndiceBusqueda As String, ByVal idtNombreCampo As String, ByVal idtTabla As String, _
                                      ByVal idtdsDataSet As DataSet, ByVal idtIncrementar As Boolean, _
                                      ByVal idtSqlConexion As SqlClient.SqlConnection) As String

        ' Reads the same kind of counter as ProximoNumeroSecuencia, but without a key filter and
        ' without padding. The next value is returned as the plain text of the Double, and it is
        ' stored when idtIncrementar is True. The result is set by assigning the function name, so
        ' any failure leaves the empty string set at the start.
        Dim varIntContador As Integer
        Dim varDCColumna As DataColumn
        Dim varDRFila As DataRow 'fila del dataset al que haga referecia
        Dim varStrSQL As String
        Dim varIntValorCampo As Double
        Dim varUltimoNumeroSecuencia As String

        UltimoNumeroSecuencia = ""
        varStrSQL = ""
        varIntContador = 0
        varIntValorCampo = 0.0

        varDCColumna = New DataColumn()

        ' There is no Where clause, so every row of idtTabla is read under UPDLOCK and only the
        ' first row the server returns is used. Unlike in the other methods, idtIndiceBusqueda is
        ' not trimmed here.
        varStrSQL = _
                  " select " _
                   & idtNombreCampo.Trim() _
                   & "," _
                   & idtIndiceBusqueda _
                   & " from " _
                   & idtTabla _
                   & " WITH (UPDLOCK)"

        Try

            Dim varSqlDataAdapter As New SqlClient.SqlDataAdapter()
            Dim varSqlCommandBuilder As New SqlClient.SqlCommandBuilder()
            ' A fresh local DataSet is filled, so the caller's DataSet gets none of the rows.
            idtdsDataSet = New DataSet()

            idtSqlConexion.Open()
            Dim varSqlTransaction As SqlClient.SqlTransaction = idtSqlConexion.BeginTransaction(IsolationLevel.Serializable)
            Dim varSqlSelectCommand As New SqlClient.SqlCommand(varStrSQL, idtSqlConexion, varSqlTransaction)

            varSqlDataAdapter = New SqlClient.SqlDataAdapter(varSqlSelectCommand)
            ' The builder is created before Fill. GetDeleteCommand, GetUpdateCommand and
            ' GetInsertCommand make it build all three commands now, from schema read through the
            ' select command. Building them fails when the selected columns hold no primary key or
            ' unique column.
            varSqlCommandBuilder = New SqlClient.SqlCommandBuilder(varSqlDataAdapter)
            varSqlDataAdapter.DeleteCommand = varSqlCommandBuilder.GetDeleteCommand()
            varSqlDataAdapter.UpdateCommand = varSqlCommandBuilder.GetUpdateCommand()
            varSqlDataAdapter.InsertCommand = varSqlCommandBuilder.GetInsertCommand()
            varSqlDataAdapter.Fill(idtdsDataSet, idtTabla)
            ' An empty table makes Rows(0) throw, and the error goes to the Catch.
            varDRFila = idtdsDataSet.Tables(idtTabla).Rows(0)


            If Not String.IsNullOrEmpty(varDRFila(idtNombreCampo.Trim()).ToString()) Then
                varIntValorCampo = varDRFila(idtNombreCampo.Trim())
            Else
            End If
            ' Example: a stored 41 gives 42, and the implicit conversion on the next line returns
            ' "42". A null or empty column gives "1".
            varIntValorCampo = varIntValorCampo + 1
            varUltimoNumeroSecuencia = varIntValorCampo
            If idtIncrementar Then
                ' The change is made on the row already held, and Update writes it with the
                ' prebuilt update command.
                varDRFila(idtNombreCampo.Trim()) = varIntValorCampo
                varSqlDataAdapter.Update(idtdsDataSet, idtTabla)
            End If
            varSqlTransaction.Commit()
            varSqlDataAdapter.Dispose()
            idtSqlConexion.Close()
            UltimoNumeroSecuencia = varUltimoNumeroSecuencia

        Catch ex As Exception
            ' Only the exception text is shown, and Close rolls back a pending transaction.
            System.Windows.Forms.MessageBox.Show(ex.Message & " Errores ")
            idtSqlConexion.Close()
        End Try

    End Function

    ''' <summary>
    ''' Sets one or more columns in the first row matched by one or more keys, then writes the row
    ''' back. Key names, key values, column names and column values can each be a comma-terminated
    ''' list, and the lists are paired by position. The result is the empty string in every path.
    ''' </summary>
    Function ActualizarMultiplesCampos(ByVal idtIndiceBusqueda As String, ByVal idtArgumentoBusqueda As String, _
                             ByVal idtNombreCampo As String, ByVal varValorCampo As Object, _
                             ByVal idtIndicePrimary As String, ByVal idtTabla As String, ByVal idtdsDataSet As DataSet, _
                             ByVal idtLockRecord As Boolean, ByVal idtSqlConexion As SqlClient.SqlConnection) As String

        Dim varStrNumeroProximo As String = ""
        Dim varStrCampo As String
        Dim varStrIndice As String
        Dim varIntContador As Integer = 0
        Dim varDCColumna As DataColumn
        Dim varDRFila As DataRow 'fila del dataset al que haga referecia
        Dim varStrSQL As String
        Dim varStrArgumentoBusqueda As String
        Dim varIndice() As String
        Dim varArgumento() As String
        Dim varValorNuevo() As String
        Dim varVector As Char
        Dim varIntNumeroComas As Integer
        Dim varStrValorAnterior As String
        Dim varStrValorNuevo As String
        Dim varParametros As New List(Of String)

        Dim varStrIndiceBusqueda As String
        Dim varStrNombreCampo As String

        Dim varIntValorCampo As Double = 0.0
        varDCColumna = New DataColumn()
        ' The parsed lists live in fixed arrays of 101 slots (indices 0 to 100). A list with more
        ' entries throws IndexOutOfRangeException during parsing.
        ReDim varIndice(100)
        ReDim varArgumento(100)
        ReDim varValorNuevo(100)

        ' A trailing comma marks a list, and dropping it lets the names sit directly in the select
        ' column list; for example "A,B," becomes "A,B".
        If Strings.Right(idtIndiceBusqueda.Trim(), 1) = "," Then
            varStrIndiceBusqueda = Strings.Left(idtIndiceBusqueda.Trim, Strings.Len(idtIndiceBusqueda.Trim()) - 1)
        Else
            varStrIndiceBusqueda = idtIndiceBusqueda.Trim()
        End If

        If Strings.Right(idtNombreCampo.Trim(), 1) = "," Then
            varStrCampo = Strings.Left(idtNombreCampo.Trim, Strings.Len(idtNombreCampo.Trim()) - 1)
        Else
            varStrCampo = idtNombreCampo.Trim()
        End If

        ' When idtIndicePrimary is given it is selected as well, so the command builder can find a
        ' key even if none of the searched or changed columns is one.
        If idtIndicePrimary.Trim <> "" Then

            varStrSQL = _
               " select " _
                & idtIndicePrimary.Trim() & "," _
                & varStrCampo.Trim() & "," _
                & varStrIndiceBusqueda.Trim() _
                & " from " _
                & idtTabla
        Else
            varStrSQL = _
              " select " _
               & varStrCampo.Trim() & "," _
               & varStrIndiceBusqueda.Trim() _
               & " from " _
               & idtTabla
        End If

        Try
            ' Argument values are split only when the text ends with a comma. Each comma closes
            ' one value, so any text after the last comma is dropped, and spaces around values are
            ' kept. Example: "7,15," fills varArgumento(0)="7" and varArgumento(1)="15".
            If Strings.Right(idtArgumentoBusqueda.ToString.Trim(), 1) = "," Then
                varIntNumeroComas = 0
                varStrArgumentoBusqueda = ""
                For Each varVector In idtArgumentoBusqueda.ToString
                    If varVector.ToString = "," Then
                        varArgumento(varIntNumeroComas) = varStrArgumentoBusqueda
                        varIntNumeroComas = varIntNumeroComas + 1
                        varStrArgumentoBusqueda = ""
                    Else
                        varStrArgumentoBusqueda = varStrArgumentoBusqueda + varVector
                    End If
                Next

            End If
            varIntNumeroComas = 0
            varStrArgumentoBusqueda = ""
            ' Each key name closed by a comma adds "name = @pN and ", with the argument at the
            ' same position as parameter N; & "" turns an unfilled slot (Nothing) into an empty
            ' string. Example: "A,B," with "7,15," gives "Where A = @p0 and B = @p1" once the
            ' trailing "and" is cut, with @p0="7" and @p1="15".
            If Strings.Right(idtIndiceBusqueda.ToString.Trim(), 1) = "," Then
                varStrSQL = varStrSQL + " Where "
                For Each varVector In idtIndiceBusqueda.ToString
                    If varVector.ToString = "," Then
                        varIndice(varIntNumeroComas) = varStrArgumentoBusqueda
                        varParametros.Add(varArgumento(varIntNumeroComas) & "")
                        varStrSQL = varStrSQL + varIndice(varIntNumeroComas) & " = @p" & varIntNumeroComas & " and "
                        varIntNumeroComas = varIntNumeroComas + 1
                        varStrArgumentoBusqueda = ""
                    Else
                        varStrArgumentoBusqueda = varStrArgumentoBusqueda + varVector
                    End If
                Next
                If Strings.Right(varStrSQL.Trim(), 3) = "and" Then
                    varStrSQL = Strings.Left(varStrSQL.Trim, Strings.Len(varStrSQL.Trim()) - 3)
                End If
            Else
                ' A key name without a trailing comma is matched against the whole trimmed
                ' argument text as @p0.
                varParametros.Add(idtArgumentoBusqueda.Trim)
                varStrSQL = varStrSQL & " Where " & idtIndiceBusqueda.Trim() & " = @p0"
            End If

            ' Values are split the same way into varValorNuevo, each slot a string. A value whose
            ' text does not end with a comma is later stored whole, as the Object passed in.
            If Strings.Right(varValorCampo.ToString().Trim(), 1) = "," Then
                varIntNumeroComas = 0
                varStrValorAnterior = ""
                For Each varVector In varValorCampo.ToString
                    If varVector.ToString = "," Then
                        varValorNuevo(varIntNumeroComas) = varStrValorAnterior
                        varIntNumeroComas = varIntNumeroComas + 1
                        varStrValorAnterior = ""

                    Else
                        varStrValorAnterior = varStrValorAnterior + varVector
                    End If
                Next
            End If

        Catch ex As Exception
            ' After this message, execution still goes on to the database step with whatever SQL
            ' and parameters were built.
            MsgBox("1. Error. Funcion (ActualizarCampo de la clase ClassDataControles)  Descripcion :" & _
                   Err.Description & " SQL " & varStrSQL.Trim())
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

        Try
            Dim varSqlDataAdapter As New SqlClient.SqlDataAdapter()
            Dim varSqlCommandBuilder As New SqlClient.SqlCommandBuilder()
            ' As in the sequence methods, only the local reference changes, and the caller's
            ' DataSet is not filled.
            idtdsDataSet = New DataSet()
            ' With idtLockRecord, the read and the update share one Serializable transaction, so
            ' the matched row stays locked from Fill to Commit. Without it, each command runs on
            ' its own.
            If idtLockRecord Then
                idtSqlConexion.Open()
                Dim varSqlTransaction As SqlClient.SqlTransaction = idtSqlConexion.BeginTransaction(IsolationLevel.Serializable)

                Dim varSqlSelectCommand As New SqlClient.SqlCommand(varStrSQL, idtSqlConexion, varSqlTransaction)
                For varIntParametro As Integer = 0 To varParametros.Count - 1
                    varSqlSelectCommand.Parameters.AddWithValue("@p" & varIntParametro, varParametros(varIntParametro))
                Next
                varSqlDataAdapter = New SqlClient.SqlDataAdapter(varSqlSelectCommand)
                varSqlDataAdapter.Fill(idtdsDataSet, idtTabla)
                ' Only the first matched row is changed, even when the keys match several rows. No
                ' match makes Rows(0) throw.
                varDRFila = idtdsDataSet.Tables(idtTabla).Rows(0)

                ' Column names are walked like the values and matched by position: the Nth name,
                ' trimmed, gets varValorNuevo(N), so both lists must be in the same order.
                ' Example: "Precio,Cant," with "10,3," sets Precio to "10" and Cant to "3".
                If Strings.Right(idtNombreCampo.ToString.Trim(), 1) = "," Then
                    varIntNumeroComas = 0
                    varStrValorNuevo = ""
                    For Each varVector In idtNombreCampo.ToString
                        If varVector.ToString = "," Then
                            varStrIndice = varStrValorNuevo
                            idtdsDataSet.Tables(idtTabla).Rows(0).Item(varStrIndice.Trim()) = varValorNuevo(varIntNumeroComas)

                            varIntNumeroComas = varIntNumeroComas + 1
                            varStrValorNuevo = ""
                        Else
                            varStrValorNuevo = varStrValorNuevo + varVector
                        End If
                    Next
                Else
                    idtdsDataSet.Tables(idtTabla).Rows(0).Item(idtNombreCampo.Trim()) = varValorCampo
                End If

                ' Creating the builder on the adapter is what gives Update its generated UPDATE,
                ' and that needs a key or unique column among the selected columns.
                varSqlCommandBuilder = New SqlClient.SqlCommandBuilder(varSqlDataAdapter)

                varSqlDataAdapter.Update(idtdsDataSet, idtTabla)

                ' Commit ends the lock. If Update or the row work throws first, the Catch closes
                ' the connection, which rolls the transaction back.
                varSqlTransaction.Commit()
                varSqlDataAdapter.Dispose()
                idtSqlConexion.Close()
            Else

                ' This branch repeats the same read and assignment without a transaction. The
                ' generated UPDATE compares the original values read, so a change made by another
                ' writer between Fill and Update makes Update throw DBConcurrencyException.
                idtSqlConexion.Open()
                Dim varSqlSelectCommand As New SqlClient.SqlCommand(varStrSQL, idtSqlConexion)
                For varIntParametro As Integer = 0 To varParametros.Count - 1
                    varSqlSelectCommand.Parameters.AddWithValue("@p" & varIntParametro, varParametros(varIntParametro))
                Next
                varSqlDataAdapter = New SqlClient.SqlDataAdapter(varSqlSelectCommand)
                varSqlDataAdapter.Fill(idtdsDataSet, idtTabla)
                varDRFila = idtdsDataSet.Tables(idtTabla).Rows(0)

                If Strings.Right(idtNombreCampo.ToString.Trim(), 1) = "," Then
                    varIntNumeroComas = 0
                    varStrValorNuevo = ""
                    For Each varVector In idtNombreCampo.ToString
                        If varVector.ToString = "," Then
                            varStrIndice = varStrValorNuevo
                            idtdsDataSet.Tables(idtTabla).Rows(0).Item(varStrIndice.Trim()) = varValorNuevo(varIntNumeroComas)
                            varIntNumeroComas = varIntNumeroComas + 1
                            varStrValorNuevo = ""
                        Else
                            varStrValorNuevo = varStrValorNuevo + varVector
                        End If
                    Next
                Else
                    idtdsDataSet.Tables(idtTabla).Rows(0).Item(idtNombreCampo.Trim()) = varValorCampo
                End If
                varSqlCommandBuilder = New SqlClient.SqlCommandBuilder(varSqlDataAdapter)
                varSqlDataAdapter.Update(idtdsDataSet, idtTabla)
                varSqlDataAdapter.Dispose()
                idtSqlConexion.Close()
            End If


        Catch ex As Exception
            ' Closing here also rolls back a transaction left open by a failure in the locked
            ' branch.
            MsgBox("2. Error. Funcion (ActualizarCampo de la clase ClassDataControles)  Descripcion :" & _
                   Err.Description & " SQL " & varStrSQL.Trim())
            System.Windows.Forms.MessageBox.Show(ex.Message & " Errores ")
            idtSqlConexion.Close()
        End Try

        Return varStrNumeroProximo

    End Function

    'Actualizar Campo
    '** Este codigo solo actualiza la informacion, si el registro esta bloqueado, lo hace
    Function ActualizarCampo(ByVal idtIndiceBusqueda As String, ByVal idtArgumentoBusqueda As String, _
                                 ByVal idtNombreCampo As String, ByVal varValorCampo As Object, _
                                 ByVal idtIndicePrimary As String, ByVal idtTabla As String, ByVal idtdsDataSet As DataSet, _
                                 ByVal idtLockRecord As Boolean, ByVal idtSqlConexion As SqlClient.SqlConnection) As String

        ' Changes the single column idtNombreCampo in the first row matching the keys. Unlike
        ' ActualizarMultiplesCampos, the field name is never split on commas.
        Dim varStrNumeroProximo As String = ""
        Dim varIntContador As Integer = 0
        Dim varDCColumna As DataColumn
        Dim varDRFila As DataRow 'fila del dataset al que haga referecia
        Dim varStrSQL As String
        Dim varStrArgumentoBusqueda As String
        Dim varIndice() As String
        Dim varArgumento() As String
        Dim varVector As Char
        Dim varIntNumeroComas As Integer
        Dim varStrNombreCampo As String
        Dim varDblValorSumadoraNueva As Double
        Dim varStrIndiceBusqueda As String
        Dim varIntValorCampo As Double = 0.0
        Dim varParametros As New List(Of String)

        varDCColumna = New DataColumn()
        ' Key names and argument values use the same fixed 101-slot arrays and comma-list rules as
        ' ActualizarMultiplesCampos. The result is the empty string in every path.
        ReDim varIndice(100)
        ReDim varArgumento(100)

        If Strings.Right(idtIndiceBusqueda.Trim(), 1) = "," Then
            varStrIndiceBusqueda = Strings.Left(idtIndiceBusqueda.Trim, Strings.Len(idtIndiceBusqueda.Trim()) - 1)
        Else
            varStrIndiceBusqueda = idtIndiceBusqueda.Trim()
        End If

        If idtIndicePrimary.Trim <> "" Then
            varStrSQL = _
               " select " _
                & idtIndicePrimary.Trim() & "," _
                & idtNombreCampo.Trim() & "," _
                & varStrIndiceBusqueda.Trim() _
                & " from " _
                & idtTabla

        Else

            varStrSQL = _
               " select " _
                & idtNombreCampo.Trim() & "," _
                & varStrIndiceBusqueda.Trim() _
                & " from " _
                & idtTabla

        End If
        ' Parsing errors here are swallowed without a message, and the database step below still
        ' runs with whatever SQL was built.
        Try
            If Strings.Right(idtArgumentoBusqueda.ToString.Trim(), 1) = "," Then
                varIntNumeroComas = 0
                varStrArgumentoBusqueda = ""
                For Each varVector In idtArgumentoBusqueda.ToString
                    If varVector.ToString = "," Then
                        varArgumento(varIntNumeroComas) = varStrArgumentoBusqueda
                        varIntNumeroComas = varIntNumeroComas + 1
                        varStrArgumentoBusqueda = ""
                    Else
                        varStrArgumentoBusqueda = varStrArgumentoBusqueda + varVector
                    End If
                Next
            End If
            varIntNumeroComas = 0
            varStrArgumentoBusqueda = ""
            If Strings.Right(idtIndiceBusqueda.ToString.Trim(), 1) = "," Then
                varStrSQL = varStrSQL + " Where "

                For Each varVector In idtIndiceBusqueda.ToString
                    If varVector.ToString = "," Then
                        varIndice(varIntNumeroComas) = varStrArgumentoBusqueda
                        varParametros.Add(varArgumento(varIntNumeroComas) & "")
                        varStrSQL = varStrSQL + varIndice(varIntNumeroComas) & " = @p" & varIntNumeroComas & " and "
                        varIntNumeroComas = varIntNumeroComas + 1
                        varStrArgumentoBusqueda = ""
                    Else
                        varStrArgumentoBusqueda = varStrArgumentoBusqueda + varVector
                    End If
                Next
                If Strings.Right(varStrSQL.Trim(), 3) = "and" Then
                    varStrSQL = Strings.Left(varStrSQL.Trim, Strings.Len(varStrSQL.Trim()) - 3)
                End If
            Else
                varParametros.Add(idtArgumentoBusqueda.Trim)
                varStrSQL = varStrSQL & " Where " & idtIndiceBusqueda.Trim() & " = @p0"
            End If

        Catch ex As Exception


        End Try

        Try
            Dim varSqlDataAdapter As New SqlClient.SqlDataAdapter()
            Dim varSqlCommandBuilder As New SqlClient.SqlCommandBuilder()
            idtdsDataSet = New DataSet()
            ' The two branches differ in effect, not only in locking. With idtLockRecord the
            ' passed value is added to the number stored in the column; without it the value
            ' replaces the column.
            If idtLockRecord Then
                idtSqlConexion.Open()
                Dim varSqlTransaction As SqlClient.SqlTransaction = idtSqlConexion.BeginTransaction(IsolationLevel.Serializable)

                Dim varSqlSelectCommand As New SqlClient.SqlCommand(varStrSQL, idtSqlConexion, varSqlTransaction)
                For varIntParametro As Integer = 0 To varParametros.Count - 1
                    varSqlSelectCommand.Parameters.AddWithValue("@p" & varIntParametro, varParametros(varIntParametro))
                Next
                varSqlDataAdapter = New SqlClient.SqlDataAdapter(varSqlSelectCommand)
                varSqlDataAdapter.Fill(idtdsDataSet, idtTabla)
                varDRFila = idtdsDataSet.Tables(idtTabla).Rows(0)

                If Not String.IsNullOrEmpty(varDRFila(idtNombreCampo.Trim()).ToString()) Then
                    varDblValorSumadoraNueva = varDRFila(idtNombreCampo.Trim())
                Else
                End If

                ' Example: a stored 10.5 plus varValorCampo 2 stores 12.5, and a null or empty
                ' column counts as 0, so it stores 2. Because varValorCampo is an Object, the
                ' addition is late-bound and throws when the value is not numeric.
                varDblValorSumadoraNueva = varDblValorSumadoraNueva + varValorCampo

                idtdsDataSet.Tables(idtTabla).Rows(0).Item(idtNombreCampo.Trim()) = varDblValorSumadoraNueva

                varSqlCommandBuilder = New SqlClient.SqlCommandBuilder(varSqlDataAdapter)

                ' Update runs while the Serializable transaction still holds the row read by Fill,
                ' so no other transaction can change the column between the read and the write.
                varSqlDataAdapter.Update(idtdsDataSet, idtTabla)

                varSqlTransaction.Commit()
                varSqlDataAdapter.Dispose()
                idtSqlConexion.Close()
            Else

                idtSqlConexion.Open()
                Dim varSqlSelectCommand As New SqlClient.SqlCommand(varStrSQL, idtSqlConexion)
                For varIntParametro As Integer = 0 To varParametros.Count - 1
                    varSqlSelectCommand.Parameters.AddWithValue("@p" & varIntParametro, varParametros(varIntParametro))
                Next
                varSqlDataAdapter = New SqlClient.SqlDataAdapter(varSqlSelectCommand)
                varSqlDataAdapter.Fill(idtdsDataSet, idtTabla)
                varDRFila = idtdsDataSet.Tables(idtTabla).Rows(0)
                ' Here the value overwrites the column as given, with no transaction. No match
                ' makes Rows(0) throw, and the error goes to the Catch.
                idtdsDataSet.Tables(idtTabla).Rows(0).Item(idtNombreCampo.Trim()) = varValorCampo
                varSqlCommandBuilder = New SqlClient.SqlCommandBuilder(varSqlDataAdapter)
                varSqlDataAdapter.Update(idtdsDataSet, idtTabla)
                varSqlDataAdapter.Dispose()
                idtSqlConexion.Close()
            End If


        Catch ex As Exception
            ' The error is shown. Closing rolls back a pending transaction, and the caller still
            ' receives an empty string.
            MsgBox("2. Error. Funcion (ActualizarCampo de la clase ClassDataControles)  Descripcion :" & _
                   Err.Description & " SQL " & varStrSQL.Trim())
            idtSqlConexion.Close()
        End Try

        Return varStrNumeroProximo

    End Function


    ''' <summary>
    ''' Uses the same key handling as ActualizarCampo, but both branches overwrite the single column
    ''' with varValorCampo. The rows are filled into a local DataSet, since no DataSet is passed in.
    ''' The locked branch differs only in running the read and the write in one Serializable
    ''' transaction, and the result is the empty string in every path.
    ''' </summary>
    Function ActualizarCampoGP(ByVal idtIndiceBusqueda As String, ByVal idtArgumentoBusqueda As String, _
                                ByVal idtNombreCampo As String, ByVal varValorCampo As Object, _
                                ByVal idtIndicePrimary As String, ByVal idtTabla As String, _
                                ByVal idtLockRecord As Boolean, ByVal idtSqlConexion As SqlClient.SqlConnection) As String

        Dim varStrNumeroProximo As String = ""
        Dim varIntContador As Integer = 0
        Dim varDCColumna As DataColumn
        Dim varDRFila As DataRow 'fila del dataset al que haga referecia
        Dim varStrSQL As String
        Dim varStrArgumentoBusqueda As String
        Dim varIndice() As String
        Dim varArgumento() As String
        Dim varVector As Char
        Dim varIntNumeroComas As Integer
        Dim varStrNombreCampo As String
        Dim varDblValorSumadoraNueva As Double
        Dim varStrIndiceBusqueda As String
        Dim varIntValorCampo As Double = 0.0
        Dim varDSDataset As DataSet
        Dim varParametros As New List(Of String)

        varDCColumna = New DataColumn()
        ReDim varIndice(100)
        ReDim varArgumento(100)

        If Strings.Right(idtIndiceBusqueda.Trim(), 1) = "," Then
            varStrIndiceBusqueda = Strings.Left(idtIndiceBusqueda.Trim, Strings.Len(idtIndiceBusqueda.Trim()) - 1)
        Else
            varStrIndiceBusqueda = idtIndiceBusqueda.Trim()
        End If


        If idtIndicePrimary.Trim <> "" Then
            varStrSQL = _
               " select " _
                & idtIndicePrimary.Trim() & "," _
                & idtNombreCampo.Trim() & "," _
                & varStrIndiceBusqueda.Trim() _
                & " from " _
                & idtTabla

        Else
            varStrSQL = _
               " select " _
                & idtNombreCampo.Trim() & "," _
                & varStrIndiceBusqueda.Trim() _
                & " from " _
                & idtTabla
        End If
        ' As in ActualizarCampo, a parsing error is dropped without a message and the database
        ' step still runs.
        Try
            If Strings.Right(idtArgumentoBusqueda.ToString.Trim(), 1) = "," Then
                varIntNumeroComas = 0
                varStrArgumentoBusqueda = ""
                For Each varVector In idtArgumentoBusqueda.ToString
                    If varVector.ToString = "," Then
                        varArgumento(varIntNumeroComas) = varStrArgumentoBusqueda
                        varIntNumeroComas = varIntNumeroComas + 1
                        varStrArgumentoBusqueda = ""
                    Else
                        varStrArgumentoBusqueda = varStrArgumentoBusqueda + varVector
                    End If
                Next
            End If
            varIntNumeroComas = 0
            varStrArgumentoBusqueda = ""
            If Strings.Right(idtIndiceBusqueda.ToString.Trim(), 1) = "," Then
                varStrSQL = varStrSQL + " Where "

                For Each varVector In idtIndiceBusqueda.ToString
                    If varVector.ToString = "," Then
                        varIndice(varIntNumeroComas) = varStrArgumentoBusqueda
                        varParametros.Add(varArgumento(varIntNumeroComas) & "")
                        varStrSQL = varStrSQL + varIndice(varIntNumeroComas) & " = @p" & varIntNumeroComas & " and "
                        varIntNumeroComas = varIntNumeroComas + 1
                        varStrArgumentoBusqueda = ""
                    Else
                        varStrArgumentoBusqueda = varStrArgumentoBusqueda + varVector
                    End If
                Next
                If Strings.Right(varStrSQL.Trim(), 3) = "and" Then
                    varStrSQL = Strings.Left(varStrSQL.Trim, Strings.Len(varStrSQL.Trim()) - 3)
                End If
            Else
                varParametros.Add(idtArgumentoBusqueda.Trim)
                varStrSQL = varStrSQL & " Where " & idtIndiceBusqueda.Trim() & " = @p0"
            End If

        Catch ex As Exception

        End Try

        Try
            Dim varSqlDataAdapter As New SqlClient.SqlDataAdapter()
            Dim varSqlCommandBuilder As New SqlClient.SqlCommandBuilder()
            varDSDataset = New DataSet()
            ' With idtLockRecord, a failure before Commit reaches the Catch, whose Close rolls the
            ' transaction back.
            If idtLockRecord Then
                idtSqlConexion.Open()
                Dim varSqlTransaction As SqlClient.SqlTransaction = idtSqlConexion.BeginTransaction(IsolationLevel.Serializable)

                Dim varSqlSelectCommand As New SqlClient.SqlCommand(varStrSQL, idtSqlConexion, varSqlTransaction)
                For varIntParametro As Integer = 0 To varParametros.Count - 1
                    varSqlSelectCommand.Parameters.AddWithValue("@p" & varIntParametro, varParametros(varIntParametro))
                Next
                varSqlDataAdapter = New SqlClient.SqlDataAdapter(varSqlSelectCommand)
                varSqlDataAdapter.Fill(varDSDataset, idtTabla)
                varDRFila = varDSDataset.Tables(idtTabla).Rows(0)
                ' Only the first matched row changes, and no match makes Rows(0) throw.
                varDSDataset.Tables(idtTabla).Rows(0).Item(idtNombreCampo.Trim()) = varValorCampo

                varSqlCommandBuilder = New SqlClient.SqlCommandBuilder(varSqlDataAdapter)

                varSqlDataAdapter.Update(varDSDataset, idtTabla)

                varSqlTransaction.Commit()
                varSqlDataAdapter.Dispose()

                idtSqlConexion.Close()
            Else

                idtSqlConexion.Open()
                Dim varSqlSelectCommand As New SqlClient.SqlCommand(varStrSQL, idtSqlConexion)
                For varIntParametro As Integer = 0 To varParametros.Count - 1
                    varSqlSelectCommand.Parameters.AddWithValue("@p" & varIntParametro, varParametros(varIntParametro))
                Next
                varSqlDataAdapter = New SqlClient.SqlDataAdapter(varSqlSelectCommand)
                varSqlDataAdapter.Fill(varDSDataset, idtTabla)
                varDRFila = varDSDataset.Tables(idtTabla).Rows(0)
                ' Without a transaction, the generated UPDATE still compares the original values
                ' read, so a row changed by another writer since Fill makes Update throw
                ' DBConcurrencyException.
                varDSDataset.Tables(idtTabla).Rows(0).Item(idtNombreCampo.Trim()) = varValorCampo
                varSqlCommandBuilder = New SqlClient.SqlCommandBuilder(varSqlDataAdapter)
                varSqlDataAdapter.Update(varDSDataset, idtTabla)
                varSqlDataAdapter.Dispose()

                idtSqlConexion.Close()
            End If


        Catch ex As Exception
            ' The same message text as ActualizarCampo is shown, followed by the exception text.
            MsgBox("2. Error. Funcion (ActualizarCampo de la clase ClassDataControles)  Descripcion :" & _
                   Err.Description & " SQL " & varStrSQL.Trim())
            System.Windows.Forms.MessageBox.Show(ex.Message & " Errores ")
            idtSqlConexion.Close()
        End Try

        Return varStrNumeroProximo

    End Function


End Class
