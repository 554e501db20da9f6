' Records a monitored station's state in a status database, keyed by the station's host name. When
' both SQL Server flags equal 1 it calls stored procedures over ODBC; otherwise it runs
' parameterized UPDATEs over OleDb on a new connection built from gStrConnectionStringDB1.
' UpdateMonitoringSipExtInfo writes the SIP login extension into two tables.
' UpdateStatusCallStationMon and UpdateStatusCallStationMon2 write the agent status, call type and
' dialed number, and share vboolUpdateStatusCallStationRunning, which is set True on entry and
' cleared when their Try block ends. Database failures are written to Logfile.txt in the current
' directory instead of being raised to the caller.
Imports AxVAXSIPUSERAGENTOCXLib

Imports System.IO.Ports
Imports Microsoft.Office.Interop

Imports System.Data.OleDb
Imports System.Data.SqlClient


Imports System.Threading.Thread


Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Stores the trimmed vstrVoIpSipLoginUserId as usrExt for this station's host name in both the
    ''' station table and the info table. Rows are only updated, never inserted, so a host name with
    ''' no row changes nothing and reports no error.
    ''' </summary>
    Public Sub UpdateMonitoringSipExtInfo()

        Dim vstrSQLStmt As String = ""
        Dim vstrSQLStmtLocalDDBB As String = ""
        Dim vstrSQLStmtLocalDDBB2 As String = ""

        Dim vintNumberOfUpdatedRecords As Integer = 0


        Dim vstrParamStoredProcedure As String = ""


        Dim vstrParamStoredProcedureLocalDDBB2 As String = ""


        Dim vintStep As Integer = 0
        Try


            ' Both flags must equal 1 to take the ODBC path, and that path always returns at the
            ' end. A failed stored procedure call is therefore logged and never retried through
            ' OleDb.
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                vstrParamStoredProcedure = "{call SpUpdatedFieldExtLmSttn (?,?)}"

                ' Both commands share the single connection sqlConncnConCCDExStatus, which is
                ' opened once and closed once for the pair.
                Dim sqlComm As New Odbc.OdbcCommand(vstrParamStoredProcedure, ModuloConexion.sqlConncnConCCDExStatus)
                sqlComm.CommandType = CommandType.StoredProcedure

                Try

                    Dim parameter As Odbc.OdbcParameter

                    parameter = sqlComm.Parameters.Add("@hstnm", Odbc.OdbcType.NVarChar, 80)
                    parameter.Value = CCDExVariables.varStrStationHostNameMonitoring.Trim

                    parameter = sqlComm.Parameters.Add("@usrExt", Odbc.OdbcType.NVarChar, 20)
                    parameter.Value = vstrVoIpSipLoginUserId.Trim

                Catch ex As Exception
                    ' A failure while building parameters is rethrown to the outer Catch, so it is
                    ' logged and neither procedure runs.
                    Throw
                End Try

                vstrParamStoredProcedureLocalDDBB2 = "{call SpUpdatedFieldExtLmInfo (?,?)}"

                Dim sqlCommInfoExtension As New Odbc.OdbcCommand(vstrParamStoredProcedureLocalDDBB2, ModuloConexion.sqlConncnConCCDExStatus)
                sqlCommInfoExtension.CommandType = CommandType.StoredProcedure

                Try

                    Dim parameter As Odbc.OdbcParameter

                    parameter = sqlCommInfoExtension.Parameters.Add("@hstnm", Odbc.OdbcType.NVarChar, 80)
                    parameter.Value = CCDExVariables.varStrStationHostNameMonitoring.Trim

                    parameter = sqlCommInfoExtension.Parameters.Add("@usrExt", Odbc.OdbcType.NVarChar, 20)
                    parameter.Value = vstrVoIpSipLoginUserId.Trim

                Catch ex As Exception
                    Throw
                End Try

                Try

                    ' The two procedures run in order on one open connection without a
                    ' transaction. If the first throws, the second is skipped and the Catch logs
                    ' the error and closes the connection.
                    ModuloConexion.sqlConncnConCCDExStatus.Open()
                    Dim intRecordsAffectedProcesoActivo As Integer = sqlComm.ExecuteNonQuery
                    Dim intRecordsAffectedProcesoInfoExtension As Integer = sqlCommInfoExtension.ExecuteNonQuery
                    vintStep = 4
                    ModuloConexion.sqlConncnConCCDExStatus.Close()
                    Exit Sub
                Catch ex As Exception
                    Modgrl.UpdateLog("Error 92116 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                    ModuloConexion.sqlConncnConCCDExStatus.Close()
                End Try


                Exit Sub

            End If

            vintStep = 7

            ' OleDb binds parameters by position, not by name. The AddWithValue calls below must
            ' stay in the order of the question marks: usrExt first, then hstnm.
            vstrSQLStmtLocalDDBB = "update dtLmSttn70101 set usrExt = ? where hstnm = ?"

            Try
                ' The shared OledbConnCCDEx4 field is replaced on every call. If construction
                ' throws, the error is ignored and the command below binds to whatever connection
                ' the field already held.
                ModuloConexion.OledbConnCCDEx4 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
            Catch ex As Exception

            End Try
            Dim objOleDbExecCommandLocalDDBB As New OleDbCommand(vstrSQLStmtLocalDDBB, ModuloConexion.OledbConnCCDEx4)

            objOleDbExecCommandLocalDDBB.CommandType = CommandType.Text
            objOleDbExecCommandLocalDDBB.Parameters.AddWithValue("@usrExt", vstrVoIpSipLoginUserId.Trim)
            objOleDbExecCommandLocalDDBB.Parameters.AddWithValue("@hstnm", CCDExVariables.varStrStationHostNameMonitoring.Trim)

            vstrSQLStmtLocalDDBB2 = "update dtLmInfo70102 set usrExt = ? where hstnm = ?"

            Dim objOleDbExecCommandLocalDDBB2 As New OleDbCommand(vstrSQLStmtLocalDDBB2, ModuloConexion.OledbConnCCDEx4)

            objOleDbExecCommandLocalDDBB2.CommandType = CommandType.Text
            objOleDbExecCommandLocalDDBB2.Parameters.AddWithValue("@usrExt", vstrVoIpSipLoginUserId.Trim)
            objOleDbExecCommandLocalDDBB2.Parameters.AddWithValue("@hstnm", CCDExVariables.varStrStationHostNameMonitoring.Trim)

            Try
                ModuloConexion.OledbConnCCDEx4.Open()
                ' Both updates run on one open connection. The affected-row counts are read but
                ' not checked, so zero matching rows is treated the same as success.
                Dim intNumRecordsplusLocalDDBB As Integer = objOleDbExecCommandLocalDDBB.ExecuteNonQuery
                Dim intNumRecordsplusLocalDDBB2 As Integer = objOleDbExecCommandLocalDDBB2.ExecuteNonQuery
                ModuloConexion.OledbConnCCDEx4.Close()

            Catch ex As Exception
                Modgrl.UpdateLog("Error 92116 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                ModuloConexion.OledbConnCCDEx4.Close()
            End Try

        Catch ex As Exception


            ' Collects any failure not handled inside, such as a failure to create the connection,
            ' and logs it with the same error code used elsewhere in this method.
            Modgrl.UpdateLog("Error 92116 " & ex.Message, CurDir().Trim & "\Logfile.txt")

        End Try

    End Sub

    ''' <summary>
    ''' Writes one status row for this station. The uscStatus argument is first resolved against
    ''' agent-state flags, and some of those flags replace it entirely.
    ''' </summary>
    Public Sub UpdateStatusCallStationMon(ByVal uscStatus As String)
        vboolUpdateStatusCallStationRunning = True

        ' Normalizing a null call type to an empty string keeps the later
        ' vstrStatusCallTypeTalkingNow.Trim in the OleDb branch from throwing.
        If String.IsNullOrEmpty(vstrStatusCallTypeTalkingNow) Then
            vstrStatusCallTypeTalkingNow = ""
        End If

        Dim vstrSQLStmt As String = ""
        Dim vstrSQLStmtLocalDDBB As String = ""
        Dim vboolUpdateinBeltatiaDDBB As Boolean = False
        Dim vboolUpdateinLocalDDBBDDBB As Boolean = False
        Dim vstrAndWhereProcesadosIn As String = ""
        Dim vstrAndWhereProcesadosInLocalDDBB As String = ""

        Dim vintNumberOfUpdatedRecords As Integer = 0


        Dim vstrParamStoredProcedure As String = ""


        Dim vstrPhoneNumberMonitorMode As String = ""
        Dim vstrPhoneClientNameMonitorMode As String = ""

        Dim vintStep As Integer = 0

        Dim vstrStatus As String = ""


        vstrPhoneNumberMonitorMode = ""
        vstrPhoneClientNameMonitorMode = ""

        ' Only "busy" carries call details. Any other status sends an empty phone number and an
        ' empty client name.
        If uscStatus = "busy" Then

            vstrPhoneNumberMonitorMode = Me.cmbNumberToDial.Text.Trim

            ' The client name is sent only when the client phone field matches the number being
            ' dialed. For example, a client phone of 555 with 555 in the dial box sends the name,
            ' while 556 in the dial box sends an empty name.
            If Me.txtPhoneClient.Text.Trim = Me.cmbNumberToDial.Text.Trim Then
                vstrPhoneClientNameMonitorMode = Me.txtClientName.Text.Trim

            Else
                vstrPhoneClientNameMonitorMode = ""

            End If

        Else

            vstrPhoneNumberMonitorMode = ""
            vstrPhoneClientNameMonitorMode = ""

        End If

        vintStep = 1

        vintStep = 2

        ' The overrides below run in sequence and each one overwrites the last, so the later
        ' checks take precedence. Offline with break time on becomes "Break", and an open
        ' incoming-call dialog beats every other state.
        If vboolExtensionHostOnLine = False Then 'NOT OnLine

            uscStatus = "Off line"

        End If

        vintStep = 9

        Dim vboolLunchTime As Boolean = False

        vboolLunchTime = False

        If m_vboolAgentOffLineQueueTimeOn = True Then
            uscStatus = "Offline Queue"
        End If

        If m_vboolAgentOffLineWrapupTimeOn = True Then
            uscStatus = "Wrap-up"
        End If

        If m_vboolAgentBreakTimeQueueTimeOn = True Then

            uscStatus = "Break"

        End If


        If CCDExVariables.vboolPDIncomingcallDetectedDialogBoxLoaded = True Then
            uscStatus = "Incoming Call"
        End If


        Try

            ' The ODBC path uses sqlConncnConCCDExStatusTick1, which is separate from the
            ' connection used by UpdateStatusCallStationMon2.
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                vstrParamStoredProcedure = "{call SpUpdatedSttsCStLmInfov2 (?,?,?,?,?)}"


                Dim sqlComm As New Odbc.OdbcCommand(vstrParamStoredProcedure, ModuloConexion.sqlConncnConCCDExStatusTick1)
                sqlComm.CommandType = CommandType.StoredProcedure

                ' Exceptions while adding parameters are swallowed here. The procedure can then
                ' run with fewer than the five arguments its call text expects, and the failure
                ' shows up only when it is executed.
                Try

                    Dim parameter As Odbc.OdbcParameter

                    parameter = sqlComm.Parameters.Add("@hstnm", Odbc.OdbcType.NVarChar, 80)
                    parameter.Value = CCDExVariables.varStrStationHostNameMonitoring.Trim

                    parameter = sqlComm.Parameters.Add("@usStatus", Odbc.OdbcType.NVarChar, 20)
                    parameter.Value = uscStatus.Trim

                    parameter = sqlComm.Parameters.Add("@clltp", Odbc.OdbcType.NVarChar, 120)

                    ' The call type is passed untrimmed on this path, while the OleDb path trims
                    ' it.
                    parameter.Value = vstrStatusCallTypeTalkingNow

                    parameter = sqlComm.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                    parameter.Value = vstrPhoneNumberMonitorMode.Trim

                    parameter = sqlComm.Parameters.Add("@nm", Odbc.OdbcType.NVarChar, 80)
                    parameter.Value = vstrPhoneClientNameMonitorMode.Trim



                Catch ex As Exception

                End Try

                Try

                    ' Open failures and execution failures are both logged. The connection is
                    ' closed either way.
                    ModuloConexion.sqlConncnConCCDExStatusTick1.Open()
                    Dim intNumRecordsProcesoActivo As Integer = sqlComm.ExecuteNonQuery
                    vintStep = 4
                    ModuloConexion.sqlConncnConCCDExStatusTick1.Close()
                    GoTo EndParam
                Catch ex As Exception
                    Modgrl.UpdateLog("Error 92116 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                    ModuloConexion.sqlConncnConCCDExStatusTick1.Close()
                End Try

EndParam:


                ' Success and failure both jump to Endcol2, so the OleDb update below runs only
                ' when the SQL Server flags are not both 1.
                GoTo Endcol2


            End If


            vintStep = 7

            ' This table has no client-name column in the statement, so the name computed above
            ' reaches only the stored procedure path.
            vstrSQLStmt = "Update dtLmSttn70101 set Sttus = ?, ph = ?, clltp = ? where hstnm = ?"


            Try
                ' A new connection object is assigned to the shared Tick1 OleDb field on each
                ' call, and construction errors are ignored.
                ModuloConexion.OledbConnCCDEx4SttusTick1 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
            Catch ex As Exception

            End Try
            Dim objOleDbExecCommandLocalDDBB As New OleDbCommand(vstrSQLStmt, ModuloConexion.OledbConnCCDEx4SttusTick1)

            objOleDbExecCommandLocalDDBB.CommandType = CommandType.Text
            ' These parameters are added in question-mark order: Sttus, ph, clltp, then hstnm last
            ' for the WHERE clause.
            objOleDbExecCommandLocalDDBB.Parameters.AddWithValue("@Sttus", uscStatus.Trim)
            objOleDbExecCommandLocalDDBB.Parameters.AddWithValue("@ph", vstrPhoneNumberMonitorMode.Trim)
            objOleDbExecCommandLocalDDBB.Parameters.AddWithValue("@clltp", vstrStatusCallTypeTalkingNow.Trim)
            objOleDbExecCommandLocalDDBB.Parameters.AddWithValue("@hstnm", CCDExVariables.varStrStationHostNameMonitoring.Trim)

            Try
                ModuloConexion.OledbConnCCDEx4SttusTick1.Open()
                Dim intNumRecordsplusLocalDDBB As Integer = objOleDbExecCommandLocalDDBB.ExecuteNonQuery
                ModuloConexion.OledbConnCCDEx4SttusTick1.Close()
            Catch ex As Exception
                Modgrl.UpdateLog("Error 92116 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                ModuloConexion.OledbConnCCDEx4SttusTick1.Close()
            End Try

Endcol2:

            ' The running flag is cleared on every path that enters the Try, both through this
            ' label and through the Catch below.
            vboolUpdateStatusCallStationRunning = False

        Catch ex As Exception

            vboolUpdateStatusCallStationRunning = False


            Modgrl.UpdateLog("Error 92116 " & ex.Message, CurDir().Trim & "\Logfile.txt")

        End Try

    End Sub

    ''' <summary>
    ''' Performs the same status write as UpdateStatusCallStationMon, but uses the Tick2 connections
    ''' and a four-argument procedure with no client name. Only the offline override changes
    ''' uscStatus here; the queue, wrap-up, break and incoming-call flags are not consulted.
    ''' </summary>
    Public Sub UpdateStatusCallStationMon2(ByVal uscStatus As String)
        vboolUpdateStatusCallStationRunning = True

        Dim vstrSQLStmt As String = ""
        Dim vstrSQLStmtLocalDDBB As String = ""
        Dim vboolUpdateinBeltatiaDDBB As Boolean = False
        Dim vboolUpdateinLocalDDBBDDBB As Boolean = False
        Dim vstrAndWhereProcesadosIn As String = ""
        Dim vstrAndWhereProcesadosInLocalDDBB As String = ""

        Dim vintNumberOfUpdatedRecords As Integer = 0


        Dim vstrParamStoredProcedure As String = ""


        Dim vstrPhoneNumberMonitorMode As String = ""
        Dim vstrPhoneClientNameMonitorMode As String = ""

        Dim vintStep As Integer = 0

        Dim vstrStatus As String = ""


        vstrPhoneNumberMonitorMode = ""
        vstrPhoneClientNameMonitorMode = ""

        ' Only "busy" takes the dial box number. Every other status sends an empty phone number.
        If uscStatus = "busy" Then

            vstrPhoneNumberMonitorMode = Me.cmbNumberToDial.Text.Trim

        Else

            vstrPhoneNumberMonitorMode = ""


        End If

        vintStep = 1

        vintStep = 2

        ' An offline host replaces whatever status the caller passed.
        If vboolExtensionHostOnLine = False Then 'NOT OnLine

            uscStatus = "Off line"

        End If

        vintStep = 9


        Dim vboolLunchTime As Boolean = False

        vboolLunchTime = False


        Try

            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                ' This procedure takes host name, status, call type and phone, in that order.
                vstrParamStoredProcedure = "{call SpUpdatedSttsCStLmInfo (?,?,?,?)}"


                Dim sqlComm As New Odbc.OdbcCommand(vstrParamStoredProcedure, ModuloConexion.sqlConncnConCCDExStatusTick2)
                sqlComm.CommandType = CommandType.StoredProcedure

                Try

                    Dim parameter As Odbc.OdbcParameter

                    parameter = sqlComm.Parameters.Add("@hstnm", Odbc.OdbcType.NVarChar, 80)
                    parameter.Value = CCDExVariables.varStrStationHostNameMonitoring.Trim

                    parameter = sqlComm.Parameters.Add("@usStatus", Odbc.OdbcType.NVarChar, 20)
                    parameter.Value = uscStatus.Trim

                    parameter = sqlComm.Parameters.Add("@clltp", Odbc.OdbcType.NVarChar, 120)
                    ' vstrStatusCallTypeTalkingNow is trimmed here without first replacing a null,
                    ' unlike UpdateStatusCallStationMon.
                    parameter.Value = vstrStatusCallTypeTalkingNow.Trim

                    parameter = sqlComm.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                    parameter.Value = vstrPhoneNumberMonitorMode.Trim

                Catch ex As Exception

                End Try

                Try

                    ModuloConexion.sqlConncnConCCDExStatusTick2.Open()
                    Dim intNumRecordsProcesoActivo As Integer = sqlComm.ExecuteNonQuery
                    vintStep = 4
                    ModuloConexion.sqlConncnConCCDExStatusTick2.Close()
                    ' As in UpdateStatusCallStationMon, both outcomes end at Endcol2 and skip the
                    ' OleDb update.
                    GoTo EndParam
                Catch ex As Exception
                    Modgrl.UpdateLog("Error 92116 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                    ModuloConexion.sqlConncnConCCDExStatusTick2.Close()
                End Try

EndParam:


                GoTo Endcol2


            End If


            vintStep = 7

            vstrSQLStmt = "Update dtLmSttn70101 set Sttus = ?, ph = ?, clltp = ? where hstnm = ?"


            Try
                ' The Tick2 OleDb field is rebuilt on each call, keeping this method's OleDb
                ' connection separate from the one used by UpdateStatusCallStationMon.
                ModuloConexion.OledbConnCCDEx4SttusTick2 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
            Catch ex As Exception

            End Try
            Dim objOleDbExecCommandLocalDDBB As New OleDbCommand(vstrSQLStmt, ModuloConexion.OledbConnCCDEx4SttusTick2)

            objOleDbExecCommandLocalDDBB.CommandType = CommandType.Text
            ' The parameter order must match the question marks in the statement: status, phone,
            ' call type, then host name.
            objOleDbExecCommandLocalDDBB.Parameters.AddWithValue("@Sttus", uscStatus.Trim)
            objOleDbExecCommandLocalDDBB.Parameters.AddWithValue("@ph", vstrPhoneNumberMonitorMode.Trim)
            objOleDbExecCommandLocalDDBB.Parameters.AddWithValue("@clltp", vstrStatusCallTypeTalkingNow.Trim)
            objOleDbExecCommandLocalDDBB.Parameters.AddWithValue("@hstnm", CCDExVariables.varStrStationHostNameMonitoring.Trim)

            Try
                ModuloConexion.OledbConnCCDEx4SttusTick2.Open()
                Dim intNumRecordsplusLocalDDBB As Integer = objOleDbExecCommandLocalDDBB.ExecuteNonQuery
                ModuloConexion.OledbConnCCDEx4SttusTick2.Close()
            Catch ex As Exception
                ' A failed OleDb update here only closes the connection and writes nothing to the
                ' log.
                ModuloConexion.OledbConnCCDEx4SttusTick2.Close()
            End Try

Endcol2:

            ' This resets the running flag that was set True on entry. The outer Catch also resets
            ' it, so a thrown error cannot leave the flag set.
            vboolUpdateStatusCallStationRunning = False

        Catch ex As Exception

            vboolUpdateStatusCallStationRunning = False


            Modgrl.UpdateLog("Error 92116 " & ex.Message, CurDir().Trim & "\Logfile.txt")

        End Try

    End Sub
End Class
