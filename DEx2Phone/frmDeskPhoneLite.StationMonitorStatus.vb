' Writes this station's monitoring data (SIP extension, call status, dialed number, call type and
' client name) into station and info tables, keyed by the trimmed varStrStationHostNameMonitoring.
' Each call picks one of two database paths. When both m_gvintWorkingStoreProc_SQLServer_Enabled
' and m_gvintWorkingDatabaseType_SQLServer_Access equal 1, it calls stored procedures over an ODBC
' connection held in a form field. Otherwise it runs parameterized UPDATE statements through an
' OLE DB connection newly built from gStrConnectionStringDB1. Each method opens and closes its own
' connection. The status methods raise vboolUpdateStatusCallStationRunning while they work and
' lower it when their outer Try ends, through either its normal path or its catch.
Imports System.Data.Odbc

Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Stores the trimmed SIP login user id as usrExt for this host. In the stored-procedure branch
    ''' both commands are built first and then run one after the other on a single open connection,
    ''' so if the first ExecuteNonQuery fails the second is never attempted. The error is then
    ''' logged instead of raised.
    ''' </summary>
    Public Sub UpdateMonitoringSipExtInfo()
        Dim vstrQuery As String = ""
        Dim vstrDummy As String = ""
        Dim vstrDummy2 As String = ""
        Dim vstrDummy3 As String = ""
        Dim intresult As Integer = 0
        Dim vstrProcStoreQuery As String
        vstrProcStoreQuery = ""
        Try


            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then


                vstrProcStoreQuery = "{call SpUpdatedFieldExtLmSttn (?,?)}"

                Dim sqlcmdAcces70101cn1 As New OdbcCommand(vstrProcStoreQuery, sqlConncnConCCDExStatus)
                sqlcmdAcces70101cn1.CommandType = CommandType.StoredProcedure

                Try
                    Dim ParamStatus As OdbcParameter
                    ' ODBC binds the ? markers by position, not by name, so the host name must be
                    ' added first and the extension second to match the procedure call text.
                    ParamStatus = sqlcmdAcces70101cn1.Parameters.Add("@hstnm", Odbc.OdbcType.NVarChar, 80)
                    ParamStatus.Value = varStrStationHostNameMonitoring.Trim

                    ParamStatus = sqlcmdAcces70101cn1.Parameters.Add("@usrExt", Odbc.OdbcType.NVarChar, 20)
                    ParamStatus.Value = vstrVoIpSipLoginUserId.Trim

                Catch ex As Exception
                    ' Rethrowing skips both updates and lands in the outer catch, which only logs
                    ' the message.
                    Throw
                End Try
                Dim vstrProcStoreQuery2 As String
                vstrProcStoreQuery2 = "{call SpUpdatedFieldExtLmInfo (?,?)}"

                Dim sqlcmdAcces70102cn1 As New OdbcCommand(vstrProcStoreQuery2, sqlConncnConCCDExStatus)
                sqlcmdAcces70102cn1.CommandType = CommandType.StoredProcedure

                Try
                    Dim ParamStatus2 As OdbcParameter
                    ParamStatus2 = sqlcmdAcces70102cn1.Parameters.Add("@hstnm", Odbc.OdbcType.NVarChar, 80)
                    ParamStatus2.Value = varStrStationHostNameMonitoring.Trim

                    ParamStatus2 = sqlcmdAcces70102cn1.Parameters.Add("@usrExt", Odbc.OdbcType.NVarChar, 20)
                    ParamStatus2.Value = vstrVoIpSipLoginUserId.Trim

                Catch ex As Exception
                    Throw
                End Try
                Try
                    ' sqlConncnConCCDExStatus is a form-level field, so it is opened just before
                    ' the two calls and closed on both the success and failure paths.
                    sqlConncnConCCDExStatus.Open()
                    Dim intdummynumregcn70101 As Integer
                    Dim intdummynumregcn70102 As Integer
                    ' The affected-row counts are not checked, so a host name with no matching row
                    ' updates nothing and raises no error.
                    intdummynumregcn70101 = sqlcmdAcces70101cn1.ExecuteNonQuery
                    intdummynumregcn70102 = sqlcmdAcces70102cn1.ExecuteNonQuery
                    intresult = 4
                    sqlConncnConCCDExStatus.Close()
                Catch ex As Exception
                    UpdateLog("Error 92116 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                    sqlConncnConCCDExStatus.Close()
                End Try

                ' Returning here keeps the OLE DB updates below from also running when the stored
                ' procedures were used.
                Exit Sub
            End If
            intresult = 7

            ' OLE DB also binds ? by position, so here usrExt must be added before hstnm. This is
            ' the reverse of the stored-procedure order above.
            vstrQuery = "update dtLmSttn70101 set usrExt = ? where hstnm = ?"
            Try
                ' A failure building the connection is swallowed, and OledbConnCCDEx4 keeps
                ' whatever it held before. Any resulting problem surfaces at Open and is logged
                ' there.
                OledbConnCCDEx4 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
            End Try

            Dim myOleDbCommand2 As New OleDb.OleDbCommand(vstrQuery, OledbConnCCDEx4)
            myOleDbCommand2.CommandType = CommandType.Text
            myOleDbCommand2.Parameters.AddWithValue("@usrExt", vstrVoIpSipLoginUserId.Trim)
            myOleDbCommand2.Parameters.AddWithValue("@hstnm", varStrStationHostNameMonitoring.Trim)

            vstrQuery = "update dtLmInfo70102 set usrExt = ? where hstnm = ?"
            Dim myOleDbCommand As New OleDb.OleDbCommand(vstrQuery, OledbConnCCDEx4)
            myOleDbCommand.CommandType = CommandType.Text
            myOleDbCommand.Parameters.AddWithValue("@usrExt", vstrVoIpSipLoginUserId.Trim)
            myOleDbCommand.Parameters.AddWithValue("@hstnm", varStrStationHostNameMonitoring.Trim)
            Try
                OledbConnCCDEx4.Open()

                Dim intdummynumreg70101 As Integer
                Dim intdummynumreg70102 As Integer
                ' The station table is updated before the info table, and a failure on the first
                ' skips the second.
                intdummynumreg70101 = myOleDbCommand2.ExecuteNonQuery
                intdummynumreg70102 = myOleDbCommand.ExecuteNonQuery
                OledbConnCCDEx4.Close()
            Catch ex As Exception
                UpdateLog("Error 92116 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                OledbConnCCDEx4.Close()
            End Try

        Catch exDTLMSTTN70101 As Exception

            UpdateLog("Error 92116 " & exDTLMSTTN70101.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the status text to publish from uscStatus and several form flags, then writes it
    ''' together with the dialed number, the call type and, on the stored-procedure path, the client
    ''' name.
    ''' </summary>
    Public Sub UpdateStatusCallStationMon(ByVal uscStatus As String)


        vboolUpdateStatusCallStationRunning = True
        ' Turns a Nothing call type into an empty string, so the parameter value below and the
        ' .Trim call in the OLE DB branch always get a string.
        If String.IsNullOrEmpty(vstrStatusCallTypeTalkingNow) Then
            vstrStatusCallTypeTalkingNow = ""
        End If
        Dim vstrQuery As String = ""
        Dim vboolStatusFounded As Boolean
        Dim vboolReceptorActivoReg As Boolean

        Dim strCountCalls As String = ""
        Dim strAgentDate As String = ""
        Dim strWorkingMode As String = ""

        Dim vstrProcStoreQuery As String
        vstrProcStoreQuery = ""
        Dim intresult As Integer = 0
        Dim ParamStatus As OdbcParameter
        Dim vstrphonenumber As String
        Dim vstrClientName As String

        vboolStatusFounded = False
        vboolReceptorActivoReg = False

        vstrphonenumber = ""
        vstrClientName = ""
        ' Only the "busy" status carries a phone number. The client name is sent only when the
        ' client phone box holds exactly the number being dialed, and is blank otherwise.
        If uscStatus = "busy" Then
            vstrphonenumber = cmbNumberToDial.Text.Trim
            If txtPhoneClient.Text.Trim = cmbNumberToDial.Text.Trim Then
                vstrClientName = txtClientName.Text.Trim
            Else
                vstrClientName = ""
            End If
        Else
            vstrphonenumber = ""
            vstrClientName = ""
        End If


        intresult = 1
        intresult = 2


        ' These overrides run in order, so the last true flag wins. For example, with the host
        ' offline and the break flag set, the status becomes "Break". A loaded incoming-call
        ' dialog beats everything. The phone number was chosen from the original argument, so a
        ' "busy" call overridden to "Break" still sends its number.
        If vboolExtensionHostOnLine = False Then
            uscStatus = "Off line"
        End If
        intresult = 9
        vboolReceptorActivoReg = False


        If m_vboolAgentOffLineQueueTimeOn = True Then
            uscStatus = "Offline Queue"
        End If

        If m_vboolAgentOffLineWrapupTimeOn = True Then
            uscStatus = "Wrap-up"
        End If

        If m_vboolAgentBreakTimeQueueTimeOn = True Then
            uscStatus = "Break"
        End If


        If vboolPDIncomingcallDetectedDialogBoxLoaded Then
            uscStatus = "Incoming Call"
        End If

        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then


                ' This procedure takes five positional arguments in the order host, status, call
                ' type, phone, client name. The parameters below are added in that order.
                vstrProcStoreQuery = "{call SpUpdatedSttsCStLmInfov2 (?,?,?,?,?)}"

                Dim sqlcmdAcces70101cn1 As New OdbcCommand(vstrProcStoreQuery, sqlConncnConCCDExStatusTick1)
                sqlcmdAcces70101cn1.CommandType = CommandType.StoredProcedure

                ' Errors while adding parameters are ignored, and execution still goes ahead with
                ' whatever parameters were added.
                Try
                    ParamStatus = sqlcmdAcces70101cn1.Parameters.Add("@hstnm", Odbc.OdbcType.NVarChar, 80)
                    ParamStatus.Value = varStrStationHostNameMonitoring.Trim

                    ParamStatus = sqlcmdAcces70101cn1.Parameters.Add("@usStatus", Odbc.OdbcType.NVarChar, 20)
                    ParamStatus.Value = uscStatus.Trim

                    ParamStatus = sqlcmdAcces70101cn1.Parameters.Add("@clltp", Odbc.OdbcType.NVarChar, 120)
                    ' The call type is passed without trimming here, while the other values and
                    ' the OLE DB branch use trimmed text.
                    ParamStatus.Value = vstrStatusCallTypeTalkingNow


                    ParamStatus = sqlcmdAcces70101cn1.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                    ParamStatus.Value = vstrphonenumber.Trim

                    ParamStatus = sqlcmdAcces70101cn1.Parameters.Add("@nm", Odbc.OdbcType.NVarChar, 80)
                    ParamStatus.Value = vstrClientName.Trim

                Catch ex As Exception

                End Try

                Try
                    ' This method uses its own Tick1 connection field, separate from the fields
                    ' used by UpdateMonitoringSipExtInfo and UpdateStatusCallStationMon2.
                    sqlConncnConCCDExStatusTick1.Open()
                    Dim intdummynumregcn1 As Integer
                    intdummynumregcn1 = sqlcmdAcces70101cn1.ExecuteNonQuery

                    intresult = 4
                    sqlConncnConCCDExStatusTick1.Close()
                Catch ex As Exception
                    UpdateLog("Error 92116 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                    sqlConncnConCCDExStatusTick1.Close()
                End Try


            Else

                intresult = 7

                ' Unlike the stored-procedure branch, the text update sends no client name and
                ' touches only dtLmSttn70101. Its parameters are added in the order Sttus, ph,
                ' clltp, hstnm to match the markers.
                vstrQuery = "Update dtLmSttn70101 set Sttus = ?, ph = ?, clltp = ? where hstnm = ?"
                Try

                    OledbConnCCDEx4SttusTick1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                End Try

                Dim myOleDbCommand As New OleDb.OleDbCommand(vstrQuery, OledbConnCCDEx4SttusTick1)
                myOleDbCommand.CommandType = CommandType.Text
                myOleDbCommand.Parameters.AddWithValue("@Sttus", uscStatus.Trim)
                myOleDbCommand.Parameters.AddWithValue("@ph", vstrphonenumber.Trim)
                myOleDbCommand.Parameters.AddWithValue("@clltp", vstrStatusCallTypeTalkingNow.Trim)
                myOleDbCommand.Parameters.AddWithValue("@hstnm", varStrStationHostNameMonitoring.Trim)
                Try
                    OledbConnCCDEx4SttusTick1.Open()

                    Dim intdummynumreg As Integer
                    intdummynumreg = myOleDbCommand.ExecuteNonQuery
                    OledbConnCCDEx4SttusTick1.Close()
                Catch ex As Exception
                    UpdateLog("Error 92116 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                    OledbConnCCDEx4SttusTick1.Close()
                End Try

            End If
            ' Clearing the flag here and in the catch below means it drops after any failure
            ' inside the outer Try as well as after success.
            vboolUpdateStatusCallStationRunning = False


        Catch exDTLMSTTN70101 As Exception
            vboolUpdateStatusCallStationRunning = False

            UpdateLog("Error 92116 " & exDTLMSTTN70101.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub


    ''' <summary>
    ''' A reduced variant of UpdateStatusCallStationMon. It applies only the offline override, never
    ''' sends a client name, calls the four-argument procedure, and works on the Tick2 connection
    ''' fields rather than Tick1.
    ''' </summary>
    Public Sub UpdateStatusCallStationMon2(ByVal uscStatus As String)

        vboolUpdateStatusCallStationRunning = True

        Dim vstrQuery As String = ""
        Dim vboolStatusFounded As Boolean
        Dim vboolReceptorActivoReg As Boolean

        Dim strCountCalls As String = ""
        Dim strAgentDate As String = ""
        Dim strWorkingMode As String = ""

        Dim vstrProcStoreQuery As String
        vstrProcStoreQuery = ""
        Dim intresult As Integer = 0
        Dim ParamStatus As OdbcParameter
        Dim vstrphonenumber As String
        Dim vstrClientName As String

        vboolStatusFounded = False
        vboolReceptorActivoReg = False

        vstrphonenumber = ""
        vstrClientName = ""
        ' As in the other status method, the dialed number is sent only for "busy", and is empty
        ' otherwise.
        If uscStatus = "busy" Then
            vstrphonenumber = cmbNumberToDial.Text.Trim

        Else
            vstrphonenumber = ""

        End If


        intresult = 1
        intresult = 2
        ' This is the only status override here. The queue, wrap-up, break and incoming-call flags
        ' are not consulted, so "busy" stays "busy" while the host is online.
        If vboolExtensionHostOnLine = False Then
            uscStatus = "Off line"
        End If
        intresult = 9
        vboolReceptorActivoReg = False

        Try

            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then


                ' The argument order is host, status, call type, phone, and the parameters below
                ' follow it.
                vstrProcStoreQuery = "{call SpUpdatedSttsCStLmInfo (?,?,?,?)}"

                Dim sqlcmdAcces70101cn1 As New OdbcCommand(vstrProcStoreQuery, sqlConncnConCCDExStatusTick2)
                sqlcmdAcces70101cn1.CommandType = CommandType.StoredProcedure

                Try
                    ParamStatus = sqlcmdAcces70101cn1.Parameters.Add("@hstnm", Odbc.OdbcType.NVarChar, 80)
                    ParamStatus.Value = varStrStationHostNameMonitoring.Trim

                    ParamStatus = sqlcmdAcces70101cn1.Parameters.Add("@usStatus", Odbc.OdbcType.NVarChar, 20)
                    ParamStatus.Value = uscStatus.Trim

                    ParamStatus = sqlcmdAcces70101cn1.Parameters.Add("@clltp", Odbc.OdbcType.NVarChar, 120)
                    ' Unlike the call-type parameter in UpdateStatusCallStationMon, the value is
                    ' trimmed here.
                    ParamStatus.Value = vstrStatusCallTypeTalkingNow.Trim


                    ParamStatus = sqlcmdAcces70101cn1.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                    ParamStatus.Value = vstrphonenumber.Trim


                Catch ex As Exception

                End Try

                Try
                    sqlConncnConCCDExStatusTick2.Open()
                    Dim intdummynumregcn1 As Integer
                    intdummynumregcn1 = sqlcmdAcces70101cn1.ExecuteNonQuery

                    intresult = 4
                    sqlConncnConCCDExStatusTick2.Close()
                Catch ex As Exception
                    UpdateLog("Error 92116 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                    sqlConncnConCCDExStatusTick2.Close()
                End Try
            Else
                intresult = 7

                vstrQuery = "Update dtLmSttn70101 set Sttus = ?, ph = ?, clltp = ? where hstnm = ?"

                Try

                    ' A construction failure is ignored, just like the matching step in the other
                    ' two methods.
                    OledbConnCCDEx4SttusTick2 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                End Try

                Dim myOleDbCommand As New OleDb.OleDbCommand(vstrQuery, OledbConnCCDEx4SttusTick2)
                myOleDbCommand.CommandType = CommandType.Text
                myOleDbCommand.Parameters.AddWithValue("@Sttus", uscStatus.Trim)
                myOleDbCommand.Parameters.AddWithValue("@ph", vstrphonenumber.Trim)
                myOleDbCommand.Parameters.AddWithValue("@clltp", vstrStatusCallTypeTalkingNow.Trim)
                myOleDbCommand.Parameters.AddWithValue("@hstnm", varStrStationHostNameMonitoring.Trim)
                Try
                    OledbConnCCDEx4SttusTick2.Open()

                    Dim intdummynumreg As Integer
                    intdummynumreg = myOleDbCommand.ExecuteNonQuery
                    OledbConnCCDEx4SttusTick2.Close()
                Catch ex As Exception
                    ' This catch closes the connection without logging, so a failed text update in
                    ' this method leaves no entry in Logfile.txt.
                    OledbConnCCDEx4SttusTick2.Close()
                End Try

            End If
            ' The running flag is cleared on both the normal and the exception path of the outer
            ' Try.
            vboolUpdateStatusCallStationRunning = False

        Catch exDTLMSTTN70101 As Exception
            vboolUpdateStatusCallStationRunning = False

            UpdateLog("Error 92116 " & exDTLMSTTN70101.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

End Class
