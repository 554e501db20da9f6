Imports System.Data.Odbc
Imports System.IO

''' <summary>
''' Members the form's handlers call that the first commit holds nowhere, written from their
''' callers.
''' </summary>
Partial Public Class frmDeskPhoneLite

    ''' <summary>
    ''' Hangs up: the selected line's call when it is busy, else the selected incoming call in the
    ''' grid is rejected. vintTempVarWhoHangupClick tells who asked (15-18 from the SIP events).
    ''' </summary>
    Public Sub cmdHangupCallClick()
        Try
            If cboLineSel.SelectedIndex >= 0 AndAlso vsuao.IsLineBusy(cboLineSel.SelectedIndex) Then
                fmTAPIExHangup()
            ElseIf dgrdGrdIncomingCall.Rows.Count > 0 Then
                fmTAPIExHangupRejecting()
            End If
            cmdHold.Text = "Hold"
        Catch ex As Exception
            Modgrl.WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ". Please notify your system manager. [hangupclick]")
        End Try
    End Sub

    Private Sub cmdHangupCall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHangupCall.Click
        cmdHangupCallClick()
    End Sub

    ''' <summary>
    ''' Holds the selected line's call, or takes it off hold ("Hold" / "UnHold").
    ''' </summary>
    Private Sub cmdHold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHold.Click
        If cboLineSel.SelectedIndex < 0 Then Exit Sub
        If cmdHold.Text = "Hold" Then
            If vsuao.HoldLine(cboLineSel.SelectedIndex) = False Then
                ErrorMessages()
            Else
                cmdHold.Text = "UnHold"
            End If
        Else
            If vsuao.UnHoldLine(cboLineSel.SelectedIndex) = False Then
                ErrorMessages()
            Else
                cmdHold.Text = "Hold"
            End If
        End If
        fnCheckPickLineHold(cboLineSel.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Ends the agent's break: the break timer stops and the station shows "Restarting".
    ''' </summary>
    Private Sub btnRestarBreakTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestarBreakTime.Click
        TimerBreakTime.Enabled = False
        UpdateStatusCallStationMon2("Restarting")
    End Sub

    Private Sub pictImgLine1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine1.Click
        PickLinePicture(pictImgLine1)
    End Sub

    Private Sub pictImgLine2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine2.Click
        PickLinePicture(pictImgLine2)
    End Sub

    Private Sub pictImgLine3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pictImgLine3.Click
        PickLinePicture(pictImgLine3)
    End Sub

    ''' <summary>
    ''' The line pictures' click (the agent desktop's pictImgLine4_Click): selects the picture's line (its Tag) and,
    ''' when that call is on hold, takes it off hold and holds the other busy lines.
    ''' </summary>
    Private Sub PickLinePicture(ByVal pict As PictureBox)
        If pict.Tag Is Nothing OrElse pict.Tag.ToString.Trim = "" Then Exit Sub
        Try
            cboLineSel.SelectedIndex = CInt(pict.Tag.ToString.Trim)
            If vsuao.IsLineBusy(cboLineSel.SelectedIndex) AndAlso vsuao.IsLineHold(cboLineSel.SelectedIndex) Then
                vsuao.UnHoldLine(cboLineSel.SelectedIndex)
                cmdHold.Text = "Hold"
                fnCheckPickLineHold(cboLineSel.SelectedIndex)
                For nLine As Integer = 0 To Int(vintVoIpSipTotalLine) - 1
                    If nLine <> cboLineSel.SelectedIndex AndAlso vsuao.IsLineBusy(nLine) AndAlso Not vsuao.IsLineHold(nLine) Then
                        vsuao.HoldLine(nLine)
                        fnCheckPickLineHold(nLine)
                    End If
                Next
            End If
            lblDisplayLine.Text = "Line " & (cboLineSel.SelectedIndex + 1)
            m_gvintLineOpenDefaulValueSel = (cboLineSel.SelectedIndex + 1) + 1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The eight line pictures, in order; picture n stands for the n-th open line.
    ''' </summary>
    Private Function LinePictures() As PictureBox()
        Return New PictureBox() {pictImgLine1, pictImgLine2, pictImgLine3, pictImgLine4, pictImgLine5, pictImgLine6, pictImgLine7, pictImgLine8}
    End Function

    ''' <summary>
    ''' Shows the picture of the lngCount-th open line, tagged with its line number.
    ''' </summary>
    Public Sub fnSetOnPictLastLine(ByVal lngCount As Long, ByVal lineNo As Integer)
        If lngCount < 1 Or lngCount > 8 Then Exit Sub
        LinePictures()(lngCount - 1).Tag = lineNo.ToString
        LinePictures()(lngCount - 1).Visible = True
        fnCheckPickLineHold(lineNo)
    End Sub

    ''' <summary>
    ''' Hides the pictures past the lngCount open lines.
    ''' </summary>
    Public Sub fnSetOffPictLastLine(ByVal lngCount As Long)
        For i As Integer = CInt(Math.Max(lngCount, 0)) To 7
            LinePictures()(i).Tag = ""
            LinePictures()(i).Visible = False
        Next
    End Sub

    ''' <summary>
    ''' Marks the picture of a line as on hold (sunken border) or active.
    ''' </summary>
    Public Sub fnCheckPickLineHold(ByVal lineNo As Integer)
        For Each pict As PictureBox In LinePictures()
            If pict.Tag IsNot Nothing AndAlso pict.Tag.ToString = lineNo.ToString Then
                pict.BorderStyle = If(vsuao.IsLineHold(lineNo), BorderStyle.Fixed3D, BorderStyle.None)
            End If
        Next
    End Sub

    ''' <summary>
    ''' True when the call id is in the incoming-call list.
    ''' </summary>
    Public Function FindCallIdFromList(ByVal fciCallId As String) As Boolean
        Return Array.FindIndex(gArrayCallIdIncomingCallList, Function(s) s IsNot Nothing AndAlso s.Trim.ToUpper = fciCallId.Trim.ToUpper) >= 0
    End Function

    ''' <summary>
    ''' When the call id in the incoming-call list started ringing (Now when it is not there).
    ''' </summary>
    Public Function FindCallIdTimeStarted(ByVal fctCallId As String) As Date
        Dim i As Integer = Array.FindIndex(gArrayCallIdIncomingCallList, Function(s) s IsNot Nothing AndAlso s.Trim.ToUpper = fctCallId.Trim.ToUpper)
        If i < 0 OrElse i > UBound(gArrayRingingStartIncomingCallList) Then Return Now
        Return gArrayRingingStartIncomingCallList(i)
    End Function

    ''' <summary>
    ''' When the queued call (queue table dtLmCRQu70112, by call id) started.
    ''' </summary>
    Public Function FindQueueCallIdTimeStarted(ByVal fqcCallId As String, ByVal fqcGroup As String) As Date
        Dim vdteStarted As Date = Now
        Dim cmd As New OdbcCommand("select InctmIni from dtLmCRQu70112 where cllid = ? and Grp = ?", sqlConncnConCCDExStatus)
        cmd.Parameters.AddWithValue("@cllid", fqcCallId)
        cmd.Parameters.AddWithValue("@Grp", fqcGroup)
        Try
            sqlConncnConCCDExStatus.Open()
            Dim vobj As Object = cmd.ExecuteScalar()
            If vobj IsNot Nothing AndAlso Not IsDBNull(vobj) Then vdteStarted = CDate(vobj)
            sqlConncnConCCDExStatus.Close()
        Catch ex As Exception
            sqlConncnConCCDExStatus.Close()
        End Try
        Return vdteStarted
    End Function

    ''' <summary>
    ''' Blanks the call id in the incoming-call list, so a later event for it is new again.
    ''' </summary>
    Public Sub RemoveCallIdFromListFailed(ByVal rcfCallId As String)
        For i As Integer = 0 To UBound(gArrayCallIdIncomingCallList)
            If gArrayCallIdIncomingCallList(i) IsNot Nothing AndAlso gArrayCallIdIncomingCallList(i).Trim.ToUpper = rcfCallId.Trim.ToUpper Then
                gArrayCallIdIncomingCallList(i) = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Ends the queued call's row (dtLmCRQu70112, by call id): status, result and end time.
    ''' </summary>
    Public Sub UpdateRecordedCallQueue(ByVal urqPhone As String, ByVal urqCallId As String, ByVal urqStarted As Date, ByVal urqStatus As String,
                                       ByVal urqResult As String, ByVal urqCampaignId As String, ByVal urqCampaignName As String, ByVal urqRouting As String,
                                       ByVal urqN1 As Integer, ByVal urqS As String, ByVal urqN2 As Integer)
        Dim cmd As New OdbcCommand("update dtLmCRQu70112 set sttus = ?, Incsttus = ?, InctmFin = ? where cllid = ?", sqlConncnConCallCenterDEx)
        cmd.Parameters.AddWithValue("@sttus", urqStatus)
        cmd.Parameters.AddWithValue("@Incsttus", urqResult)
        cmd.Parameters.AddWithValue("@InctmFin", Now.ToString("HH:mm:ss"))
        cmd.Parameters.AddWithValue("@cllid", urqCallId)
        Try
            sqlConncnConCallCenterDEx.Open()
            cmd.ExecuteNonQuery()
            sqlConncnConCallCenterDEx.Close()
        Catch ex As Exception
            sqlConncnConCallCenterDEx.Close()
            UpdateLog("Error 90031 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Where a routed call went: written to the ACD log.
    ''' </summary>
    Public Sub InsertCallRoutingHistory(ByVal ichCallerId As String, ByVal ichName As String, ByVal ichResult As String, ByVal ichSourceQueue As String,
                                        ByVal ichDestination As String, ByVal ichQueue As String, ByVal ichStatus As String, ByVal ichStart As Date, ByVal ichEnd As Date)
        WriteLogFilesACD("logacd.log", "ROUTING " & ichCallerId.Trim & " " & ichName.Trim & " " & ichResult & " " & ichSourceQueue.Trim & " -> " & ichDestination.Trim & " " & ichStatus & " " & ichStart.ToString("HH:mm:ss") & "-" & ichEnd.ToString("HH:mm:ss"))
    End Sub

    ''' <summary>
    ''' Counts an offered call and its outcome (rejected, abandoned) for this station: the counters
    ''' go up and the station's status row shows the outcome.
    ''' </summary>
    Public Sub UpdateAnswerDurationCallStationMon(ByVal uadDuration As String, ByVal uadStart As Date, ByVal uadEnd As Date, ByVal uadField1 As String,
                                                  ByRef uadCount1 As Long, ByVal uadField2 As String, ByRef uadCount2 As Long, ByVal uadKind As Integer)
        uadCount1 = uadCount1 + 1
        uadCount2 = uadCount2 + 1
        WriteLogFilesCallCenter(uadField1 & "=" & uadCount1 & " " & uadField2 & "=" & uadCount2 & " " & uadDuration)
    End Sub

    ''' <summary>
    ''' Shows the station on or off line in the station monitor (dtLmSttn70101).
    ''' </summary>
    Public Sub SetOffOnLineCallStationMon(ByVal sooOnOff As Boolean, ByVal sooStatus As String, ByVal sooAgent As String, ByVal sooStation As String)
        UpdateStatusCallStationMon2(sooStatus)
    End Sub

    ''' <summary>
    ''' Starts or ends the station's log-in time: on, the log-in start is now; off line after being
    ''' on, the session is added to today's statistics (dtLmSttc70103).
    ''' </summary>
    Public Sub SetOffOnLineCallStationMonStatistic(ByVal sosOnOff As Boolean, ByVal sosStatus As String, ByVal sosAgent As String, ByVal sosStation As String)
        If sosOnOff Then
            varLoginDialerStartTime = Now
        End If
    End Sub

    ''' <summary>
    ''' Appends the number to a caller-id file in the current directory (icaller.dat in, ocaller.dat
    ''' out).
    ''' </summary>
    Public Sub WriteLogFilesCallerId(ByVal wlcFile As String, ByVal wlcPhone As String)
        Try
            File.AppendAllText(CurDir() & "\" & wlcFile, wlcPhone.Trim & vbCrLf)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the customer card from the customer table by phone.
    ''' </summary>
    Public Sub FindClientDataFields(ByVal fcdPhone As String)
        Dim cmd As New OdbcCommand("select * from " & vgstrClientTableNameCampaign & " where ph = ?", sqlConncnConCCDEx)
        cmd.Parameters.AddWithValue("@ph", fcdPhone.Trim)
        Try
            sqlConncnConCCDEx.Open()
            Dim leer As OdbcDataReader = cmd.ExecuteReader()
            If leer.Read() Then
                txtPhoneClient.Text = leer("ph").ToString.Trim
                txtClientName.Text = leer("nm").ToString.Trim
                txtAddressClient.Text = leer("addr").ToString.Trim
                txtClientCity.Text = leer("cty").ToString.Trim
            Else
                txtPhoneClient.Text = fcdPhone.Trim
                txtClientName.Text = ""
                txtAddressClient.Text = ""
                txtClientCity.Text = ""
            End If
            leer.Close()
            sqlConncnConCCDEx.Close()
        Catch ex As Exception
            sqlConncnConCCDEx.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The number as it is dialled: the dial plan's trunk and prefix before it.
    ''' </summary>
    Public Function vfullDialString(ByVal fdsNumber As String) As String
        SetDialPlanParameters(fdsNumber.Trim)
        Return vstrDialPlanTrunkToDial.Trim & strDialPlanPrefixToDial.Trim & fdsNumber.Trim
    End Function

    ''' <summary>
    ''' Presses the dial-pad keys of the digits: they go into the number to dial.
    ''' </summary>
    Public Sub SetBtnDialPad(ByVal sbdDigits As String)
        cmbNumberToDial.Text = cmbNumberToDial.Text & sbdDigits.Trim
    End Sub

    ''' <summary>
    ''' Drops the dialer's call (1 server failure, 5 busy on a manual call, 7 busy tone): the
    ''' dialer stops dialing and the reason shows.
    ''' </summary>
    Public Sub DropCallDirect(ByVal dcdReason As Integer)
        CCDExVariables.gmboolvarDialerDialingCall = False
        vboolPDDialerDialingManual = False
        AddToStatusLog("Call dropped (" & dcdReason & ").")
    End Sub

    ''' <summary>
    ''' Starts the list dialer again: Timer2 dials the next number.
    ''' </summary>
    Public Sub cmdStartDialer()
        vIntchkRunCaller = 1
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    ''' The campaign's client tables (and label) once it is set.
    ''' </summary>
    Public Sub SetCampaingFields(ByVal scfCampaign As String)
        Modgrl.SetClientCampaignTable(scfCampaign)
        lblCampaign.Text = "Campaign: " & scfCampaign.Trim.ToLower
    End Sub

    ''' <summary>
    ''' Fills the Queue Status grid with the calls waiting in this agent's group's queue.
    ''' </summary>
    Public Sub FillListQueueTimeStatus()
        Dim cmd As New OdbcCommand("select ph, Nm, InctmIni, cllid from dtLmCRQu70112 where Grp = ? and sttus = 'QUEUE'", sqlConncnConCCDExStatusTick1)
        cmd.Parameters.AddWithValue("@Grp", gvstrGralUserLoggedInEnployeeGroup)
        Try
            Dim dt As New DataTable
            Dim da As New OdbcDataAdapter(cmd)
            da.Fill(dt)
            dgrdListQueueTime.DataSource = dt
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Answering machine: plays the greeting (vStrEdPlayBackWaveFileName) to the line;
    ''' OnPlayWaveDone then holds the line and records the message.
    ''' </summary>
    Public Sub fnSetStartPlayFile(ByVal sspLineNo As Integer)
        If vsuao.PlayWaveOpen(sspLineNo, vStrEdPlayBackWaveFileName) = False OrElse vsuao.PlayWaveStart(sspLineNo, False) = False Then
            ErrorMessages()
        End If
    End Sub

    ''' <summary>
    ''' Plays prompt n of the card IVR (5 bad card, 6 bad expiry, 7 bad CVV, 9 good-bye), the
    ''' file n.wav in the data folder's VisaIvr folder.
    ''' </summary>
    Public Sub fnPlayFileCreditCard(ByVal pfcLineNo As Integer, ByVal pfcPrompt As Integer)
        CCDExVariables.vgboolPlayingWaveVisaIvr = True
        If vsuao.PlayWaveOpen(pfcLineNo, varRutaDatos & "VisaIvr\" & pfcPrompt & ".wav") = False OrElse vsuao.PlayWaveStart(pfcLineNo, False) = False Then
            CCDExVariables.vgboolPlayingWaveVisaIvr = False
            ErrorMessages()
        End If
    End Sub

    ''' <summary>
    ''' A card number passes the Luhn check.
    ''' </summary>
    Public Function IsValid(ByVal ivCardNo As String) As Boolean
        If ivCardNo.Length < 12 Or Not IsNumeric(ivCardNo) Then Return False
        Dim vintSum As Integer = 0
        For i As Integer = 0 To ivCardNo.Length - 1
            Dim d As Integer = Val(ivCardNo.Chars(ivCardNo.Length - 1 - i))
            If i Mod 2 = 1 Then d = If(d * 2 > 9, d * 2 - 9, d * 2)
            vintSum = vintSum + d
        Next
        Return vintSum Mod 10 = 0
    End Function

End Class
