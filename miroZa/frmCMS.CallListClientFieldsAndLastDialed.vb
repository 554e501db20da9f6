' Copies one call-list row into the "calling now" fields and records the last list index dialed,
' with list totals, for a key of station, group station, group status, agent id, state and
' campaign. SetClientDataFields reads each needed column of a grid row. It writes each value into
' a shared field and into a per-line slot chosen by cboLineSel. SaveLastNumberDialed checks
' whether a dtDlLstD94001 row with the key exists, then updates it or inserts one. It uses ODBC
' stored procedures or OleDb text SQL, chosen by two configuration flags. Both methods catch their
' own errors and log them to logcall.log rather than raising them to the caller.
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic

Partial Public Class frmCMS

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the calling-now fields from row sdfRowDialedNumbers of dgrdCallList. The column for
    ''' each field comes from its vIntPosition value, so those positions must match the grid's
    ''' columns. Most values are written twice. One copy goes to a single shared field, the other to
    ''' the slot at cboLineSel.SelectedIndex. The slots keep one client per line, while the shared
    ''' field holds whichever line was set last.
    ''' </summary>
    Public Sub SetClientDataFields(ByVal sdfRowDialedNumbers As Long)
        Try

            ' Convert.ToString gives an empty string for a DBNull cell, as the ToString calls
            ' further down do, so a null name, state, zip, address or city is copied as empty text.
            CCDExVariables.varNameClientCallingNow = Trim(Convert.ToString(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionNameClientList)))
            ' Only the per-line name goes through ClearInvalidCharFromName; the shared name on the
            ' line above keeps the trimmed grid text unchanged.
            varPDNameClientCallingNow(cboLineSel.SelectedIndex) = ClearInvalidCharFromName(Trim(Convert.ToString(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionNameClientList))))

            CCDExVariables.varStateClientCallingNow = Trim(Convert.ToString(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionStateClientList)))
            varPDStateClientCallingNow(cboLineSel.SelectedIndex) = Trim(Convert.ToString(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionStateClientList)))

            CCDExVariables.varZipCodeClientCallingNow = Trim(Convert.ToString(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionZipCodeClientList)))
            varPDZipCodeClientCallingNow(cboLineSel.SelectedIndex) = Trim(Convert.ToString(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionZipCodeClientList)))
            ' The zip code is kept a third time in vstrtxtCallingZipCode, a form field that is not
            ' indexed by line.
            vstrtxtCallingZipCode = Trim(Convert.ToString(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionZipCodeClientList)))

            CCDExVariables.varAddressClientCallingNow = Trim(Convert.ToString(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionAddressClientList)))
            varPDAddressClientCallingNow(cboLineSel.SelectedIndex) = Trim(Convert.ToString(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionAddressClientList)))
            CCDExVariables.varCityClientCallingNow = Trim(Convert.ToString(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionCityClientList)))
            varPDCityClientCallingNow(cboLineSel.SelectedIndex) = Trim(Convert.ToString(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionCityClientList)))

            ' From here on each cell value is converted with its own ToString and then trimmed.
            ' Date columns such as the next and last call dates are therefore stored as text in
            ' whatever form that conversion gives, not parsed into dates.
            CCDExVariables.varNextDateToCallClientCallingNow = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionNextDateToCallClientList).ToString.Trim
            varPDNextDateToCallClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionNextDateToCallClientList).ToString.Trim

            CCDExVariables.varLastDateToCallClientCallingNow = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionLastDateToCallClientList).ToString.Trim
            varPDLastDateToCallClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionLastDateToCallClientList).ToString.Trim

            CCDExVariables.varLastDateOrderClientCallingNow = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionLastDateOrderClientList).ToString.Trim
            varPDLastDateOrderClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionLastDateOrderClientList).ToString.Trim

            CCDExVariables.varLastItemOrderClientCallingNow = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionLastItemOrderClientList).ToString.Trim
            varPDLastItemOrderClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionLastItemOrderClientList).ToString.Trim

            CCDExVariables.varLastRxOrderClientCallingNow = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionLastRxOrderClientList).ToString.Trim
            varPDLastRxOrderClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionLastRxOrderClientList).ToString.Trim

            CCDExVariables.varLastStoreOrderClientCallingNow = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionLastStoreOrderClientList).ToString.Trim
            varPDLastStoreOrderClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionLastStoreOrderClientList).ToString.Trim

            CCDExVariables.varLastTrackIdOrderClientCallingNow = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionLastTrackIdOrderClientList).ToString.Trim
            varPDLastTrackIdOrderClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionLastTrackIdOrderClientList).ToString.Trim

            CCDExVariables.varGroupClientCallingNow = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionGroupClientList).ToString.Trim
            varPDGroupClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionGroupClientList).ToString.Trim

            CCDExVariables.varStatusClientCallingNow = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionStatusClientList).ToString.Trim
            varPDStatusClientCallingNow(cboLineSel.SelectedIndex) = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionStatusClientList).ToString.Trim

            ' Email, fax and contact go to the form's vvar fields instead of CCDExVariables, again
            ' once shared and once per line.
            vvarClientEmailCallingNow = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionEmailClientList).ToString.Trim
            vvarPDClientEmailCallingNow(cboLineSel.SelectedIndex) = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionEmailClientList).ToString.Trim

            vvarClientFaxCallingNow = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionFaxClientList).ToString.Trim
            vvarPDClientFaxCallingNow(cboLineSel.SelectedIndex) = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionFaxClientList).ToString.Trim

            vvarClientContactCallingNow = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionContactClientList).ToString.Trim
            vvarPDClientContactCallingNow(cboLineSel.SelectedIndex) = dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionContactClientList).ToString.Trim

            ' The aging amounts are read only when the profile text equals this exact string. For
            ' any other profile the amount fields keep whatever values they held before this call.
            If vboolProfileCampaign = "Debt Collection Profile" Then
                ' CDbl converts the trimmed cell text using the current culture, so "1250.75"
                ' becomes 1250.75. An empty or non-numeric cell throws, and the catch logs it. The
                ' amount fields after the failing one then keep their earlier values.
                vvarClientAmount030CallingNow = CDbl(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionAmount030ClientList).ToString.Trim)
                vvarClientAmount3160CallingNow = CDbl(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionAmount3160ClientList).ToString.Trim)
                vvarClientAmount6190CallingNow = CDbl(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionAmount6190ClientList).ToString.Trim)
                vvarClientAmount91120CallingNow = CDbl(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionAmount91120ClientList).ToString.Trim)
                vvarClientAmountm120CallingNow = CDbl(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionAmountm120ClientList).ToString.Trim)
                ' The total is read from its own column, not summed from the five amounts above,
                ' so it holds whatever the list data holds.
                vvarClientAmountTotalCallingNow = CDbl(dgrdCallList.Item(sdfRowDialedNumbers, vIntPositionAmountTotalClientList).ToString.Trim)
            End If
        Catch ex As System.Exception
            ' Any failure ends up here, such as a row or column outside the grid or a failed
            ' amount conversion. Fields set before the failing line keep their new values, the
            ' rest keep their old ones, and the caller is not told.
            WriteLogFilesACD("logcall.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the last list index dialed and the list totals for the key of station, group station,
    ''' group status, agent id, state and campaign. It first checks whether a row with that key
    ''' exists, then runs an update or an insert. Key values are trimmed everywhere they are bound,
    ''' so the lookup and the write compare the same text. sldAgentName is written only by the OleDb
    ''' insert.
    ''' </summary>
    Public Sub SaveLastNumberDialed(ByVal sldStation As String, ByVal sldGroupStation As String, ByVal sldGroupStatus As String, ByVal sldAgentId As String,
                                    ByVal sldState As String, ByVal sldCampaign As String, ByVal sldNumberIndex As Long,
                                    ByVal sldTotalList As String, ByVal sldTotalCalled As String, ByVal sldTotalPending As String,
                                    ByVal sldAgentName As String,
                                    ByVal sldTotalPaginationUploaded As Long)
        Try
            Dim sldExist As Boolean
            Dim sldStrQuery As String = ""
            Dim sldCount As Integer = 0
            Dim reader As Data.Odbc.OdbcDataReader
            Dim reader1 As OleDbDataReader
            Dim sldSentences1 As String
            Dim sldSentences2 As String
            Dim sldUpdateSentences As String
            Dim cmd As Data.Odbc.OdbcCommand
            Dim param As Data.Odbc.OdbcParameter
            Dim exSQLp As Exception

            ' Both flags must equal 1 to use the stored-procedure path over ODBC. Any other
            ' combination falls to the OleDb branch, which builds SQL text against
            ' gStrConnectionStringDB1.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' The ODBC call escape binds parameters by position, not by the names given to
                ' Add. The six Add calls below must therefore stay in the order in which the
                ' procedure takes its parameters.
                sldStrQuery = "{call spGetLstNmbrDlddtDlLstD94001 (?,?,?,?,?,?)}"
                cmd = New Data.Odbc.OdbcCommand(sldStrQuery, sqlConncnConCCDExStatus)
                cmd.CommandType = CommandType.StoredProcedure
                Try
                    param = cmd.Parameters.Add("@cab", Data.Odbc.OdbcType.NVarChar, 80)
                    param.Value = sldStation.Trim

                    param = cmd.Parameters.Add("@GrpSt", Data.Odbc.OdbcType.NVarChar, 80)
                    param.Value = sldGroupStation.Trim

                    param = cmd.Parameters.Add("@sttus", Data.Odbc.OdbcType.NVarChar, 60)
                    param.Value = sldGroupStatus.Trim

                    param = cmd.Parameters.Add("@SlsmId", Data.Odbc.OdbcType.NVarChar, 6)
                    param.Value = sldAgentId.Trim

                    param = cmd.Parameters.Add("@St", Data.Odbc.OdbcType.NVarChar, 60)
                    param.Value = sldState.Trim

                    param = cmd.Parameters.Add("@Cmpng", Data.Odbc.OdbcType.NVarChar, 80)
                    param.Value = sldCampaign.Trim
                Catch ex As Exception
                    ' A failure while adding parameters is only recorded here. Execution goes on
                    ' and runs the lookup with the parameters added so far.
                    exSQLp = ex
                End Try
                Try
                    ' The existence check runs on sqlConncnConCCDExStatus, a different connection
                    ' from sqlConncnConCallCenterDEx, which the update and insert below use.
                    sqlConncnConCCDExStatus.Open()
                    reader = cmd.ExecuteReader()
                    sldCount = 4
                    ' Only whether any row came back matters; no column is read. One match or
                    ' several both lead to the update.
                    If reader.HasRows = True Then
                        sldExist = True
                    Else
                        sldExist = False
                    End If
                    sqlConncnConCCDExStatus.Close()
                Catch ex As Exception
                    ' A failed lookup is passed to the outer handler, so neither branch runs.
                    sqlConncnConCCDExStatus.Close()
                    Throw
                End Try

                If sldExist = True Then

                    ' Twelve markers: the six values to write come first, then the six key values,
                    ' matched by position to the Add calls below.
                    sldStrQuery = "{call spUpdateSQLLstNmbrDlddtDlLstD94001 (?,?,?,?,?,?,?,?,?,?,?,?)}"
                    cmd = New Data.Odbc.OdbcCommand(sldStrQuery, sqlConncnConCallCenterDEx)
                    cmd.CommandType = CommandType.StoredProcedure
                    Try
                        param = cmd.Parameters.Add("@lstNo", Data.Odbc.OdbcType.Int)
                        ' sldNumberIndex is a Long but is bound as a 32-bit Int, so the index must
                        ' fit in an Integer for the call to succeed.
                        param.Value = sldNumberIndex

                        param = cmd.Parameters.Add("@dt", Data.Odbc.OdbcType.DateTime)
                        ' The timestamp is this machine's local clock at the moment of the call,
                        ' on both the update and the insert.
                        param.Value = Now()

                        param = cmd.Parameters.Add("@ttLst", Data.Odbc.OdbcType.Double)
                        ' The three totals arrive as strings and are bound as Double. Text that is
                        ' not a number fails at execution, and that failure is passed to the outer
                        ' handler below, so the row is not written.
                        param.Value = sldTotalList

                        param = cmd.Parameters.Add("@ttClled", Data.Odbc.OdbcType.Double)
                        param.Value = sldTotalCalled

                        param = cmd.Parameters.Add("@ttPdte", Data.Odbc.OdbcType.Double)
                        param.Value = sldTotalPending

                        param = cmd.Parameters.Add("@lstPgnTt", Data.Odbc.OdbcType.Int)
                        param.Value = sldTotalPaginationUploaded

                        param = cmd.Parameters.Add("@cab", Data.Odbc.OdbcType.NVarChar, 80)
                        param.Value = sldStation.Trim

                        param = cmd.Parameters.Add("@GrpSt", Data.Odbc.OdbcType.NVarChar, 80)
                        param.Value = sldGroupStation.Trim

                        param = cmd.Parameters.Add("@sttus", Data.Odbc.OdbcType.NVarChar, 60)
                        param.Value = sldGroupStatus.Trim

                        param = cmd.Parameters.Add("@SlsmId", Data.Odbc.OdbcType.NVarChar, 6)
                        param.Value = sldAgentId.Trim

                        param = cmd.Parameters.Add("@St", Data.Odbc.OdbcType.NVarChar, 60)
                        param.Value = sldState.Trim

                        param = cmd.Parameters.Add("@Cmpng", Data.Odbc.OdbcType.NVarChar, 80)
                        param.Value = sldCampaign.Trim

                    Catch ex As Exception
                        ' If adding any parameter fails, the command is disposed and the sub
                        ' returns at once. Nothing is written or logged, and
                        ' vstrtxtLastNumberDialed keeps its earlier value.
                        exSQLp = ex
                        cmd.Dispose()
                        Exit Sub
                    End Try

                    'INITS THE QUERY
                    Try
                        ' The connection is closed on success and on failure before the error is
                        ' passed up, so it is left closed for its next use.
                        sqlConncnConCallCenterDEx.Open()
                        cmd.ExecuteNonQuery()
                        sqlConncnConCallCenterDEx.Close()
                    Catch ex As Exception
                        sqlConncnConCallCenterDEx.Close()
                        Throw
                    End Try
                Else

                    ' The insert takes the same twelve values in the same positional order as the
                    ' update; the agent name is not among them on this path.
                    sldStrQuery = "{call spInsertSQLLstNmbrDlddtDlLstD94001 (?,?,?,?,?,?,?,?,?,?,?,?)}"
                    cmd = New Data.Odbc.OdbcCommand(sldStrQuery, sqlConncnConCallCenterDEx)
                    cmd.CommandType = CommandType.StoredProcedure
                    Try
                        param = cmd.Parameters.Add("@lstNo", Data.Odbc.OdbcType.Int)
                        param.Value = sldNumberIndex

                        param = cmd.Parameters.Add("@dt", Data.Odbc.OdbcType.DateTime)
                        param.Value = Now()

                        param = cmd.Parameters.Add("@ttLst", Data.Odbc.OdbcType.Double)
                        param.Value = sldTotalList

                        param = cmd.Parameters.Add("@ttClled", Data.Odbc.OdbcType.Double)
                        param.Value = sldTotalCalled

                        param = cmd.Parameters.Add("@ttPdte", Data.Odbc.OdbcType.Double)
                        param.Value = sldTotalPending

                        param = cmd.Parameters.Add("@lstPgnTt", Data.Odbc.OdbcType.Int)
                        param.Value = sldTotalPaginationUploaded

                        param = cmd.Parameters.Add("@cab", Data.Odbc.OdbcType.NVarChar, 80)
                        param.Value = sldStation.Trim

                        param = cmd.Parameters.Add("@GrpSt", Data.Odbc.OdbcType.NVarChar, 80)
                        param.Value = sldGroupStation.Trim

                        param = cmd.Parameters.Add("@sttus", Data.Odbc.OdbcType.NVarChar, 60)
                        param.Value = sldGroupStatus.Trim

                        param = cmd.Parameters.Add("@SlsmId", Data.Odbc.OdbcType.NVarChar, 6)
                        param.Value = sldAgentId.Trim

                        param = cmd.Parameters.Add("@St", Data.Odbc.OdbcType.NVarChar, 60)
                        param.Value = sldState.Trim

                        param = cmd.Parameters.Add("@Cmpng", Data.Odbc.OdbcType.NVarChar, 80)
                        param.Value = sldCampaign.Trim

                    Catch ex As Exception
                        exSQLp = ex
                        cmd.Dispose()
                        Exit Sub
                    End Try

                    'INITS THE QUERY
                    Try
                        sqlConncnConCallCenterDEx.Open()
                        cmd.ExecuteNonQuery()
                        sqlConncnConCallCenterDEx.Close()
                    Catch ex As Exception
                        sqlConncnConCallCenterDEx.Close()
                        Throw
                    End Try
                End If

            Else
                sldCount = 7
                ' The OleDb text also uses positional ? markers. OleDb ignores the names passed to
                ' AddWithValue, so the six calls below fill the markers in the order they are
                ' written.
                sqlString = "select * from dtDlLstD94001 where cab = ?" _
                & " and GrpSt = ?" _
                & " and sttus = ?" _
                & " and SlsmId = ?" _
                & " and St = ?" _
                & " and Cmpng = ?"

                Try
                    ' A new OleDbConnection is stored in the shared ModuloConexion field on each
                    ' call, replacing the one an earlier call left there.
                    ModuloConexion.OledbConnCCDEx4 = New OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                End Try
                Dim Command1 As OleDbCommand = New OleDbCommand(sqlString, ModuloConexion.OledbConnCCDEx4)
                Command1.CommandType = CommandType.Text
                Command1.Parameters.AddWithValue("@cab", sldStation.Trim)
                Command1.Parameters.AddWithValue("@GrpSt", sldGroupStation.Trim)
                Command1.Parameters.AddWithValue("@sttus", sldGroupStatus.Trim)
                Command1.Parameters.AddWithValue("@SlsmId", sldAgentId.Trim)
                Command1.Parameters.AddWithValue("@St", sldState.Trim)
                Command1.Parameters.AddWithValue("@Cmpng", sldCampaign.Trim)

                'INITS THE QUERY
                Try
                    ModuloConexion.OledbConnCCDEx4.Open()
                    reader1 = Command1.ExecuteReader()
                    sldCount = 4
                    If reader1.HasRows = True Then
                        sldExist = True
                    Else
                        sldExist = False
                    End If
                    ' As on the ODBC path, only whether a row exists is taken from the reader.
                    ModuloConexion.OledbConnCCDEx4.Close()
                    reader1.Close()
                Catch ex As Exception
                    ModuloConexion.OledbConnCCDEx4.Close()
                    Throw
                End Try

                ' The same failure rule applies here: a failed lookup is passed to the outer
                ' handler, so no row is written.
                If sldExist = True Then
                    ' The SET list is built with a comma before every item, and the leading comma
                    ' is stripped below. lstNo and lstPgnTt are written into the SQL text as
                    ' digits, and the date as FormatDateInUse returns it. The three totals use ?
                    ' markers.
                    sldUpdateSentences = ""

                    sldUpdateSentences = sldUpdateSentences & ", " & "lstNo = " & sldNumberIndex

                    m_gvstrTodayDate = FormatDateInUse(Now())
                    sldUpdateSentences = sldUpdateSentences & ", " & "dt = " & m_gvstrTodayDate

                    sldUpdateSentences = sldUpdateSentences & ", " & "ttLst = ?"

                    sldUpdateSentences = sldUpdateSentences & ", " & "ttClled = ?"

                    sldUpdateSentences = sldUpdateSentences & ", " & "ttPdte = ?"

                    sldUpdateSentences = sldUpdateSentences & ", " & "lstPgnTt = " & sldTotalPaginationUploaded

                    ' Trace: the text starts as ", lstNo = 42, dt = ...", so its first character
                    ' is a comma. Right keeps all but that character, leaving " lstNo = 42, dt =
                    ' ...".
                    If VB.Left(sldUpdateSentences.Trim, 1) = "," Then
                        sldUpdateSentences = VB.Right(sldUpdateSentences.Trim, sldUpdateSentences.Length - 1)
                    End If
                    ' The markers in the final text run ttLst, ttClled, ttPdte, then the six key
                    ' columns, which is the order of the AddWithValue calls below.
                    sqlString = "Update dtDlLstD94001 set " & sldUpdateSentences & " where cab = ?" _
                     & " and GrpSt = ?" _
                     & " and sttus = ?" _
                     & " and SlsmId = ?" _
                     & " and St = ?" _
                     & " and Cmpng = ?"

                    Try
                        ' If the connection object cannot be created, the sub returns without
                        ' writing, logging or setting vstrtxtLastNumberDialed.
                        ModuloConexion.OledbConnCCDEx3 = New OleDbConnection(gStrConnectionStringDB1)
                    Catch ex As Exception
                        Exit Sub
                    End Try
                    Dim Command As OleDbCommand = New OleDbCommand(sqlString, ModuloConexion.OledbConnCCDEx3)
                    Command.CommandType = CommandType.Text
                    ' The totals are bound as trimmed strings, so any conversion to the column
                    ' types is left to the provider and database. Text that cannot be converted
                    ' fails at execution and goes to the outer handler.
                    Command.Parameters.AddWithValue("@ttLst", sldTotalList.Trim)
                    Command.Parameters.AddWithValue("@ttClled", sldTotalCalled.Trim)
                    Command.Parameters.AddWithValue("@ttPdte", sldTotalPending.Trim)
                    Command.Parameters.AddWithValue("@cab", sldStation.Trim)
                    Command.Parameters.AddWithValue("@GrpSt", sldGroupStation.Trim)
                    Command.Parameters.AddWithValue("@sttus", sldGroupStatus.Trim)
                    Command.Parameters.AddWithValue("@SlsmId", sldAgentId.Trim)
                    Command.Parameters.AddWithValue("@St", sldState.Trim)
                    Command.Parameters.AddWithValue("@Cmpng", sldCampaign.Trim)

                    'INITS THE QUERY
                    Try
                        ModuloConexion.OledbConnCCDEx3.Open()
                        Command.ExecuteNonQuery()
                        ModuloConexion.OledbConnCCDEx3.Close()
                    Catch ex As Exception
                        ModuloConexion.OledbConnCCDEx3.Close()
                        Throw
                    End Try
                Else
                    ' The column list and the value list are built side by side, one entry each,
                    ' so the nth column gets the nth value. Each ? in the value list takes the
                    ' next AddWithValue parameter in order.
                    sldSentences1 = "cab"
                    sldSentences2 = "?"

                    sldSentences1 = sldSentences1 & "," & "GrpSt"
                    sldSentences2 = sldSentences2 & "," & "?"

                    sldSentences1 = sldSentences1 & "," & "sttus"
                    sldSentences2 = sldSentences2 & "," & "?"

                    sldSentences1 = sldSentences1 & "," & "SlsmId"
                    sldSentences2 = sldSentences2 & "," & "?"

                    sldSentences1 = sldSentences1 & "," & "slsmn"
                    sldSentences2 = sldSentences2 & "," & "?"

                    sldSentences1 = sldSentences1 & "," & "St"
                    sldSentences2 = sldSentences2 & "," & "?"

                    sldSentences1 = sldSentences1 & "," & "Cmpng"
                    sldSentences2 = sldSentences2 & "," & "?"

                    sldSentences1 = sldSentences1 & "," & "lstNo"
                    ' lstNo, dt and lstPgnTt go into the value list as literal text and take no
                    ' parameter. That leaves ten ? markers for the ten AddWithValue calls below.
                    sldSentences2 = sldSentences2 & "," & sldNumberIndex

                    m_gvstrTodayDate = FormatDateInUse(Now())
                    sldSentences1 = sldSentences1 & "," & "dt"
                    sldSentences2 = sldSentences2 & "," & m_gvstrTodayDate

                    sldSentences1 = sldSentences1 & "," & "ttLst"
                    sldSentences2 = sldSentences2 & "," & "?"

                    sldSentences1 = sldSentences1 & "," & "ttClled"
                    sldSentences2 = sldSentences2 & "," & "?"

                    sldSentences1 = sldSentences1 & "," & "ttPdte"
                    sldSentences2 = sldSentences2 & "," & "?"

                    sldSentences1 = sldSentences1 & "," & "lstPgnTt"
                    sldSentences2 = sldSentences2 & "," & sldTotalPaginationUploaded

                    ' The lists begin with "cab" and "?", not with a comma, so neither of these
                    ' checks takes effect here.
                    If VB.Left(sldSentences1.Trim, 1) = "," Then
                        sldSentences1 = VB.Right(sldSentences1.Trim, sldSentences1.Length - 1)
                    End If
                    If VB.Left(sldSentences2.Trim, 1) = "," Then
                        sldSentences2 = VB.Right(sldSentences2.Trim, sldSentences2.Trim - 1)
                    End If
                    ' Example with index 42 and 3 pages: the value list reads "?,?,?,?,?,?,?,42,"
                    ' followed by the date text, then ",?,?,?,3".
                    sqlString = "Insert into dtDlLstD94001 ( " & sldSentences1 & " )  values (" & sldSentences2 & ")"

                    Try
                        ModuloConexion.OledbConnCCDEx3 = New OleDbConnection(gStrConnectionStringDB1)
                    Catch ex As Exception
                        Exit Sub
                    End Try
                    Dim Command As OleDbCommand = New OleDbCommand(sqlString, ModuloConexion.OledbConnCCDEx3)
                    Command.CommandType = CommandType.Text
                    Command.Parameters.AddWithValue("@cab", sldStation.Trim)
                    Command.Parameters.AddWithValue("@GrpSt", sldGroupStation.Trim)
                    Command.Parameters.AddWithValue("@sttus", sldGroupStatus.Trim)
                    Command.Parameters.AddWithValue("@SlsmId", sldAgentId.Trim)
                    ' The agent name fills the fifth marker, matching slsmn as the fifth column in
                    ' the list above; moving either one breaks the positional match.
                    Command.Parameters.AddWithValue("@slsmn", sldAgentName.Trim)
                    Command.Parameters.AddWithValue("@St", sldState.Trim)
                    Command.Parameters.AddWithValue("@Cmpng", sldCampaign.Trim)
                    Command.Parameters.AddWithValue("@ttLst", sldTotalList.Trim)
                    Command.Parameters.AddWithValue("@ttClled", sldTotalCalled.Trim)
                    Command.Parameters.AddWithValue("@ttPdte", sldTotalPending.Trim)

                    'INITS THE QUERY
                    Try
                        ' As in the other writes, the connection is closed before any error is
                        ' passed to the outer handler.
                        ModuloConexion.OledbConnCCDEx3.Open()
                        Command.ExecuteNonQuery()
                        ModuloConexion.OledbConnCCDEx3.Close()
                    Catch ex As Exception
                        ModuloConexion.OledbConnCCDEx3.Close()
                        Throw
                    End Try

                End If
            End If
            ' This is set only when the sub gets this far; a failed lookup or write is passed to
            ' the outer handler and skips it. The Long index is stored as its digit text.
            vstrtxtLastNumberDialed = sldNumberIndex
        Catch ex As Exception
            ' Errors that reach this block are logged with the same fixed message as
            ' SetClientDataFields.
            WriteLogFilesACD("logcall.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message)
        End Try

    End Sub

End Class
