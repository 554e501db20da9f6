' Ends the call on the selected line of the desk phone form and looks up inbound extension lengths
' in the dial plan table. The hang-up routine does several things in order: it stops any
' recording, disconnects the line through the SIP control, adjusts the open-line count, may start
' agent wrap-up, and then clears the client data held for the call. Per-line arrays are indexed by
' cboLineSel.SelectedIndex, so the line that just ended must still be selected. Two helpers strip
' caller numbers down to digits and caller names down to letters. Both dial plan functions read
' rows keyed by vstrdataDialPlanSQLString, through an ODBC stored procedure or an OleDb text query
' depending on two configuration flags.
Imports System.Threading.Thread
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Windows.Forms.Application
Imports System.Windows.Forms.SendKeys
Imports System.Net.Mail
Imports System.Data.Odbc
Imports AxVAXSIPUSERAGENTOCXLib
Imports NAudio
Imports NAudio.Wave
Imports NAudio.Dsp

Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Hangs up the selected line and moves the agent into wrap-up when the campaign asks for it. A
    ''' remote hang-up and a local one share the recording, state, wrap-up and clearing steps, but
    ''' only a local hang-up disconnects the line and updates the line count and duration display.
    ''' </summary>
    Sub fmTAPIExHangup()
        ' These dialer flags are reset before the Try block, so they are cleared even when a later
        ' step throws.
        CCDExVariables.varTimeCountForLogoffTimer = 0
        CCDExVariables.gmboolvarDialerDialingCall = False 'Not currently dialing cancel if is dialing
        CCDExVariables.gmboolvarDialerOnOutBoundCall = False
        vboolDialerDialingOutboundCallConecting = False
        CCDExVariables.vgPDboolTimerCycleCloseDialNext = False
        CCDExVariables.vgPDboolTimerCycleOpenDialNext = False

        Dim valor As Integer = 0

        Try

            ' The recording file name is stored per line, so the stop call must use the same
            ' selected index that started the recording; this runs on both the local and the
            ' remote path.
            If vBoolOnRecordingCall(cboLineSel.SelectedIndex) = True Then
                valor = 4
                fmTAPIExStopRecord(vstrVoIpSipFileNameBeingRecorded(cboLineSel.SelectedIndex), cboLineSel.SelectedIndex)
                valor = 5
            End If

            ' When the remote hang-up flag is set, none of the end-time, status, disconnect or
            ' line-count steps run. The flag is reset here, so it affects only this one hang-up.
            If CCDExVariables.vboolRemoteHangUpPhoneByAgent = False Then
                valor = 6
                varCallEndTime = Now()

                m_vdteOutboundCallAgentEndTime(cboLineSel.SelectedIndex) = Now()
                valor = 7

                valor = 8
                valor = 9
                UpdateStatusCallStationMon2("Hangup")
                valor = 10

                ' LineNo is set only on the local hang-up path. After a remote hang-up it still
                ' holds the line of the last local hang-up, or 0; the wrap-up call-type check
                ' below reads the selected line instead.
                LineNo = cboLineSel.SelectedIndex
                Dim LinHangup As Object
                ' The result is held as Object and compared with False through late binding. A
                ' False result only shows the error messages, and the line count and duration
                ' flags below are still updated.
                LinHangup = vsuao.Disconnect(LineNo)
                valor = 11
                If LinHangup = False Then
                    ErrorMessages()
                End If

                ' The open-line count is decremented and floored at zero, so a hang-up with no
                ' line open cannot make it negative: 1 becomes 0, and 0 becomes -1 and is then
                ' reset to 0.
                m_gvlngTotalLinesOpenNow = m_gvlngTotalLinesOpenNow - 1
                If m_gvlngTotalLinesOpenNow < 1 Then m_gvlngTotalLinesOpenNow = 0
                fnSetOffPictLastLine(m_gvlngTotalLinesOpenNow)

                vboolShowCallDurationEnabled = False
                m_vboolShowCallDurationEnabledArray(cboLineSel.SelectedIndex) = False
                valor = 12
            Else
                CCDExVariables.vboolRemoteHangUpPhoneByAgent = False
            End If

            valor = 13
            ' The state is set on both the local and remote paths before the wrap-up decision.
            State = STATE_HANGINGUP
            valor = 14
            CCDExVariables.vboolOnAnotherCallRingingDoubleLineRejectNoIdle = False

            valor = 15
            If m_vboolAgentWrapupTimeEnabledCampaign = True Then
                Dim LinesOpenOffHook As Boolean
                Dim vlngLineCheck As Long
                LinesOpenOffHook = False
                ' VB.Int truncates the line total before the loop bound is taken. The scan stops
                ' at the first busy line, so only that line can be taken off hold, and only when
                ' the auto-unhold setting equals 1. Any busy line, held or not, blocks wrap-up.
                For vlngLineCheck = 0 To VB.Int(vintVoIpSipTotalLine) - 1
                    If vsuao.IsLineBusy(vlngLineCheck) = True Then
                        If CCDExVariables.m_gvintAutoUnholdLineWhenlineclosed = 1 Then
                            If vsuao.IsLineHold(vlngLineCheck) = True Then
                                vsuao.UnHoldLine(vlngLineCheck)
                            End If
                        End If
                        LinesOpenOffHook = True
                        Exit For
                    End If
                Next

                ' Wrap-up starts when the selected line's call type equals the campaign's call
                ' type, or when the campaign value is 2, which matches any type. No line may still
                ' be busy, and wrap-up must not already be started, so a second hang-up cannot
                ' restart it. Example: campaign value 2, line type 0, all lines idle, not started:
                ' wrap-up begins.
                If (m_vintAgentWrapupTimeCallTypeInbound(cboLineSel.SelectedIndex) = CCDExVariables.m_gvintCampaignAgentWrapupTimeForCallType Or CCDExVariables.m_gvintCampaignAgentWrapupTimeForCallType = 2) And (LinesOpenOffHook = False) And (m_vboolAgentWrapupTimeAllreadyStarted = False) Then
                    m_vboolAgentWrapupTimeAllreadyStarted = True
                    If m_vboolAgentWrapupTimeEnabledParams = True Then
                        ' If the parameter string is empty, the started flag is already set but
                        ' wrap-up is not switched on, and the label is left unchanged.
                        If m_vlongAgentWrapupTimeParam <> "" Then
                            m_vdteWrapupTimeStart = Now()
                            fSetWrapupTimeOnOffParams(Trim(m_vlongAgentWrapupTimeParam))
                            lblWrapTime.Text = "Wrap-up Time : " & CStr(m_vlongAgentWrapupTime)
                            m_vboolAgentWrapupTimeOn = True
                        End If
                    Else
                        ' On this path the agent is also logged off the Asterisk queue when queue
                        ' support is on, and offline wrap-up is flagged. The label shows
                        ' m_vlongAgentWrapupTime as it already stands.
                        m_vdteWrapupTimeStart = Now()
                        If CCDExVariables.m_gvboolAsteriskQueueEnabled = True Then fLogginQueueOff()
                        UpdateStatusCallStationMon2("Wrap-up")
                        m_vboolAgentOffLineWrapupTimeOn = True
                        lblWrapTime.Text = "Wrap-up Time : " & CStr(m_vlongAgentWrapupTime)
                        m_vboolAgentWrapupTimeOn = True
                    End If
                End If
            End If


            'Clear all the data about the client just call
            ClearVariableCallingNow()

        Catch ex As Exception
            ' Any exception skips every remaining step, including the clearing of the call's
            ' client data. Only the message is written to Logfile.txt in the current directory.
            Modgrl.UpdateLog("Error 90017 " & ex.Message, CurDir().Trim + "\Logfile.txt")
        End Try


    End Sub

    ''' <summary>
    ''' Clears the shared client fields, the agent's action on the last call, and the per-line
    ''' fields of the selected line. It must run while the line that just ended is still selected.
    ''' A SelectedIndex of -1 throws here.
    ''' </summary>
    Sub ClearVariableCallingNow()

        CCDExVariables.varStrStatusUserAccionFromDialerAuto = ""
        CCDExVariables.varPhoneClientCallingNow = ""
        CCDExVariables.varNameClientCallingNow = ""
        CCDExVariables.varAddressClientCallingNow = ""
        CCDExVariables.varStateClientCallingNow = ""
        CCDExVariables.varCityClientCallingNow = ""
        CCDExVariables.varZipCodeClientCallingNow = ""
        CCDExVariables.varStatusClientCallingNow = ""
        CCDExVariables.varGroupClientCallingNow = ""
        CCDExVariables.varNextDateToCallClientCallingNow = ""
        CCDExVariables.varLastDateToCallClientCallingNow = ""
        CCDExVariables.varLastDateOrderClientCallingNow = ""
        CCDExVariables.varLastItemOrderClientCallingNow = ""
        CCDExVariables.varLastRxOrderClientCallingNow = ""
        CCDExVariables.varLastStoreOrderClientCallingNow = ""
        CCDExVariables.varLastTrackIdOrderClientCallingNow = ""

        ' The amount buckets are reset to 0 rather than to an empty string. They are not indexed
        ' by line, so clearing one line resets them for every line.
        vvarClientAmount030CallingNow = 0
        vvarClientAmount3160CallingNow = 0
        vvarClientAmount6190CallingNow = 0
        vvarClientAmount91120CallingNow = 0
        vvarClientAmountm120CallingNow = 0
        vvarClientAmountTotalCallingNow = 0

        ' The inbound and the outbound phone and name slots are both cleared, whichever direction
        ' the call had.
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
    ''' Reduces a caller number to ASCII digits only, after first dropping a leading trunk "1" when
    ''' the number is longer than the configured dial length. Returns "NOPHONE" when no digit
    ''' remains.
    ''' </summary>
    Function ClearCallerPhoneNumber(ByVal ccpPhone As String) As String
        Dim valor As Integer = 0
        Dim varString As String
        Dim varChar As String
        Dim varNumberOnly As String = ""
        Dim ccpPhoneclean As String
        valor = 0
        ClearCallerPhoneNumber = ""
        ' The length test counts the whole trimmed string, punctuation included, and the "1" must
        ' be its first character. Example with a dial length of 10: "1 (234) 567-8901" has length
        ' 16, so the "1" is dropped and the result is "2345678901". "+12345678901" starts with
        ' "+", so its "1" is kept and the result is "12345678901". A dial length of 0 or less
        ' turns this step off.
        If VB.Left(ccpPhone.Trim, 1) = "1" And ccpPhone.Trim.Length > CCDExVariables.vglobalPhoneLenghtToDial And CCDExVariables.vglobalPhoneLenghtToDial > 0 Then
            ccpPhone = VB.Right(ccpPhone.Trim, ccpPhone.Trim.Length - 1)
        End If
        varString = ccpPhone.Trim
        For valor = 1 To varString.Length
            varChar = Mid(varString, valor, 1)
            ' Only codes 48 to 57, the ASCII digits, are kept. Spaces, dashes, brackets and
            ' letters are all dropped.
            If Asc(varChar) > 47 And Asc(varChar) < 58 Then 'include numbers
                varNumberOnly = varNumberOnly + varChar
            End If
        Next valor
        If varNumberOnly <> "" Then
            ClearCallerPhoneNumber = varNumberOnly.Trim
        Else
            ' Callers receive this marker, never an empty string, when the input has no digits.
            ClearCallerPhoneNumber = "NOPHONE"
        End If
    End Function

    ''' <summary>
    ''' Reduces a caller name to ASCII letters only and returns "NONAME" when none remain. The
    ''' accumulator holds letters here, despite its name.
    ''' </summary>
    Function ClearInvalidCharFromName(ByVal cicName As String) As String
        'Temporary filter to clear some invalid characters that appears at the end of the caller name... We need to make the phone work with the PBX too.
        Dim valor As Integer = 0
        Dim varString As String
        Dim varChar As String
        Dim varNumberOnly As String = ""

        valor = 0
        ClearInvalidCharFromName = ""
        varString = cicName.Trim
        For valor = 1 To varString.Length
            varChar = Mid(varString, valor, 1)
            ' Codes 65 to 90 and 97 to 122 are the ASCII upper and lower case letters. Spaces,
            ' digits and accented letters are removed, so "Ann Lee 2" becomes "AnnLee".
            If (Asc(varChar) > 64 And Asc(varChar) < 91) Or (Asc(varChar) > 96 And Asc(varChar) < 123) Then
                varNumberOnly = varNumberOnly + varChar
            End If
        Next valor
        If varNumberOnly <> "" Then
            ClearInvalidCharFromName = varNumberOnly.Trim
        Else
            ClearInvalidCharFromName = "NONAME"
        End If
    End Function

    ''' <summary>
    ''' Returns True when any dial plan row with RtngDscn equal to -1 has an sblng value equal to
    ''' the trimmed length of the dialed number. Returns False when no row matches, when the lookup
    ''' fails, or when the parameter cannot be set.
    ''' </summary>
    Function CheckDialPlanInboundExtension(ByVal sppNumberDialed As String) As Boolean
        Dim valor As Integer = 0
        Dim vstrOnPremiseNumber As String
        Dim varComando As OdbcCommand
        Dim varComando3 As OleDbCommand
        Dim sqlreader As OdbcDataReader
        Dim sqlreader2 As OleDbDataReader
        Dim vboolOnDialPlanSap As Boolean
        Dim vintOnDialPlanSap As Integer
        Dim vintLenghtNumberToDial As Integer
        vintOnDialPlanSap = 0
        vstrOnPremiseNumber = ""
        valor = 2
        ' Only the length of the dialed number is compared. Its digits are never matched against
        ' the table.
        vintLenghtNumberToDial = sppNumberDialed.Trim.Length
        vboolOnDialPlanSap = False
        ' The ODBC stored procedure is used only when both flags equal 1. Any other combination
        ' uses the OleDb query against gStrConnectionStringDB1.
        If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            vstrOnPremiseNumber = "{call spGetSQLdtSpDpln92001 (?)}"
            varComando = New OdbcCommand(vstrOnPremiseNumber, sqlConncnConCCDEx)
            varComando.CommandType = CommandType.StoredProcedure
            Try
                ' If adding the parameter throws, control jumps to ExitFunction and the function
                ' returns its default value, False.
                Dim x As OdbcParameter = varComando.Parameters.Add("@AccNm", OdbcType.NVarChar, 60)
                x.Value = vstrdataDialPlanSQLString.Trim
            Catch ex As Exception
                varComando.Dispose()
                GoTo ExitFunction
            End Try
            Try
                ' The shared ODBC connection is opened and closed within this call. If it is
                ' already open, Open throws, the error is logged, and False is returned.
                sqlConncnConCCDEx.Open()
                sqlreader = varComando.ExecuteReader()
                If sqlreader.HasRows Then
                    valor = 9
                    While sqlreader.Read()
                        If Not String.IsNullOrEmpty(sqlreader("RtngDscn").ToString()) Then
                            ' Only rows whose routing value is -1 are tested. Rows with other
                            ' values, or with an empty value, are skipped, and the scan continues.
                            Select Case sqlreader.Item("RtngDscn")
                                Case -1
                                    valor = 12
                                    If Not String.IsNullOrEmpty(sqlreader("sblng").ToString()) Then
                                        vintOnDialPlanSap = sqlreader.Item("sblng")
                                    Else
                                        vintOnDialPlanSap = 0
                                    End If
                                    ' An empty sblng counts as 0, so it can only match an empty
                                    ' dialed number. Example: dialed "4021" has length 4; rows
                                    ' with sblng 3 and then 4 give False and then True, and the
                                    ' loop stops there.
                                    If vintOnDialPlanSap = vintLenghtNumberToDial Then
                                        vboolOnDialPlanSap = True
                                        Exit While
                                    End If
                                    valor = 13
                            End Select
                        End If
                    End While


                End If
                sqlConncnConCCDEx.Close()
            Catch ex As Exception
                sqlConncnConCCDEx.Close()
                Modgrl.UpdateLog("Error 840009 " & ex.Message, CurDir().Trim + "\Logfile.txt")
            End Try
            Return vboolOnDialPlanSap
        Else
            ' The SQL text goes into the shared sqlString field, and a new OleDb connection
            ' replaces OledbConnCCDEx1 on every call.
            sqlString = "Select * from dtSpDpln92001 where AccNm = ?"
            Try
                OledbConnCCDEx1 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
            Catch ex As Exception
                Modgrl.UpdateLog("Error 840010 " & ex.Message, CurDir().Trim + "\Logfile.txt")
                Return vboolOnDialPlanSap
            End Try
            varComando3 = New OleDbCommand(sqlString, OledbConnCCDEx1)
            varComando3.CommandType = CommandType.Text
            ' OleDb binds parameters by position, so the value fills the single "?" whatever name
            ' is given.
            varComando3.Parameters.AddWithValue("@AccNm", vstrdataDialPlanSQLString.Trim)
            Try
                OledbConnCCDEx1.Open()
                sqlreader2 = varComando3.ExecuteReader()
                valor = 4
                If sqlreader2.HasRows Then
                    valor = 9
                    While sqlreader2.Read()
                        If Not String.IsNullOrEmpty(sqlreader2("RtngDscn").ToString()) Then
                            Select Case sqlreader2.Item("RtngDscn")
                                Case -1
                                    valor = 12
                                    If Not String.IsNullOrEmpty(sqlreader2("sblng").ToString()) Then
                                        vintOnDialPlanSap = sqlreader2.Item("sblng")
                                    Else
                                        vintOnDialPlanSap = 0
                                    End If

                                    If vintOnDialPlanSap = vintLenghtNumberToDial Then
                                        vboolOnDialPlanSap = True
                                        Exit While
                                    End If
                                    valor = 13
                            End Select
                        End If
                    End While


                End If
                OledbConnCCDEx1.Close()
                sqlreader2.Close()
            Catch ex As Exception
                OledbConnCCDEx1.Close()
                Modgrl.UpdateLog("Error 840010 " & ex.Message, CurDir().Trim + "\Logfile.txt")
            End Try
            Return vboolOnDialPlanSap
        End If

ExitFunction:

    End Function


    ''' <summary>
    ''' Returns the sblng length from the first dial plan row whose RtngDscn is -1, so callers can
    ''' compare it with a dialed number's length. A result of 0 means no such row, an empty sblng on
    ''' that row, or a failed lookup.
    ''' </summary>
    Function FindDialPlanInboundExtensionLen() As Integer
        Dim valor As Integer = 0
        Dim vstrOnPremiseNumber As String
        Dim varComando As OdbcCommand
        Dim varComando3 As OleDbCommand
        Dim sqlreader As OdbcDataReader
        Dim sqlreader2 As OleDbDataReader
        Dim vintOnDialPlanSap As Integer = 0
        vstrOnPremiseNumber = ""

        If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            vstrOnPremiseNumber = "{call spGetSQLdtSpDpln92001 (?)}"
            varComando = New OdbcCommand(vstrOnPremiseNumber, sqlConncnConCCDEx)
            varComando.CommandType = CommandType.StoredProcedure
            Try
                Dim x As OdbcParameter = varComando.Parameters.Add("@AccNm", OdbcType.NVarChar, 60)
                x.Value = vstrdataDialPlanSQLString.Trim
            Catch ex As Exception
                varComando.Dispose()
                GoTo ExitFunction
            End Try
            Try
                sqlConncnConCCDEx.Open()
                sqlreader = varComando.ExecuteReader()
                If sqlreader.HasRows Then
                    valor = 9
                    While sqlreader.Read()
                        If Not String.IsNullOrEmpty(sqlreader("RtngDscn").ToString()) Then
                            Select Case sqlreader.Item("RtngDscn")
                                Case -1
                                    valor = 12
                                    If Not String.IsNullOrEmpty(sqlreader("sblng").ToString()) Then
                                        vintOnDialPlanSap = sqlreader.Item("sblng") 'Found Extension in the PBX
                                    Else
                                        vintOnDialPlanSap = 0 'Get error in the pbx Dial Plan info, this record is not ready to use in the dial plan return not found
                                    End If
                                    ' Unlike CheckDialPlanInboundExtension, the scan stops at the
                                    ' first -1 row even when its sblng is empty, so later -1 rows
                                    ' are never read.
                                    Exit While
                            End Select
                        End If
                    End While
                End If
                sqlConncnConCCDEx.Close()
            Catch ex As Exception
                sqlConncnConCCDEx.Close()
                Modgrl.UpdateLog("Error 85009 " & ex.Message, CurDir().Trim + "\Logfile.txt")
            End Try
            ' The initial value of 0 is returned when no -1 row was read or when the query threw.
            Return vintOnDialPlanSap
        Else
            sqlString = "Select * from dtSpDpln92001 where AccNm = ?"
            Try
                OledbConnCCDEx1 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
            Catch ex As Exception
                Modgrl.UpdateLog("Error 85010 " & ex.Message, CurDir().Trim + "\Logfile.txt")
                Return vintOnDialPlanSap
            End Try
            varComando3 = New OleDbCommand(sqlString, OledbConnCCDEx1)
            varComando3.CommandType = CommandType.Text
            varComando3.Parameters.AddWithValue("@AccNm", vstrdataDialPlanSQLString.Trim)
            Try
                OledbConnCCDEx1.Open()
                sqlreader2 = varComando3.ExecuteReader()
                valor = 4
                If sqlreader2.HasRows Then
                    valor = 9
                    While sqlreader2.Read()
                        If Not String.IsNullOrEmpty(sqlreader2("RtngDscn").ToString()) Then
                            Select Case sqlreader2.Item("RtngDscn")
                                Case -1
                                    valor = 12
                                    If Not String.IsNullOrEmpty(sqlreader2("sblng").ToString()) Then
                                        vintOnDialPlanSap = sqlreader2.Item("sblng") 'Found Extension in the PBX
                                    Else
                                        vintOnDialPlanSap = 0 'Get error in the pbx Dial Plan info, this record is not ready to use in the dial plan return not found
                                    End If
                                    Exit While
                            End Select
                        End If
                    End While
                End If
                OledbConnCCDEx1.Close()
                sqlreader2.Close()
            Catch ex As Exception
                OledbConnCCDEx1.Close()
                Modgrl.UpdateLog("Error 85010 " & ex.Message, CurDir().Trim + "\Logfile.txt")
            End Try
            ' The same meaning of 0 holds for the OleDb path, including when the connection could
            ' not be created.
            Return vintOnDialPlanSap

        End If
ExitFunction:
    End Function


End Class
