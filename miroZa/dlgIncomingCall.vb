' Shows a ringing incoming call, looks up the caller's photo in the client database, and records
' whether the agent accepted or rejected it. Load shows the default picture, passes the
' Incoming.act path to UpdateLog, fills the caller label and starts TimerCall. Each tick re-reads
' the same call entry and refreshes the label and picture until an auto-answer or ringing-stop
' flag closes the popup. OK and Cancel copy the call's ring start, end time and result into the
' Selected arrays, adjust the inbound counters and set the answer or reject timer flag. The
' closing handlers clear the running, loaded and dialer flags and delete the marker file.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc

''' <summary>
''' Borderless, always-on-top popup for the ringing call, the entry gIdxCallerIdICall - 1 of the
''' incoming-call arrays (where each call is added). The agent's choice is written to the
''' "Selected" arrays and the inbound counters, then shared dialer flags are cleared.
''' </summary>
Public Class dlgIncomingCall
    ''' <summary>
    ''' Drag state for moving the borderless form by Panel30: set on mouse down, cleared on mouse
    ''' up.
    ''' </summary>
    Dim drag As Boolean = False
    ''' <summary>
    ''' Cursor offset from the form's top-left corner, captured on mouse down and kept fixed while
    ''' dragging.
    ''' </summary>
    Dim mousex As Integer = 0
    Dim mousey As Integer = 0
    Dim vcount As Integer = 0
    Dim nCount As Integer = 0
    Dim i As Integer = 0
    Dim Retval As Long = 0
    ''' <summary>
    ''' Upper bound for the Selected arrays, shared by the OK and Cancel handlers and recomputed on
    ''' each click.
    ''' </summary>
    Dim vidxCount As Long = 0
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        vgboolPDIncomingcallDetectedTimerRemoteAttendedCall = True
        ' The call shown, by its index in the incoming-call lists; the answer finds its grid row by
        ' its call id.
        gIncomingCallSelectedItemIndex = gIdxCallerIdICall - 1
        ' Grow the three "Selected" arrays to one past the larger upper bound. For example, UBound
        ' 2 for call ids and 0 for selected gives vidxCount 3, so indices 0..3 exist. They grow on
        ' every click and never shrink; the shown call's index is written.
        If UBound(gArrayCallIdIncomingCallList) >= UBound(gArrayRingingStartIncomingCallListSelected) Then
            vidxCount = UBound(gArrayCallIdIncomingCallList) + 1
        Else
            vidxCount = UBound(gArrayRingingStartIncomingCallListSelected) + 1
        End If
        ReDim Preserve gArrayRingingStartIncomingCallListSelected(vidxCount)
        ReDim Preserve gArrayRingingEndIncomingCallListSelected(vidxCount)
        ReDim Preserve gArrayResultIncomingCallListSelected(vidxCount)
        ' Throws if the ringing-start list has no such element. This handler has no Try, so the
        ' dialog then stays open.
        gArrayRingingStartIncomingCallListSelected(gIncomingCallSelectedItemIndex) = gArrayRingingStartIncomingCallList(gIdxCallerIdICall - 1)
        gArrayRingingEndIncomingCallListSelected(gIncomingCallSelectedItemIndex) = Now
        gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndex) = "ACEPTED"
        gIncomingCallSelectedItemIndexArray = gIncomingCallSelectedItemIndex
        ' The call moves from the abandoned total into the handled total, so the two counters
        ' change by one in opposite directions.
        m_vcntCountForTotalHandlinCallsInbound = m_vcntCountForTotalHandlinCallsInbound + 1
        m_vcntCountForTotalAdbandoneCallsInbound = m_vcntCountForTotalAdbandoneCallsInbound - 1
        ' These dialer flags are cleared again in FormClosed; clearing them here also covers the
        ' time before the form finishes closing.
        varDialerIncomingCallDetected = False
        varDialerAnswerIncomingCall = False
        varDialerRejectIncomingCall = False

        ' Reject and answer are set opposite to each other, so whichever of the two is True tells
        ' which button ended the popup; Cancel sets them the other way round.
        vgboolPDIncomingcallDetectedTimerRejectCall = False
        vgboolPDIncomingcallDetectedTimerAnswerCall = True
        vboolPDIncomingcallDetectedDialogBoxLoaded = False
        vgboolPDIncomingcallProcessingTimerStarted = True

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same bookkeeping as OK_Button_Click, but the result is "REJECTED" and the rejected counter
    ''' is raised instead of the handled one.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Dim fcsselectedIndex As Integer = 0
        ' Unlike OK, any failure in the bookkeeping is swallowed without logging, so the dialog
        ' always closes with a Cancel result.
        Try
            vgboolPDIncomingcallDetectedTimerRemoteAttendedCall = True
            gIncomingCallSelectedItemIndex = gIdxCallerIdICall - 1
            vidxCount = 1
            If UBound(gArrayCallIdIncomingCallList) >= UBound(gArrayRingingStartIncomingCallListSelected) Then
                vidxCount = UBound(gArrayCallIdIncomingCallList) + 1
            Else
                vidxCount = UBound(gArrayRingingStartIncomingCallListSelected) + 1
            End If
            ReDim Preserve gArrayRingingStartIncomingCallListSelected(vidxCount)
            ReDim Preserve gArrayRingingEndIncomingCallListSelected(vidxCount)
            ReDim Preserve gArrayResultIncomingCallListSelected(vidxCount)
            gArrayRingingStartIncomingCallListSelected(gIncomingCallSelectedItemIndex) = gArrayRingingStartIncomingCallList(gIdxCallerIdICall - 1)
            gArrayRingingEndIncomingCallListSelected(gIncomingCallSelectedItemIndex) = Now
            gArrayResultIncomingCallListSelected(gIncomingCallSelectedItemIndex) = "REJECTED"
            gIncomingCallSelectedItemIndexArray = gIncomingCallSelectedItemIndex
            ' As in OK, the abandoned total drops by one; here the rejected total takes the call.
            m_vcntCountForTotalRejectedCallsInbound = m_vcntCountForTotalRejectedCallsInbound + 1
            m_vcntCountForTotalAdbandoneCallsInbound = m_vcntCountForTotalAdbandoneCallsInbound - 1
            varDialerIncomingCallDetected = False
            varDialerAnswerIncomingCall = False
            varDialerRejectIncomingCall = False


            vgboolPDIncomingcallDetectedTimerAnswerCall = False
            vgboolPDIncomingcallDetectedTimerRejectCall = True
            vboolPDIncomingcallDetectedDialogBoxLoaded = False
            vgboolPDIncomingcallProcessingTimerStarted = True
        Catch ex As Exception
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs after FormClosing, whichever way the form was closed: button, timer or window close.
    ''' </summary>
    Private Sub dlgIncomingCall_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        vboolRunningIncomingCallPad = False
        ' Removes the Incoming.act marker whose path Load passed to UpdateLog, so it exists only
        ' while the popup is open.
        If File.Exists(Directory.GetCurrentDirectory() & "\Incoming.act") Then
            File.Delete(Directory.GetCurrentDirectory() & "\Incoming.act")
        End If
        varDialerIncomingCallDetected = False
        varDialerAnswerIncomingCall = False
        varDialerRejectIncomingCall = False
    End Sub

    ''' <summary>
    ''' Clears the loaded and running flags before the form is gone, so other code sees the popup as
    ''' closed even while FormClosed is still pending.
    ''' </summary>
    Private Sub dlgIncomingCall_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        vboolPDIncomingcallDetectedDialogBoxLoaded = False
        vboolRunningIncomingCallPad = False
    End Sub

    Private Sub dlgIncomingCall_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Starts with the default "Person" picture; FindClientDataPicture may replace it once
            ' the caller is found. A failure here is logged as 240005 and loading carries on.
            pictContactImg.Image = My.Resources.ResourceManager.GetObject("Person")
            pictContactImg.Refresh()
        Catch EXCc As Exception
            UpdateLog("Error 240005 " & EXCc.Message, CurDir.Trim & "\Logfile.txt")
        End Try

        Try
            vboolRunningIncomingCallPad = True
            '' create actions file
            If File.Exists(Directory.GetCurrentDirectory() & "\Incoming.act") Then
                ' Any marker left from an earlier popup is removed first, so the UpdateLog call
                ' below starts from a missing file.
                Kill(Directory.GetCurrentDirectory() & "\Incoming.act")
            End If
            UpdateLog("Incoming Call ", Directory.GetCurrentDirectory() & "\Incoming.act")
            vcount = 0
            ' First fill before the timer starts, so the label and picture are set without waiting
            ' for a tick; if anything in this block throws, the error is swallowed and TimerCall
            ' may stay disabled.
            FillIncomingCallViewList()
            TimerCall.Enabled = True
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Panel30_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel30.MouseDown
        drag = True
        ' Example: cursor at (500,300) and form at (450,280) gives an offset of (50,20); moving
        ' the cursor to (600,350) then puts the form at (550,330).
        mousex = (System.Windows.Forms.Cursor.Position.X - Me.Left)
        mousey = (System.Windows.Forms.Cursor.Position.Y - Me.Top)
    End Sub

    Private Sub Panel30_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel30.MouseMove
        If drag Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub Panel30_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel30.MouseUp
        drag = False
    End Sub

    Private Sub Panel30_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel30.Paint

    End Sub


    Private Sub TimerCall_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerCall.Tick
        ' The timer is stopped during the tick so a slow database lookup cannot overlap the next
        ' tick; it is restarted only at the end, so both early exits leave it stopped.
        TimerCall.Enabled = False
        Try
            ' On auto-answer the popup closes without writing the Selected arrays or the counters;
            ' only the auto-answered flag is raised.
            If vBoolOnAutoAnsweringCall Then
                varDialerAnswerIncomingCallAutoAnswered = True
                varDialerAnswerIncomingCall = False
                varDialerRejectIncomingCall = False
                Me.Close()
                Exit Sub
            End If
            ' The ringing-stop flag is reset before closing so the next popup does not close at
            ' once on its first tick.
            If vboolExitIncomingcallPopupRingingStop Then
                vboolExitIncomingcallPopupRingingStop = False
                Me.Close()
                Exit Sub
            End If
            ' Refreshes the label and runs the photo lookup again on every tick, so each tick
            ' repeats the database query for the same caller.
            FillIncomingCallViewList()
            lblRingin.Text = "Incoming Call " & varRingingIncomingCall
        Catch ex As Exception
            ' Errors in one tick are logged as 240006 and the timer is still restarted below.
            UpdateLog("Error 240006 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        TimerCall.Enabled = True
    End Sub
    ''' <summary>
    ''' Shows only the ringing call's entry. Both the call id and the caller number must be
    ''' non-blank, or the label keeps its previous text. An empty array is caught and logged as
    ''' 240007.
    ''' </summary>
    Public Sub FillIncomingCallViewList()

        Dim stepcounter As Integer = 0
        Dim i As Integer = 0
        Dim vstrcallerName As String
        Dim vstrcallidentifier As String
        Dim vstrcallerNumber As String
        Dim vstrRinging As String
        Dim vstrRingingStart As String
        Try
            Dim vintSize As Integer = 0
            ' The same index OK and Cancel write to; if gIdxCallerIdICall is 0, i is -1 and the
            ' read below throws, ending in the 240007 log.
            i = gIdxCallerIdICall - 1

            ' UCase does not change the blank test; only the trimmed call id and caller number
            ' decide whether the entry is shown.
            If UCase(Trim(gArrayCallIdIncomingCallList(i))) <> "" And _
                Trim(gArrayCallerIdIncomingCallList(i)) <> "" Then
                vstrcallidentifier = Trim(gArrayCallIdIncomingCallList(i))
                vstrcallerNumber = Trim(gArrayCallerIdIncomingCallList(i))
                vstrcallerName = Trim(gArrayCallerNameIncomingCallList(i))
                vstrRinging = Trim(gArrayRingingIncomingCallList(i))
                vstrRingingStart = gArrayRingingStartIncomingCallList(i)

                ' With number "5551234" and a blank name the label reads "5551234 " with a
                ' trailing space.
                lblDisplayInfo.Text = vstrcallerNumber.Trim & " " & vstrcallerName.Trim
                FindClientDataPicture(vstrcallerNumber.Trim)
                stepcounter = 6
                stepcounter = 8
            End If
        Catch ex As Exception
            UpdateLog("Error 240007 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub
    ''' <summary>
    ''' Loads the caller's photo from the client database into pictContactImg, falling back to the
    ''' "Person" resource when no photo is recorded.
    ''' </summary>
    Public Sub FindClientDataPicture(ByVal fcsPhoneClient As String)
        ' Val reads only the leading digits: "555-1234" gives 555 and passes, while "abc" or "0"
        ' gives 0 or less and skips the lookup.
        If fcsPhoneClient.Trim = "" Or Val(fcsPhoneClient) <= 0 Then
            Exit Sub
        End If
        Dim vintStepControl As Integer = 0
        ''codigo para visualizar los datos del cliente con respecto
        '' a cualquier numero de telefono ingresado en cada campao
        Dim fcsselect As String
        Dim dataReadCallerDB As OleDbDataReader
        Dim dataReadEvviTix As OdbcDataReader
        Dim reccount As Integer = 0
        Dim fcswhereExpre1 As String = ""
        Dim fcswhereExpre2 As String = ""
        Dim firstCleanPhoto As String = ""
        Dim vstrPhoto As String = ""
        Dim vstrssql As String
        Try
            Try

                ' The stored-procedure path over ODBC is used only when both settings equal 1; any
                ' other combination uses the OLE DB text query on the campaign client table.
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    Dim cmdSQLServerEvviTixGetTablesOrderCustomerDetails As OdbcCommand
                    vintStepControl = 443
                    vstrssql = "{call spGetSQLTablesOrderCustomerDetails (?)}"
                    cmdSQLServerEvviTixGetTablesOrderCustomerDetails = New OdbcCommand(vstrssql, sqlConncnConCCDEx)
                    cmdSQLServerEvviTixGetTablesOrderCustomerDetails.CommandType = CommandType.StoredProcedure
                    Dim param0 As OdbcParameter
                    Try
                        param0 = cmdSQLServerEvviTixGetTablesOrderCustomerDetails.Parameters.Add("@ph", OdbcType.NVarChar, 30)
                        param0.Value = fcsPhoneClient.Trim
                    Catch exStoreProcParameters As Exception
                        cmdSQLServerEvviTixGetTablesOrderCustomerDetails.Dispose()
                        Exit Sub
                    End Try
                    Try
                        sqlConncnConCCDEx.Open()
                        dataReadEvviTix = cmdSQLServerEvviTixGetTablesOrderCustomerDetails.ExecuteReader()
                        vintStepControl = 4
                        If dataReadEvviTix.HasRows Then
                            vintStepControl = 9
                            ' Every matching row is applied in turn, so the last row decides the
                            ' final picture: a photo row followed by a row with a blank Phto ends
                            ' on "Person".
                            While dataReadEvviTix.Read()
                                ' A DBNull Phto gives an empty string from ToString and so falls
                                ' to the "Person" branch.
                                If Not String.IsNullOrEmpty(dataReadEvviTix("Phto").ToString) Then
                                    firstCleanPhoto = dataReadEvviTix("Phto")
                                    If firstCleanPhoto.Trim <> "" Then
                                        Try
                                            ' A photo path that does not exist on disk leaves the
                                            ' current picture as it is, not reset to "Person".
                                            If System.IO.File.Exists(firstCleanPhoto) Then
                                                ' The previous image is disposed only after the new
                                                ' one is assigned, so the PictureBox never holds a
                                                ' disposed image.
                                                Dim vOldImg As System.Drawing.Image = pictContactImg.Image
                                                pictContactImg.Image = System.Drawing.Image.FromFile(firstCleanPhoto)
                                                If vOldImg IsNot Nothing Then vOldImg.Dispose()
                                                pictContactImg.Refresh()
                                            End If
                                        Catch exload As Exception
                                        End Try
                                    Else
                                        Try
                                            pictContactImg.Image = My.Resources.ResourceManager.GetObject("Person")
                                            pictContactImg.Refresh()
                                        Catch expic As Exception
                                        End Try
                                    End If
                                Else
                                    firstCleanPhoto = ""
                                    Try
                                        pictContactImg.Image = My.Resources.ResourceManager.GetObject("Person")
                                        pictContactImg.Refresh()
                                    Catch expic As Exception
                                    End Try
                                End If
                            End While
                        Else
                            Try
                                pictContactImg.Image = My.Resources.ResourceManager.GetObject("Person")
                                pictContactImg.Refresh()
                            Catch expic As Exception
                            End Try
                        End If
                        sqlConncnConCCDEx.Close()
                    Catch ex As Exception
                        ' Query or read failures on this path only close the connection; nothing
                        ' is logged.
                        sqlConncnConCCDEx.Close()
                    End Try
                    vintStepControl = 450
                    ' The ODBC path returns here, so the OLE DB query below runs only in the Else
                    ' branch.
                    Exit Sub
                Else
                    ' The same phone number is matched against five phone columns, and a row
                    ' matches on any one of them.
                    fcswhereExpre1 = " where ph = ?" & _
                        " or Rsdtlph = ?" & _
                        " or OffcePh = ?" & _
                        " or Celph = ?" & _
                        " or bperPh = ?"
                    fcsselect = "select * from " & Trim(vgstrClientTableNameCampaign) & fcswhereExpre1
                    Try
                        ' If the connection string is rejected, the existing OledbConnCCDEx1
                        ' object is used instead.
                        OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                    Catch ex As Exception

                    End Try
                    Dim cmdGetClientDataNew = New OleDbCommand(fcsselect, OledbConnCCDEx1)
                    cmdGetClientDataNew.CommandType = CommandType.Text
                    ' OLE DB binds "?" markers by position, not by name, so these five parameters
                    ' must stay in the same order and count as the markers in fcswhereExpre1.
                    cmdGetClientDataNew.Parameters.AddWithValue("@ph", fcsPhoneClient.Trim)
                    cmdGetClientDataNew.Parameters.AddWithValue("@Rsdtlph", fcsPhoneClient.Trim)
                    cmdGetClientDataNew.Parameters.AddWithValue("@OffcePh", fcsPhoneClient.Trim)
                    cmdGetClientDataNew.Parameters.AddWithValue("@Celph", fcsPhoneClient.Trim)
                    cmdGetClientDataNew.Parameters.AddWithValue("@bperPh", fcsPhoneClient.Trim)
                    Try
                        OledbConnCCDEx1.Open()
                        dataReadCallerDB = cmdGetClientDataNew.ExecuteReader()
                        vintStepControl = 4
                        If dataReadCallerDB.HasRows Then
                            vintStepControl = 9
                            While dataReadCallerDB.Read()
                                If Not String.IsNullOrEmpty(dataReadCallerDB("Phto").ToString) Then
                                    firstCleanPhoto = dataReadCallerDB("Phto")
                                    If firstCleanPhoto.Trim <> "" Then
                                        Try
                                            If System.IO.File.Exists(firstCleanPhoto) Then
                                                Dim vOldImg As System.Drawing.Image = pictContactImg.Image
                                                pictContactImg.Image = System.Drawing.Image.FromFile(firstCleanPhoto)
                                                If vOldImg IsNot Nothing Then vOldImg.Dispose()
                                                pictContactImg.Refresh()
                                            End If
                                        Catch exload As Exception
                                        End Try
                                    Else
                                        Try
                                            pictContactImg.Image = My.Resources.ResourceManager.GetObject("Person")
                                            pictContactImg.Refresh()
                                        Catch expic As Exception
                                        End Try
                                    End If
                                Else
                                    ' A blank or null Phto resets the picture to the default
                                    ' "Person" image.
                                    Try
                                        pictContactImg.Image = My.Resources.ResourceManager.GetObject("Person")
                                        pictContactImg.Refresh()
                                    Catch expic As Exception
                                    End Try
                                End If

                            End While
                        Else
                            Try
                                pictContactImg.Image = My.Resources.ResourceManager.GetObject("Person")
                                pictContactImg.Refresh()
                            Catch expic As Exception
                            End Try
                        End If
                        OledbConnCCDEx1.Close()
                        dataReadCallerDB.Close()
                    Catch ex As Exception
                        ' As in the ODBC branch, a failure here only closes the connection, with
                        ' no log entry.
                        OledbConnCCDEx1.Close()
                    End Try
                End If

            Catch ex As Exception
                ' Catches anything thrown outside the inner Try blocks of either branch, such as
                ' building the command, and logs it as 220001.
                UpdateLog("Error 220001 " & ex.Message, CurDir.Trim & "\Logfile.txt")
            End Try
        Catch exOuter As Exception
            ' Outer guard, logged as 220008, for anything that escapes the inner handler,
            ' including a failure while logging 220001.
            UpdateLog("Error 220008 " & exOuter.Message, CurDir.Trim & "\Logfile.txt")
        End Try

    End Sub

End Class
