' Part of the desk phone form that turns requests raised elsewhere into actions on the UI thread,
' starts drags from the queue grid and queue label, and stores call-forwarding settings in a
' database. A timer tick polls shared Boolean and integer flags, clears each one that is set and
' calls the matching click handler or helper. The two MouseMove handlers share dragRect and record
' the drag source in vintDropFrom. InsertCustomerCallForwarded looks up a phone, extension and
' queue row, then updates or inserts it through ODBC stored procedures or OleDb SQL, chosen by two
' mode flags.
Imports NAudio
Imports NAudio.Wave
Imports NAudio.Wave.WaveFileWriter
Imports NAudio.CoreAudioApi
Imports NAudio.Wave.SampleProviders
Imports NAudio.Dsp
Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Flags are tested in a fixed order, so several requests set in the same interval are all
    ''' handled in one tick, dialing first and line selection last. Each flag is reset before its
    ''' handler runs, so one setting produces one action.
    ''' </summary>
    Private Sub TimerRefreshAux_Tick(sender As Object, e As System.EventArgs) Handles TimerRefreshAux.Tick

        ' Stopping the timer for the pass keeps another tick from starting inside it should a
        ' handler pump messages, for example by showing a dialog; it is switched back on at the
        ' end.
        TimerRefreshAux.Enabled = False



        If vboolPDDialcallNumberFromWebBrowserLoadDialogBox = True Then
            vboolPDDialcallNumberFromWebBrowserLoadDialogBox = False
            ' The dial flag is already cleared, so a blank or all-space number is dropped rather
            ' than retried on the next tick.
            If vstrPDDialcallNumberToDialFromWebBrowserLoadDialogBox.Trim <> "" Then
                DialFromWebBrowser()
            End If
        End If

        If vboolPDHangupCallFromWebBrowserLoadDialogBox = True Then
            vboolPDHangupCallFromWebBrowserLoadDialogBox = False
            cmdHangupCall_Click(sender, e)
        End If
        If vboolPDRestartPausedFromWebBrowserLoadDialogBox = True Then
            vboolPDRestartPausedFromWebBrowserLoadDialogBox = False
            btnRestartQOff_Click(sender, e)
        End If
        If vboolPDRestartBreakFromWebBrowserLoadDialogBox = True Then
            vboolPDRestartBreakFromWebBrowserLoadDialogBox = False
            btnRestarBreakTime_Click(sender, e)
        End If
        If vboolPDRestartWrapUpFromWebBrowserLoadDialogBox = True Then
            vboolPDRestartWrapUpFromWebBrowserLoadDialogBox = False
            btnRestartWrap_Click(sender, e)
        End If
        If vboolPDGoOnlineFromWebBrowserLoadDialogBox = True Then
            vboolPDGoOnlineFromWebBrowserLoadDialogBox = False
            cmdOnOffLine_Click(sender, e)
        End If
        If vboolPDHoldLineRemoteFromWebBrowserLoadDialogBox = True Then
            vboolPDHoldLineRemoteFromWebBrowserLoadDialogBox = False
            cmdHold_Click(sender, e)
        End If

        ' The remote pause request goes to the forward button's handler, and the remote restart
        ' below goes to the same handler as the paused restart above.
        If vboolPDPausedRemoteFromWebBrowserLoadDialogBox = True Then
            vboolPDPausedRemoteFromWebBrowserLoadDialogBox = False
            BnForwardTo_Click(sender, e)
        End If
        If vboolPDRestartRemoteFromWebBrowserLoadDialogBox = True Then
            vboolPDRestartRemoteFromWebBrowserLoadDialogBox = False
            btnRestartQOff_Click(sender, e)
        End If
        If vboolPDExitProgramRemoteFromWebBrowserLoadDialogBox = True Then
            vboolPDExitProgramRemoteFromWebBrowserLoadDialogBox = False
            tstBtnExit_Click(sender, e)
        End If
        If vgboolPDTransferToRemoteConsultFromWebBrowserLoadDialogBox = True Then
            vgboolPDTransferToRemoteConsultFromWebBrowserLoadDialogBox = False
            ' A consult transfer passes the stored transfer type and leaves the stored number in
            ' place for a later completion.
            RemoteTransferFromWeb(vgstrPDNumberToTransferFromWebBrowserLoadDialogBox, vgboolPDTransferToRemoteTypeFromWebBrowserLoadDialogBox)
        End If
        If vgboolPDTransferToRemoteCompletedFromWebBrowserLoadDialogBox = True Then
            vgboolPDTransferToRemoteCompletedFromWebBrowserLoadDialogBox = False
            ' A completed transfer always passes type 1 and then blanks the number, so a later
            ' request set without a new number passes an empty string.
            RemoteTransferFromWeb(vgstrPDNumberToTransferFromWebBrowserLoadDialogBox, 1)
            vgstrPDNumberToTransferFromWebBrowserLoadDialogBox = ""
        End If
        If vboolPDSetDialPadRemoteFromWebBrowserLoadDialogBox = True Then
            vboolPDSetDialPadRemoteFromWebBrowserLoadDialogBox = False
            ' The number is cleared only after SetBtnDialPad has used it.
            SetBtnDialPad(vstrPDNumberToSetDialPadRemoteFromWebBrowserLoadDialogBox)
            vstrPDNumberToSetDialPadRemoteFromWebBrowserLoadDialogBox = ""
        End If

        ' This flag is not reset here, so the aux phone picture is made visible again on every
        ' tick while it stays True.
        If vboolExitAuxPhoneRemoteFromDialogBox = True Then
            pictShowAuxPhone.Visible = True
        End If

        ' Line flags are integers and only the value 1 triggers a click; for example Sel3 = 1
        ' becomes 0 and runs pictImgLine3_Click, while any other value is left untouched.
        If m_gvintPictLineOpenRemoteSel1 = 1 Then
            m_gvintPictLineOpenRemoteSel1 = 0
            pictImgLine1_Click(sender, e)
        End If
        If m_gvintPictLineOpenRemoteSel2 = 1 Then
            m_gvintPictLineOpenRemoteSel2 = 0
            pictImgLine2_Click(sender, e)
        End If
        If m_gvintPictLineOpenRemoteSel3 = 1 Then
            m_gvintPictLineOpenRemoteSel3 = 0
            pictImgLine3_Click(sender, e)
        End If
        If m_gvintPictLineOpenRemoteSel4 = 1 Then
            m_gvintPictLineOpenRemoteSel4 = 0
            pictImgLine4_Click(sender, e)
        End If
        If m_gvintPictLineOpenRemoteSel5 = 1 Then
            m_gvintPictLineOpenRemoteSel5 = 0
            pictImgLine5_Click(sender, e)
        End If
        If m_gvintPictLineOpenRemoteSel6 = 1 Then
            m_gvintPictLineOpenRemoteSel6 = 0
            pictImgLine6_Click(sender, e)
        End If
        If m_gvintPictLineOpenRemoteSel7 = 1 Then
            m_gvintPictLineOpenRemoteSel7 = 0
            pictImgLine7_Click(sender, e)
        End If
        If m_gvintPictLineOpenRemoteSel8 = 1 Then
            m_gvintPictLineOpenRemoteSel8 = 0
            pictImgLine8_Click(sender, e)
        End If

        TimerRefreshAux.Enabled = True
    End Sub


    ''' <summary>
    ''' Starts a copy drag of the grid row at fromIndex once the left button is held and the pointer
    ''' has left dragRect; an empty dragRect means no drag starts. The mask test lets the drag begin
    ''' even if other buttons are held too.
    ''' </summary>
    Private Sub dgrdListQueueTime_MouseMove(sender As Object, e As MouseEventArgs) Handles dgrdListQueueTime.MouseMove

        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            If dragRect <> Rectangle.Empty Then
                If Not dragRect.Contains(e.X, e.Y) Then
                    ' Begin drag 
                    dgrdListQueueTime.DoDragDrop(dgrdListQueueTime.Rows(fromIndex), DragDropEffects.Copy)
                    ' DoDragDrop returns only when the drag operation has ended, so the value 1
                    ' marking the grid as source is set after that point; the label handler sets
                    ' 2.
                    vintDropFrom = 1
                End If
            End If
        End If

    End Sub

    Private Sub dgrdCallHistory_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgrdCallHistory.CellContentClick

    End Sub

    ''' <summary>
    ''' Saves whether call forwarding is enabled for one phone, extension and queue combination as
    ''' an upsert: a lookup decides between update and insert, then the write runs. Both steps use
    ''' the same trimmed values, so keys with surrounding spaces still match. Errors are logged to
    ''' Logfile.txt in the current directory and not rethrown, so the caller cannot tell whether the
    ''' row was saved.
    ''' </summary>
    Private Sub InsertCustomerCallForwarded(ByVal pCustomerPhone As String, ByVal pUserExtension As String, ByVal pQueue As String, ByVal pEnbled As Integer)
        Dim vLbljustCreated As Boolean
        ' Stage marker written into log messages to show how far the method got, e.g. 4 once the
        ' reader opened and 9 once a row was found.
        Dim vLintErrProccess As Integer
        vLintErrProccess = 0
        Try
            vLintErrProccess = 15
            ' False means a row exists and an update will be sent; only a lookup that runs and
            ' finds no rows sets it True.
            vLbljustCreated = False
            Dim vLstrsql As String = ""
            Dim vLstrsqlInsert As String = ""
            Dim vLstrsqlUpdate As String = ""

            Dim vLgcmdCommand As Odbc.OdbcCommand
            Dim vLprmParameter As Odbc.OdbcParameter
            Dim vLdtrDataReader As Odbc.OdbcDataReader

            Dim vLoledbCommand As OleDb.OleDbCommand
            Dim vLoleDataReader As OleDb.OleDbDataReader

            vLintErrProccess = 16

            Try

                ' Stored procedures over ODBC are used only when both mode flags equal 1; any
                ' other combination takes the OleDb text query path.
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    vLintErrProccess = 443
                    vLstrsql = "{call spGetSQLCstmerCallForwarded (?,?,?)}"
                    vLgcmdCommand = New Odbc.OdbcCommand(vLstrsql, sqlConncnConCCDEx)
                    vLgcmdCommand.CommandType = CommandType.StoredProcedure
                    Try
                        ' Declared sizes are 30 for the phone, 20 for the extension and 80 for the
                        ' queue, the same as in the write step below.
                        vLprmParameter = vLgcmdCommand.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 30)
                        vLprmParameter.Value = pCustomerPhone.Trim
                        vLprmParameter = vLgcmdCommand.Parameters.Add("@ExtNo", Odbc.OdbcType.NVarChar, 20)
                        vLprmParameter.Value = pUserExtension.Trim
                        vLprmParameter = vLgcmdCommand.Parameters.Add("@Grp", Odbc.OdbcType.NVarChar, 80)
                        vLprmParameter.Value = pQueue.Trim
                    Catch vError As Exception
                        vLgcmdCommand.Dispose()
                        Exit Sub
                    End Try
                    Try
                        sqlConncnConCCDEx.Open()
                        vLdtrDataReader = vLgcmdCommand.ExecuteReader()
                        vLintErrProccess = 4
                        ' Only the presence of rows matters; no column is read.
                        If vLdtrDataReader.HasRows Then
                            vLintErrProccess = 9
                            vLbljustCreated = False
                        Else
                            vLbljustCreated = True
                        End If
                        sqlConncnConCCDEx.Close()
                    Catch vError As Exception
                        sqlConncnConCCDEx.Close()
                        Call UpdateLog("Error " & vLintErrProccess & " " & vError.Message, CurDir.Trim & "\Logfile.txt")
                        Exit Sub
                    End Try
                    vLintErrProccess = 450
                Else
                    ' OleDb binds ? placeholders by position, not by name, so the three
                    ' AddWithValue calls below must stay in ph, ExtNo, grp order.
                    vLstrsql = "select * from dtCtFrwd10901 where ph = ? and ExtNo = ? and grp = ?"
                    Try
                        ' A new connection object is built from gStrConnectionStringDB1 on each
                        ' call and stored in the shared field.
                        OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                    Catch vError As Exception
                    End Try

                    vLoledbCommand = New OleDb.OleDbCommand(vLstrsql, OledbConnCCDEx1)
                    vLoledbCommand.CommandType = CommandType.Text
                    vLoledbCommand.Parameters.AddWithValue("@ph", pCustomerPhone.Trim)
                    vLoledbCommand.Parameters.AddWithValue("@ExtNo", pUserExtension.Trim)
                    vLoledbCommand.Parameters.AddWithValue("@grp", pQueue.Trim)
                    Try
                        OledbConnCCDEx1.Open()
                        vLoleDataReader = vLoledbCommand.ExecuteReader()
                        vLintErrProccess = 4
                        If vLoleDataReader.HasRows Then
                            vLintErrProccess = 9
                            vLbljustCreated = False
                        Else
                            vLbljustCreated = True
                        End If
                        OledbConnCCDEx1.Close()
                        vLoleDataReader.Close()
                    Catch vError As Exception
                        OledbConnCCDEx1.Close()
                        Call UpdateLog("Error " & vLintErrProccess & " " & vError.Message, CurDir.Trim & "\Logfile.txt")
                        Exit Sub
                    End Try

                End If
            Catch vError As Exception
            End Try

            Try

                ' The same mode test as the lookup picks the write path, so the write targets the
                ' same kind of store the lookup used.
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                    Dim vLgcmdCommand2 As Odbc.OdbcCommand
                    Dim vLprmParameter2 As Odbc.OdbcParameter

                    vLintErrProccess = 443
                    ' If the ODBC lookup above threw, the error was logged and the method has
                    ' already left, so no update is sent in place of an insert.
                    If vLbljustCreated = False Then
                        vLstrsql = "{call SpUpdateCstmerCallForwarded (?,?,?,?)}"
                    Else
                        vLstrsql = "{call SpInsertCstmerCallForwarded (?,?,?,?)}"
                    End If
                    ' The write goes through sqlConncnConCallCenterDEx, a different connection
                    ' from the sqlConncnConCCDEx used for the lookup.
                    vLgcmdCommand2 = New Odbc.OdbcCommand(vLstrsql, sqlConncnConCallCenterDEx)
                    vLgcmdCommand2.CommandType = CommandType.StoredProcedure
                    Try
                        vLprmParameter2 = vLgcmdCommand2.Parameters.Add("@Ph", Odbc.OdbcType.NVarChar, 30)
                        vLprmParameter2.Value = pCustomerPhone.Trim
                        vLprmParameter2 = vLgcmdCommand2.Parameters.Add("@ExtNo", Odbc.OdbcType.NVarChar, 20)
                        vLprmParameter2.Value = pUserExtension.Trim
                        vLprmParameter2 = vLgcmdCommand2.Parameters.Add("@grp", Odbc.OdbcType.NVarChar, 80)
                        vLprmParameter2.Value = pQueue.Trim
                        ' The enabled value is sent as an integer, unlike the three text keys.
                        vLprmParameter2 = vLgcmdCommand2.Parameters.Add("@enbld", Odbc.OdbcType.Int)
                        vLprmParameter2.Value = pEnbled

                    Catch vError As Exception
                        vLgcmdCommand2.Dispose()
                        Exit Sub
                    End Try

                    Try
                        sqlConncnConCallCenterDEx.Open()
                        vLgcmdCommand2.ExecuteNonQuery()
                        sqlConncnConCallCenterDEx.Close()
                    Catch vError As Exception
                        ' A failed write is logged with stage marker 443 and the method then
                        ' finishes normally.
                        sqlConncnConCallCenterDEx.Close()
                        Call UpdateLog("Error " & vLintErrProccess & " " & vError.Message, CurDir.Trim & "\Logfile.txt")
                    End Try

                    vLintErrProccess = 450
                Else

                    If vLbljustCreated = False Then
                        ' pEnbled is an Integer, so joining it into the text adds only digits; for
                        ' example pEnbled 1 gives set enbld = 1 for the row whose ph, ExtNo and
                        ' grp match the three bound values.
                        vLstrsql = "update dtCtFrwd10901 set enbld = " & pEnbled & " where ph = ? and ExtNo = ? and grp = ?"
                    Else
                        ' Here the first three ? take Ph, ExtNo and grp, the same order as the
                        ' WHERE clause of the update, so one parameter sequence below serves both
                        ' statements.
                        vLstrsql = "Insert into dtCtFrwd10901 ( Ph,ExtNo,grp,enbld )  values (?,?,?," & pEnbled & ")"
                    End If

                    Try
                        ' The write uses its own connection field, OledbConnCCDEx3, on the same
                        ' connection string as the lookup.
                        OledbConnCCDEx3 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                    Catch vError As Exception
                        Exit Sub
                    End Try

                    vLoledbCommand = New OleDb.OleDbCommand(vLstrsql, OledbConnCCDEx3)
                    vLoledbCommand.CommandType = CommandType.Text
                    vLoledbCommand.Parameters.AddWithValue("@ph", pCustomerPhone.Trim)
                    vLoledbCommand.Parameters.AddWithValue("@ExtNo", pUserExtension.Trim)
                    vLoledbCommand.Parameters.AddWithValue("@grp", pQueue.Trim)
                    Try
                        OledbConnCCDEx3.Open()
                        vLoledbCommand.ExecuteNonQuery()
                        OledbConnCCDEx3.Close()
                    Catch vError As Exception
                        OledbConnCCDEx3.Close()
                        Call UpdateLog("Error " & vLintErrProccess & " " & vError.Message, CurDir.Trim & "\Logfile.txt")
                    End Try

                End If
            Catch vError As Exception
                ' Catches failures in the write step outside its inner blocks, such as building
                ' the command, and logs them under its own fixed code.
                Call UpdateLog("Error 640001 " & vError.Message, CurDir.Trim & "\Logfile.txt")
            End Try

        Catch vError As Exception
            Call UpdateLog("Error 210011 " & vError.Message, CurDir.Trim & "\Logfile.txt")

        End Try

    End Sub

    Private Sub lblQueueWaiting_Click(sender As Object, e As System.EventArgs) Handles lblQueueWaiting.Click

    End Sub

    Private Sub lblQueueWaiting_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lblQueueWaiting.DragDrop

    End Sub

    Private Sub lblQueueWaiting_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lblQueueWaiting.DragEnter

    End Sub

    ''' <summary>
    ''' Same drag test as the grid handler, but drags the label's text and marks the source as 2.
    ''' </summary>
    Private Sub lblQueueWaiting_MouseMove(sender As Object, e As MouseEventArgs) Handles lblQueueWaiting.MouseMove


        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then
            If dragRect <> Rectangle.Empty Then
                If Not dragRect.Contains(e.X, e.Y) Then
                    ' Begin drag 
                    lblQueueWaiting.DoDragDrop(lblQueueWaiting.Text, DragDropEffects.Copy)
                    vintDropFrom = 2
                End If
            End If
        End If


    End Sub
End Class
