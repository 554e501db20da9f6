Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.OleDb
Partial Public Class frmSipServerSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns every dial plan stored for the SIP account, joined with "|" and with no pipe at the
    ''' end. Rows whose dpln is empty are skipped. Database errors are logged and never raised, so
    ''' the caller can't tell a failed read from an account with no plans.
    ''' </summary>
    Public Function EditDialPlan(ByVal edpSipAccount As String) As String

        ' sSql carries the ODBC call text and strSql the OLE DB query; each call uses only one of
        ' them.
        Dim sSql As String = ""
        ' There is one reader type per branch: OdbcDataReader for the stored procedure and
        ' OleDbDataReader for the plain query.
        Dim dtrTempoary As OdbcDataReader
        Dim tmpdtrTempoary As OleDbDataReader
        Dim strSql As String = ""
        Dim lintStep As Integer = 0
        ' strTempDialPlan collects "plan|" pieces row by row, and strtempdialplan1 receives the
        ' final text with its last pipe removed.
        Dim strtempdialplan1 As String = ""
        Dim strTempDialPlan As String = ""

        Try

            ' Both flags must equal 1 to use the stored procedure over ODBC. Any other pair of
            ' values falls through to the plain OLE DB query below.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' ODBC call escape syntax. The single "?" is bound by position to the one
                ' parameter added below, so the parameter count has to match the placeholders.
                sSql = "{call spGetSQLdtSpDpln92001 (?)}"
                ' The command runs on the shared sqlConncnConCCDEx rather than on a connection of
                ' its own.
                Dim cmd As New OdbcCommand(sSql, sqlConncnConCCDEx)
                ' StoredProcedure is set together with the {call ...} text; the procedure name and
                ' its one argument travel in that escape string.
                cmd.CommandType = CommandType.StoredProcedure
                Dim parAccNm As OdbcParameter
                Try
                    ' The name is only a label. ODBC binds by position, and the value is trimmed
                    ' and sent as NVarChar of size 60.
                    parAccNm = cmd.Parameters.Add("@AccNm", OdbcType.NVarChar, 60)
                    ' The account name is trimmed here and in the OLE DB branch alike, so "  ext1
                    ' " and "ext1" find the same plans.
                    parAccNm.Value = edpSipAccount.Trim
                Catch ex As Exception
                    cmd.Dispose()
                End Try
                Try
                    ' The shared connection is opened here and closed on both the success and the
                    ' error path. Open throws if the connection is already open, so leaving it
                    ' open would make the next call fail.
                    sqlConncnConCCDEx.Open()
                    ' The reader is read to its end inside this block, before the connection is
                    ' closed below.
                    dtrTempoary = cmd.ExecuteReader
                    If dtrTempoary.HasRows Then
                        lintStep = 9
                        While dtrTempoary.Read()
                            ' A DBNull dpln gives "" from ToString and is skipped, but a value of
                            ' only spaces is not empty. Rows "100", "   ", "200" build "100|",
                            ' "100||", "100||200|" and return "100||200".
                            If Not String.IsNullOrEmpty(dtrTempoary("dpln").ToString) Then
                                ' Each value is trimmed before the pipe is added, so spaces around
                                ' a plan never end up inside the joined text.
                                strTempDialPlan = Trim(strTempDialPlan) & dtrTempoary("dpln").ToString.Trim & "|"
                            End If
                        End While
                    End If
                    sqlConncnConCCDEx.Close()
                Catch ex As Exception
                    sqlConncnConCCDEx.Close()
                    ' Each path logs its own error number, so a log line shows which branch
                    ' failed. The log file lives under the current directory, not the program
                    ' folder.
                    UpdateLog("Error 840009 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                End Try

            Else
                ' OLE DB also binds "?" by position, so the "@AccNm" name given below is not
                ' matched against the SQL text.
                strSql = "Select * from dtSpDpln92001 where AccNm = ?"

                ' If the constructor throws, the error is dropped and OledbConnCCDEx1 keeps the
                ' connection object it held before.
                Try
                    ' A new connection is built from gStrConnectionStringDB1 on every call,
                    ' replacing whatever OledbConnCCDEx1 held before.
                    OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                End Try
                Dim tmpcmdDialPlan As New OleDbCommand(strSql, OledbConnCCDEx1)
                tmpcmdDialPlan.CommandType = CommandType.Text
                ' AddWithValue takes its type from the trimmed string, while the ODBC branch fixes
                ' NVarChar of size 60.
                tmpcmdDialPlan.Parameters.AddWithValue("@AccNm", edpSipAccount.Trim)
                Try
                    ' The connection is opened just for this read and closed again below; on the
                    ' success path the reader is closed after the connection.
                    OledbConnCCDEx1.Open()
                    tmpdtrTempoary = tmpcmdDialPlan.ExecuteReader
                    lintStep = 4
                    ' HasRows is checked first, as in the ODBC branch; with no rows the text stays
                    ' empty.
                    If tmpdtrTempoary.HasRows Then
                        lintStep = 9
                        While tmpdtrTempoary.Read()
                            If Not String.IsNullOrEmpty(tmpdtrTempoary("dpln").ToString) Then
                                ' This is the same trim-then-append step as the ODBC loop, so both
                                ' branches build identical text for identical rows.
                                strTempDialPlan = Trim(strTempDialPlan) & tmpdtrTempoary("dpln").ToString.Trim & "|"
                            End If
                        End While
                    End If
                    OledbConnCCDEx1.Close()
                    tmpdtrTempoary.Close()
                Catch ex As Exception
                    ' Close on a connection that never opened has no effect, so this line doesn't
                    ' throw when Open itself failed.
                    OledbConnCCDEx1.Close()
                    UpdateLog("Error 840010 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                End Try
            End If
        Catch ex As Exception
            ' This catches anything thrown outside the inner Try blocks and logs it under its own
            ' number.
            UpdateLog("Error 811022 " & ex.Message, CurDir().Trim & "\Logfile.txt")
        End Try

' Every path, including each logged error, falls through to this step, so the method always
' returns a string and never Nothing.
Final1:
        ' A trailing pipe means at least one plan was appended, so it is cut off. For rows "100"
        ' and "200" the text grows to "100|200|" and returns "100|200". With no rows, or after a
        ' logged error, the text is empty, Right gives "", and the method returns an empty string.
        If Strings.Right(Trim(strTempDialPlan), 1) = "|" Then
            lintStep = 7
            ' Trim is taken again inside Left so that the length used matches the text being cut.
            strtempdialplan1 = Strings.Left(strTempDialPlan.Trim, strTempDialPlan.Trim.Length - 1)
        Else
            lintStep = 8
            ' Every append ends with a pipe, so this branch only ever sees text to which nothing
            ' was added.
            strtempdialplan1 = strTempDialPlan.Trim
        End If
        ' Assigning to the function name sets the return value. It never starts or ends with a
        ' space, because every piece was trimmed before its pipe.
        EditDialPlan = strtempdialplan1

    End Function

    ''' <summary>
    ''' FolderBrowserDialog1 keeps SelectedPath between openings, so a second click starts from the
    ''' last folder chosen. Cancel leaves the box unchanged.
    ''' </summary>
    Private Sub btnSelectPathRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectPathRec.Click
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            ' A backslash is appended so the stored path ends with a separator and file names can
            ' be joined straight onto it.
            txtCallRecordPath.Text = FolderBrowserDialog1.SelectedPath & "\"
        End If
    End Sub

    ''' <summary>
    ''' The flags are set and the timer started before the editor opens. Show is modeless and
    ''' returns at once, so any later refresh of the grid has to come from TimerRefresh, not from
    ''' this method.
    ''' </summary>
    Private Sub dgrdSipUsers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrdSipUsers.DoubleClick
        ' TimerRefresh_Tick refreshes only when both flags are True. Setting the second one to
        ' False holds the refresh back until it turns True.
        vboolRefreshAfterSipUserEdit = True
        vboolRetorningRefreshAfterSipUserEdit = False
        ' The timer is enabled before Show, and the Tick handler turns it off again once it has
        ' refreshed.
        TimerRefresh.Enabled = True
        Dim printForm As frmSipUserDetails
        Dim i As String = ""
        ' Column 0 of the current row is the key handed to the editor. An empty value leaves the
        ' Tag as "", the same value btnNewSipUser_Click passes when it opens the editor for a new
        ' user.
        If Not String.IsNullOrEmpty(dgrdSipUsers.Item(dgrdSipUsers.CurrentRowIndex, 0)) Then
            i = dgrdSipUsers.Item(dgrdSipUsers.CurrentRowIndex, 0)
        Else
            i = ""
        End If

        ' A new editor is made on each double-click, and since Show doesn't wait, more than one
        ' can be open at once.
        printForm = New frmSipUserDetails
        ' The key is trimmed before it is handed over, so padding in the grid cell never reaches
        ' the editor.
        printForm.Tag = i.Trim
        printForm.Show()
    End Sub

    Private Sub dgrdSipUsers_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles dgrdSipUsers.Navigate
    End Sub

    ''' <summary>
    ''' Opens the same editor as a double-click, but with an empty Tag, and sets the same refresh
    ''' flags first.
    ''' </summary>
    Private Sub btnNewSipUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewSipUser.Click
        ' The flags are reset exactly as on a double-click, so TimerRefresh_Tick waits for the
        ' second flag here too.
        vboolRefreshAfterSipUserEdit = True
        vboolRetorningRefreshAfterSipUserEdit = False
        ' The timer is enabled before Show, as in the double-click, so it is already ticking while
        ' the editor is open.
        TimerRefresh.Enabled = True
        Dim printForm As frmSipUserDetails
        printForm = New frmSipUserDetails
        printForm.Tag = ""
        printForm.Show()
    End Sub

    ''' <summary>
    ''' Enter, Up and Down all move focus forward in tab order; Up does not go back. When
    ''' GetNextControl reaches the end it returns Nothing, and passing Nothing gives the first
    ''' control, so the search wraps around. The loop only ends when it finds a control that can
    ''' take focus and is a tab stop. The Controls.Count guard keeps it from running on an empty
    ''' form. It serves the boxes listed in Handles; the other KeyDown handlers here repeat it.
    ''' </summary>
    Private Sub txtEditSIPProxy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditSIPProxy.KeyDown, _
        chkAnswerModeOn.KeyDown, chkCheckAGC.KeyDown, chkCheckDisturb.KeyDown, chkCheckEchoCancel.KeyDown, chkCheckG711A.KeyDown, _
        chkCheckG711U.KeyDown, chkCheckGSM610.KeyDown, chkCheckMicBoost.KeyDown, chkCheckiLBC.KeyDown, chkDisalowMultipleCallsInbound.KeyDown, _
        optDisalowMultipleCallsActions.KeyDown, optDisalowMultipleCallsActions2.KeyDown, optDisalowMultipleCallsActions3.KeyDown, _
        txtCallMessagePath.KeyDown, txtDeletemsg.KeyDown, txtEdPlayBackFile.KeyDown, txtEditLoginIdAcd.KeyDown, txtEditLoginPwdAcd.KeyDown, _
        txtForwardOnBusyAgentsTo.KeyDown, txtNextmsg.KeyDown, txtPickupMessages.KeyDown, txtPlaymsg.KeyDown, txtRepeatmsg.KeyDown, txtTotalLinesAcd.KeyDown
        ' Me.Controls holds only the form's direct children; a form whose fields all sit in one
        ' container still counts that container.
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            ' The search starts from the form's ActiveControl, not from sender, so it moves on
            ' from whichever control holds the focus.
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                ' GetNextControl walks the form's tab order and steps into containers such as
                ' group boxes.
                next_control = Me.GetNextControl(next_control, find_forward)
                ' CanFocus is False for hidden or disabled controls, so fields disabled by
                ' fnSetEnabledDisableControlsTableRecursive are passed over.
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' This runs before the character reaches the box, so a dropped key never appears in it.
    ''' </summary>
    Private Sub txtEditSIPProxy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEditSIPProxy.KeyPress
        Select Case Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "." And (Not Char.IsControl(e.KeyChar))
            Case True
                ' Handled only stops typed keys. Text pasted in is not filtered here; the
                ' Validating handler's address check still applies to it.
                e.Handled = True
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' This is left empty. Typing in the proxy box runs only the KeyPress filter, and leaving it
    ''' runs the Validating check.
    ''' </summary>
    Private Sub txtEditSIPProxy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditSIPProxy.TextChanged

    End Sub

    ''' <summary>
    ''' Enter here only moves focus. It doesn't look the account up or reload its dial plans; that
    ''' happens on tree selection.
    ''' </summary>
    Private Sub txtSipAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSipAccount.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' TextChanged fires for text set in code as well as for typed text, so the mirror box follows
    ''' both.
    ''' </summary>
    Private Sub txtSipAccount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSipAccount.TextChanged
        ' vCtrlTextboxtxtSipAccountDefault must be assigned before this text changes. That
        ' includes any Text the designer sets while the form is built; otherwise this line throws.
        vCtrlTextboxtxtSipAccountDefault.Text = txtSipAccount.Text
    End Sub

    ''' <summary>
    ''' Enter moves to the next field; this handler neither saves nor checks the dial plan text.
    ''' </summary>
    Private Sub txtDialPlan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDialPlan.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtDialPlan_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDialPlan.TextChanged

    End Sub

    Private Sub chkPbxEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPbxEnabled.CheckedChanged

    End Sub

    ''' <summary>
    ''' On a check box only Enter, Up and Down are taken, so Space still toggles it.
    ''' </summary>
    Private Sub chkPbxEnabled_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkPbxEnabled.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub chkEnabledHangupByRings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnabledHangupByRings.CheckedChanged

    End Sub

    ''' <summary>
    ''' Its CheckedChanged handler above is empty, so toggling this box reaches no code in this
    ''' file.
    ''' </summary>
    Private Sub chkEnabledHangupByRings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkEnabledHangupByRings.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Moving on with Enter doesn't check the count. Only the KeyPress handler below keeps
    ''' characters out, one keystroke at a time.
    ''' </summary>
    Private Sub txtTotalLines_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTotalLines.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' For "12" every key passes; for "1x2" the x is dropped, leaving "12".
    ''' </summary>
    Private Sub txtTotalLines_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalLines.KeyPress
        ' Same filter as the proxy fields, so a decimal point is accepted even in this count
        ' field.
        Select Case Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "." And (Not Char.IsControl(e.KeyChar))
            Case True
                e.Handled = True
            Case Else

        End Select
    End Sub

    Private Sub txtTotalLines_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalLines.TextChanged

    End Sub

    ''' <summary>
    ''' Focus moves on whether or not the box is empty; no value is required before leaving.
    ''' </summary>
    Private Sub txtTotalRingsToHangupOutb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTotalRingsToHangupOutb.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtTotalRingsToHangupOutb_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalRingsToHangupOutb.KeyPress
        ' Same digit-and-dot filter as txtTotalLines. A value such as "3.5" can still be typed.
        Select Case Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "." And (Not Char.IsControl(e.KeyChar))
            Case True
                e.Handled = True
            Case Else

        End Select
    End Sub

    Private Sub txtTotalRingsToHangupOutb_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalRingsToHangupOutb.TextChanged

    End Sub

    Private Sub chkHangupOnDisconnect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHangupOnDisconnect.CheckedChanged

    End Sub

    ''' <summary>
    ''' Enter on this check box moves focus and does not toggle it, because check boxes toggle on
    ''' Space.
    ''' </summary>
    Private Sub chkHangupOnDisconnect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkHangupOnDisconnect.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub chkAnswerMachineOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAnswerMachineOn.CheckedChanged

    End Sub

    ''' <summary>
    ''' The same split applies here: Space toggles the box and Enter moves on.
    ''' </summary>
    Private Sub chkAnswerMachineOn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkAnswerMachineOn.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Leaving the box with Enter moves the focus, which raises the Validating handler it shares
    ''' with txtEditSIPProxy, so a rejected address can hold the focus here.
    ''' </summary>
    Private Sub txtEditOutBoundProxy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditOutBoundProxy.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtEditOutBoundProxy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEditOutBoundProxy.KeyPress
        ' Same digit-and-dot filter as txtEditSIPProxy, so the outbound proxy also takes only
        ' numeric addresses from the keyboard.
        Select Case Char.IsDigit(e.KeyChar) = False And e.KeyChar <> "." And (Not Char.IsControl(e.KeyChar))
            Case True
                e.Handled = True
            Case Else

        End Select
    End Sub

    Private Sub txtEditOutBoundProxy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditOutBoundProxy.TextChanged

    End Sub

    Private Sub chkCheckRegisterToProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheckRegisterToProxy.CheckedChanged

    End Sub

    ''' <summary>
    ''' This handler leaves the checked state alone; it only moves the focus.
    ''' </summary>
    Private Sub chkCheckRegisterToProxy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkCheckRegisterToProxy.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub chkUseGeneralSipProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseGeneralSipProxy.CheckedChanged

    End Sub

    Private Sub chkUseGeneralSipProxy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkUseGeneralSipProxy.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Only Enter moves focus here, because Up and Down already change the combo box selection. The
    ''' Up and Down tests left below never run.
    ''' </summary>
    Private Sub cmbDomainBackup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDomainBackup.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        ' Enter stops the walk at the next focusable tab stop, and the chosen item stays selected
        ' because only the focus moves.
        If e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub cmbDomainBackup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDomainBackup.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' No character filter is attached to this box in this file, so only Enter, Up and Down get
    ''' special treatment.
    ''' </summary>
    Private Sub txtEditLoginId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditLoginId.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtEditLoginId_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditLoginId.TextChanged

    End Sub

    ''' <summary>
    ''' The walk reads no text, so the password content is untouched when the focus moves on.
    ''' </summary>
    Private Sub txtEditLoginPwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditLoginPwd.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtEditLoginPwd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditLoginPwd.TextChanged

    End Sub

    ''' <summary>
    ''' The display name box gets the same forward-only walk; nothing is trimmed or checked as the
    ''' focus leaves.
    ''' </summary>
    Private Sub txtEditDisplayName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditDisplayName.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtEditDisplayName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditDisplayName.TextChanged

    End Sub

    Private Sub txtAuthenticateID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAuthenticateID.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtAuthenticateID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAuthenticateID.TextChanged

    End Sub

    Private Sub chkUseGeneralSipInfo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseGeneralSipInfo.CheckedChanged

    End Sub

    ''' <summary>
    ''' Pressing Enter on this box neither toggles it nor enables or disables any related field; it
    ''' only moves the focus.
    ''' </summary>
    Private Sub chkUseGeneralSipInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkUseGeneralSipInfo.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub chkUseGeneralDisplayName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseGeneralDisplayName.CheckedChanged

    End Sub

    ''' <summary>
    ''' Its empty CheckedChanged handler above and this walk are all this file attaches to the
    ''' display-name check box.
    ''' </summary>
    Private Sub chkUseGeneralDisplayName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkUseGeneralDisplayName.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' The path can also be typed here. Unlike btnSelectPathRec, typing adds no trailing backslash.
    ''' </summary>
    Private Sub txtCallRecordPath_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCallRecordPath.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtCallRecordPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCallRecordPath.TextChanged

    End Sub

    ''' <summary>
    ''' The Pre login boxes use the same walk as the plain and Acd boxes listed on
    ''' txtEditSIPProxy_KeyDown.
    ''' </summary>
    Private Sub txtEditLoginIdPre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditLoginIdPre.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtEditLoginIdPre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditLoginIdPre.TextChanged

    End Sub

    Private Sub txtEditLoginPwdPre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditLoginPwdPre.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtEditLoginPwdPre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditLoginPwdPre.TextChanged

    End Sub

    ''' <summary>
    ''' Unlike txtTotalLines, no KeyPress handler for this box appears in this file, so letters are
    ''' not blocked here.
    ''' </summary>
    Private Sub txtTotalLinesPre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTotalLinesPre.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtTotalLinesPre_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalLinesPre.TextChanged

    End Sub

    Private Sub txtEditLoginIdBro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditLoginIdBro.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtEditLoginIdBro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEditLoginIdBro.TextChanged

    End Sub

    ''' <summary>
    ''' As with txtTotalLinesPre, this file gives the box no KeyPress filter, only this focus walk.
    ''' </summary>
    Private Sub txtTotalLinesBro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTotalLinesBro.KeyDown
        If Me.Controls.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
            Dim next_control As Control = Me.ActiveControl
            Dim find_forward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then
                find_forward = True
            End If
            Do
                next_control = Me.GetNextControl(next_control, find_forward)
                If next_control IsNot Nothing AndAlso next_control.CanFocus AndAlso _
                    next_control.TabStop Then
                    next_control.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub txtTotalLinesBro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalLinesBro.TextChanged

    End Sub

End Class
