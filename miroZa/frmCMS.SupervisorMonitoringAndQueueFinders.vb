' Drives the supervisor's monitoring toolbar and the search, export and dial helpers of the
' monitoring form. A double-click on the call status grid copies the chosen agent's fields into
' the selection text boxes. cmdConnectWhisper then copies host, station and extension into shared
' fields, which cmdDisconnect, cmdTakeCall and cmdTakeCallCut reuse, so a row must be chosen and a
' session started first. In mode 1 of m_vintTypeSystemMonitoringPropietaryAsterisk the session
' works through remote mute and flags in the dtLmInfo70102 row keyed by host name. Other modes
' dial a code whose format is picked by marker files.
Imports System.Data
Imports System.Data.Sql
Imports System.Data.OleDb
Imports System.Data.ODBC
Imports System.Data.SqlClient

Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ends a monitoring session. The toolbar goes back to its idle state before any step runs, so
    ''' the supervisor can start again even if a later step fails. intError holds the last step
    ''' reached and is written to the log on failure: 4 is the mute, 7 the reverse path and 16 or 17
    ''' the normal path.
    ''' </summary>
    Private Sub cmdDisconnect()
        Dim intError As Integer
        Dim boolUseMute As Boolean
        boolUseMute = False
        tstbtnStartSession.Enabled = True
        tstbtnEndSession.Enabled = False
        tstbtnBargeIn.Enabled = False
        tstbtnIntercept.Enabled = False
        tstbtnWhisper.Enabled = True
        intError = 1
        Me.lblDisplayInfo.Text = "Disconnecting"
        Try
            intError = 4
            ' Mode 1 unmutes the selected phone, the reverse of the True call that
            ' cmdConnectWhisper makes when it starts.
            If m_vintTypeSystemMonitoringPropietaryAsterisk = 1 Then
                Call RemoteMuteSelectedPhone(False, 1)
            End If
            intError = 5
            intError = 6
            ' A reverse-monitoring session only has its flag cleared. An ordinary one clears the
            ' listening flag and, outside mode 1, hangs up the monitoring call through
            ' fmTAPIExHangupMonitoring.
            If vboolReverseMonitoringProccessSatarted Then
                intError = 7
                vboolReverseMonitoringProccessSatarted = False
                intError = 8
                intError = 14
                intError = 15
            Else
                intError = 16
                vboolMonitoringProccessAllreadyListening = False
                intError = 17
                If m_vintTypeSystemMonitoringPropietaryAsterisk = 1 Then
                    boolUseMute = True
                Else
                    fmTAPIExHangupMonitoring()
                End If
            End If
            ' Clearing MonOn on this host's row lets the next cmdConnectWhisper go ahead, because
            ' in mode 1 it refuses to start while MonOn reads true.
            Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "MonOn", 0, "dtLmInfo70102")
        Catch ex As Exception
            Call UpdateLog("Error cmdDisconnect " & intError.ToString & " " & ex.Message, CurDir.Trim & "\Logfile.txt")
            ' The MonOn reset is tried again after a failure, because a value left true would
            ' block every later whisper session for this host. A second failure is only logged.
            Try
                Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "MonOn", 0, "dtLmInfo70102")
            Catch ex2 As Exception
                Call UpdateLog("Error cmdDisconnect MonOn " & ex2.Message, CurDir.Trim & "\Logfile.txt")
            End Try
        End Try
        ' These resets run even if a step above threw, because the exception is caught. The
        ' toolbar is already back in its idle state from the top of the method.
        lblDisplayInfo.Text = "Stopped"
        ' Stopping the timer and clearing the counter and the done flag return the monitoring
        ' state to idle.
        TimerSupMonitoring.Enabled = False
        vboolMonitoringProccessStartedCounter = 0
        vboolMonitoringProccessAllreadyDone = False
    End Sub
    ''' <summary>
    ''' Starts a whisper session on the agent picked in the call status grid. It needs an extension
    ''' in txtExtensionSelected. It copies the selected station and host into the shared vstrStation
    ''' and vstrHostName and makes a per-host folder. The toolbar switches to its in-session state
    ''' before any step runs, so an early exit or a failure still leaves End Session enabled.
    ''' </summary>
    Private Sub cmdConnectWhisper()
        If Me.txtExtensionSelected.Text = "" Then
            MsgBox("You must select the agent to be monitored", MsgBoxStyle.Critical)
            Exit Sub
        End If

        tstbtnStartSession.Enabled = False
        tstbtnEndSession.Enabled = True
        tstbtnBargeIn.Enabled = True
        tstbtnIntercept.Enabled = True
        tstbtnWhisper.Enabled = False

        Dim intError As Integer
        intError = 1
        lblDisplayInfo.Text = "Connecting"
        intError = 2
        vstrStation = Me.txtStationSelected.Text.Trim
        intError = 3
        vstrHostName = Me.txtHostnameSelected.Text.Trim
        intError = 4
        vstrHostIpAddress = ""
        intError = 5
        ' Example: varRutaDatos "C:\Data\", station "ST1" and host "PC7" give "C:\Data\ST1\PC7".
        ' No separator is added after varRutaDatos, so it must already end with one.
        vstrPathMonitoring = varRutaDatos.Trim + vstrStation.Trim + "\" + vstrHostName.Trim
        m_vstrAsteriskUserExtensionMon = txtExtensionSelected.Text.Trim
        Try
            If Not System.IO.Directory.Exists(vstrPathMonitoring) Then
                System.IO.Directory.CreateDirectory(vstrPathMonitoring)
            End If
            intError = 6
            intError = 7
            intError = 8
            vboolMonitoringProccessAllreadyDone = False
            vboolReverseMonitoringProccessSatarted = False
            intError = 9
            If m_vintTypeSystemMonitoringPropietaryAsterisk = 1 Then
                Dim vboolAPPInMonitoring As Boolean
                ' In mode 1 the MonOn field of the host's row is read first. If it is already
                ' true, the method exits without muting or writing anything and the label stays at
                ' Connecting.
                vboolAPPInMonitoring = FindIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim, "MonOn", "dtLmInfo70102", 0)

                If vboolAPPInMonitoring = True Then 'if application has been using stop by the user
                    intError = 15
                    intError = 16
                    intError = 17
                    Exit Sub
                Else
                    ' Otherwise the phone is muted, MnProt is emptied and MonOn is set true;
                    ' cmdDisconnect later clears MonOn.
                    Call RemoteMuteSelectedPhone(True, 1)
                    vboolStationAllreadyMonitoring = False


                    intError = 10

                    Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim, "MnProt", "", "dtLmInfo70102")
                    Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim, "MonOn", True, "dtLmInfo70102")
                    ' The two 1.5 second sleeps block the UI thread for 3 seconds in all before
                    ' the monitoring timer starts.
                    System.Threading.Thread.Sleep(1500)
                    intError = 11

                    System.Threading.Thread.Sleep(1500)

                    intError = 13
                    vboolMonitoringProccessStarted = True
                    tstbtnEndSession.Enabled = True
                    ' TimerSupMonitoring runs the session from here on, and cmdDisconnect turns it
                    ' off.
                    TimerSupMonitoring.Enabled = True
                    intError = 12
                End If
                intError = 14

            ElseIf m_vintTypeSystemMonitoringPropietaryAsterisk = 2 Then
                ' Mode 2 picks a dial format from marker files in the current directory, checked
                ' in this order. MitelS2.Dat sends the whisper key and the extension as two dials
                ' 1.5 seconds apart. Mitel1.Dat joins them with one comma, Mitel2.Dat with two and
                ' Mitel0.Dat with none, and with no marker two commas are used. Example: key "*7"
                ' and extension "201" with Mitel1.Dat give "*7,201".
                If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory() & "\MitelS2.Dat") Then
                    Call DialDirectSend(m_vstrKeySystemMonitoringPropietaryAsteriskWhisper)

                    System.Threading.Thread.Sleep(1500)

                    Call DialDirectSend(m_vstrAsteriskUserExtensionMon)
                Else
                    If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory() & "\Mitel1.Dat") Then
                        m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsteriskWhisper.Trim & "," & m_vstrAsteriskUserExtensionMon.Trim
                    Else
                        If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory() & "\Mitel2.Dat") Then
                            m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsteriskWhisper.Trim & ",," & m_vstrAsteriskUserExtensionMon.Trim
                        Else
                            If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory() & "\Mitel0.Dat") Then
                                m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsteriskWhisper.Trim & m_vstrAsteriskUserExtensionMon.Trim
                            Else
                                m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsteriskWhisper.Trim & ",," & m_vstrAsteriskUserExtensionMon.Trim
                            End If
                        End If
                    End If

                    Call DialDirectSend(m_vstrAsteriskMonitoringString)
                End If

                ' Mode 2 sets Connected here and again after the Try block.
                Me.lblDisplayInfo.Text = "Connected"
            Else
                ' Any other mode follows the same marker-file order as mode 2. The difference is
                ' that with no marker file the key and extension are joined with nothing between
                ' them, as with Mitel0.Dat.
                If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory() & "\MitelS2.Dat") Then
                    Call DialDirectSend(m_vstrKeySystemMonitoringPropietaryAsteriskWhisper)

                    System.Threading.Thread.Sleep(1500)

                    Call DialDirectSend(m_vstrAsteriskUserExtensionMon)
                Else
                    If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory() & "\Mitel1.Dat") Then
                        m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsteriskWhisper.Trim & "," & m_vstrAsteriskUserExtensionMon.Trim
                    Else
                        If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory() & "\Mitel2.Dat") Then
                            m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsteriskWhisper.Trim & ",," & m_vstrAsteriskUserExtensionMon.Trim
                        Else
                            If System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory() & "\Mitel0.Dat") Then
                                m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsteriskWhisper.Trim & m_vstrAsteriskUserExtensionMon.Trim
                            Else
                                m_vstrAsteriskMonitoringString = m_vstrKeySystemMonitoringPropietaryAsteriskWhisper.Trim & "" & m_vstrAsteriskUserExtensionMon.Trim
                            End If
                        End If
                    End If

                    Call DialDirectSend(m_vstrAsteriskMonitoringString)
                End If
            End If
        Catch ex As Exception
            ' A failure logs the last step number reached, shows Connection failed and exits, so
            ' the Connected label below is never set. The toolbar stays in its in-session state.
            Call UpdateLog("Error cmdConnectWhisper " & intError.ToString & " " & ex.Message, CurDir.Trim & "\Logfile.txt")
            Me.lblDisplayInfo.Text = "Connection failed"
            Exit Sub
        End Try
        ' Runs after every branch that completes without an exception. The early exits above and
        ' a failed step skip it.
        Me.lblDisplayInfo.Text = "Connected"
    End Sub
    ''' <summary>
    ''' Marks the session as listening and enables End Session. cmdDisconnect clears
    ''' vboolMonitoringProccessAllreadyListening again on its non-reverse path.
    ''' </summary>
    Private Sub cmdListen()
        Dim intError, varintResult As Integer
        Try
            intError = 2
            tstbtnEndSession.Enabled = True
            vboolMonitoringProccessAllreadyListening = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Barges into the monitored call. It writes the supervisor's extension into trnfrExt, raises
    ''' trnfrCll and trnfrCllMnOn on the agent host's row and then unmutes the phone. Any exception
    ''' is swallowed, so a failure leaves every button disabled and writes nothing to the log.
    ''' </summary>
    Private Sub cmdTakeCall()
        Dim intError As Integer
        Dim strResString As String = ""
        ' Barge-in leaves all five toolbar buttons disabled until the taken call ends
        ' (vsuao_OnDisconnectCall, cmdHangupCallClick).
        tstbtnStartSession.Enabled = False
        tstbtnEndSession.Enabled = False
        tstbtnBargeIn.Enabled = False
        tstbtnIntercept.Enabled = False
        tstbtnWhisper.Enabled = False
        Try
            intError = 1
            Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "trnfrExt", vstrUserExtension.Trim, "dtLmInfo70102")
            intError = 2

            ' The flag value depends on the working database type: type 0 writes -1 and any other
            ' type writes 1. Example: with the type at 0, both fields become -1.
            If m_gvintWorkingDatabaseType_SQLServer_Access = 0 Then
                Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "trnfrCll", -1, "dtLmInfo70102")
                Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "trnfrCllMnOn", -1, "dtLmInfo70102")
            Else
                Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "trnfrCll", 1, "dtLmInfo70102")
                Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "trnfrCllMnOn", 1, "dtLmInfo70102")
            End If
            intError = 3
            intError = 4
            Call RemoteMuteSelectedPhone(False, 1)
            ' In mode 1 the same two flags are written again after the unmute, then the listener
            ' port and strResString are stored on the row, followed by a 1.5 second wait. Other
            ' modes hang up the monitoring call instead.
            If m_vintTypeSystemMonitoringPropietaryAsterisk = 1 Then
                If m_gvintWorkingDatabaseType_SQLServer_Access = 0 Then
                    Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "trnfrCll", -1, "dtLmInfo70102")
                    intError = 3
                    Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "trnfrCllMnOn", -1, "dtLmInfo70102")
                Else
                    Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "trnfrCll", 1, "dtLmInfo70102")
                    intError = 3
                    Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "trnfrCllMnOn", 1, "dtLmInfo70102")

                End If
                intError = 5
                intError = 6
                intError = 7
                intError = 8
                Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "MnPortLstn", m_gintInitListenerPort.ToString.Trim, "dtLmInfo70102")
                intError = 9
                Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "MnIpAddr", strResString, "dtLmInfo70102")
                intError = 10
                System.Threading.Thread.Sleep(1500)
                intError = 11
                intError = 12
                intError = 13
                intError = 14
            Else
                fmTAPIExHangupMonitoring()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Takes the call over and ends monitoring. It writes trnfrExt and trnfrCll as cmdTakeCall does
    ''' but sets trnfrCllMnOn to 0, unmutes the phone, and in mode 1 then runs cmdDisconnect.
    ''' Because cmdDisconnect re-enables Start Session and Whisper, those two end up enabled in mode
    ''' 1; outside mode 1 all five stay disabled. Exceptions are swallowed.
    ''' </summary>
    Private Sub cmdTakeCallCut()
        tstbtnStartSession.Enabled = False
        tstbtnEndSession.Enabled = False
        tstbtnBargeIn.Enabled = False
        tstbtnIntercept.Enabled = False
        tstbtnWhisper.Enabled = False

        Try
            Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "trnfrExt", vstrUserExtension.Trim, "dtLmInfo70102")

            If m_gvintWorkingDatabaseType_SQLServer_Access = 0 Then
                Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "trnfrCll", -1, "dtLmInfo70102")
            Else
                Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "trnfrCll", 1, "dtLmInfo70102")
            End If
            Call ChangeIdFieldValueVariantAnyTable("hstnm", vstrHostName.Trim(), "trnfrCllMnOn", 0, "dtLmInfo70102")

            Call RemoteMuteSelectedPhone(False, 1)

            If m_vintTypeSystemMonitoringPropietaryAsterisk = 1 Then
                Call cmdDisconnect()
                System.Threading.Thread.Sleep(40)
            Else
                fmTAPIExHangupMonitoring()
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub tstbtnStartSession_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbtnStartSession.Click
        cmdConnect()
    End Sub

    ''' <summary>
    ''' The customer fields are cleared after the disconnect whatever its outcome, because
    ''' cmdDisconnect catches its own exceptions.
    ''' </summary>
    Private Sub tstbtnEndSession_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbtnEndSession.Click
        cmdDisconnect()
        Call Clearcustomerfields()
    End Sub

    Private Sub tstbtnBargeIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbtnBargeIn.Click
        cmdTakeCall()
    End Sub

    Private Sub tstbtnWhisper_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstbtnWhisper.Click
        cmdConnectWhisper()
    End Sub

    Private Sub dgrdQueueCalls_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles dgrdQueueCalls.Navigate

    End Sub

    ''' <summary>
    ''' Copies the selected row's columns into the selection boxes that cmdConnectWhisper reads: 0
    ''' user, 4 extension, 5 queue, 7 user ID, 8 host name, 9 station, 10 talk time, 11 client phone
    ''' and 12 client name. With no row selected the index is -1, the first Rows access throws, and
    ''' the empty Catch leaves every box unchanged. A null cell throws on ToString and stops the
    ''' copy part way through.
    ''' </summary>
    Private Sub dgrdListCallStatus_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgrdListCallStatus.DoubleClick
        Try
            Dim Index As Integer = FindListIndexDataGridView(dgrdListCallStatus)

            If Not String.IsNullOrEmpty(dgrdListCallStatus.Rows(Index).Cells(0).Value.ToString) Then
                Me.txtUserSelected.Text = dgrdListCallStatus.Rows(Index).Cells(0).Value.ToString.Trim
            Else
                Me.txtUserSelected.Text = ""
            End If
            If Not String.IsNullOrEmpty(dgrdListCallStatus.Rows(Index).Cells(4).Value.ToString) Then
                Me.txtExtensionSelected.Text = dgrdListCallStatus.Rows(Index).Cells(4).Value.ToString.Trim
            Else
                Me.txtExtensionSelected.Text = ""
            End If
            If Not String.IsNullOrEmpty(dgrdListCallStatus.Rows(Index).Cells(5).Value.ToString) Then
                Me.txtQueueSelected.Text = dgrdListCallStatus.Rows(Index).Cells(5).Value.ToString.Trim
            Else
                Me.txtQueueSelected.Text = ""
            End If
            If Not String.IsNullOrEmpty(dgrdListCallStatus.Rows(Index).Cells(7).Value.ToString) Then
                Me.txtUserIDSelected.Text = dgrdListCallStatus.Rows(Index).Cells(7).Value.ToString.Trim
            Else
                Me.txtUserIDSelected.Text = ""
            End If
            If Not String.IsNullOrEmpty(dgrdListCallStatus.Rows(Index).Cells(8).Value.ToString) Then
                Me.txtHostnameSelected.Text = dgrdListCallStatus.Rows(Index).Cells(8).Value.ToString.Trim
            Else
                Me.txtHostnameSelected.Text = ""
            End If
            If Not String.IsNullOrEmpty(dgrdListCallStatus.Rows(Index).Cells(9).Value.ToString) Then
                Me.txtStationSelected.Text = dgrdListCallStatus.Rows(Index).Cells(9).Value.ToString.Trim
            Else
                Me.txtStationSelected.Text = ""
            End If
            If Not String.IsNullOrEmpty(dgrdListCallStatus.Rows(Index).Cells(10).Value.ToString) Then
                Me.txtTalkTime.Text = dgrdListCallStatus.Rows(Index).Cells(10).Value.ToString.Trim
            Else
                Me.txtTalkTime.Text = ""
            End If
            If Not String.IsNullOrEmpty(dgrdListCallStatus.Rows(Index).Cells(11).Value.ToString) Then
                Me.txtPhoneClient.Text = dgrdListCallStatus.Rows(Index).Cells(11).Value.ToString.Trim
            Else
                Me.txtPhoneClient.Text = ""
            End If
            If Not String.IsNullOrEmpty(dgrdListCallStatus.Rows(Index).Cells(12).Value.ToString) Then
                Me.txtClientName.Text = dgrdListCallStatus.Rows(Index).Cells(12).Value.ToString.Trim
            Else
                Me.txtClientName.Text = ""
            End If
            ' The supervisor name comes from varSalesmanName, not from the grid.
            Me.txtSuperisorName.Text = varSalesmanName.Trim
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns the index of the first selected row, or -1 when none is selected. The loop bound
    ''' comes from pdgrdView, while the Selected test reads dgrdListCallStatus, the grid that its
    ''' caller here passes in. An exception is logged and -1 is returned.
    ''' </summary>
    Private Function FindListIndexDataGridView(ByVal pdgrdView As System.Windows.Forms.DataGridView) As Integer
        Dim varindex As Integer = 0
        Dim varcursorInitial As Integer = -1
        Try
            For varindex = 0 To pdgrdView.RowCount - 1
                If dgrdListCallStatus.Rows(varindex).Selected = True Then
                    varcursorInitial = varindex
                    Exit For
                End If
            Next
        Catch ex As Exception
            Call UpdateLog("Error 90017 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        Return varcursorInitial
    End Function

    Private Sub tstEraser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstEraser.Click
        Call Clearcustomerfields()
    End Sub

    ''' <summary>
    ''' Marks the station off line in three places. End then stops the process at once, so no form
    ''' closing events run after these calls.
    ''' </summary>
    Private Sub tstBtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstBtnExit.Click
        Call UpdateStatusCallStationMon2("Off line")
        Call SetOffOnLineCallStationMon(False, "Off line", "", "")
        Call SetOffOnLineCallStationMonStatistic(True, "Off line", "", "")
        End
    End Sub

    ''' <summary>
    ''' A user filter must be chosen before the supervised-call query runs.
    ''' </summary>
    Private Sub cmdFilterCallsQV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFilterCallsQV.Click

        If Me.cmbUserFilterQV.Text = "" Then
            MsgBox("Must to select the criteria.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Call StartQueryRecordedCallSupervised()
    End Sub

    ''' <summary>
    ''' Searches the queue-call grid. The chosen criterion index is mirrored into
    ''' varComboIndicesReales(1), whose text, trimmed and upper-cased, is passed to BuscarDataView
    ''' with dv(1) and dtb(1). With auto-search checked, a miss shows no message and a hit does not
    ''' move focus to the grid.
    ''' </summary>
    Private Sub btnFindQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindQ.Click
        If Me.cmbSearchByQ.Text = "" Then
            MsgBox("Must to select the criteria.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try
            ' An empty search value exits silently, unlike an empty criterion, which shows a
            ' message.
            If Me.cmbSearchParamsQ.Text = "" Then Exit Sub
            varComboIndicesReales(1).SelectedIndex = Me.cmbSearchByQ.SelectedIndex

            ' A new ClassDataControles is assigned to the shared clctrl on each search.
            clctrl = New ClassDataControles
            Dim varFound As Boolean
            varFound = clctrl.BuscarDataView(varComboIndicesReales(1).Text.Trim.ToUpper, Me.cmbSearchParamsQ.Text, dv(1), dtb(1), dgrdQueueCalls)
            If varFound = False Then
                If Me.chkAutoSearchQ.Checked = False Then
                    MsgBox("Record not found.", MsgBoxStyle.OkOnly)
                End If
            Else 'record found!
                If Me.chkAutoSearchQ.CheckState <> CheckState.Checked Then dgrdQueueCalls.Focus()
            End If
            ' Each search value is added to the dropdown history whether or not it was found, so
            ' repeated searches add duplicate entries.
            Me.cmbSearchParamsQ.Items.Add(Me.cmbSearchParamsQ.Text.ToUpper.Trim()) 'Agrega criterio encontrado
        Catch ex As FormatException
        Catch ex As Exception
            Call UpdateLog("Error 3901000 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as btnFindQ_Click, using slot 2 of varComboIndicesReales, dv and dtb
    ''' against the supervisions grid.
    ''' </summary>
    Private Sub btnFindQV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindQV.Click
        If Me.cmbSearchByQV.Text = "" Then
            MsgBox("Must to select the criteria.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try
            If Me.cmbSearchParamsQV.Text = "" Then Exit Sub
            varComboIndicesReales(2).SelectedIndex = Me.cmbSearchByQV.SelectedIndex

            clctrl = New ClassDataControles
            Dim varFound As Boolean
            varFound = clctrl.BuscarDataView(varComboIndicesReales(2).Text.Trim.ToUpper, Me.cmbSearchParamsQV.Text, dv(2), dtb(2), dgrdSupervisions)
            If varFound = False Then
                If Me.chkAutoSearchQV.Checked = False Then
                    MsgBox("Record not found.", MsgBoxStyle.OkOnly)
                End If
            Else 'record found!
                If Me.chkAutoSearchQV.CheckState <> CheckState.Checked Then dgrdSupervisions.Focus()
            End If
            Me.cmbSearchParamsQV.Items.Add(Me.cmbSearchParamsQV.Text.ToUpper.Trim()) 'Agrega criterio encontrado
        Catch ex As FormatException
        Catch ex As Exception
            Call UpdateLog("Error 3901000 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    Private Sub tstSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstSave.Click
        ' Both client phone and client name must be non-blank before a save.
        If Me.txtPhoneClient.Text.Trim = "" Or Me.txtClientName.Text.Trim = "" Then Exit Sub
        Call SaveSupervisedCall()
    End Sub

    ''' <summary>
    ''' Exports the supervisions grid to a new Excel workbook in a folder the user picks. Excel
    ''' starts before the folder dialog, so Cancel has to close the book and quit Excel. Errors
    ''' outside the save step are swallowed.
    ''' </summary>
    Private Sub tstBtnExportQualityViewer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tstBtnExportQualityViewer.Click
        ' "HH" is the 24-hour clock, so a report made at 15:04:05 gets "150405" in its name and
        ' one made at 03:04:05 gets "030405".
        Dim varnewFileNameExcel As String = "srpt" & Now().ToString("yyyyMMddHHmmss") & ".xlsx"
        Dim oBook As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim oApp As Microsoft.Office.Interop.Excel.Application
        Dim missing = System.Reflection.Missing.Value
        Dim j, i As Integer
        i = 0
        Dim r As Int32
        j = 0
        Dim varExisteAlgoEnListRecepMsgs As Boolean
        varExisteAlgoEnListRecepMsgs = True
        Dim vstrDestinationPath As String = ""
        Dim vfldlgr As New FolderBrowserDialog
        Dim vSIndex As Integer
        Dim vSpSlctFlder As Environment.SpecialFolder
        Dim varColumn As Integer
        Try
            oApp = New Microsoft.Office.Interop.Excel.Application
            oBook = oApp.Workbooks.Add(missing)
            oSheet = oBook.Sheets(1)

            vfldlgr.ShowNewFolderButton = True

            Dim vDialogResult As System.Windows.Forms.DialogResult = vfldlgr.ShowDialog()
            If vDialogResult = System.Windows.Forms.DialogResult.OK Then
                vstrDestinationPath = vfldlgr.SelectedPath
                vSpSlctFlder = vfldlgr.RootFolder

            ElseIf vDialogResult = System.Windows.Forms.DialogResult.Cancel Then
                oBook.Close(False)
                oApp.Quit()
                Exit Sub
            End If

            vSIndex = 0

            ' Rows are read up to the grid's row count, or until reading a row throws. With 3 rows,
            ' grid rows 0 to 2 go to sheet rows 2 to 4.
            While varExisteAlgoEnListRecepMsgs And j < dgrdSupervisions.BindingContext(dgrdSupervisions.DataSource, dgrdSupervisions.DataMember).Count
                Try
                    ' Eleven grid columns, 0 to 10, are read for each row, and each non-empty cell
                    ' goes to sheet column index plus 1. The inner loop rewrites the header row
                    ' from the first ten column styles for every non-empty cell, so only sheet
                    ' columns 1 to 10 get headers.
                    For vSIndex = 0 To 10
                        If Not String.IsNullOrEmpty(Convert.ToString(dgrdSupervisions.Item(j, vSIndex))) Then

                            oSheet.Cells(j + 2, vSIndex + 1) = dgrdSupervisions.Item(j, vSIndex)

                            For varColumn = 1 To 10
                                oSheet.Cells(1, varColumn) = dgrdSupervisions.TableStyles(0).GridColumnStyles(varColumn - 1).HeaderText
                                oSheet.Cells(j + 2, vSIndex + 1) = dgrdSupervisions.Item(j, vSIndex)
                            Next
                        End If
                    Next
                Catch ex As Exception
                    ' A cell that cannot be read ends the whole export loop; the rows already
                    ' written are kept and saved.
                    varExisteAlgoEnListRecepMsgs = False
                    Exit While
                End Try
                j = j + 1
            End While

            Try
                ' A failed save only shows the message. The workbook is still closed without
                ' saving and Excel still quits.
                oSheet.SaveAs(vstrDestinationPath & "\" & varnewFileNameExcel, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
            Catch ex As Exception
                MsgBox("Message: " & ex.Message)
            End Try

            oBook.Close(False, System.Reflection.Missing.Value, System.Reflection.Missing.Value)


            oApp.Quit()

            ' The COM references are released after Quit. They are reached only when no earlier
            ' step in the outer Try has thrown.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oApp)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oBook)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(oSheet)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the client phone into the dial box and reuses the dial button's handler, passing on
    ''' this label's sender and event arguments.
    ''' </summary>
    Private Sub lblClickDial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClickDial.Click
        If Me.txtPhoneClient.Text.Trim = "" Then Exit Sub
        Me.cmbNumberToDial.Text = txtPhoneClient.Text.Trim
        Call DialDirect_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The two time pickers can be used only while the date-time filter is checked.
    ''' </summary>
    Private Sub chkusedatetimeQV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkusedatetimeQV.CheckedChanged
        Me.dtpInitTimeQV.Enabled = Me.chkusedatetimeQV.Checked
        Me.dtpEndTimeQv.Enabled = Me.chkusedatetimeQV.Checked
    End Sub

    Private Sub cmbQueueRangeBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbQueueRangeBy.SelectedIndexChanged

    End Sub
End Class
