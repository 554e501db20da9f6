' Fills the controls of a form from database rows and, for stored procedures, also reads control
' values to supply the procedure's parameters. The two label variants select a table through ODBC
' or OLE DB and treat each row as a name/value pair passed to fnFillControlsRecursive.
' DisplayDataTableOledb selects the rows that match one or more key values and passes every
' non-empty cell under its column name. DisplayDataTableSp reads a procedure's parameter list from
' spGetStoredProcParams, takes each value from fnAssignDataControlRecursive or a typed default,
' runs the procedure and feeds each result column back the same way. The first three methods build
' their own connection from gStrConnectionStringDB1, while the procedure variant uses the passed
' ODBC connection and sqlConncnConCCDExStatus; errors are shown in message boxes, and each method
' returns True only when at least one value was passed to fnFillControlsRecursive.
Imports AlvaNor.ModuloControl
Imports AlvaNor.ModuloConexion

Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Friend Class ClassDataControles

#Region "Funciones para Tabla de Cabeceras"


#Region "DisplayLabelDataTableOdbc"
    ' Fills the form controls with the proper values ODBC
    ' Calls Recursive function
    ' True = Good response
    Public Function DisplayLabelDataTableOdbc(ByVal ddformulario As Form, ByVal ddStrTabla As String,
                                              ByVal ddStrCampos As String, ByVal ddstrFldCol As String,
                                              ByVal ddstrFldData As String, ByVal ddStrConexion As OdbcConnection) As Boolean
        ' Builds a plain select and fills a table named after ddStrTabla. Each row is then read as
        ' a pair: the ddstrFldCol cell is the name and the ddstrFldData cell is the value handed
        ' to fnFillControlsRecursive. Example: with rows ("lblTotal","12") and ("lblIva",""), only
        ' one call is made, for lblTotal with 12, and the result is True.
        Dim lobjDataAdapter As OdbcDataAdapter
        Dim lobjDataSet As DataSet
        Dim lStrSQL As String
        Dim lBlnProcessed As Boolean

        lBlnProcessed = False
        ' ddStrTabla and ddStrCampos are joined into the statement text exactly as given, so they
        ' must already be valid SQL. An empty column list selects every column.
        If ddStrCampos <> "" Then
            lStrSQL = "SELECT " & ddStrCampos & " FROM " & ddStrTabla
        Else
            lStrSQL = "SELECT * FROM " & ddStrTabla
        End If

        Try
            ' The connection passed in is replaced by a new one built from
            ' gStrConnectionStringDB1, so the argument is used only if this constructor throws.
            ' That exception is ignored.
            ddStrConexion = New OdbcConnection(gStrConnectionStringDB1)
        Catch errExec As Exception
        End Try

        lobjDataAdapter = New OdbcDataAdapter(lStrSQL, ddStrConexion)
        lobjDataSet = New DataSet


        Try
            ' The connection is closed on both paths, so it is not left open after a failed fill.
            ' If the fill never created a table named ddStrTabla, the loop below fails and the
            ' second handler shows that error, leaving the result False.
            ddStrConexion.Open()
            lobjDataAdapter.Fill(lobjDataSet, ddStrTabla)
            ddStrConexion.Close()
        Catch errExec As Exception
            ddStrConexion.Close()
            MessageBox.Show(errExec.Message)
        End Try

        Try

            For Each lobjDataRowTMP As DataRow In lobjDataSet.Tables(ddStrTabla).Rows
                ' ToString turns DBNull into an empty string, so rows with a null or empty name or
                ' value are skipped. This check also ensures the name cell can be converted to
                ' String on the next lines.
                If Not String.IsNullOrEmpty(lobjDataRowTMP(ddstrFldCol).ToString) And
                    Not String.IsNullOrEmpty(lobjDataRowTMP(ddstrFldData).ToString) = True Then

                    Dim lObjValorTMP As Object = lobjDataRowTMP(ddstrFldData)
                    Dim lStrNombre As String = lobjDataRowTMP(ddstrFldCol)

                    ' The value keeps its original type (number, date or text). The Boolean
                    ' returned by the call is ignored, and the result turns True as soon as one
                    ' row is passed on.
                    Dim lBlnProcesedTMP As Boolean = fnFillControlsRecursive(ddformulario, ddStrTabla, lStrNombre, lObjValorTMP)
                    lBlnProcessed = True
                End If
            Next

        Catch errExec As Exception
            MessageBox.Show(errExec.Message)
        End Try

        Return lBlnProcessed

    End Function
#End Region


#Region "DisplayLabelDataTableOledb"
    ' Fills the form controls with the proper values OLEDB
    ' Calls Recursive function
    ' True = Good response
    Public Function DisplayLabelDataTableOledb(ByVal ddformulario As Form, ByVal ddStrTabla As String,
                                               ByVal ddStrCampos As String, ByVal ddstrFldCol As String,
                                               ByVal ddstrFldData As String, ByVal ddStrConexion As OleDbConnection) As Boolean
        ' Follows the same steps as DisplayLabelDataTableOdbc, but with OLE DB classes. The
        ' connection argument is likewise replaced by one built from gStrConnectionStringDB1.
        Dim lobjDataAdapter As OleDbDataAdapter
        Dim lobjDataSet As DataSet
        Dim lStrSQL As String
        Dim lBlnProcessed As Boolean

        lBlnProcessed = False
        If ddStrCampos <> "" Then
            lStrSQL = "SELECT " & ddStrCampos & " FROM " & ddStrTabla
        Else
            lStrSQL = "SELECT * FROM " & ddStrTabla
        End If

        Try
            ddStrConexion = New OleDbConnection(gStrConnectionStringDB1)
        Catch errExec As Exception
        End Try

        lobjDataAdapter = New OleDbDataAdapter(lStrSQL, ddStrConexion)
        lobjDataSet = New DataSet


        Try
            ddStrConexion.Open()
            lobjDataAdapter.Fill(lobjDataSet, ddStrTabla)
            ddStrConexion.Close()
        Catch errExec As Exception
            ddStrConexion.Close()
            MessageBox.Show(errExec.Message)
        End Try

        Try

            ' An empty result or null cells give no calls and a False result. As in the ODBC
            ' variant, a failed fill surfaces here as an error shown by the handler below.
            For Each lobjDataRowTMP As DataRow In lobjDataSet.Tables(ddStrTabla).Rows
                If Not String.IsNullOrEmpty(lobjDataRowTMP(ddstrFldCol).ToString) And
                    Not String.IsNullOrEmpty(lobjDataRowTMP(ddstrFldData).ToString) = True Then

                    Dim lObjValorTMP As Object = lobjDataRowTMP(ddstrFldData)
                    Dim lStrNombre As String = lobjDataRowTMP(ddstrFldCol)

                    Dim lBlnProcesedTMP As Boolean = fnFillControlsRecursive(ddformulario, ddStrTabla, lStrNombre, lObjValorTMP)
                    lBlnProcessed = True
                End If
            Next

        Catch errExec As Exception
            MessageBox.Show(errExec.Message)
        End Try

        Return lBlnProcessed

    End Function
#End Region


#Region "DisplayDataTableOledb"
    ' Displays a DataTable with the proper values OLEDB
    ' Calls Recursive function
    ' True = Good response
    Public Function DisplayDataTableOledb(ByVal ddformulario As Form, ByVal ddStrTabla As String,
                                            ByVal ddStrCampos As String, ByVal ddstrIndiceParametro As String,
                                            ByVal ddstrParametro As String, ByVal ddStrConexion As OleDbConnection) As Boolean
        ' Selects the rows of ddStrTabla whose key columns equal the given values, ordered by
        ' those keys, and passes every non-empty cell to fnFillControlsRecursive under its column
        ' name. A key list whose trimmed text ends in a comma switches to the multi-key form,
        ' where names and values are comma-terminated lists matched by position. Otherwise
        ' ddstrIndiceParametro is one column name and ddstrParametro is its single value.
        Dim lobjDataAdapter As OleDbDataAdapter
        Dim lobjDataSet As DataSet
        Dim lStrSQL As String
        Dim lBlnProcessed As Boolean

        ' These arrays hold up to 101 key names and values (indexes 0 to 100). A 102nd
        ' comma-terminated entry raises an index error, which is outside any handler here and
        ' reaches the caller.
        Dim lChArrayValor(100) As String
        Dim lChArrayCampo(100) As String
        ' Values are stored in the order their ? markers appear in the statement, because OLE DB
        ' binds parameters by position, not by name.
        Dim lLstValores As New List(Of String)

        Dim lSource As String = ""

        Dim lIntCount As Integer = 0
        Dim lIntBoxCount As Integer = 0
        Dim lCharTMP As Char = ""

        Dim lStrCampos As String = ""
        Dim lStrQuery As String = ""

        lBlnProcessed = False

        Dim lStrCamposLlaveSeparado As String
        Dim lStrCamposLlaveJunto As String
        lStrCamposLlaveSeparado = ""
        lStrCamposLlaveJunto = ""

        ' Check if there are one or more keys for the data table
        If Microsoft.VisualBasic.Right(ddstrIndiceParametro.ToString.Trim(), 1) = "," Then

            ' String key given make the where statement
            'Intialize query for where statement
            If ddStrCampos <> "" Then
                lStrSQL = "SELECT " & ddStrCampos & " FROM " & ddStrTabla & " where "
            Else
                lStrSQL = "SELECT * FROM " & ddStrTabla & " where "
            End If

            'reset inex to zero
            lIntCount = 0
            ' Set where parameters to the proper table columns
            For Each lCharTMP In ddstrIndiceParametro.ToString
                ' Each comma closes one key name, and characters after the last comma are never
                ' stored. Example: "CODE,LINE," stores CODE at index 0 and LINE at index 1.
                If lCharTMP.ToString = "," Then

                    ' Next value
                    lChArrayCampo(lIntCount) = lSource
                    lIntCount += 1
                    lSource = ""
                Else
                    lSource = lSource + lCharTMP
                End If

            Next

            'reset index to zero
            lIntCount = 0
            ' Values are split the same way, and only a closing comma emits a condition, so the
            ' number of value entries decides how many conditions are added. Values are not
            ' trimmed, so spaces around commas stay in them. Example: keys "CODE,LINE," with
            ' values "A1,3," give "where CODE = ? and LINE = ? and ", with "A1" and "3" queued as
            ' text.
            For Each lCharTMP In ddstrParametro.ToString
                If lCharTMP.ToString = "," Then

                    ' Next value
                    lChArrayValor(lIntCount) = lSource

                    lStrSQL = lStrSQL & lChArrayCampo(lIntCount) & " = ? and "
                    lLstValores.Add(lChArrayValor(lIntCount))

                    lIntCount += 1
                    lSource = ""
                Else
                    lSource = lSource + lCharTMP
                End If

            Next

            ' Remove the trailing and from the where statement

            If Microsoft.VisualBasic.Right(lStrSQL.Trim(), 3) = "and" Then
                ' Trims the statement and drops the final "and", leaving "... where CODE = ? and
                ' LINE = ?" in the example.
                lStrSQL = Microsoft.VisualBasic.Left(lStrSQL.Trim(), Len(lStrSQL.Trim()) - 3)
            End If

            If Microsoft.VisualBasic.Right(ddstrIndiceParametro.ToString.Trim(), 1) = "," Then
                ' The key list without its closing comma doubles as the order by list, so the
                ' example ends in " order by  CODE,LINE".
                lStrCamposLlaveSeparado = Microsoft.VisualBasic.Left(ddstrIndiceParametro.ToString.Trim(), Len(ddstrIndiceParametro.ToString.Trim()) - 1)
            End If

            lStrSQL = lStrSQL.Trim() & " order by  " & lStrCamposLlaveSeparado

        Else

            If ddStrCampos <> "" Then
                ' In the single-key form, one ? marker is bound to ddstrParametro, and the same
                ' column orders the rows.
                lStrSQL = "SELECT " & ddStrCampos & " FROM " & ddStrTabla & " where " & ddstrIndiceParametro & " = ?" & " order by " & ddstrIndiceParametro
            Else
                lStrSQL = "SELECT * FROM " & ddStrTabla & " where " & ddstrIndiceParametro & " = ?" & " order by  " & ddstrIndiceParametro
            End If
            ' If(...) sends an empty string when ddstrParametro is Nothing, so the single marker
            ' always has a parameter.
            lLstValores.Add(If(ddstrParametro, ""))

        End If


        Try
            ddStrConexion = New OleDbConnection(gStrConnectionStringDB1)
        Catch errExec As Exception
        End Try

        lobjDataAdapter = New OleDbDataAdapter(lStrSQL, ddStrConexion)
        For Each lStrValorTMP As String In lLstValores
            ' AddWithValue with a String makes every key value a text parameter. The "?" name is
            ' not used for binding; list order decides which marker each value fills.
            lobjDataAdapter.SelectCommand.Parameters.AddWithValue("?", lStrValorTMP)
        Next
        lobjDataSet = New DataSet


        Try
            ddStrConexion.Open()
            lobjDataAdapter.Fill(lobjDataSet, ddStrTabla)
            ddStrConexion.Close()
        Catch errExec As Exception
            ddStrConexion.Close()
            MessageBox.Show(errExec.Message)
        End Try

        Try

            ' Columns are the outer loop and rows the inner one, so each column's non-empty values
            ' are passed in row order before the next column starts. With several matching rows,
            ' the same name is passed several times, with the last row's value passed last.
            For Each lobjDataColumn As DataColumn In lobjDataSet.Tables(ddStrTabla).Columns
                Dim lStrNombre As String = lobjDataColumn.ToString
                For Each lobjDataRowTMP As DataRow In lobjDataSet.Tables(ddStrTabla).Rows
                    If Not String.IsNullOrEmpty(lobjDataRowTMP(lobjDataColumn.ToString).ToString) = True Then
                        Dim lObjValorTMP As Object = lobjDataRowTMP(lobjDataColumn.ToString)

                        Dim lBlnProcesedTMP As Boolean = fnFillControlsRecursive(ddformulario, ddStrTabla, lStrNombre, lObjValorTMP)
                        lBlnProcessed = True
                    End If
                Next
            Next

        Catch errExec As Exception
            MessageBox.Show(errExec.Message)
        End Try

        Return lBlnProcessed

    End Function
#End Region


#Region "DisplayDataTableSp"
    ' Fills the form controls with the proper values.
    ' Calls Recursive function
    ' True = Good response
    Public Function DisplayDataTableSp(ByVal idtFormulario As Form, ByVal idtTabla As String,
                                  ByVal idtKeyTabla As String, ByVal idtdsDataSet As DataSet,
                                      ByVal idtStoredProc As String, ByVal idtSqlConexion As OdbcConnection) As Boolean
        ' Runs a stored procedure whose inputs come from the form and whose output goes back to
        ' it. The parameter list comes from spGetStoredProcParams, each parameter takes its value
        ' from the matching control or a typed default, and each non-empty column of each returned
        ' row is passed to fnFillControlsRecursive by column name.
        Dim lspcmdStoredProc As OdbcCommand
        Dim lsPrGCPartsSubs As OdbcParameter
        Dim lsparPrGCPartSubs As OdbcParameter
        Dim ldtr_specProc As OdbcDataReader
        Dim lrtSchemaTable As DataTable

        Dim lstrSPsql As String = ""
        Dim lKey As String = ""
        Dim lStrQueryLlave As String = ""
        Dim lintSpCount As Integer = 0

        Dim lCharString As String = ""
        Dim lCharCampos As String = ""
        Dim lCharValores As String = ""

        Dim lsdc_RTs As DataColumn
        Dim lsrcRow As OdbcDataReader

        Dim vstrColumnName As String = ""
        Dim vIntCount As Integer = 0
        Dim vstrColumnandTypeNet As String = ""
        Dim vstrColumnandsqldatatype As String = ""


        Dim vobjOut_var As Object
        Dim vstrOut_var_rt As String = ""
        Dim lStrPars As String = ""
        Dim lChArrayValor(100) As String
        Dim lChArrayCampo(100) As String

        Dim lSource As String = ""

        Dim lIntCount As Integer = 0
        Dim lIntBoxCount As Integer = 0
        Dim lCharTMP As Char = ""

        Dim lBlnProcessed As Boolean
        Dim lBlnParamsSet As Boolean
        Dim lsprm_dt As Object
        Dim lObjValorControl As Object


        ' Getparamssigns supplies the argument list placed inside the ODBC call escape; for
        ' example, a list "?,?" and a procedure spX give "{call spX(?,?)}". A blank list skips
        ' everything, and the function ends without a Return, which yields False.
        lStrPars = Getparamssigns(idtStoredProc.Trim, idtSqlConexion)
        If lStrPars.Trim <> "" Then

            lstrSPsql = "{call " & idtStoredProc.Trim & "(" & lStrPars.Trim & ")}"
            ' Parameters are added in the order spGetStoredProcParams returns its rows. ODBC binds
            ' ? markers by position, so that order, not the names, decides which value fills which
            ' marker.
            lspcmdStoredProc = New OdbcCommand(lstrSPsql, idtSqlConexion)
            lspcmdStoredProc.CommandType = CommandType.StoredProcedure

            lBlnProcessed = False
            lintSpCount = 0
            lCharString = ""
            vstrColumnandTypeNet = ""
            vstrColumnandsqldatatype = ""
            vobjOut_var = Nothing
            lBlnParamsSet = False
            Try
                ' Set the  stored procedure in order to get the ems paraemeters

                lCharString = "{call spGetStoredProcParams (?)}"
                ' The procedure's parameter list is read on the separate connection
                ' sqlConncnConCCDExStatus. Each row gives the parameter name in column 0 and
                ' its SQL type name in column 1.
                Dim sprocSPN As New OdbcCommand(lCharString, sqlConncnConCCDExStatus)
                sprocSPN.CommandType = CommandType.StoredProcedure

                Try
                    ' A failure adding the name parameter is ignored, and the procedure is still
                    ' executed below with whatever the command holds.
                    Dim lprmGetSpLocal As OdbcParameter = sprocSPN.Parameters.Add("@spnm", OdbcType.NVarChar, 254)
                    lprmGetSpLocal.Value = idtStoredProc.Trim
                Catch errExec As Exception

                End Try
                Try
                    ' This connection is opened and closed within this block, separately from
                    ' idtSqlConexion, which is opened only later to run the procedure.
                    sqlConncnConCCDExStatus.Open()
                    ldtr_specProc = sprocSPN.ExecuteReader()

                    lintSpCount = 4
                    If ldtr_specProc.HasRows Then

                        lintSpCount = 9
                        Do While ldtr_specProc.Read()

                            If Not String.IsNullOrEmpty(ldtr_specProc(0).ToString) Then
                                vstrColumnandTypeNet = ldtr_specProc(0).ToString.Trim()
                                ' Get the Datatype
                                If Not String.IsNullOrEmpty(ldtr_specProc(1).ToString) Then
                                    vstrColumnandsqldatatype = ldtr_specProc(1).ToString
                                Else
                                    vstrColumnandsqldatatype = ""
                                End If
                                ' A parameter reported as sysname gets no entry at all: no default
                                ' and no value are bound for it.
                                If vstrColumnandsqldatatype.Trim.ToLower = "sysname" Then

                                Else


                                    ' This sets the default sent when no control supplies a value:
                                    ' "" for text types, 0 for numbers and bit, and the current
                                    ' time for datetime. Types not listed here are bound untyped in
                                    ' the selects below, as NULL when no control has a value.
                                    Select Case vstrColumnandsqldatatype.ToLower.Trim
                                        Case "nvarchar"
                                            ' @PRM_PRT_CODE NVARCHAR(80),@PRM_CNSM_CODE NVARCHAR(3)=null
                                            lsprm_dt = OdbcType.NVarChar
                                            vobjOut_var = ""
                                        Case "varchar"
                                            lsprm_dt = OdbcType.VarChar
                                            vobjOut_var = ""
                                        Case "nchar"
                                            lsprm_dt = OdbcType.NVarChar
                                            vobjOut_var = ""
                                        Case "text"
                                            lsprm_dt = OdbcType.Text
                                            vobjOut_var = ""


                                        Case "int"
                                            lsprm_dt = OdbcType.Int
                                            vobjOut_var = 0
                                        Case "bigint"
                                            lsprm_dt = OdbcType.BigInt
                                            vobjOut_var = 0
                                        Case "float"
                                            lsprm_dt = OdbcType.Double
                                            vobjOut_var = 0
                                        Case "bit"
                                            lsprm_dt = OdbcType.Bit
                                            vobjOut_var = 0
                                        Case "smallint"
                                            lsprm_dt = OdbcType.SmallInt
                                            vobjOut_var = 0


                                        Case "char"
                                            lsprm_dt = OdbcType.Char
                                            vobjOut_var = ""


                                        Case "datetime"
                                            lsprm_dt = OdbcType.DateTime
                                            vobjOut_var = Now()
                                    End Select


                                    ' Drops the first character of the reported name and prefixes
                                    ' "@", so "@PRM_CODE" stays "@PRM_CODE" while any other first
                                    ' character is replaced by "@". The result is both the key
                                    ' used to find the control and the ODBC parameter name.
                                    vstrColumnName = Microsoft.VisualBasic.Right(vstrColumnandTypeNet.Trim, vstrColumnandTypeNet.Trim.Length - 1)
                                    vstrColumnName = "@" & vstrColumnName

                                    ' Call function and get variable values
                                    lObjValorControl = fnAssignDataControlRecursive(idtFormulario, idtTabla, vstrColumnName)

                                    ' A control value is converted to the parameter's type, and a
                                    ' value that cannot convert, such as "abc" for an int, throws
                                    ' into the handler below. Any one supplied value sets
                                    ' lBlnParamsSet, and the remaining parameters are then sent
                                    ' with their defaults.
                                    If Not lObjValorControl Is Nothing Then
                                        Select Case vstrColumnandsqldatatype.ToLower.Trim
                                            Case "nvarchar"
                                                ' @PRM_PRT_CODE NVARCHAR(80),@PRM_CNSM_CODE NVARCHAR(3)=null
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.NVarChar)
                                                lsparPrGCPartSubs.Value = CType(lObjValorControl, String)
                                            Case "varchar"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.VarChar)
                                                lsparPrGCPartSubs.Value = CType(lObjValorControl, String)
                                            Case "nchar"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.NVarChar)
                                                lsparPrGCPartSubs.Value = CType(lObjValorControl, String)
                                            Case "text"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.Text)
                                                lsparPrGCPartSubs.Value = CType(lObjValorControl, String)


                                            Case "int"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.Int)
                                                lsparPrGCPartSubs.Value = CType(lObjValorControl, Integer)
                                            Case "bigint"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.BigInt)
                                                lsparPrGCPartSubs.Value = CType(lObjValorControl, Long)
                                            Case "float"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.Double)
                                                lsparPrGCPartSubs.Value = CType(lObjValorControl, Double)
                                            Case "bit"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.Bit)
                                                ' A bit value from a control is converted through
                                                ' Integer here, while the default branch below
                                                ' converts through Boolean, so a default of 0 is
                                                ' sent as False.
                                                lsparPrGCPartSubs.Value = CType(lObjValorControl, Integer)
                                            Case "smallint"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.SmallInt)
                                                lsparPrGCPartSubs.Value = CType(lObjValorControl, Short)


                                            Case "char"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.Char)
                                                lsparPrGCPartSubs.Value = CType(lObjValorControl, String)


                                            Case "datetime"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.DateTime)
                                                lsparPrGCPartSubs.Value = CType(lObjValorControl, Date)
                                            Case Else
                                                ' For types not listed, the control value is bound
                                                ' untyped, and its .NET type decides the ODBC type.
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.AddWithValue(vstrColumnName, lObjValorControl)
                                        End Select
                                        lBlnParamsSet = True
                                    Else


                                        ' When no control has a value, the default chosen by the
                                        ' first Select is sent. Unlisted types get DBNull, because
                                        ' vobjOut_var may still hold the previous parameter's
                                        ' default.
                                        Select Case vstrColumnandsqldatatype.ToLower.Trim
                                            Case "nvarchar"
                                                ' @PRM_PRT_CODE NVARCHAR(80),@PRM_CNSM_CODE NVARCHAR(3)=null
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.NVarChar)
                                                lsparPrGCPartSubs.Value = CType(vobjOut_var, String)
                                            Case "varchar"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.VarChar)
                                                lsparPrGCPartSubs.Value = CType(vobjOut_var, String)
                                            Case "nchar"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.NVarChar)
                                                lsparPrGCPartSubs.Value = CType(vobjOut_var, String)
                                            Case "text"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.Text)
                                                lsparPrGCPartSubs.Value = CType(vobjOut_var, String)


                                            Case "int"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.Int)
                                                lsparPrGCPartSubs.Value = CType(vobjOut_var, Integer)
                                            Case "bigint"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.BigInt)
                                                lsparPrGCPartSubs.Value = CType(vobjOut_var, Long)
                                            Case "float"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.Double)
                                                lsparPrGCPartSubs.Value = CType(vobjOut_var, Double)
                                            Case "bit"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.Bit)
                                                lsparPrGCPartSubs.Value = CType(vobjOut_var, Boolean)
                                            Case "smallint"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.SmallInt)
                                                lsparPrGCPartSubs.Value = CType(vobjOut_var, Short)


                                            Case "char"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.Char)
                                                lsparPrGCPartSubs.Value = CType(vobjOut_var, Char)


                                            Case "datetime"
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.Add(vstrColumnName, OdbcType.DateTime)
                                                lsparPrGCPartSubs.Value = CType(vobjOut_var, Date)
                                            Case Else
                                                lsparPrGCPartSubs = lspcmdStoredProc.Parameters.AddWithValue(vstrColumnName, DBNull.Value)
                                        End Select

                                    End If

                                End If
                            Else
                                vstrColumnandTypeNet = ""
                            End If


                        Loop

                    End If
                    sqlConncnConCCDExStatus.Close()
                Catch errExec As Exception
                    ' Errors while reading the parameter list or converting a value are shown
                    ' after closing the connection, and the procedure is not run: the result is
                    ' False.
                    sqlConncnConCCDExStatus.Close()
                    MessageBox.Show(errExec.Message)
                    ' Clearing the flag here stops the procedure from running even when earlier
                    ' parameters had already been filled from controls.
                    lBlnParamsSet = False
                End Try


            Catch errExec As Exception
                ' Failures outside the inner handlers, such as building the parameter-list
                ' command, are only written to Logfile.txt in the current directory. lBlnParamsSet
                ' then stays False.
                Modgrl.UpdateLog("Error 92116 " & errExec.Message, CurDir().Trim() & "\Logfile.txt")
            End Try


            Try
                If lBlnParamsSet Then

                    idtSqlConexion.Open()
                    ldtr_specProc = lspcmdStoredProc.ExecuteReader()


                    lrtSchemaTable = Nothing

                    If ldtr_specProc.HasRows Then


                        ' The schema table has one row per result column, and its ColumnName cell
                        ' gives the name used both to read the current row and to address the
                        ' control.
                        lrtSchemaTable = ldtr_specProc.GetSchemaTable


                        Do While ldtr_specProc.Read()

                            Try

                                ' For each data row, every schema row is scanned and only its
                                ' ColumnName cell is used, so each result column is checked once
                                ' per row. DBNull and empty values are skipped, and an error on
                                ' one row is shown before reading continues with the next row.
                                For Each lobjDataRowTMP As Object In lrtSchemaTable.Rows

                                    For Each lobjDataColumnX As DataColumn In lrtSchemaTable.Columns
                                        ' Does a match for the column name
                                        If LCase(lobjDataColumnX.ColumnName.Trim) = "columnname" Then

                                            vstrOut_var_rt = lobjDataRowTMP(lobjDataColumnX).ToString.Trim()

                                            If Not String.IsNullOrEmpty(ldtr_specProc(vstrOut_var_rt).ToString) Then

                                                vobjOut_var = ldtr_specProc(vstrOut_var_rt)

                                                ' Calls recursive function
                                                Dim lObjProcesed As Object = fnFillControlsRecursive(idtFormulario, idtTabla, vstrOut_var_rt, vobjOut_var)
                                                lBlnProcessed = True

                                            End If
                                        End If
                                    Next
                                Next

                            Catch errExec As Exception
                                MessageBox.Show("Error, #401444 " & errExec.Message & ". Please notify your system manager. ")
                            End Try

                        Loop
                    End If
                    idtSqlConexion.Close()
                    ' Returns True only when some returned cell was passed on. No rows, or only
                    ' empty cells, give False.
                    Return lBlnProcessed
                Else
                    ' The procedure was not run because no control supplied a parameter value,
                    ' or building the parameters failed.
                    lBlnProcessed = False
                    Return lBlnProcessed
                End If
            Catch errExec As Exception
                ' Errors opening the connection, running the procedure or reading rows are shown,
                ' and the connection is closed. The function then returns the flag, which may
                ' already be True if some cells were passed before the failure.
                MessageBox.Show("Error, #401445 " & errExec.Message & ". Please notify your system manager. ")
                idtSqlConexion.Close()
            End Try

            Return lBlnProcessed

        End If


    End Function
#End Region


#End Region

End Class
