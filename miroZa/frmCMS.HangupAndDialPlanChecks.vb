' Ends the agent's call on the selected line and decides whether wrap-up time starts. It also
' holds helpers that reduce caller numbers and names to plain characters and that read an
' inbound-extension length from a dial-plan table. fmTAPIExHangup works on shared flags and on
' per-line arrays indexed by cboLineSel.SelectedIndex, so the selected line must still be the one
' being hung up while it runs. It finishes by calling ClearVariableCallingNow to blank that same
' line's customer data. The two dial-plan functions run the same lookup through either an ODBC
' stored procedure or an OleDb text query, keyed by the shared vstrdataDialPlanSQLString rather
' than by any argument.
Option Explicit On
Imports System.Data.OleDb
Imports System.Data.Odbc

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    'Variables para inportar la información del cliente que estamos llamando


    Public Sub fmTAPIExHangup()
        ' Dialer and logoff-timer flags are cleared before anything else, so even if a later step
        ' throws into the catch, the dialer is no longer marked as dialing or on an outbound call.
        CCDExVariables.varTimeCountForLogoffTimer = 0
        CCDExVariables.gmboolvarDialerDialingCall = False
        CCDExVariables.gmboolvarDialerOnOutBoundCall = False
        vboolDialerDialingOutboundCallConecting = False
        CCDExVariables.vgPDboolTimerCycleCloseDialNext = False
        CCDExVariables.vgPDboolTimerCycleOpenDialNext = False
        Dim vintError As Integer
        Dim vboolIsAnotherLineBusy As Boolean
        Dim vlineIndex As Long
        Dim vresult As Object
        Try
            ' Recording is stopped first, using the file name kept for the selected line, so the
            ' recording ends before the line is disconnected.
            If vBoolOnRecordingCall(cboLineSel.SelectedIndex) = True Then
                vintError = 4
                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(cboLineSel.SelectedIndex), cboLineSel.SelectedIndex)
                vintError = 5
            End If
            ' The hangup work below runs only when the hangup started locally; when the
            ' remote-hangup flag is set, the branch only resets it, so the flag acts once and the
            ' next hangup starts clear.
            If CCDExVariables.vboolRemoteHangUpPhoneByAgent = False Then
                vintError = 6
                varCallEndTime = Now
                m_vdteOutboundCallAgentEndTime(cboLineSel.SelectedIndex) = Now
                vintError = 7
                ' Duration runs from the shared start time to the end time stamped just above, so
                ' varCallStartTime must have been set when the call began.
                vStrtxtCallDuration = ElapsedTimeMS(varCallStartTime, varCallEndTime)
                vintError = 8
                vintError = 9
                UpdateStatusCallStationMon2("Hangup")
                vintError = 10

                ' LineNo is assigned only on this branch; the wrap-up check below reads the
                ' selected line instead.
                LineNo = cboLineSel.SelectedIndex
                vresult = vsuao.Disconnect(LineNo)
                vintError = 11
                ' A False result from Disconnect is reported through ErrorMessages, but the
                ' counter, picture and wrap-up steps still run.
                If vresult = False Then 'contrlo de error de hanhup
                    Call ErrorMessages()
                End If
                ' The open-line counter is decremented and floored at zero: 1 becomes 0, and 0
                ' would become -1 and is reset to 0, so a repeated hangup can't pass a negative
                ' count to fnSetOffPictLastLine.
                ModuloVariables.m_gvlngTotalLinesOpenNow = ModuloVariables.m_gvlngTotalLinesOpenNow - 1
                If ModuloVariables.m_gvlngTotalLinesOpenNow < 1 Then
                    ModuloVariables.m_gvlngTotalLinesOpenNow = 0
                End If
                Call fnSetOffPictLastLine(ModuloVariables.m_gvlngTotalLinesOpenNow)

                vintError = 12
                vboolShowCallDurationEnabled = False
                m_vboolShowCallDurationEnabledArray(cboLineSel.SelectedIndex) = False
            Else
                CCDExVariables.vboolRemoteHangUpPhoneByAgent = False
            End If
            vintError = 13

            State = STATE_HANGINGUP
            vintError = 14
            CCDExVariables.vboolOnAnotherCallRingingDoubleLineRejectNoIdle = False
            vintError = 15
            ' Wrap-up is considered only when the campaign enables it; the scan first looks for
            ' any other line still busy, because wrap-up does not start while the agent still has
            ' a call.
            If m_vboolAgentWrapupTimeEnabledCampaign = True Then
                vboolIsAnotherLineBusy = False
                For vlineIndex = 0 To vintVoIpSipTotalLine - 1
                    If vsuao.IsLineBusy(vlineIndex) = True Then
                        ' When auto-unhold is set to 1, the first busy line found is taken off
                        ' hold; the loop exits at that first busy line, so any later busy or held
                        ' lines are left as they are.
                        If CCDExVariables.m_gvintAutoUnholdLineWhenlineclosed = 1 Then
                            If vsuao.IsLineHold(vlineIndex) = True Then
                                vsuao.UnHoldLine(vlineIndex)
                            End If
                        End If
                        vboolIsAnotherLineBusy = True
                        Exit For
                    End If
                Next
                ' The selected line's call type must match the campaign's wrap-up call type, or
                ' the campaign value must be 2, which accepts any type; e.g. with campaign value
                ' 2, wrap-up starts after every call once no other line is busy.
                If (m_vintAgentWrapupTimeCallTypeInbound(cboLineSel.SelectedIndex) = CCDExVariables.m_gvintCampaignAgentWrapupTimeForCallType Or CCDExVariables.m_gvintCampaignAgentWrapupTimeForCallType = 2) And vboolIsAnotherLineBusy = False Then
                    ' The already-started flag makes this a one-time start, so a second hangup
                    ' during wrap-up doesn't reset m_vdteWrapupTimeStart.
                    If m_vboolAgentWrapupTimeAllreadyStarted = False Then
                        m_vboolAgentWrapupTimeAllreadyStarted = True
                        If m_vboolAgentWrapupTimeEnabledParams = True Then
                            ' With parameter-driven wrap-up, an empty parameter string leaves
                            ' wrap-up off even though the already-started flag has been set.
                            If m_vlongAgentWrapupTimeParam <> "" Then
                                m_vdteWrapupTimeStart = Now
                                fSetWrapupTimeOnOffParams(Trim(m_vlongAgentWrapupTimeParam))
                                lblWrapTime.Text = "Wrap-up Time : " & m_vlongAgentWrapupTime
                                m_vboolAgentWrapupTimeOn = True
                            End If
                        Else
                            m_vdteWrapupTimeStart = Now
                            ' Without parameters, the agent is logged off the Asterisk queue when
                            ' queues are enabled, so no queue call arrives during wrap-up, and the
                            ' station monitor is told Wrap-up.
                            If CCDExVariables.m_gvboolAsteriskQueueEnabled = True Then
                                fLogginQueueOff()
                            End If
                            UpdateStatusCallStationMon2("Wrap-up")
                            m_vboolAgentOffLineWrapupTimeOn = True
                            lblWrapTime.Text = "Wrap-up Time : " & m_vlongAgentWrapupTime
                            m_vboolAgentWrapupTimeOn = True
                        End If
                    End If
                End If
            End If
            ' Customer data is cleared at the end of every hangup that gets this far; an exception
            ' skips this and only logs error 90017 to Logfile.txt under the current directory.
            ClearVariableCallingNow()
            Exit Sub
        Catch myerror As Exception
            Modgrl.UpdateLog("Error 90017 " & myerror.Message, CurDir.Trim & "\Logfile.txt")
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Resets the shared customer fields and the agent's action on the last call to empty strings
    ''' and zero amounts, then clears the entries for the selected line.
    ''' </summary>
    Public Sub ClearVariableCallingNow()
        CCDExVariables.varStrStatusUserAccionFromDialerAuto = ""
        varPhoneClientCallingNow = ""
        varNameClientCallingNow = ""
        varAddressClientCallingNow = ""
        varStateClientCallingNow = ""
        varCityClientCallingNow = ""
        varZipCodeClientCallingNow = ""
        varStatusClientCallingNow = ""
        varGroupClientCallingNow = ""
        varNextDateToCallClientCallingNow = ""
        varLastDateToCallClientCallingNow = ""
        varLastDateOrderClientCallingNow = ""
        varLastItemOrderClientCallingNow = ""
        varLastRxOrderClientCallingNow = ""
        varLastStoreOrderClientCallingNow = ""
        varLastTrackIdOrderClientCallingNow = ""

        vvarClientAmount030CallingNow = 0
        vvarClientAmount3160CallingNow = 0
        vvarClientAmount6190CallingNow = 0
        vvarClientAmount91120CallingNow = 0
        vvarClientAmountm120CallingNow = 0
        vvarClientAmountTotalCallingNow = 0


        ' Only the selected line's entries in the per-line arrays are blanked, so other lines keep
        ' their customer data; the selected index must still point at the line just ended.
        varPDPhoneClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDNameClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDPhoneClientCallingInboundNow(cboLineSel.SelectedIndex) = ""
        varPDNameClientCallingInboundNow(cboLineSel.SelectedIndex) = ""
        varPDAddressClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDStateClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDCityClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDZipCodeClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDStatusClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDGroupClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDNextDateToCallClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDLastDateToCallClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDLastDateOrderClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDLastItemOrderClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDLastRxOrderClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDLastStoreOrderClientCallingNow(cboLineSel.SelectedIndex) = ""
        varPDLastTrackIdOrderClientCallingNow(cboLineSel.SelectedIndex) = ""
    End Sub


    ''' <summary>
    ''' Reduces a caller number to its digits after dropping one leading 1 when the trimmed text is
    ''' longer than the configured dial length; e.g. with length 10, "15551234567" (11 characters)
    ''' becomes "5551234567", and input with no digits, including an empty string, returns
    ''' "NOPHONE".
    ''' </summary>
    Public Function ClearCallerPhoneNumber(ByVal ccpPhone As String) As String
        Dim vintPosition As Integer
        Dim vstrGetVar As String
        Dim vstrGetAnsiVar As String
        Dim ccpRealPhone As String = ""
        vintPosition = 0
        Dim vstrResult As String = ""
        'preguntamos si existe un numero uno(1) de mas para borrarlo
        If Strings.Left(ccpPhone.Trim(), 1) = "1" And ccpPhone.Trim().Length > CCDExVariables.vglobalPhoneLenghtToDial And CCDExVariables.vglobalPhoneLenghtToDial > 0 Then
            ccpPhone = Strings.Right(ccpPhone.Trim(), ccpPhone.Trim.Length - 1)
        End If
        vstrGetVar = ccpPhone.Trim()
        For vintPosition = 1 To vstrGetVar.Length
            vstrGetAnsiVar = Mid(vstrGetVar, vintPosition, 1)
            ' Codes 48 to 57 are the digits 0 to 9; every other character, including spaces,
            ' dashes and +, is dropped.
            If Asc(vstrGetAnsiVar) > 47 And Asc(vstrGetAnsiVar) < 58 Then
                ccpRealPhone += vstrGetAnsiVar
            End If
        Next
        If ccpRealPhone <> "" Then
            vstrResult = ccpRealPhone.Trim()
        Else
            vstrResult = "NOPHONE"
        End If
        Return vstrResult
    End Function

    ''' <summary>
    ''' Keeps only ASCII letters, dropping spaces, digits and punctuation, so "Mary O'Neil 2"
    ''' becomes "MaryONeil"; a name with no letters, or an empty one, returns "NONAME".
    ''' </summary>
    Public Function ClearInvalidCharFromName(ByVal cicName As String) As String
        Dim vintPosition As Integer
        Dim vstrGetVar As String
        Dim vstrGetAnsiVar As String
        Dim cicRealName As String = ""
        vintPosition = 0
        Dim vstrResult As String = ""
        vstrGetVar = cicName.Trim()
        For vintPosition = 1 To vstrGetVar.Length
            vstrGetAnsiVar = Mid(vstrGetVar, vintPosition, 1)
            ' And binds tighter than Or, so this reads as 65 to 90 (A to Z) or 97 to 122 (a to z).
            If Asc(vstrGetAnsiVar) > 64 And Asc(vstrGetAnsiVar) < 91 Or Asc(vstrGetAnsiVar) > 96 And Asc(vstrGetAnsiVar) < 123 Then
                cicRealName += vstrGetAnsiVar
            End If
        Next
        If cicRealName <> "" Then
            vstrResult = cicRealName.Trim()
        Else
            vstrResult = "NONAME"
        End If
        Return vstrResult
    End Function

    ''' <summary>
    ''' Returns True when the dial plan has a routing row of -1 whose sblng equals the trimmed
    ''' length of sppNumberDialed; the digits themselves are never compared, and the plan is
    ''' selected by vstrdataDialPlanSQLString, which must be set before calling.
    ''' </summary>
    Public Function CheckDialPlanInboundExtension(ByVal sppNumberDialed As String) As Boolean
        Dim vintError As Integer = 0
        Dim vstrdataSQLString As String
        Dim vstrdataSQLExecuteString As String
        Dim sqlCmdOdbc As OdbcCommand
        Dim sqlParam As OdbcParameter
        Dim sqlCmdOledb As OleDbCommand
        Dim sqlrOdbc As OdbcDataReader
        Dim sqlrOleDb As OleDbDataReader
        Dim sboolDialNumberFound As Boolean
        Dim sintDialNumberLen As Integer
        Dim sintDialPlanLen As Integer
        Dim sintRoutingDescription As Integer = 0
        Dim svarRoutingDescription As Integer = 0
        vstrdataSQLString = ""
        vstrdataSQLExecuteString = ""
        vintError = 2
        sintDialNumberLen = sppNumberDialed.Trim().Length
        sboolDialNumberFound = False
        ' Both settings must be 1 to use the ODBC stored procedure; any other combination falls
        ' through to the OleDb text query.
        If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            vstrdataSQLString = "{call spGetSQLdtSpDpln92001 (?)}"
            sqlCmdOdbc = New OdbcCommand(vstrdataSQLString, sqlConncnConCCDEx)
            sqlCmdOdbc.CommandType = CommandType.StoredProcedure
            Try
                sqlParam = sqlCmdOdbc.Parameters.Add("@AccNm", OdbcType.NVarChar, 60)
                sqlParam.Value = vstrdataDialPlanSQLString.Trim()
            Catch ex As Exception
                ' If the parameter can't be added, the function leaves with its default False.
                sqlCmdOdbc.Dispose()
                Exit Function
            End Try
            Try
                ' The shared ODBC connection is opened and closed inside this call, so it must be
                ' closed on entry; otherwise Open throws, and the catch logs error 840009 and
                ' closes it.
                sqlConncnConCCDEx.Open()
                sqlrOdbc = sqlCmdOdbc.ExecuteReader()
                If sqlrOdbc.HasRows Then
                    vintError = 9
                    While sqlrOdbc.Read
                        ' Rows with an empty routing value, or any value other than -1, are
                        ' skipped; e.g. a -1 row with sblng 4 matches a dialed "1234" and ends the
                        ' read.
                        If Not String.IsNullOrEmpty(sqlrOdbc("RtngDscn").ToString) Then
                            Select Case sqlrOdbc("RtngDscn")
                                Case -1
                                    vintError = 12
                                    If Not String.IsNullOrEmpty(sqlrOdbc("sblng").ToString) Then
                                        sintDialPlanLen = sqlrOdbc("sblng")
                                    Else
                                        ' An empty sblng counts as length 0, which only an empty
                                        ' dialed number can match.
                                        sintDialPlanLen = 0
                                    End If
                                    'pregunta si el numero marcado tiene la longitud del plan de marcado
                                    If sintDialPlanLen = sintDialNumberLen Then
                                        sboolDialNumberFound = True
                                        Exit While
                                    End If
                                    vintError = 13
                            End Select
                        End If
                    End While
                End If
                sqlConncnConCCDEx.Close()
            Catch ex As Exception
                sqlConncnConCCDEx.Close()
                Call UpdateLog("Error 840009 " & ex.Message, CurDir.Trim & "\Logfile.txt")
            End Try
        Else
            ' sqlString and OledbConnCCDEx1 are not locals; each call assigns a new connection
            ' object to OledbConnCCDEx1.
            sqlString = "Select * from dtSpDpln92001 where AccNm = ?"
            Try
                OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                Call UpdateLog("Error 840010 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                ' A failure building the connection returns False without querying.
                Return sboolDialNumberFound
            End Try
            sqlCmdOledb = New OleDbCommand(sqlString, OledbConnCCDEx1)
            sqlCmdOledb.CommandType = CommandType.Text
            ' OleDb parameters are positional, so the name is only a label; the single ? takes the
            ' trimmed vstrdataDialPlanSQLString.
            sqlCmdOledb.Parameters.AddWithValue("@AccNm", vstrdataDialPlanSQLString.Trim())
            Try
                OledbConnCCDEx1.Open()
                sqlrOleDb = sqlCmdOledb.ExecuteReader()
                vintError = 4
                If sqlrOleDb.HasRows Then
                    vintError = 9
                    While sqlrOleDb.Read
                        If Not String.IsNullOrEmpty(sqlrOleDb("RtngDscn").ToString) Then
                            Select Case sqlrOleDb("RtngDscn")
                                Case -1
                                    vintError = 12
                                    If Not String.IsNullOrEmpty(sqlrOleDb("sblng").ToString) Then
                                        sintDialPlanLen = sqlrOleDb("sblng")
                                    Else
                                        sintDialPlanLen = 0
                                    End If
                                    'pregunta si el numero marcado tiene la longitud del plan de marcado
                                    If sintDialPlanLen = sintDialNumberLen Then
                                        sboolDialNumberFound = True
                                        Exit While
                                    End If
                                    vintError = 13
                            End Select
                        End If
                    End While
                End If
                OledbConnCCDEx1.Close()
                sqlrOleDb.Close()
            Catch ex As Exception
                OledbConnCCDEx1.Close()
                Call UpdateLog("Error 840010 " & ex.Message, CurDir.Trim & "\Logfile.txt")
            End Try
        End If
        Return sboolDialNumberFound
    End Function

    ''' <summary>
    ''' Runs the same dial-plan lookup as CheckDialPlanInboundExtension and returns the sblng of the
    ''' first row whose routing value is -1; it returns 0 when no such row exists, when the field is
    ''' empty, or when any step fails, logging errors 85009 or 85010.
    ''' </summary>
    Public Function FindDialPlanInboundExtensionLen() As Integer
        Dim vintError As Integer = 0
        Dim vstrdataSQLString As String
        Dim vstrdataSQLExecuteString As String
        Dim sqlCmdOdbc As OdbcCommand
        Dim sqlParam As OdbcParameter
        Dim sqlCmdOledb As OleDbCommand
        Dim sqlrOdbc As OdbcDataReader
        Dim sqlrOleDb As OleDbDataReader
        Dim sintDialPlanLen As Integer = 0
        Dim svarRoutingDescription As Integer = 0
        vstrdataSQLString = ""
        vstrdataSQLExecuteString = ""
        If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            vstrdataSQLString = "{call spGetSQLdtSpDpln92001 (?)}"
            sqlCmdOdbc = New OdbcCommand(vstrdataSQLString, sqlConncnConCCDEx)
            sqlCmdOdbc.CommandType = CommandType.StoredProcedure
            Try
                sqlParam = sqlCmdOdbc.Parameters.Add("@AccNm", OdbcType.NVarChar, 60)
                sqlParam.Value = vstrdataDialPlanSQLString.Trim()
            Catch ex As Exception
                sqlCmdOdbc.Dispose()
                ' Exit Function here returns the default 0.
                Exit Function
            End Try
            Try
                sqlConncnConCCDEx.Open()
                sqlrOdbc = sqlCmdOdbc.ExecuteReader()
                If sqlrOdbc.HasRows Then
                    vintError = 9
                    While sqlrOdbc.Read
                        If Not String.IsNullOrEmpty(sqlrOdbc("RtngDscn").ToString) Then
                            Select Case sqlrOdbc("RtngDscn")
                                Case -1
                                    vintError = 12
                                    If Not String.IsNullOrEmpty(sqlrOdbc("sblng").ToString) Then
                                        sintDialPlanLen = sqlrOdbc("sblng")
                                    Else
                                        sintDialPlanLen = 0
                                    End If
                                    ' The read stops at the first -1 row even when its length is
                                    ' 0, so later -1 rows are never consulted.
                                    Exit While
                            End Select
                        End If
                    End While
                End If
                sqlConncnConCCDEx.Close()
            Catch ex As Exception
                sqlConncnConCCDEx.Close()
                Call UpdateLog("Error 85009 " & ex.Message, CurDir.Trim & "\Logfile.txt")
            End Try
        Else
            sqlString = "Select * from dtSpDpln92001 where AccNm = ?"
            Try
                OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                Call UpdateLog("Error 85010 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                Return sintDialPlanLen
            End Try
            sqlCmdOledb = New OleDbCommand(sqlString, OledbConnCCDEx1)
            sqlCmdOledb.CommandType = CommandType.Text
            sqlCmdOledb.Parameters.AddWithValue("@AccNm", vstrdataDialPlanSQLString.Trim())

            Try
                OledbConnCCDEx1.Open()
                sqlrOleDb = sqlCmdOledb.ExecuteReader()
                vintError = 4
                If sqlrOleDb.HasRows Then
                    vintError = 9
                    While sqlrOleDb.Read
                        If Not String.IsNullOrEmpty(sqlrOleDb("RtngDscn").ToString) Then
                            Select Case sqlrOleDb("RtngDscn")
                                Case -1
                                    vintError = 12
                                    If Not String.IsNullOrEmpty(sqlrOleDb("sblng").ToString) Then
                                        sintDialPlanLen = sqlrOleDb("sblng")
                                    Else
                                        sintDialPlanLen = 0
                                    End If
                                    ' As in the ODBC branch, only the first -1 row decides the
                                    ' returned length.
                                    Exit While
                            End Select
                        End If
                    End While
                End If
                OledbConnCCDEx1.Close()
                sqlrOleDb.Close()
            Catch ex As Exception
                OledbConnCCDEx1.Close()
                Call UpdateLog("Error 85010 " & ex.Message, CurDir.Trim & "\Logfile.txt")
            End Try
        End If
        Return sintDialPlanLen
    End Function

End Class
