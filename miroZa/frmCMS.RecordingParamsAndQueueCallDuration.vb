' Builds where each phone line's call recording is saved, and reads and updates call-queue rows in
' either a SQL Server or an Access database. SetRecordingParamsOnInBound and
' SetRecordingParamsOnOutBound fill shared per-line arrays at the index they are given: station,
' agent, day folder and client label. They end by storing a base file name, with no extension, in
' the inbound or outbound file-name array. FindAgentCallIdFromQueue returns the call id linked to
' a host, extension and agent. UpdateCallQueueDuration writes an agent's action, status, time and
' service level onto a queue row. Both database methods use the stored procedure path only when
' both module-level flags equal 1; otherwise they use the Access OleDb path.
Imports System.Diagnostics.FileVersionInfo
Imports System.IO
Imports NAudio.Wave
Imports System
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Windows.Forms
Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes varStation, varAgentName, varPathDir, varClientToRecord and
    ''' vStrEdFileNameRecordwaveOnInBoundCall at index srpoiLine, so srpoiLine must be a valid index
    ''' into every one of them. Errors are not passed to the caller; they are logged as 650001, and
    ''' values assigned before the failure keep their new contents.
    ''' </summary>
    Public Sub SetRecordingParamsOnInBound(ByVal srpoiLine As Long)
        Dim varPath As String = ""
        Dim varDrive As String = ""
        Dim VarExist As Boolean = False
        Try
            ' Empty station or user labels become NOSTATION or NOAGENT, so no folder segment in
            ' the path below is blank.
            If lblStationInf.Text <> "" Then
                varStation(srpoiLine) = lblStationInf.Text
            Else
                varStation(srpoiLine) = "NOSTATION"
            End If
            If lblUserInf.Text <> "" Then
                varAgentName(srpoiLine) = lblUserInf.Text
            Else
                varAgentName(srpoiLine) = "NOAGENT"
            End If

            ' Any exception while checking or creating the configured root is swallowed and leaves
            ' VarExist False, which sends the recording under the process's current directory
            ' instead.
            Try
                VarExist = Directory.Exists(vStrPathToRecordCall.Trim())
                ' An empty configured root is never created, and Directory.Exists returns False
                ' for an empty string, so a blank setting also falls back to the current
                ' directory.
                If VarExist = False And vStrPathToRecordCall.Trim() <> "" Then
                    Dim ds As DirectoryInfo = Directory.CreateDirectory(vStrPathToRecordCall.Trim())
                End If
                VarExist = Directory.Exists(vStrPathToRecordCall.Trim())
            Catch ex As Exception
            End Try
            If VarExist = False Then
                varPath = Directory.GetCurrentDirectory()
                ' The folder is root\station\agent\InBoundCall\ followed by the day as eight
                ' ddMMyyyy digits. For example, root C:\App, station ST1 and agent ANA give
                ' C:\App\ST1\ANA\InBoundCall\ plus the day digits.
                varPathDir(srpoiLine) = varPath & "\" & varStation(srpoiLine).Trim() & "\" & varAgentName(srpoiLine).Trim() & "\InBoundCall\" & Now.ToString("ddMMyyyy")
            Else
                varPathDir(srpoiLine) = vStrPathToRecordCall.Trim() & "\" & varStation(srpoiLine).Trim() & "\" & varAgentName(srpoiLine).Trim() & "\InBoundCall\" & Now.ToString("ddMMyyyy")
            End If
            ' CreateDirectory makes every missing level in one call, so the station, agent,
            ' direction and day folders all appear together.
            If Directory.Exists(varPathDir(srpoiLine)) = False Then
                Dim ds As DirectoryInfo = Directory.CreateDirectory(varPathDir(srpoiLine))
            End If
            ' Both client names go through ClearInvalidCharFromName before the label below is
            ' built from them.
            varPDNameClientCallingNow(srpoiLine) = ClearInvalidCharFromName(varPDNameClientCallingNow(srpoiLine))
            varPDNameClientCallingInboundNow(srpoiLine) = ClearInvalidCharFromName(varPDNameClientCallingInboundNow(srpoiLine))
            'To verify if an InBound Call is currently being attended, use the most recently updated variable from InBound....If not, then verify if an outbound call is being answered.
            If varPDNameClientCallingInboundNow(srpoiLine).Trim() <> "" And varPDNameClientCallingInboundNow(srpoiLine).Trim() <> "NONAME" Then
                'From First Popup window
                If varPDPhoneClientCallingInboundNow(srpoiLine).Trim() <> "" And varPDPhoneClientCallingInboundNow(srpoiLine).Trim() <> "NOPHONE" Then
                    ' The name comes from the inbound popup first, then txtClientName, then
                    ' NONAME. The phone comes from the popup unless it is blank or NOPHONE, then
                    ' from txtPhoneClient. For example, phone 5551234 and name JUAN give the label
                    ' 5551234JUAN.
                    varClientToRecord(srpoiLine) = varPDPhoneClientCallingInboundNow(srpoiLine).Trim() & varPDNameClientCallingInboundNow(srpoiLine).Trim()
                Else
                    If txtPhoneClient.Text <> "" Then
                        varClientToRecord(srpoiLine) = txtPhoneClient.Text & varPDNameClientCallingInboundNow(srpoiLine).Trim()
                    Else
                        ' In this last fallback the popup phone is used as it stands, so the label
                        ' may begin with NOPHONE or with the name alone.
                        varClientToRecord(srpoiLine) = varPDPhoneClientCallingInboundNow(srpoiLine).Trim() & varPDNameClientCallingInboundNow(srpoiLine).Trim()
                    End If
                End If
            ElseIf txtClientName.Text.Trim() <> "" Then
                'From Second Pop up window.
                If varPDPhoneClientCallingInboundNow(srpoiLine).Trim() <> "" And varPDPhoneClientCallingInboundNow(srpoiLine).Trim() <> "NOPHONE" Then
                    varClientToRecord(srpoiLine) = varPDPhoneClientCallingInboundNow(srpoiLine).Trim() & txtClientName.Text.Trim()
                Else
                    If txtPhoneClient.Text.Trim() <> "" Then
                        varClientToRecord(srpoiLine) = txtPhoneClient.Text.Trim() & txtClientName.Text.Trim()
                    Else
                        varClientToRecord(srpoiLine) = varPDPhoneClientCallingInboundNow(srpoiLine).Trim() & txtClientName.Text.Trim()
                    End If
                End If
            Else
                If varPDPhoneClientCallingInboundNow(srpoiLine).Trim() <> "" And varPDPhoneClientCallingInboundNow(srpoiLine).Trim() <> "NOPHONE" Then
                    varClientToRecord(srpoiLine) = varPDPhoneClientCallingInboundNow(srpoiLine).Trim() & "NONAME"
                Else
                    If txtPhoneClient.Text.Trim() <> "" Then
                        varClientToRecord(srpoiLine) = txtPhoneClient.Text.Trim() & "NONAME"
                    Else
                        varClientToRecord(srpoiLine) = varPDPhoneClientCallingInboundNow(srpoiLine).Trim() & "NONAME"
                    End If
                End If
            End If
            'Following line to set file name for recording.
            vStrEdFileNameRecordwaveOnInBoundCall(srpoiLine) = varPathDir(srpoiLine) & "\" & varClientToRecord(srpoiLine).Trim() & Now.ToString("HHmmss")
        Catch ex As Exception
            ' Failures in directory creation or array indexing end here, and the file name for
            ' this line is left as it was.
            UpdateLog("Error 650001 " & ex.Message, CurDir().Trim() & "\Logfile.txt")

        End Try
    End Sub
    ''' <summary>
    ''' Outbound counterpart of SetRecordingParamsOnInBound, with the same index rules for
    ''' srpoOLine. The name comes from varPDNameClientCallingNow, and the dialed number in
    ''' cmbNumberToDial serves as a phone source. Failures to create each folder are swallowed one
    ''' by one, so the method still reaches the file-name step. Other errors are logged as 650002.
    ''' </summary>
    Public Sub SetRecordingParamsOnOutBound(ByVal srpoOLine As Long)
        Dim y As Integer = 0
        Dim varPath As String = ""
        Dim varDrive As String = ""
        Dim VarExist As Boolean = False

        Try
            y = 1
            If lblStationInf.Text <> "" Then
                varStation(srpoOLine) = lblStationInf.Text
            Else
                varStation(srpoOLine) = "NOSTATION"
            End If
            y = 2
            If lblUserInf.Text <> "" Then
                varAgentName(srpoOLine) = lblUserInf.Text
            Else
                varAgentName(srpoOLine) = "NOAGENT"
            End If
            y = 3
            ' This writes the current directory back into the shared vStrPathToRecordCall, so
            ' later inbound calls also see a non-empty root.
            If vStrPathToRecordCall.Trim() = "" Then
                vStrPathToRecordCall = Directory.GetCurrentDirectory()
            End If
            Try
                VarExist = Directory.Exists(vStrPathToRecordCall.Trim())
                If VarExist = False And vStrPathToRecordCall.Trim() <> "" Then
                    Try
                        Dim ds As DirectoryInfo = Directory.CreateDirectory(vStrPathToRecordCall.Trim())
                    Catch ex As Exception
                    End Try
                End If
                VarExist = Directory.Exists(vStrPathToRecordCall.Trim())
            Catch ex As Exception
            End Try
            If VarExist = False Then
                varPath = Directory.GetCurrentDirectory()
                varPathDir(srpoOLine) = varPath & "\" & varStation(srpoOLine).Trim() & "\" & varAgentName(srpoOLine).Trim() & "\OutBoundCall\" & Now.ToString("ddMMyyyy")
            Else
                varPathDir(srpoOLine) = vStrPathToRecordCall & "\" & varStation(srpoOLine).Trim() & "\" & varAgentName(srpoOLine).Trim() & "\OutBoundCall\" & Now.ToString("ddMMyyyy")
            End If
            y = 4
            ' If creating the day folder fails, the exception is dropped and the file name is
            ' still built from varPathDir.
            If Directory.Exists(varPathDir(srpoOLine)) = False Then
                Try
                    Dim ds As DirectoryInfo = Directory.CreateDirectory(varPathDir(srpoOLine))
                Catch ex As Exception
                End Try
            End If
            y = 5
            varPDNameClientCallingNow(srpoOLine) = ClearInvalidCharFromName(varPDNameClientCallingNow(srpoOLine))
            y = 6
            ' The name comes from the searched client, unless it is blank or NONAME. Next comes
            ' txtClientName, but only when txtPhoneClient equals cmbNumberToDial. Otherwise the
            ' label uses NONAME.
            If varPDNameClientCallingNow(srpoOLine).Trim() <> "" And varPDNameClientCallingNow(srpoOLine).Trim() <> "NONAME" Then
                If varPDPhoneClientCallingNow(srpoOLine).Trim() <> "" And varPDPhoneClientCallingNow(srpoOLine).Trim() <> "NOPHONE" Then 'From Search Button
                    varClientToRecord(srpoOLine) = varPDPhoneClientCallingNow(srpoOLine).Trim() & varPDNameClientCallingNow(srpoOLine).Trim()
                Else
                    ' When there is no searched phone, the code uses txtPhoneClient if it matches
                    ' a non-empty dialed number, then the dialed number, then NOPHONE. With name
                    ' ANA and both boxes showing 555, the label is 555ANA; if the dial box shows
                    ' 777 instead, it is 777ANA.
                    If (txtPhoneClient.Text.Trim() = cmbNumberToDial.Text.Trim() And cmbNumberToDial.Text.Trim() <> "") And txtPhoneClient.Text.Trim() <> "" Then
                        varClientToRecord(srpoOLine) = txtPhoneClient.Text.Trim() & varPDNameClientCallingNow(srpoOLine).Trim() 'From Submit Button
                    ElseIf cmbNumberToDial.Text.Trim() <> "" Then
                        varClientToRecord(srpoOLine) = cmbNumberToDial.Text.Trim() & varPDNameClientCallingNow(srpoOLine).Trim()
                    Else
                        varClientToRecord(srpoOLine) = "NOPHONE" & varPDNameClientCallingNow(srpoOLine).Trim()
                    End If
                End If
            ElseIf txtClientName.Text.Trim() <> "" And txtPhoneClient.Text.Trim() = cmbNumberToDial.Text.Trim() Then
                ' This branch is reached only when the typed phone equals the dialed number, so
                ' the fallback below uses that shared value, which is empty if both boxes are
                ' empty.
                If varPDPhoneClientCallingNow(srpoOLine).Trim() <> "" And varPDPhoneClientCallingNow(srpoOLine).Trim() <> "NOPHONE" Then
                    varClientToRecord(srpoOLine) = varPDPhoneClientCallingNow(srpoOLine).Trim() & txtClientName.Text.Trim()
                Else
                    varClientToRecord(srpoOLine) = txtPhoneClient.Text.Trim() & txtClientName.Text.Trim()
                End If
            Else
                ' No usable name is present here. The phone comes from the searched value, then
                ' the dialed number, then NOPHONE; for example, dialing 777 gives 777NONAME.
                If varPDPhoneClientCallingNow(srpoOLine).Trim() <> "" And varPDPhoneClientCallingNow(srpoOLine).Trim() <> "NOPHONE" Then
                    varClientToRecord(srpoOLine) = varPDPhoneClientCallingNow(srpoOLine).Trim() & "NONAME"
                Else
                    If cmbNumberToDial.Text.Trim() <> "" Then
                        varClientToRecord(srpoOLine) = cmbNumberToDial.Text.Trim() & "NONAME"
                    Else
                        varClientToRecord(srpoOLine) = "NOPHONE" & "NONAME"
                    End If
                End If
            End If


            y = 7
            'Following line to set file name for recording.
            vStrEdFileNameRecordwaveOnOutBoundCall(srpoOLine) = varPathDir(srpoOLine) & "\" & varClientToRecord(srpoOLine).Trim() & Now.ToString("HHmmss")
        Catch ex As Exception
            ' Catches failures such as an invalid line index, after logging the step's message;
            ' fields already set keep their new values.
            UpdateLog("Error 650002 " & ex.Message, CurDir().Trim() & "\Logfile.txt")

        End Try
    End Sub
    ''' <summary>
    ''' Returns the inbcllid stored for the row matching host name, extension and agent id. It
    ''' returns an empty string when no row matches, the value is null or empty, or a database step
    ''' fails. If several rows match, the last one read wins, because the loop overwrites
    ''' vResultQuery on every row.
    ''' </summary>
    Public Function FindAgentCallIdFromQueue(ByVal ftsHostName As String, ByVal ftsExtension As String, ByVal ftsAgentId As String) As String
        Dim lngY As Integer
        Dim varRecordSetExistQ As Boolean = False
        Dim sqlString As String
        Dim varFindCriteria As String = ""
        Dim varWhatColumnReturn As String = ""
        Dim mySQLCommand As Odbc.OdbcCommand
        Dim mySQLParameter As Odbc.OdbcParameter
        Dim worDataReader As Odbc.OdbcDataReader
        Dim vResultQuery As String = ""
        Dim varOleDbCommand As OleDb.OleDbCommand
        Dim workDataReader As OleDb.OleDbDataReader
        Dim varSearchCriteria As String = ""
        Dim vStrCommand As String = ""
        Try
            lngY = 0
            Try
                ' When both flags equal 1, the stored procedure is called over the shared ODBC
                ' connection sqlConncnConCCDEx; any other combination falls through to the Access
                ' table query.
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    lngY = 443
                    'Fourth, Change at FindAgentCallIdFromQueue'
                    vStrCommand = "{call spGet70101CllIDFromCllQueue (?, ?, ?)}"
                    ' This is an ODBC call escape with three positional markers. The parameters
                    ' below bind by the order they are added, not by name, so that order must
                    ' follow the procedure's parameter list.
                    mySQLCommand = New Odbc.OdbcCommand(vStrCommand, sqlConncnConCCDEx)
                    'Below instruction is to tell ADO the following command is a Stored Procedure.
                    mySQLCommand.CommandType = CommandType.StoredProcedure
                    Try
                        'We add only Input variables because this procedure doesn't have any output variable.
                        mySQLParameter = mySQLCommand.Parameters.Add("@hstnm", Odbc.OdbcType.NVarChar, 80)
                        mySQLParameter.Value = ftsHostName.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@usrExt", Odbc.OdbcType.NVarChar, 30)
                        mySQLParameter.Value = ftsExtension.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@slsmId", Odbc.OdbcType.NVarChar, 6)
                        mySQLParameter.Value = ftsAgentId.Trim()
                    Catch exParamSP As Exception
                        ' A failure while building parameters disposes the command and returns an
                        ' empty string without logging.
                        mySQLCommand.Dispose()
                        Return ""
                    End Try
                    Try
                        ' The connection is opened and closed within this call. Open throws if the
                        ' connection is already open; the catch then closes it and the result
                        ' stays empty.
                        sqlConncnConCCDEx.Open()
                        worDataReader = mySQLCommand.ExecuteReader()
                        lngY = 4
                        'Marca1
                        If worDataReader.HasRows = True Then
                            lngY = 9
                            While worDataReader.Read()
                                ' Calling ToString on a DBNull column yields an empty string, so a
                                ' null call id becomes "".
                                If String.IsNullOrEmpty(worDataReader("inbcllid").ToString()) = False Then
                                    vResultQuery = worDataReader("inbcllid")
                                Else
                                    vResultQuery = ""
                                End If
                            End While
                        End If
                        sqlConncnConCCDEx.Close()
                    Catch exBuscaPendienteSP2 As Exception
                        sqlConncnConCCDEx.Close()
                    End Try
                    lngY = 450
                    ' Jumps over the Access path straight to the return, whatever the procedure
                    ' produced.
                    GoTo ExitSubroutine
                End If
                varFindCriteria = "InbCllid"
                ' OleDb also binds ? markers by position, so the three AddWithValue calls must
                ' stay in hstnm, usrext, slsmid order; the names passed with them are not used for
                ' matching.
                varSearchCriteria = " where hstnm = ? and usrext = ? and slsmid = ?"
                sqlString = "Select " & varFindCriteria & " from dtLmSttn70101 " & varSearchCriteria
                'We will use OleDb for Access
                Try
                    ' Every call builds a new connection from gStrConnectionStringDB1 and stores
                    ' it in the shared field OledbConnCCDEx1, replacing what that field held
                    ' before.
                    OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch exOleDbConnectionError As Exception
                End Try
                varOleDbCommand = New OleDb.OleDbCommand(sqlString, OledbConnCCDEx1)
                varOleDbCommand.CommandType = CommandType.Text
                varOleDbCommand.Parameters.AddWithValue("@hstnm", Trim(ftsHostName))
                varOleDbCommand.Parameters.AddWithValue("@usrext", Trim(ftsExtension))
                varOleDbCommand.Parameters.AddWithValue("@slsmid", Trim(ftsAgentId))

                Try
                    OledbConnCCDEx1.Open()
                    workDataReader = varOleDbCommand.ExecuteReader()
                    lngY = 4
                    ' HasRows False skips the loop and leaves the result empty.
                    If workDataReader.HasRows = True Then
                        lngY = 9
                        While workDataReader.Read()
                            If String.IsNullOrEmpty(workDataReader("inbcllid").ToString()) = False Then
                                vResultQuery = workDataReader("inbcllid")
                            Else
                                vResultQuery = ""
                            End If
                        End While
                    End If
                    OledbConnCCDEx1.Close()
                    workDataReader.Close()
                Catch exOleDbExecuteError As Exception
                    OledbConnCCDEx1.Close()
                End Try
            Catch exFindAgentCallId As Exception
            End Try
ExitSubroutine:
            ' Both database paths end here; their inner handlers swallow errors, so the outer
            ' catch logs only what escapes them.
            Return vResultQuery
        Catch exError As Exception
            UpdateLog("Error 650002 " & exError.Message, CurDir().Trim() & "\Logfile.txt")

        End Try
        Return vResultQuery
    End Function
    ''' <summary>
    ''' Updates one queue row in dtLmCRQu70112, either directly or through a stored procedure. When
    ''' srcOptsel is 0 the row is matched by phone, transferred extension and agent id; any other
    ''' value matches it by call id. srcIncEndTime is used only to compute the service level, and
    ''' srcIncStartTime is stored as a time of day.
    ''' </summary>
    Public Sub UpdateCallQueueDuration(ByVal srcdLineNo As Long, _
                                       ByVal srcPhone As String, _
                                       ByVal srcExtension As String, _
                                       ByVal srcAgentId As String, _
                                       ByVal srcUserAccion As String, _
                                       ByVal srcStatus As String, _
                                       ByVal srcCallID As String, _
                                       ByVal srcUserGroup As String, _
                                       ByVal srcIncStartTime As Date, _
                                       ByVal srcIncEndTime As Date, _
                                       ByVal srcOptsel As Integer)
        Dim lngY As Integer = 0
        WriteLogFilesCallCenter("------------[Updating Queue Call. Started. ]----------------")
        lngY = 1
        Dim varRecordFound As Boolean = False
        Dim varVerExt As Integer = 0
        Dim varDateConv As Date
        Dim varDurCall As Double = 0
        Dim varServiceLevel As Long = 0
        Dim varUserAcc As String = ""
        Dim mySQLCommand As Odbc.OdbcCommand
        Dim mySQLParameter As Odbc.OdbcParameter
        Dim varOleDbCommand As OleDb.OleDbCommand

        Dim pVarSQLCommand As String = ""

        Dim vStringFormatDateTimeMDY As String = ""
        Try

            lngY = 2
            WriteLogFilesCallCenter("Calculating elapsed time")
            ' The queue start time is looked up by call id and user group, then passed with
            ' srcIncEndTime to getElapsedTimeInSeconds; the result is stored as the service level
            ' in seconds.
            varDateConv = FindQueueCallIdTimeStarted(Trim(srcCallID), Trim(srcUserGroup))
            lngY = 4
            varServiceLevel = getElapsedTimeInSeconds(varDateConv, srcIncEndTime)
            lngY = 6
            WriteLogFilesCallCenter("Setting parameters")
            Try
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    lngY = 443
                    pVarSQLCommand = "{call spUpdateSQLTable70112CllQueueAgentAcc (?, ?, ?, ?, ?, ?, ?, ?, ?)}"
                    ' Nine positional markers are bound in this order: ph, ExtTrnsfrd, slsmId,
                    ' usrAcc, sttus, InctmusrFin, svcslvl, cllid, compareTp. srcOptsel is sent as
                    ' compareTp, so the procedure chooses which row to match.
                    mySQLCommand = New Odbc.OdbcCommand(pVarSQLCommand, sqlConncnConCCDEx3)
                    'Below instruction is to tell ADO the following command is a Stored Procedure.
                    mySQLCommand.CommandType = CommandType.StoredProcedure
                    Try
                        'We add only Input variables because this procedure doesn't have any output variable.
                        mySQLParameter = mySQLCommand.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                        mySQLParameter.Value = srcPhone.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@ExtTrnsfrd", Odbc.OdbcType.NVarChar, 30)
                        mySQLParameter.Value = srcExtension.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@slsmId", Odbc.OdbcType.NVarChar, 6)
                        mySQLParameter.Value = srcAgentId.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@usrAcc", Odbc.OdbcType.NVarChar, 80)
                        mySQLParameter.Value = srcUserAccion.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@sttus", Odbc.OdbcType.NVarChar, 60)
                        mySQLParameter.Value = srcStatus.Trim()
                        ' The start time is sent as HH:mm:ss, eight characters, which fits the
                        ' NVarChar 8 slot.
                        vStringFormatDateTimeMDY = srcIncStartTime.ToString("HH:mm:ss")
                        mySQLParameter = mySQLCommand.Parameters.Add("@InctmusrFin", Odbc.OdbcType.NVarChar, 8)
                        mySQLParameter.Value = vStringFormatDateTimeMDY.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@svcslvl", Odbc.OdbcType.BigInt)
                        ' BigInt matches the Long service level, so no narrowing happens here.
                        mySQLParameter.Value = varServiceLevel
                        mySQLParameter = mySQLCommand.Parameters.Add("@cllid", Odbc.OdbcType.NVarChar, 160)
                        mySQLParameter.Value = srcCallID.Trim()
                        mySQLParameter = mySQLCommand.Parameters.Add("@compareTp", Odbc.OdbcType.Int)
                        mySQLParameter.Value = srcOptsel
                    Catch exParamSP As Exception
                        ' A failure while binding parameters leaves without logging and without
                        ' touching either database.
                        mySQLCommand.Dispose()
                        Exit Sub
                    End Try
                    Try
                        sqlConncnConCCDEx3.Open()
                        mySQLCommand.ExecuteNonQuery()
                        sqlConncnConCCDEx3.Close()
                    Catch exUpdtSP3 As Exception
                        sqlConncnConCCDEx3.Close()
                        ' Execution errors are logged as 840015 after the connection is closed, so
                        ' the next call can open it again.
                        UpdateLog("Error 840015 " & exUpdtSP3.Message, CurDir().Trim() & "\Logfile.txt")

                    End Try
                    lngY = 447
                    ' Leaves after the procedure path whether or not the update succeeded; the
                    ' Access update is never run as a fallback.
                    Exit Sub
                End If
                varUserAcc = ""
                varUserAcc = varUserAcc & " usrAcc = ?"
                varUserAcc = varUserAcc & ", sttus = ?"
                varUserAcc = varUserAcc & ", InctmusrFin = ?"
                ' svcslvl is joined into the text as a number rather than a ? marker, so the SET
                ' list has only three markers. For example, a service level of 90 gives usrAcc =
                ' ?, sttus = ?, InctmusrFin = ?, svcslvl = 90.
                varUserAcc = varUserAcc & ", svcslvl = " & varServiceLevel
                lngY = 31


                ' The list starts with usrAcc, so after Trim it does not begin with a comma; this
                ' strip applies only if the list is rebuilt to start with one.
                If Microsoft.VisualBasic.Left(varUserAcc.Trim(), 1) = "," Then
                    varUserAcc = Microsoft.VisualBasic.Right(varUserAcc.Trim(), varUserAcc.Trim().Length - 1)
                End If

                If srcOptsel = 0 Then
                    ' srcOptsel 0 adds three WHERE markers, six in total. Any other value adds one
                    ' marker for cllid, four in total.
                    sqlString = "Update dtLmCRQu70112 set " & varUserAcc & " where ph = ? and ExtTrnsfrd = ? and slsmId = ?"
                Else
                    sqlString = "Update dtLmCRQu70112 set " & varUserAcc & " where cllid = ?"
                End If

                Try
                    OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch exOleDbConnectionError As Exception
                End Try
                varOleDbCommand = New OleDb.OleDbCommand(sqlString, OledbConnCCDEx1)
                varOleDbCommand.CommandType = CommandType.Text
                ' Values are added in marker order, the three SET values first and then the WHERE
                ' values, because OleDb ignores the parameter names.
                varOleDbCommand.Parameters.AddWithValue("@usrAcc", srcUserAccion.Trim())
                varOleDbCommand.Parameters.AddWithValue("@sttus", srcStatus.Trim())
                ' This uses the same HH:mm:ss time-of-day text as the procedure path, for example
                ' 14:05:09.
                varOleDbCommand.Parameters.AddWithValue("@InctmusrFin", srcIncStartTime.ToString("HH:mm:ss"))
                If srcOptsel = 0 Then
                    varOleDbCommand.Parameters.AddWithValue("@ph", srcPhone.Trim())
                    varOleDbCommand.Parameters.AddWithValue("@ExtTrnsfrd", srcExtension.Trim())
                    varOleDbCommand.Parameters.AddWithValue("@slsmId", srcAgentId.Trim())
                Else
                    varOleDbCommand.Parameters.AddWithValue("@cllid", srcCallID.Trim())
                End If
                lngY = 4
                Try
                    OledbConnCCDEx1.Open()
                    varOleDbCommand.ExecuteNonQuery()
                    OledbConnCCDEx1.Close()
                Catch exOleUpdVxt As Exception
                    OledbConnCCDEx1.Close()
                    ' Update failures are logged as 840016 after closing the connection; a match
                    ' on no rows is not treated as an error.
                    UpdateLog("Error 840016 " & exOleUpdVxt.Message, CurDir().Trim() & "\Logfile.txt")

                End Try

            Catch exMethodError2 As Exception
                ' Catches failures while building the Access command, such as a Nothing argument
                ' reaching Trim.
                UpdateLog("Error 90016 " & exMethodError2.Message, CurDir().Trim() & "\Logfile.txt")

            End Try
        Catch exMethodError As Exception
            ' The outermost catch also covers the start-time lookup and elapsed-time calculation,
            ' which run before either database path.
            UpdateLog("Error 650004 " & exMethodError.Message, CurDir().Trim() & "\Logfile.txt")

        End Try

    End Sub


End Class
