' Loads the dial plan entries for one SIP account and joins them into one pipe-separated string.
' They come either from a SQL Server stored procedure over ODBC or from an Access table over OLE
' DB, and two shared flags pick the branch. Each branch opens and closes a shared connection field
' within the call and logs failures to Logfile.txt in the current directory. The rest of the
' form's handlers are keyboard and validation code. The KeyDown handlers move focus to the next
' tab-stop control on Enter, and all but the domain backup combo box do so on Up and Down too. The
' proxy, line-count and ring-count boxes filter keystrokes. The two proxy boxes reject a non-blank
' value that fnEvaluateIpAddr refuses.
Imports System
Imports System.IO
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.Sql
Imports System.Data
Imports System.ComponentModel
Partial Public Class frmSipSettingslte
    Inherits System.Windows.Forms.Form

    '*** function to EditDialPlan
    Public Function EditDialPlan(ByVal edpSipAccount As String) As String
        ' Returns the non-empty dpln values for the account, trimmed and joined by '|' in reader
        ' order, with no trailing separator. Every database error is caught and logged rather than
        ' thrown, so no rows or an early failure give an empty string. Example: rows '100', NULL
        ' and '2xx' give '100|2xx'.
        Dim edpStrSQL As String = ""
        Dim edpMyOLEDBReader As OleDbDataReader
        Dim edpSQLcmd As String = ""
        Dim strPreReturn As String = ""
        Dim strPostReturn As String = ""
        Dim edpintStatusCode As Integer = 0

        Try

            ' The stored-procedure route runs only when both flags equal 1; any other combination
            ' falls to the OLE DB branch below, which uses gStrConnectionStringDB1.
            If ((m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And (m_gvintWorkingDatabaseType_SQLServer_Access = 1)) Then
                ' ODBC call escape syntax: the single ? is a positional placeholder filled by the
                ' one parameter added below, so the parameter count and order must match the
                ' procedure's signature.
                edpStrSQL = "{call spGetSQLdtSpDpln92001 (?)}"
                ' Create the Command and Parameter objects.
                Dim edpOdbcCmd As New OdbcCommand(edpStrSQL, sqlConncnConCCDEx)
                edpOdbcCmd.CommandType = CommandType.StoredProcedure

                Dim parameter As OdbcParameter
                Try
                    ' ODBC binds parameters by position, so '@AccNm' is only a label here; the
                    ' account is trimmed so leading or trailing spaces from the caller do not
                    ' break the match.
                    parameter = edpOdbcCmd.Parameters.Add("@AccNm", OdbcType.NVarChar, 60)
                    parameter.Value = Trim(edpSipAccount)
                Catch ex As Exception
                    edpOdbcCmd.Dispose()
                End Try

                Dim driderSQLServer As OdbcDataReader

                Try
                    ' The shared connection is opened here and closed on both the success and the
                    ' error path, so it must be closed when the call starts. Opening an already
                    ' open connection throws and ends in the catch below, which logs 840009.
                    sqlConncnConCCDEx.Open()
                    driderSQLServer = edpOdbcCmd.ExecuteReader()

                    ' With no rows the loop is skipped and strPreReturn stays empty, which becomes
                    ' the empty result after the trimming step.
                    If driderSQLServer.HasRows Then
                        edpintStatusCode = 9
                        Do While driderSQLServer.Read
                            ' A database NULL turns into an empty string through ToString and is
                            ' skipped. A value made only of spaces passes this test and, once
                            ' trimmed, adds an empty entry: '100', ' ', '2xx' builds '100||2xx|'.
                            If Not String.IsNullOrEmpty(driderSQLServer("dpln").ToString()) Then
                                ' Every kept value is followed by '|', so whenever anything was
                                ' added the string ends with a separator; that last one is removed
                                ' after both branches.
                                strPreReturn = Trim(strPreReturn) & driderSQLServer("dpln").ToString().Trim() & "|"
                            End If
                        Loop
                    End If

                    sqlConncnConCCDEx.Close()

                Catch exSQLl As Exception
                    ' Closing here frees the shared connection for the next call. Rows read before
                    ' the failure stay in strPreReturn, so a partial list can still be returned.
                    ' CurDir is the process's current directory, which can differ from the
                    ' application folder.
                    sqlConncnConCCDEx.Close()
                    UpdateLog("Error 840009 " & exSQLl.Message, CurDir.Trim() & "\Logfile.txt")
                End Try

            Else ''*** Using MS Access
                ' OLE DB text query with a positional ? placeholder; every column is selected
                ' although only dpln is read.
                edpSQLcmd = "Select * from dtSpDpln92001 where AccNm = ?"
                Try
                    ' A new connection object is built on each call and stored in the shared
                    ' field, replacing the previous one. A failure here is swallowed, so any
                    ' problem shows up at Open below and is logged by one of the catch blocks.
                    OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                End Try

                Dim edpOleDbCmd As New OleDbCommand(edpSQLcmd, OledbConnCCDEx1)
                edpOleDbCmd.CommandType = CommandType.Text
                ' OLE DB also binds ? by position, so the name given to AddWithValue is not
                ' matched against the SQL; AddWithValue takes its type from the trimmed string.
                edpOleDbCmd.Parameters.AddWithValue("@AccNm", Trim(edpSipAccount))

                Try
                    OledbConnCCDEx1.Open()
                    edpMyOLEDBReader = edpOleDbCmd.ExecuteReader()

                    edpintStatusCode = 4

                    If edpMyOLEDBReader.HasRows Then
                        edpintStatusCode = 9
                        Do While edpMyOLEDBReader.Read
                            If Not String.IsNullOrEmpty(edpMyOLEDBReader("dpln").ToString()) Then
                                strPreReturn = Trim(strPreReturn) & edpMyOLEDBReader("dpln").ToString().Trim() & "|"
                            End If
                        Loop
                    End If

                    OledbConnCCDEx1.Close()
                    edpMyOLEDBReader.Close()

                Catch exOLEDB As Exception
                    ' Same handling as the ODBC branch, logged as 840010. Values read before the
                    ' error are kept and returned.
                    OledbConnCCDEx1.Close()
                    UpdateLog("Error 840010 " & exOLEDB.Message, CurDir.Trim() & "\Logfile.txt")
                End Try
            End If


        Catch ex As Exception
            ' Catches failures outside the inner blocks, including ones raised inside those catch
            ' blocks, and logs them as 811022; execution then continues to the trimming below with
            ' whatever was collected.
            UpdateLog("Error 811022 " & ex.Message, CurDir.Trim() & "\Logfile.txt")
        End Try

        ' Drops the single trailing '|'. Example: '100|2xx|' has length 8, so Left(..., 7) gives
        ' '100|2xx'. When nothing was collected, Right of an empty string is '' and the else
        ' branch returns ''.
        If Microsoft.VisualBasic.Right(Trim(strPreReturn), 1) = "|" Then
            edpintStatusCode = 7
            strPostReturn = Microsoft.VisualBasic.Left(strPreReturn.Trim(), (strPreReturn.Trim().Length - 1))
        Else
            edpintStatusCode = 8
            strPostReturn = strPreReturn.Trim()
        End If

        Return strPostReturn
    End Function
    ''' <summary>
    ''' Shows the folder picker; on Cancel the text box keeps its current value.
    ''' </summary>
    Private Sub btnSelectPathRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectPathRec.Click
        Dim userClickedOK As System.Windows.Forms.DialogResult = FolderBrowserDialog1.ShowDialog()

        ' If the user has clicked OK in the dialog,
        ' store the selected folder as the recording path.
        If (userClickedOK = System.Windows.Forms.DialogResult.OK) Then
            ' A backslash is appended so a file name can be added to the stored path without
            ' inserting a separator.
            txtCallRecordPath.Text = FolderBrowserDialog1.SelectedPath & "\"
        End If
    End Sub
    ''' <summary>
    ''' One KeyDown handler serves the SIP proxy box and every other control listed in Handles, so a
    ''' change here affects all of them at once.
    ''' </summary>
    Private Sub txtEditSIPProxy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditSIPProxy.KeyDown, _
        chkCheckAGC.KeyDown, chkCheckEchoCancel.KeyDown, chkCheckG711A.KeyDown, chkCheckG711U.KeyDown, chkCheckGSM610.KeyDown, _
        chkCheckMicBoost.KeyDown, chkCheckiLBC.KeyDown, chkDisalowMultipleCallsInbound.KeyDown, optDisalowMultipleCallsActions.KeyDown, _
        optDisalowMultipleCallsActions2.KeyDown, optDisalowMultipleCallsActions3.KeyDown, txtCallMessagePath.KeyDown, txtDialPlan.KeyDown, _
        txtEdPlayBackFile.KeyDown, txtForwardOnBusyAgentsTo.KeyDown
        ' The search is skipped when the form has no child controls.
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                ' goForward starts True only for Down, and the next line forces it True for Enter
                ' and Up as well. All three keys therefore move forward in tab order, and Up never
                ' moves back.
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                ' Each pass asks GetNextControl for the control after the one found last, stepping
                ' over candidates until one qualifies.
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    ' CanFocus is False for disabled or hidden controls, and controls with TabStop
                    ' off are passed over just as the Tab key would pass them.
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keystroke filter for the SIP proxy box; setting e.Handled drops the character before it
    ''' reaches the text.
    ''' </summary>
    Private Sub txtEditSIPProxy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEditSIPProxy.KeyPress
        Dim bIsLetterOrSymbol As Boolean

        bIsLetterOrSymbol = (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not (Char.IsControl(e.KeyChar))

        If Not Char.IsDigit(e.KeyChar) And Not (e.KeyChar = ".") And (InStrRev(Me.txtEditSIPProxy.Text, ".") > 9) And Not (Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtEditSIPProxy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEditSIPProxy.TextChanged

    End Sub
    ''' <summary>
    ''' The outbound proxy box has its own copy of the Up, Down and Enter focus move.
    ''' </summary>
    Private Sub txtEditOutBoundProxy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditOutBoundProxy.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    ''' <summary>
    ''' Filters typing in the outbound proxy box.
    ''' </summary>
    Private Sub txtEditOutBoundProxy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEditOutBoundProxy.KeyPress
        Dim bIsLetterOrSymbol As Boolean

        bIsLetterOrSymbol = (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not (Char.IsControl(e.KeyChar))

        ' Unlike the SIP proxy filter, this test applies from the first keystroke: only digits,
        ' '.' and control characters reach the box. Pasted text is not a typed character and is
        ' not filtered here.
        If Not Char.IsDigit(e.KeyChar) And Not (e.KeyChar = ".") And Not (Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtEditOutBoundProxy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEditOutBoundProxy.TextChanged

    End Sub
    ''' <summary>
    ''' Runs when focus tries to leave the SIP proxy box.
    ''' </summary>
    Private Sub txtEditSIPProxy_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEditSIPProxy.Validating

        Try

            ' A blank or all-space entry is accepted without checking. Any other text must pass
            ' fnEvaluateIpAddr, or a message box appears and e.Cancel keeps focus in the box until
            ' the value is fixed or cleared.
            If txtEditSIPProxy.Text.Trim() <> "" Then
                Dim resultIPAddr As Boolean = fnEvaluateIpAddr(txtEditSIPProxy.Text.Trim())
                If resultIPAddr = False Then
                    Dim resultmsgIPAddr = MsgBox("Invalid IP Address")
                    ' If anything in this block throws, the empty catch swallows it, e.Cancel
                    ' stays False and focus is allowed to leave.
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' The same rule applies to the outbound proxy box.
    ''' </summary>
    Private Sub txtEditOutBoundProxy_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEditOutBoundProxy.Validating

        Try

            ' The text is trimmed only for the check; the box itself keeps any spaces the user
            ' typed.
            If txtEditOutBoundProxy.Text.Trim() <> "" Then
                Dim resultIPAddr As Boolean = fnEvaluateIpAddr(txtEditOutBoundProxy.Text.Trim())
                If resultIPAddr = False Then
                    Dim resultmsgIPAddr = MsgBox("Invalid IP Address")
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' The total lines box moves focus on Up, Down or Enter like the shared handler.
    ''' </summary>
    Private Sub txtTotalLines_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTotalLines.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    ''' <summary>
    ''' Filters typing in the total lines box.
    ''' </summary>
    Private Sub txtTotalLines_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalLines.KeyPress
        Dim bIsLetterOrSymbol As Boolean

        bIsLetterOrSymbol = (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not (Char.IsControl(e.KeyChar))

        ' Digits, '.' and control keys pass, so a value such as '1.5' can still be typed into this
        ' count field.
        If Not Char.IsDigit(e.KeyChar) And Not (e.KeyChar = ".") And Not (Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtTotalLines_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTotalLines.TextChanged

    End Sub
    ''' <summary>
    ''' The outbound rings-to-hangup box uses the same Up, Down and Enter focus move.
    ''' </summary>
    Private Sub txtTotalRingsToHangupOutb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTotalRingsToHangupOutb.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    ''' <summary>
    ''' Filters typing in the outbound rings-to-hangup box.
    ''' </summary>
    Private Sub txtTotalRingsToHangupOutb_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalRingsToHangupOutb.KeyPress
        Dim bIsLetterOrSymbol As Boolean

        bIsLetterOrSymbol = (Char.IsLetter(e.KeyChar) Or Char.IsSymbol(e.KeyChar)) And Not (Char.IsControl(e.KeyChar))

        ' The rings count accepts the same characters as the line count: digits, '.' and control
        ' keys.
        If Not Char.IsDigit(e.KeyChar) And Not (e.KeyChar = ".") And Not (Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtTotalRingsToHangupOutb_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTotalRingsToHangupOutb.TextChanged

    End Sub
    ''' <summary>
    ''' The SIP account box uses the focus move without any keystroke filter.
    ''' </summary>
    Private Sub txtSipAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSipAccount.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub txtSipAccount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSipAccount.TextChanged

    End Sub
    Private Sub chkPbxEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPbxEnabled.CheckedChanged

    End Sub
    ''' <summary>
    ''' For this check box Enter moves focus on as well. Space is not intercepted, so it still
    ''' toggles the box.
    ''' </summary>
    Private Sub chkPbxEnabled_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkPbxEnabled.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub chkEnabledHangupByRings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnabledHangupByRings.CheckedChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the hangup-by-rings check box to the next tab-stop control on Up, Down or
    ''' Enter.
    ''' </summary>
    Private Sub chkEnabledHangupByRings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkEnabledHangupByRings.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub chkHangupOnDisconnect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHangupOnDisconnect.CheckedChanged

    End Sub
    ''' <summary>
    ''' Focus leaves the hangup-on-disconnect check box on Up as well as Down, since goForward is
    ''' forced True for Up.
    ''' </summary>
    Private Sub chkHangupOnDisconnect_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkHangupOnDisconnect.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub chkAnswerMachineOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAnswerMachineOn.CheckedChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the answer-machine check box in tab order on any of the three keys.
    ''' </summary>
    Private Sub chkAnswerMachineOn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkAnswerMachineOn.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub chkCheckRegisterToProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheckRegisterToProxy.CheckedChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the register-to-proxy check box; Space still toggles it.
    ''' </summary>
    Private Sub chkCheckRegisterToProxy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkCheckRegisterToProxy.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub chkUseGeneralSipProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseGeneralSipProxy.CheckedChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the general-SIP-proxy check box to the next control that can take focus and
    ''' has TabStop set.
    ''' </summary>
    Private Sub chkUseGeneralSipProxy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkUseGeneralSipProxy.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves focus from the call recording path box, which btnSelectPathRec_Click fills from the
    ''' folder picker.
    ''' </summary>
    Private Sub txtCallRecordPath_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCallRecordPath.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub txtCallRecordPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCallRecordPath.TextChanged

    End Sub
    ''' <summary>
    ''' Only Enter moves focus here. Up and Down are not intercepted, so they keep their normal
    ''' effect of changing the selection in the combo box.
    ''' </summary>
    Private Sub cmbDomainBackup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDomainBackup.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                ' Enter makes goForward True, so the move is always forward in tab order.
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub cmbDomainBackup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDomainBackup.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the login id box on Up, Down or Enter.
    ''' </summary>
    Private Sub txtEditLoginId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditLoginId.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub txtEditLoginId_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEditLoginId.TextChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the login password box on Up, Down or Enter.
    ''' </summary>
    Private Sub txtEditLoginPwd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditLoginPwd.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                ' bFound ends the loop as soon as Focus has been called on a qualifying control;
                ' the return value of Focus is not checked.
                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub txtEditLoginPwd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEditLoginPwd.TextChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the display name box in tab order.
    ''' </summary>
    Private Sub txtEditDisplayName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEditDisplayName.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub txtEditDisplayName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEditDisplayName.TextChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the authentication id box in tab order.
    ''' </summary>
    Private Sub txtAuthenticateID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAuthenticateID.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub txtAuthenticateID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAuthenticateID.TextChanged

    End Sub
    Private Sub chkUseGeneralSipInfo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseGeneralSipInfo.CheckedChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the general-SIP-info check box; Space still toggles it.
    ''' </summary>
    Private Sub chkUseGeneralSipInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkUseGeneralSipInfo.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub chkUseGeneralDisplayName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseGeneralDisplayName.CheckedChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the general-display-name check box in tab order.
    ''' </summary>
    Private Sub chkUseGeneralDisplayName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkUseGeneralDisplayName.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves focus from the pickup messages box on Up, Down or Enter.
    ''' </summary>
    Private Sub txtPickupMessages_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPickupMessages.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub txtPickupMessages_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPickupMessages.TextChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the play-message box on Up, Down or Enter.
    ''' </summary>
    Private Sub txtPlaymsg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPlaymsg.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub txtPlaymsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlaymsg.TextChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the next-message box on Up, Down or Enter.
    ''' </summary>
    Private Sub txtNextmsg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNextmsg.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub txtNextmsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNextmsg.TextChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the delete-message box on Up, Down or Enter.
    ''' </summary>
    Private Sub txtDeletemsg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDeletemsg.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub txtDeletemsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDeletemsg.TextChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the repeat-message box on Up, Down or Enter.
    ''' </summary>
    Private Sub txtRepeatmsg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRepeatmsg.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
    Private Sub txtRepeatmsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRepeatmsg.TextChanged

    End Sub
    Private Sub chkAnswerModeOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAnswerModeOn.CheckedChanged

    End Sub
    ''' <summary>
    ''' Moves focus from the answer-mode check box; as in every handler here except the domain
    ''' backup combo box, Up moves forward rather than back.
    ''' </summary>
    Private Sub chkAnswerModeOn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkAnswerModeOn.KeyDown
        If Not (Me.Controls.Count = 0) Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim goForward As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Up Then goForward = True

                Dim bFound As Boolean = False
                Do
                    ctrl = GetNextControl(ctrl, goForward)
                    If Not ctrl Is Nothing AndAlso ctrl.CanFocus AndAlso ctrl.TabStop Then
                        ctrl.Focus()
                        bFound = True
                    End If
                Loop While Not bFound
            End If
        End If
    End Sub
End Class
