' Reads agent counts and monitoring settings from the database and starts supervisor monitoring of
' an agent's phone station. Each data method takes one of two paths: an ODBC stored-procedure call
' when both m_gvintWorkingStoreProc_SQLServer_Enabled and
' m_gvintWorkingDatabaseType_SQLServer_Access equal 1, otherwise an OLE DB text query. Results go
' into form-level fields and text boxes rather than return values. fSetVarFromTablesConfigGr must
' run before cmdConnect, because cmdConnect branches on the monitoring type and dial key that it
' loads. cmdConnect calls SetMonitoringHostNameInfo itself to refresh the station and host boxes
' before it uses them.
Imports System.ComponentModel
Imports System.Threading
Imports System.IO
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

#Region "Form Events"
    ''' <summary>
    ''' Returns pdate2 minus pdate1 in TimeSpan.ToString form, [-][d.]hh:mm:ss[.fffffff]; for
    ''' example 08:00:00 to 09:02:03 gives "01:02:03". The result is negative, with a leading "-",
    ''' when pdate2 is earlier than pdate1.
    ''' </summary>
    Public Function getElapsedTime(ByVal pdate1 As Date, ByVal pdate2 As Date) As String
        Dim lstrElapsedTime As String = ""
        Dim lstrElapsedTimeFinal As String = ""
        Dim lspanTimeRapsed As TimeSpan

        lspanTimeRapsed = pdate2.Subtract(pdate1)
        lstrElapsedTime = lspanTimeRapsed.ToString
        Return lstrElapsedTime
    End Function
    ''' <summary>
    ''' Returns the whole seconds from pdate1 to pdate2, or a negative count when pdate2 is earlier.
    ''' </summary>
    Public Function getElapsedTimeInSeconds(ByVal pdate1 As Date, ByVal pdate2 As Date) As Long
        Dim llngElapsedTime As Long = 0
        Dim lspanTimeRapsed As TimeSpan

        lspanTimeRapsed = pdate2.Subtract(pdate1)
        ' TotalSeconds is a Double, and the implicit conversion to Long rounds to the nearest
        ' whole number with halves going to even, so 2.5 s gives 2 and 3.5 s gives 4 rather than
        ' truncating.
        llngElapsedTime = lspanTimeRapsed.TotalSeconds
        Return llngElapsedTime
    End Function
    ''' <summary>
    ''' Converts text in the format that getElapsedTime produces back to seconds, so "01:02:03"
    ''' gives 3723.
    ''' </summary>
    Public Function getElapsedTimeInSecondFromstring(ByVal ptimestring As String) As Long
        Dim llngElapsedTime As Long = 0
        Dim lspanTimeRapsed As TimeSpan

        ' TimeSpan.Parse throws on Nothing or malformed text, and nothing here catches it, so
        ' callers must handle bad input.
        lspanTimeRapsed = TimeSpan.Parse(ptimestring)
        llngElapsedTime = lspanTimeRapsed.TotalSeconds
        Return llngElapsedTime
    End Function
    ''' <summary>
    ''' Counts logged-in and idle agents for the ACD group named in varDialerAcdGroupSelected, then
    ''' publishes the totals to vlngTotalLoginQueuedUsers, vlngTotalFreeQueueUsers and
    ''' vlngTotalBusyQueueUsers.
    ''' </summary>
    Public Sub CalculatedVariablesInQueue()
        Dim vlngDifferenceInTime As Long = 0
        Dim vintQueueCallsTransferredAtLeastOneAgent As Integer = 0
        Dim vintPosiition As Integer = 0
        Dim vstrnewQuery As String = ""
        Dim vintAgentHasCall As Integer = 0
        Dim vstrsql As String = ""
        Dim CmdCCDEx1 As OleDbCommand
        Dim myReaderCCDEx1 As OleDbDataReader
        Dim mdbQueryStringCCDEx As String
        Dim vboolCallLogin As Boolean
        Dim vintCalledPosition As Integer = -1
        Dim vboolFromLeast As Boolean = False
        Dim vintAgentCounter As Integer = 0
        Dim vintTotalAgents As Integer = 0
        Dim vintTotalFreeAgents As Integer = 0
        Dim vintTotalBusyAgents As Integer = 0

        Dim vboolAgentLoogedFound As Boolean
        Dim vstrNombreQueue As String = ""
        Dim vstrQueueAgentFoor As String = ""
        Dim vboolAgentAvailableFound As Boolean = False
        Dim vstrStringQueue As String = ""
        Dim vstrAgentInSession As String
        Dim vstrCustomerPhoneNUmber As String
        Dim vstrMedotoAcceso As String
        Dim ActualState As String
        Dim vstrFilter As String = ""

        ' Clears the per-call averaging counter on every pass, so any accumulation starts over
        ' each time the queue figures are recalculated.
        vAuxCONtimePromDurPorCallSessPredCounter = 0

        ' ReDim without Preserve throws away the old contents and leaves two empty slots, indices
        ' 0 and 1.
        ReDim vArrayTalkTimeBySeccionCalls(1)
        vstrMedotoAcceso = ""
        vstrCustomerPhoneNUmber = ""
        vstrAgentInSession = ""
        ActualState = ""
        vstrAgentInSession = ""

        vintPosiition = 4

        vintTotalAgents = 0
        vintTotalFreeAgents = 0

        vstrStringQueue = ""

        vintPosiition = 5
        vboolCallLogin = False

        Dim vstrFields As String = "*"
        ' The OLE DB query returns only rows whose sttus is not 'Off line' and whose Oln is
        ' non-zero, limited to one group through the trailing placeholder.
        Dim vstrFilterTEMP As String = " where sttus <> 'Off line' "
        vstrFilterTEMP = vstrFilterTEMP & " and Oln <> 0"
        vintPosiition = 12

        '---CHANGE IS GROUP BY ACD MANAGED---

        vstrFilterTEMP = vstrFilterTEMP & " and GrpNm = ?"
        mdbQueryStringCCDEx = "Select " & vstrFields & " from dtLmSttn70101 " & vstrFilterTEMP.Trim

        Try
            ' Both flags must equal 1 to use the stored procedure. Any other combination falls
            ' through to the OLE DB query against gStrConnectionStringDB1.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                vstrsql = "{call spGetSQLAgentsttsSttn70101ForAcdr2 (?)}"

                ' Runs on the shared connection sqlConnEvviTixOdbcUpdate9, which must be closed
                ' when this method starts, because Open throws on a connection that is already
                ' open.
                Dim storedProcedureCommand As New System.Data.Odbc.OdbcCommand(vstrsql, sqlConnEvviTixOdbcUpdate9)
                storedProcedureCommand.CommandType = CommandType.StoredProcedure
                Try
                    Dim Param As OdbcParameter = storedProcedureCommand.Parameters.Add("@GrpNm", Odbc.OdbcType.NVarChar, 80)
                    Param.Value = varDialerAcdGroupSelected.Trim
                Catch ex As Exception
                    ' Leaving here skips the final assignments, so the three published totals keep
                    ' their values from the previous run.
                    storedProcedureCommand.Dispose()
                    Exit Sub
                End Try

                '-- Open connection to read
                Try
                    sqlConnEvviTixOdbcUpdate9.Open()
                    Dim sqlReader As Odbc.OdbcDataReader = storedProcedureCommand.ExecuteReader()
                    vintPosiition = 4
                    If sqlReader.HasRows = True Then
                        vintPosiition = 9
                        While sqlReader.Read()

                            ' A row counts as a logged-in agent only when oln is non-empty and
                            ' compares equal to True.
                            If Not String.IsNullOrEmpty(sqlReader("oln").ToString.Trim) And sqlReader("oln") = True Then
                                vintTotalAgents = vintTotalAgents + 1

                                vboolAgentLoogedFound = True
                            Else
                                vboolAgentLoogedFound = False
                            End If

                            ' An agent counts as free when its status, trimmed and lower-cased, is
                            ' "idle" and oln converts to True.
                            If Not String.IsNullOrEmpty(sqlReader("sttus").ToString) And sqlReader("sttus").ToString.Trim.ToLower = "idle" And _
                            Not String.IsNullOrEmpty(sqlReader("oln").ToString) And sqlReader("oln").ToString Then
                                vintPosiition = 29

                                ' An idle agent without an extension is not counted as free, but
                                ' it still counts as logged in, so it ends up in the busy total.
                                If Not String.IsNullOrEmpty(sqlReader("usrExt").ToString) Then
                                    vintPosiition = 30

                                    vintTotalFreeAgents = vintTotalFreeAgents + 1
                                    vintPosiition = 40
                                End If

                                vintPosiition = 41
                            End If
                            vintPosiition = 56
                        End While
                    End If

                    ' The connection is closed on both the success and the error path, so the next
                    ' caller can open it again. Read errors on this path are swallowed with no
                    ' message.
                    sqlConnEvviTixOdbcUpdate9.Close()
                Catch myerror As Exception
                    sqlConnEvviTixOdbcUpdate9.Close()
                End Try


            Else
                Try

                    ' A new connection is created on every call and stored in the shared field
                    ' OledbConnCCDEx1, which fSetVarFromTablesConfigGr also replaces.
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch
                End Try

                CmdCCDEx1 = New OleDb.OleDbCommand(mdbQueryStringCCDEx, OledbConnCCDEx1)
                CmdCCDEx1.CommandType = CommandType.Text
                ' OLE DB binds parameters by position, not by name, so this single value fills the
                ' one "?" in the query however it is named.
                CmdCCDEx1.Parameters.AddWithValue("@GrpNm", varDialerAcdGroupSelected.Trim)
                Try


                    OledbConnCCDEx1.Open()

                    myReaderCCDEx1 = CmdCCDEx1.ExecuteReader

                    vintPosiition = 4

                    If myReaderCCDEx1.HasRows = True Then
                        vintPosiition = 9
                        While myReaderCCDEx1.Read
                            ' Applies the same logged-in and free rules as the stored-procedure
                            ' branch, so both sources produce comparable counts.
                            If Not String.IsNullOrEmpty(myReaderCCDEx1("oln").ToString.Trim) And myReaderCCDEx1("oln") = True Then
                                vintTotalAgents = vintTotalAgents + 1

                                vboolAgentLoogedFound = True
                            Else
                                vboolAgentLoogedFound = False
                            End If

                            If Not String.IsNullOrEmpty(myReaderCCDEx1("sttus").ToString) And myReaderCCDEx1("sttus").ToString.Trim.ToLower = "idle" And _
                            Not String.IsNullOrEmpty(myReaderCCDEx1("oln").ToString) And myReaderCCDEx1("oln").ToString Then
                                vintPosiition = 29

                                If Not String.IsNullOrEmpty(myReaderCCDEx1("usrExt").ToString) Then
                                    vintPosiition = 30

                                    vintTotalFreeAgents = vintTotalFreeAgents + 1
                                End If

                                vintPosiition = 41

                            End If

                            vintPosiition = 56
                        End While
                    End If

                    OledbConnCCDEx1.Close()
                Catch myerror As Exception
                    OledbConnCCDEx1.Close()

                    ' Unlike the ODBC branch, a failure here shows a message box to the user.
                    MsgBox("Error, " & Err.Description)
                End Try
            End If
        Catch
        End Try

        ' These lines run even after a caught error, so partly counted rows can be published. Busy
        ' is derived rather than read: 7 logged in with 3 free gives 4 busy.
        vlngTotalLoginQueuedUsers = vintTotalAgents
        vlngTotalFreeQueueUsers = vintTotalFreeAgents
        vlngTotalBusyQueueUsers = vintTotalAgents - vintTotalFreeAgents
    End Sub

#End Region
#Region "Timer"
    ''' <summary>
    ''' Counts ticks only while vboolProccessing is False. When the count reaches
    ''' mintposoutgoingTimer, it resets to zero and sets vboolProccessing, and later ticks then do
    ''' nothing until something clears that flag.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer3.Tick
        Try
            If vboolProccessing = False Then
                vintTimerCounter = vintTimerCounter + 1
                ' The status bar is written three times in a row, so only the last value,
                ' "Waiting", is ever displayed.
                stbStatus.Text = vintTimerCounter

                stbStatus.Text = mintposoutgoingTimer
                stbStatus.Text = "Waiting"
                ' With mintposoutgoingTimer at 5, the fifth tick meets the test, the counter
                ' returns to 0 and the status shows "Watching".
                If vintTimerCounter >= mintposoutgoingTimer Then
                    vintTimerCounter = 0
                    vboolProccessing = True

                    Try
                        stbStatus.Text = "Watching"
                    Catch ex As Exception
                        stbStatus.Text = "Error 99109" & Err.Description
                    End Try
                End If
            End If
        Catch
        End Try
    End Sub
#End Region
#Region "Queue Statistics"
    ''' <summary>
    ''' Passes the date range, start time, range grouping and queue name from the form to
    ''' FillQueueStatistic. Any exception it raises is swallowed, so a failed report shows nothing.
    ''' </summary>
    Private Sub btnShowQStatistics_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShowQStatistics.Click
        Try
            FillQueueStatistic(dtpInitDateQS.Value, dtpEndDateQS.Value, dtpInitTimeQS.Value, cmbQueueRangeBy.Text.Trim, cmbQueueStatistics.Text.Trim)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enables the start-time picker only while the box is checked. The click handler still passes
    ''' the picker's value either way.
    ''' </summary>
    Private Sub chkEnableQS_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkEnableQS.CheckedChanged
        dtpInitTimeQS.Enabled = chkEnableQS.Checked
    End Sub

#End Region
#Region "QueueCounters"
    ''' <summary>
    ''' Loads the monitoring settings from dtCfCfGr35002: the monitoring type, the dial key, the
    ''' value from dshurl, and how many seconds a user status stays shown.
    ''' </summary>
    Public Sub fSetVarFromTablesConfigGr()
        Dim vintPosiition As Integer = 0
        Dim vstrsql As String = ""
        Dim mdbQueryStringCCDEx As String = ""
        Dim vstrVendorMame As String = ""

        Dim CmdCCDEx As System.Data.OleDb.OleDbCommand
        Dim myReaderCCDEx As System.Data.OleDb.OleDbDataReader

        Try
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                vintPosiition = 443
                ' The procedure is given the table name and the column to order by, so rows arrive
                ' sorted by id.
                vstrsql = "{call spGetSQLTablesDetails (?, ?)}"

                Dim storedProcedureCommand As New System.Data.Odbc.OdbcCommand(vstrsql, sqlConncnConCCDEx)
                storedProcedureCommand.CommandType = CommandType.StoredProcedure
                Try
                    Dim Param As OdbcParameter = storedProcedureCommand.Parameters.Add("@tblName", Odbc.OdbcType.NVarChar, SND_APPLICATION)
                    Param.Value = "dtCfCfGr35002"

                    Param = storedProcedureCommand.Parameters.Add("@tblOrder", Odbc.OdbcType.NVarChar, 100)
                    Param.Value = "id"
                Catch ex As Exception
                    storedProcedureCommand.Dispose()
                End Try

                '-- Open connection to read
                Try
                    sqlConncnConCCDEx.Open()
                    Dim sqlReader As Odbc.OdbcDataReader = storedProcedureCommand.ExecuteReader()
                    vintPosiition = 4
                    If sqlReader.HasRows = True Then
                        vintPosiition = 9

                        ' Each row overwrites the same fields, so after the loop the values come
                        ' from the last row read, which is the highest id on the stored-procedure
                        ' path.
                        While sqlReader.Read()
                            ' Empty or null columns fall back to defaults: type 0, empty key and
                            ' value, and 5 seconds for the status display time.
                            If (Not String.IsNullOrEmpty(sqlReader("tpMon").ToString)) Then

                                ' cmdConnect treats type 1 as flag-based monitoring and any other
                                ' type as dialing the key followed by the extension.
                                m_vintTypeSystemMonitoringPropietaryAsterisk = CType(sqlReader("tpMon"), Integer)
                            Else
                                m_vintTypeSystemMonitoringPropietaryAsterisk = 0
                            End If


                            If (Not String.IsNullOrEmpty(sqlReader("aMonKy").ToString)) Then

                                m_vstrKeySystemMonitoringPropietaryAsterisk = CType(sqlReader("aMonKy"), String)
                            Else
                                m_vstrKeySystemMonitoringPropietaryAsterisk = ""
                            End If

                            If (Not String.IsNullOrEmpty(sqlReader("dshurl").ToString)) Then

                                m_vstrKeySystemMonitoringPropietaryAsteriskWhisper = CType(sqlReader("dshurl"), String)
                            Else
                                m_vstrKeySystemMonitoringPropietaryAsteriskWhisper = ""
                            End If

                            If (Not String.IsNullOrEmpty(sqlReader("tmShwSttusUsr").ToString)) Then

                                m_vlongTimeInSecondsForStatusShow = CType(sqlReader("tmShwSttusUsr"), Long)
                            Else
                                m_vlongTimeInSecondsForStatusShow = 5
                            End If
                        End While
                    End If

                    sqlConncnConCCDEx.Close()

                Catch myerror As Exception
                    sqlConncnConCCDEx.Close()
                    ' Failures are appended to Logfile.txt in the current working directory rather
                    ' than shown, and the fields keep whatever the last successful read set.
                    UpdateLog("Error 640001 " & myerror.Message, CurDir.Trim & "\Logfile.txt")
                End Try

                vintPosiition = 450
            Else
                ' The text query has no ORDER BY, so when the table has several rows, which one
                ' ends up setting the fields depends on the order the provider returns.
                mdbQueryStringCCDEx = "Select * from dtCfCfGr35002"
                Try

                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch
                End Try

                CmdCCDEx = New OleDb.OleDbCommand(mdbQueryStringCCDEx, OledbConnCCDEx1)
                CmdCCDEx.CommandType = CommandType.Text
                Try


                    OledbConnCCDEx1.Open()

                    myReaderCCDEx = CmdCCDEx.ExecuteReader

                    vintPosiition = 4

                    If myReaderCCDEx.HasRows = True Then
                        vintPosiition = 9

                        While myReaderCCDEx.Read
                            If (Not String.IsNullOrEmpty(myReaderCCDEx("tpMon").ToString)) Then

                                m_vintTypeSystemMonitoringPropietaryAsterisk = CType(myReaderCCDEx("tpMon"), Integer)
                            Else
                                m_vintTypeSystemMonitoringPropietaryAsterisk = 0
                            End If


                            If (Not String.IsNullOrEmpty(myReaderCCDEx("aMonKy").ToString)) Then

                                m_vstrKeySystemMonitoringPropietaryAsterisk = CType(myReaderCCDEx("aMonKy"), String)
                            Else
                                m_vstrKeySystemMonitoringPropietaryAsterisk = ""
                            End If

                            If (Not String.IsNullOrEmpty(myReaderCCDEx("dshurl").ToString)) Then

                                m_vstrKeySystemMonitoringPropietaryAsteriskWhisper = CType(myReaderCCDEx("dshurl"), String)
                            Else
                                m_vstrKeySystemMonitoringPropietaryAsteriskWhisper = ""
                            End If

                            If (Not String.IsNullOrEmpty(myReaderCCDEx("tmShwSttusUsr").ToString)) Then

                                m_vlongTimeInSecondsForStatusShow = CType(myReaderCCDEx("tmShwSttusUsr"), Long)
                            Else
                                m_vlongTimeInSecondsForStatusShow = 5
                            End If
                        End While
                    End If

                    OledbConnCCDEx1.Close()

                    ' The reader is closed after its connection. Closing the connection already
                    ' ends the read, so this order is not required.
                    myReaderCCDEx.Close()

                Catch myerror As Exception
                    OledbConnCCDEx1.Close()
                    UpdateLog("Error 640001 " & myerror.Message, CurDir.Trim & "\Logfile.txt")
                End Try
            End If

        Catch ex As Exception
            UpdateLog("Error 640001 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the station by the host name given in dtLmInfo70102 and fills the
    ''' station and host name boxes. Because it writes to controls, it has to run on the form's
    ''' thread.
    ''' </summary>
    Public Function SetMonitoringHostNameInfo(ByVal sshStationHostName As String) As Boolean
        Dim vstrsql As String
        Dim vstrStationToFillTxt As String = ""
        Dim vstrHostnameToFillTxt As String = ""
        Dim vstrIpAddressToFillTxt As String = ""
        Dim vstrPortToFillTxt As String = ""
        Dim vintPosiition As Integer = 0
        Dim vstrFilter As String = ""
        Dim CmdCCDEx As System.Data.OleDb.OleDbCommand
        Dim myReaderCCDEx As System.Data.OleDb.OleDbDataReader
        Dim mdbQueryStringCCDEx As String

        ' The function starts out True and is set to False only in a Catch block, so a host name
        ' with no matching row still returns True and leaves the boxes unchanged.
        SetMonitoringHostNameInfo = True
        Try
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                vstrsql = "{call spGetSQLSttnHstnmdtLmInfo70102 (?)}"

                ' Uses its own connection, sqlConncnConCCDExStatus, kept apart from the
                ' queue-count and settings connections.
                Dim storedProcedureCommand As New System.Data.Odbc.OdbcCommand(vstrsql, sqlConncnConCCDExStatus)
                storedProcedureCommand.CommandType = CommandType.StoredProcedure
                Try
                    Dim Param As OdbcParameter = storedProcedureCommand.Parameters.Add("@hstnm", Odbc.OdbcType.NVarChar, 80)
                    Param.Value = sshStationHostName.Trim
                Catch ex As Exception
                End Try

                '-- Open connection to read
                Try
                    sqlConncnConCCDExStatus.Open()
                    Dim sqlReader As Odbc.OdbcDataReader = storedProcedureCommand.ExecuteReader()
                    vintPosiition = 4


                    If sqlReader.HasRows = True Then
                        vintPosiition = 9

                        While sqlReader.Read()
                            ' An empty station value is shown as "0" rather than left blank.
                            If (Not String.IsNullOrEmpty(sqlReader("cab").ToString)) Then

                                txtStationSelected.Text = CType(sqlReader("cab"), String)
                            Else
                                txtStationSelected.Text = CType(0, String)
                            End If

                            If (Not String.IsNullOrEmpty(sqlReader("hstnm").ToString)) Then
                                txtHostnameSelected.Text = CType(sqlReader("hstnm"), String)
                            Else
                                txtHostnameSelected.Text = ""
                            End If

                            If (Not String.IsNullOrEmpty(sqlReader("IpAddr").ToString)) Then
                            End If

                            ' This extension is replaced in cmdConnect by the one typed in
                            ' txtExtensionSelected right after this lookup returns.
                            If (Not String.IsNullOrEmpty(sqlReader("usrExt").ToString)) Then
                                m_vstrAsteriskUserExtensionMon = CType(sqlReader("usrExt"), String)
                            Else
                                m_vstrAsteriskUserExtensionMon = ""
                            End If

                            If (Not String.IsNullOrEmpty(sqlReader("MnPort").ToString)) Then
                                vstrPortToFillTxt = CType(sqlReader("MnPort"), String)
                            Else
                                vstrPortToFillTxt = ""
                            End If
                        End While
                    End If

                    vintPosiition = 4

                    sqlConncnConCCDExStatus.Close()

                Catch myerror As Exception
                    sqlConncnConCCDExStatus.Close()
                    UpdateLog("Error 92116 " & myerror.Message, CurDir.Trim & "\Logfile.txt")
                    ' Only failures while opening or reading turn the result to False. cmdConnect
                    ' then stops with an error message.
                    SetMonitoringHostNameInfo = False
                End Try

            Else
                vintPosiition = 7
                mdbQueryStringCCDEx = "select cab,hstnm,usrExt,IpAddr,MnPort from dtLmInfo70102 where hstnm = ?"
                ' Reuses OledbConnCCDEx4 as it stands. It is not created here, so it must already
                ' hold a connection string.
                CmdCCDEx = New OleDb.OleDbCommand(mdbQueryStringCCDEx, OledbConnCCDEx4)

                CmdCCDEx.CommandType = CommandType.Text
                ' The host name is trimmed before comparison, so stray spaces in the text box do
                ' not prevent a match.
                CmdCCDEx.Parameters.AddWithValue("@hstnm", sshStationHostName.Trim)

                Try
                    OledbConnCCDEx4.Open()

                    myReaderCCDEx = CmdCCDEx.ExecuteReader

                    vintPosiition = 4

                    If myReaderCCDEx.HasRows = True Then
                        vintPosiition = 9

                        While myReaderCCDEx.Read
                            If (Not String.IsNullOrEmpty(myReaderCCDEx("cab").ToString)) Then

                                txtStationSelected.Text = CType(myReaderCCDEx("cab"), String)
                            Else
                                txtStationSelected.Text = CType(0, String)
                            End If

                            If (Not String.IsNullOrEmpty(myReaderCCDEx("hstnm").ToString)) Then
                                txtHostnameSelected.Text = CType(myReaderCCDEx("hstnm"), String)
                            Else
                                txtHostnameSelected.Text = ""
                            End If

                            If (Not String.IsNullOrEmpty(myReaderCCDEx("IpAddr").ToString)) Then
                            End If

                            If (Not String.IsNullOrEmpty(myReaderCCDEx("usrExt").ToString)) Then
                                m_vstrAsteriskUserExtensionMon = CType(myReaderCCDEx("usrExt"), String)
                            Else
                                m_vstrAsteriskUserExtensionMon = ""
                            End If

                            If (Not String.IsNullOrEmpty(myReaderCCDEx("MnPort").ToString)) Then
                                vstrPortToFillTxt = CType(myReaderCCDEx("MnPort"), String)
                            Else
                                vstrPortToFillTxt = ""
                            End If
                        End While
                    End If

                    OledbConnCCDEx4.Close()

                Catch myerror As Exception
                    OledbConnCCDEx4.Close()
                    UpdateLog("Error 92116 " & myerror.Message, CurDir.Trim & "\Logfile.txt")
                    SetMonitoringHostNameInfo = False
                End Try

            End If
        Catch ex As Exception
            UpdateLog("Error 92116 " & ex.Message, CurDir.Trim & "\Logfile.txt")
            SetMonitoringHostNameInfo = False
        End Try
    End Function
#End Region
#Region "Monitoring"
    ''' <summary>
    ''' fmTp selects the target: 0 sends MuteSpk to vsuao and 1 sends MuteMic. Any other value does
    ''' nothing. rmpValue is passed through, so True mutes, and Result holds the outcome.
    ''' </summary>
    Public Sub RemoteMuteSelectedPhone(ByVal rmpValue As Boolean, ByVal fmTp As Integer)
        Try
            If fmTp = 0 Then


                Result = vsuao.MuteSpk(rmpValue)
            ElseIf fmTp = 1 Then


                Result = vsuao.MuteMic(rmpValue)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Hangs up the line chosen in cboLineSel and marks the dialer as no longer on an outbound
    ''' call.
    ''' </summary>
    Public Sub fmTAPIExHangupMonitoring()
        Dim varGetResponse As Object
        Dim vintpos As Integer = 1

        Try
            ' SelectedIndex is -1 when no line is selected, and that value goes to Disconnect
            ' unchanged.
            LineNo = cboLineSel.SelectedIndex
            ' The outbound flag is cleared before the disconnect attempt, so it stays cleared even
            ' if Disconnect fails or throws.
            CCDExVariables.gmboolvarDialerOnOutBoundCall = False


            varGetResponse = vsuao.Disconnect(LineNo)

            vintpos = 11
            ' A False result from Disconnect goes to ErrorMessages. Exceptions are swallowed with
            ' no report.
            If varGetResponse = False Then
                ErrorMessages() 'Procedure defined now in this Form
            End If

            vintpos = 12


        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Starts monitoring the selected agent. It refreshes the station data, builds the per-host
    ''' folder, and then either marks the station as monitored in dtLmInfo70102 or dials the
    ''' monitoring key with the extension, depending on the loaded monitoring type.
    ''' </summary>
    Private Sub cmdConnect()
        Dim vstrPort As String = ""
        Dim lintPosicion As Integer
        Try
            ' Without an extension there is nothing to monitor or dial, so the method stops before
            ' any button or database change.
            If txtExtensionSelected.Text = "" Then
                MsgBox("You must select the agent to be monitored", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' The toolbar switches to the in-session state before the station lookup, and it is
            ' not switched back if the lookup fails.
            tstbtnStartSession.Enabled = False
            tstbtnEndSession.Enabled = True
            tstbtnBargeIn.Enabled = True
            tstbtnIntercept.Enabled = True
            tstbtnWhisper.Enabled = False

            ' This refreshes txtStationSelected and txtHostnameSelected from the database, so the
            ' lines below read the stored values, not what the user typed.
            If Not SetMonitoringHostNameInfo(Trim(txtHostnameSelected.Text)) Then
                MsgBox("The station information could not be read", MsgBoxStyle.Critical)
                Exit Sub
            End If

            lintPosicion = 1

            lblDisplayInfo.Text = "Connecting"

            lintPosicion = 2

            vstrStation = Trim(txtStationSelected.Text)

            lintPosicion = 3

            vstrHostName = Trim(txtHostnameSelected.Text)

            lintPosicion = 4

            vstrHostIpAddress = ""

            lintPosicion = 5

            ' No separator is added between varRutaDatos and the station, so varRutaDatos must end
            ' with one. For example, "C:\Data\" with station "12" and host "PC01" gives
            ' "C:\Data\12\PC01".
            vstrPathMonitoring = Trim(varRutaDatos) & Trim(vstrStation) & "\" & vstrHostName.Trim
            ' The typed extension replaces the one that SetMonitoringHostNameInfo just loaded, and
            ' it is the value dialed below.
            m_vstrAsteriskUserExtensionMon = Trim(txtExtensionSelected.Text)
            ' CreateDirectory also creates any missing parent folders.
            If Not System.IO.Directory.Exists(vstrPathMonitoring) Then
                System.IO.Directory.CreateDirectory(vstrPathMonitoring)
            End If

            lintPosicion = 6

            lintPosicion = 7

            lintPosicion = 8

            ' Resets the session flags so that a new session does not inherit a finished or
            ' reversed one.
            vboolMonitoringProccessAllreadyDone = False
            vboolReverseMonitoringProccessSatarted = False
            lintPosicion = 9

            ' Type 1 comes from tpMon in fSetVarFromTablesConfigGr. It uses the MonOn column of
            ' dtLmInfo70102 as a shared in-use marker instead of dialing.
            If m_vintTypeSystemMonitoringPropietaryAsterisk = 1 Then
                ' Reads MonOn for this host name, with 0 passed as the last argument, so that a
                ' second supervisor cannot take a station that is already being monitored.
                Dim vboolStationAllreadyMonitoringselect As Boolean = FindIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim, "MonOn", "dtLmInfo70102", 0)
                If vboolStationAllreadyMonitoringselect = False Then
                    ' fmTp 1 selects the microphone, so the monitoring side is muted before the
                    ' session is recorded as started.
                    RemoteMuteSelectedPhone(True, 1)

                    vboolStationAllreadyMonitoring = False

                    lintPosicion = 10
                    ' vstrPort is never assigned in this method, so MnProt is written with an
                    ' empty string.
                    ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim, "MnProt", vstrPort, "dtLmInfo70102")
                    ' Setting MonOn to True is what makes the check above report "Already
                    ' Connected" for the next supervisor who tries this host.
                    ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim, "MonOn", True, "dtLmInfo70102")

                    lintPosicion = 11

                    lblDisplayInfo.Text = "Connected"


                    lintPosicion = 13
                    vboolMonitoringProccessStarted = True
                    tstbtnEndSession.Enabled = True
                    lintPosicion = 12

                    lintPosicion = 14

                Else
                    lintPosicion = 15

                    ' The station is left as it is: nothing is muted or written, and
                    ' vboolMonitoringProccessStarted is not set.
                    lblDisplayInfo.Text = "Already Connected"

                    lintPosicion = 16

                    lintPosicion = 17

                End If
            Else
                ' Type 2 and all other non-1 types run the same dialing logic and differ only in
                ' the label text set afterwards.
                If m_vintTypeSystemMonitoringPropietaryAsterisk = 2 Then
                    ' Marker files in the working directory choose the dial format, checked in
                    ' this order: MitelS2.Dat, then Mitel1.Dat, then Mitel2.Dat, then Mitel0.Dat.
                    If File.Exists(Directory.GetCurrentDirectory & "\MitelS2.Dat") Then
                        DialDirectSend(m_vstrKeySystemMonitoringPropietaryAsterisk)
                        ' Two separate sends, key first and extension second, with a 1.5 s pause
                        ' of the calling thread between them.
                        Thread.Sleep(1500)
                        DialDirectSend(m_vstrAsteriskUserExtensionMon)
                    Else
                        If File.Exists(Directory.GetCurrentDirectory & "\Mitel1.Dat") Then
                            ' With key "9" and extension "205", these branches give "9,205",
                            ' "9,,205" or "9205". The last form also applies when no marker file
                            ' exists.
                            m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsterisk.Trim & "," & m_vstrAsteriskUserExtensionMon.Trim
                        ElseIf File.Exists(Directory.GetCurrentDirectory & "\Mitel2.Dat") Then
                            m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsterisk.Trim & ",," & m_vstrAsteriskUserExtensionMon.Trim
                        ElseIf File.Exists(Directory.GetCurrentDirectory & "\Mitel0.Dat") Then
                            m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsterisk.Trim & m_vstrAsteriskUserExtensionMon.Trim
                        Else
                            m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsterisk.Trim & ",," & m_vstrAsteriskUserExtensionMon.Trim
                        End If
                        DialDirectSend(m_vstrAsteriskMonitoringString)
                    End If

                    lblDisplayInfo.Text = "Conecting"
                Else
                    ' Same sequence as the type 2 branch, so any change to the dial formats must
                    ' be made in both places.
                    If File.Exists(Directory.GetCurrentDirectory & "\MitelS2.Dat") Then
                        DialDirectSend(m_vstrKeySystemMonitoringPropietaryAsterisk)
                        Thread.Sleep(1500)
                        DialDirectSend(m_vstrAsteriskUserExtensionMon)
                    Else
                        If File.Exists(Directory.GetCurrentDirectory & "\Mitel1.Dat") Then
                            m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsterisk.Trim & "," & m_vstrAsteriskUserExtensionMon.Trim
                        ElseIf File.Exists(Directory.GetCurrentDirectory & "\Mitel2.Dat") Then
                            m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsterisk.Trim & ",," & m_vstrAsteriskUserExtensionMon.Trim
                        ElseIf File.Exists(Directory.GetCurrentDirectory & "\Mitel0.Dat") Then
                            m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsterisk.Trim & m_vstrAsteriskUserExtensionMon.Trim
                        Else
                            m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsterisk.Trim & ",," & m_vstrAsteriskUserExtensionMon.Trim
                        End If
                        DialDirectSend(m_vstrAsteriskMonitoringString)
                    End If

                    lblDisplayInfo.Text = "Connecting"
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region
End Class
