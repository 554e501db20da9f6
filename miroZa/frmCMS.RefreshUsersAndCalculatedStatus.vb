' Rebuilds an agent status grid from a station table on a timer, and also drives an audio progress
' bar and a search over a call list. Each timer tick advances a counter and, once it passes a
' configured threshold, calls RefreshCalculatedVariablesAndStatus. That method clears
' dgrdListCallStatus and reads the online station rows through either an ODBC stored procedure or
' an OLE DB text query. It then adds one grid row per agent extension, or updates the row already
' added for it, and publishes the online and free agent counts into shared fields. The flag
' vboolShowStatusCallStationRunning is set while a refresh runs, and the tick does not count while
' it is set. A find button searches the call list view through ClassDataControles.
Partial Public Class frmCMS

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Each tick runs two independent steps, each in its own Try, so a failure in the audio step
    ''' cannot stop the refresh count. First ProgressBarWave is synced with g_audioFile, then ticks
    ''' are counted toward the next status refresh.
    ''' </summary>
    Private Sub TimerRefreshUsers_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRefreshUsers.Tick


        Try
            ' When playback has reached its end, the file is stopped and the bar hidden here. The
            ' Playing/Stopped checks below therefore see the stopped state on this same tick.
            If g_audioFile.CurrentPosition = g_audioFile.Duration Then
                g_audioFile.Stop()
                ProgressBarWave.Visible = False
            End If

            If g_audioFile.Playing Then

                ' Maximum is reassigned from Duration on every tick before Value is set. Value is
                ' therefore checked against the current duration rather than the maximum of a file
                ' played earlier.
                ProgressBarWave.Visible = True
                ProgressBarWave.Maximum = g_audioFile.Duration
                ProgressBarWave.Value = g_audioFile.CurrentPosition

            ElseIf g_audioFile.Stopped Then

                ProgressBarWave.Visible = False

            End If

        Catch ex As Exception

        End Try



        Try
            ' Ticks are counted only while no refresh is in progress.
            ' RefreshCalculatedVariablesAndStatus sets this flag on entry and clears it as its
            ' last statement.
            If vboolShowStatusCallStationRunning = False Then
                m_vlongCounterForStatusShow = m_vlongCounterForStatusShow + 1
                ' The refresh fires on the tick after the counter first exceeds the threshold.
                ' With m_vlongTimeInSecondsForStatusShow = 5 the counter reaches 1 through 6, and
                ' the sixth tick triggers the refresh. The counter is reset before the call, so
                ' counting restarts from 0 even if the refresh raises an exception caught below.
                If m_vlongCounterForStatusShow > m_vlongTimeInSecondsForStatusShow Then
                    m_vlongCounterForStatusShow = 0
                    Call RefreshCalculatedVariablesAndStatus()
                End If
            End If
        Catch ex As Exception
            ' Anything the refresh lets through its own handlers is logged to logacderr.log, using
            ' Err.Description, and the timer keeps running.
            WriteLogFilesACD("logacderr.log", "Message: " & Err.Description & ".[timerrefresh]")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds dgrdListCallStatus and recounts agents. It clears the grid and picks a data path
    ''' from two configuration flags. For each returned row it reads the fields, counts online and
    ''' idle agents, then either adds a row or updates the row found by extension in column 4. At
    ''' the end it writes the two counts to shared fields and clears the running flag. It is public,
    ''' so callers other than the timer can start a refresh.
    ''' </summary>
    Public Sub RefreshCalculatedVariablesAndStatus()

        ' Set first so the timer tick stops counting while the grid is rebuilt. The matching reset
        ' to False is the last statement of the method.
        vboolShowStatusCallStationRunning = True

        Dim varlngCountTry As Integer
        Dim vlonglngTokenToFind As Long = 0

        Dim vintIndexToListStatusAgencyChannels As Integer = 0
        Dim xauxarrayindex As Integer

        varlngCountTry = 0

        Dim varlngSearchableContent As Integer
        Dim rs As System.Data.Odbc.OdbcDataReader
        Dim rs2 As OleDb.OleDbDataReader

        Dim varConsultaAllCallPlay As String
        Dim varFoundedTokenInChannelStatusList As Boolean
        Dim vIsFound As Boolean
        Dim varNumZoneCab As String

        Dim vPos As Integer = -1
        Dim varInChannelFound As Boolean = False

        Dim varIntAgentPredOnLine As Integer = 0
        Dim varNumFreeAgentPred As Integer = 0
        Dim varNumTotFreeAgentPredNeeded As Integer = 0
        Dim varStrAgentUsrNumber As String
        Dim varStrAgentACDId As String
        Dim varStrAgentPhone As String
        Dim varStrAgentUsr As String
        Dim varStrAgentStatus As String
        Dim varStrAgentUsrExt As String
        Dim varStrAgentStationName As String
        Dim varStrAgentStationIpAddr As String
        Dim varStrGroupName As String
        Dim varDateStartDate As Date
        Dim varIsAgentOnLine As Boolean
        Dim varStrAfterSalesServiceAgentId As String
        Dim varStrAfterServiceAgentStatus As String
        Dim varStrAgentPhoneConcat As String
        Dim varStrAgentUsrExtConcat As String
        Dim varStrAgentRefreshDate As String
        Dim varStrAgentTempStationName As String = ""
        Dim varNotFoundrowInListStatus As Boolean = False
        Dim varStrAfterSalesServiceAgentStatusStr As String = ""
        Dim vbooluserrow2add As Boolean = False
        Dim ctlRowCollection As String = ""
        Dim vboolStationNotreachableProcessThis As Boolean = False
        Dim varStrAgentPh, varStrAgentName, varAgentsttsStr As String

        Dim varStrAfterSalesAgentActivityLink As String = ""
        Dim rowNewRows As DataGridViewRow
        Dim varRowfoundIndexInStatusChannelAgentLists As Integer = 0

        Dim varStrAgentUsrAssignedtolasSaleAfterSales As String
        Dim varStrAgentAfterSalesCustomerData As String = ""

        ' Per-refresh counters start at zero. vintAcdNumberofUservalidtologinCounter counts idle
        ' online agents that have an extension, and it also limits how many agents are shown.
        vAuxCONtimePromDurPorCallSessPredCounter = 0
        vintAcdNumberofUservalidtologinCounter = 0

        ' A zero limit is treated as unset and replaced by 16. The counter is checked with <=
        ' before it is incremented, so it can reach the limit plus one. With 16, the seventeenth
        ' idle agent with an extension raises it to 17, and from that record on no row is added or
        ' updated.
        If m_gvintAcdNumberofUservalidtologin = 0 Then m_gvintAcdNumberofUservalidtologin = 16

        ' vArrayTalkTimeBySeccionCalls is reallocated with indices 0 and 1, and its previous
        ' contents are discarded.
        ReDim vArrayTalkTimeBySeccionCalls(1)
        varConsultaAllCallPlay = ""
        varStrAgentStatus = ""

        varNumZoneCab = ""
        vIsFound = False
        varFoundedTokenInChannelStatusList = False

        Dim varResAfterSalesDataFields As String = ""

        Dim varStrAgentCustomers2BSoldOrOffertoSaleFields As String = ""
        Dim varIsAgentStationOnLine As Boolean = False

        Dim varBoolCustomerIsNew2Sale As Boolean = False
        Dim varLongCallTimeOnCalllrStatus As Long

        Dim varBoolCustomerIsOnTheListToSellOrAlreadySold As Boolean = False

        Dim varStrAgentNumberQryBU As String = ""


        '//*******************************************************************************


        Dim varQueryStrWork As String
        Dim vDateLoginTime, varAgentLoginDbDateTime As Date
        varQueryStrWork = ""

        varAgentLoginDbDateTime = Now

        Dim varAuxResultAgentActivitySearch As Boolean = False


        Dim vDateLastActivityServer As Date

        Dim varStrBusyLastActivityStrDate As String
        Dim varStrDateTimeStr As String = ""


        Dim varStrBuSelect As String
        Dim varStrBuWhere As String
        Dim varStrDateTimeToday As String

        varStrDateTimeToday = ""

        Dim varBoolCurrentAgentIsSelling2Customers As Boolean

        varStrDateTimeStr = ""

        '//********************************************************************
        dgrdListCallStatus.Rows.Clear()

        ' varlngSearchableContent is assigned step markers throughout this method but is not read
        ' anywhere in it.
        varlngSearchableContent = 4

        varIntAgentPredOnLine = 0
        varNumFreeAgentPred = 0

        varlngSearchableContent = 5

        varBoolCurrentAgentIsSelling2Customers = False

        ' The WHERE text is joined with two spaces between its conditions, and its leading space
        ' is removed by Trim. The result is "Select * from dtLmSttn70101 where sttus <> 'Off line'
        ' and Oln <> 0", which is used only by the OLE DB branch.
        varStrBuSelect = "*"
        varStrBuWhere = " where sttus <> 'Off line' "
        varStrBuWhere &= " and Oln <> 0"

        varlngSearchableContent = 12

        varConsultaAllCallPlay = "Select " & varStrBuSelect & " from dtLmSttn70101 " & varStrBuWhere.Trim

        Try

            ' The stored procedure path runs only when both flags equal 1. Any other combination,
            ' including either flag being 0, uses the OLE DB text query.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                ' ODBC call-escape syntax for the stored procedure. No parameters are added to the
                ' command.
                varQueryStrWork = "{call spGetSQLAgentsttsSttn70101ForAcdr3 }"
                Dim vQryCmd As New Odbc.OdbcCommand(varQueryStrWork, sqlConncnConEvviTix)
                vQryCmd.CommandType = CommandType.StoredProcedure

                Try
                Catch ex As Exception
                    vQryCmd.Dispose()
                    Exit Sub
                End Try

                Try
                    ' The shared ODBC connection is opened here and closed after the read loop or
                    ' in the Catch. If it were still open from elsewhere, Open would throw and the
                    ' Catch would handle that.
                    sqlConncnConEvviTix.Open()
                    rs = vQryCmd.ExecuteReader

                    varlngSearchableContent = 4

                    If rs.HasRows Then

                        varlngSearchableContent = 9

                        ' One pass per station row. Rows that fail the display check below still
                        ' contribute to the online and free counts.
                        Do While rs.Read

                            ' Counts a station as online when oln is non-empty and equals True;
                            ' this total becomes vOPnumTotalAgentOnLinePred. VB And does not
                            ' short-circuit, so the comparison with True is evaluated even when
                            ' the first test fails.
                            If Not String.IsNullOrEmpty(rs("oln").ToString.Trim) And _
                               (rs("oln")) = True Then
                                varIntAgentPredOnLine = varIntAgentPredOnLine + 1
                                varIsAgentStationOnLine = True
                            Else
                                varIsAgentStationOnLine = False
                            End If

                            varlngSearchableContent = 27

                            ' Each column is read as trimmed text, and empty values become "".
                            ' ToString on a DBNull column yields "", so these checks also cover
                            ' database nulls.
                            If Not String.IsNullOrEmpty(rs("slsmn").ToString) Then
                                varStrAgentUsrNumber = rs("slsmn").ToString.Trim()
                            Else
                                varStrAgentUsrNumber = ""
                            End If

                            varlngSearchableContent = 28

                            If Not String.IsNullOrEmpty(rs("slsmid").ToString) Then
                                varStrAgentACDId = rs("slsmid").ToString.Trim()
                            Else
                                varStrAgentACDId = ""
                            End If

                            varlngSearchableContent = 29

                            If Not String.IsNullOrEmpty(rs("ph").ToString) Then
                                varStrAgentPhone = rs("ph").ToString.Trim()
                            Else
                                varStrAgentPhone = ""
                            End If

                            varlngSearchableContent = 30

                            If Not String.IsNullOrEmpty(rs("nm").ToString) Then
                                varStrAgentUsr = rs("nm").ToString.Trim()
                            Else
                                varStrAgentUsr = ""
                            End If


                            varlngSearchableContent = 34

                            If Not String.IsNullOrEmpty(rs("hstnm").ToString) Then
                                varStrAgentStationName = rs("hstnm").ToString.Trim()
                            Else
                                varStrAgentStationName = ""
                            End If


                            ' An agent counts as free only when sttus is "idle" in any letter
                            ' case, oln converts to True, the limit has not been passed and usrExt
                            ' is non-empty. Because And does not short-circuit, CBool is applied
                            ' to oln even when the status test already failed.
                            If Not String.IsNullOrEmpty(rs("sttus").ToString) And rs("sttus").ToString.Trim.ToLower = "idle" And _
                               Not String.IsNullOrEmpty(rs("oln").ToString) And CBool(rs("oln").ToString) = True And _
                               vintAcdNumberofUservalidtologinCounter <= m_gvintAcdNumberofUservalidtologin Then


                                varlngSearchableContent = 29
                                If Not String.IsNullOrEmpty(rs("usrExt").ToString) Then
                                    varlngSearchableContent = 30

                                    ' The free count and the limit counter rise together, so
                                    ' varNumFreeAgentPred ends at most one above
                                    ' m_gvintAcdNumberofUservalidtologin.
                                    varNumFreeAgentPred = varNumFreeAgentPred + 1

                                    vintAcdNumberofUservalidtologinCounter = vintAcdNumberofUservalidtologinCounter + 1

                                    varlngSearchableContent = 40
                                End If
                                varlngSearchableContent = 41
                            End If

                            varlngSearchableContent = 43
                            If Not String.IsNullOrEmpty(rs("Cab").ToString) Then
                                varNumZoneCab = rs("Cab").ToString.Trim()
                            Else
                                varNumZoneCab = ""
                            End If

                            varlngSearchableContent = 44
                            varlngSearchableContent = 45
                            ' sttus is read twice, into varAgentsttsStr for the grid's status text
                            ' and into varStrAgentStatus for choosing the icon. Both hold the same
                            ' trimmed value.
                            If Not String.IsNullOrEmpty(rs("sttus").ToString) Then
                                varAgentsttsStr = rs("sttus").ToString.Trim()
                            Else
                                varAgentsttsStr = ""
                            End If


                            If Not String.IsNullOrEmpty(rs("usrExt").ToString) Then
                                varStrAgentUsrExt = rs("usrExt").ToString.Trim()
                            Else
                                varStrAgentUsrExt = ""
                            End If


                            varlngSearchableContent = 46
                            If Not String.IsNullOrEmpty(rs("hstnm").ToString) Then
                                varStrAgentStationName = rs("hstnm").ToString.Trim()
                            Else
                                varStrAgentStationName = ""
                            End If

                            varlngSearchableContent = 48
                            If Not String.IsNullOrEmpty(rs("IpAddr").ToString) Then
                                varStrAgentStationIpAddr = rs("IpAddr").ToString.Trim()
                            Else
                                varStrAgentStationIpAddr = ""
                            End If


                            varlngSearchableContent = 49
                            If Not String.IsNullOrEmpty(rs("GrpNm").ToString) Then
                                ' GrpNm is kept untrimmed here and is trimmed only when written
                                ' into the grid.
                                varStrGroupName = rs("GrpNm").ToString
                            Else
                                varStrGroupName = ""
                            End If

                            varlngSearchableContent = 50
                            ' A non-empty dt is converted with CDate and shown as dd/MM/yyyy. An
                            ' empty dt falls back to the current date in the same format, so every
                            ' row shows a date.
                            If Not String.IsNullOrEmpty(rs("dt").ToString) Then
                                varDateStartDate = CDate(rs("dt"))
                                varStrAgentRefreshDate = varDateStartDate.ToString("dd/MM/yyyy")
                            Else
                                varStrAgentRefreshDate = Now.ToString("dd/MM/yyyy")
                            End If


                            If Not String.IsNullOrEmpty(rs("sttus").ToString) Then
                                varStrAgentStatus = rs("sttus").ToString.Trim()
                            Else
                                varStrAgentStatus = ""
                            End If

                            If Not String.IsNullOrEmpty(rs("slsmn").ToString) Then
                                varStrAfterSalesServiceAgentId = rs("slsmn").ToString.Trim()
                            Else
                                varStrAfterSalesServiceAgentId = ""
                            End If

                            If Not String.IsNullOrEmpty(rs("oln").ToString) Then
                                varIsAgentOnLine = CBool(rs("oln"))
                            Else
                                varIsAgentOnLine = False
                            End If

                            varlngSearchableContent = 56

                            ' A row is shown only while the limit counter has not passed its
                            ' limit. The record whose slsmid equals varSalesmanId is skipped; the
                            ' comparison trims both values and is case-sensitive.
                            If vintAcdNumberofUservalidtologinCounter <= m_gvintAcdNumberofUservalidtologin And varStrAgentACDId.Trim <> varSalesmanId.Trim Then

                                varlngSearchableContent = 57
                                varFoundedTokenInChannelStatusList = False

                                varRowfoundIndexInStatusChannelAgentLists = 0

                                ' vPos = -1 together with the False flag means "no existing row"
                                ' until the search below finds one.
                                vPos = -1

                                Try
                                    ' Linear search over rows already added in this refresh, since
                                    ' the grid was cleared at the start. Column 4 holds the
                                    ' extension, and the match ignores case and outer spaces. Two
                                    ' records with the same usrExt therefore share one row, whose
                                    ' status and icon end up from the later record. Each row
                                    ' visited is selected as it is scanned.
                                    For xauxarrayindex = 0 To dgrdListCallStatus.RowCount - 1
                                        dgrdListCallStatus.Rows(xauxarrayindex).Selected = True
                                        ' If a cell in column 4 holds Nothing, ToString throws.
                                        ' The Catch below logs the error and the record continues
                                        ' as not found.
                                        If dgrdListCallStatus.Rows(xauxarrayindex).Cells(4).Value.ToString().ToUpper.Trim = varStrAgentUsrExt.ToUpper.Trim() Then
                                            varFoundedTokenInChannelStatusList = True
                                            vPos = xauxarrayindex
                                            Exit For
                                        End If
                                    Next
                                Catch aE As Exception
                                    UpdateLog("Error 90168 " & aE.Message, CurDir().Trim & "\Logfile.txt")
                                    ' The jump target is the next statement, so after a logged
                                    ' search error the flag stays False and a new row is added for
                                    ' this record.
                                    GoTo foundinchannel
                                End Try
foundinchannel:

                                ' The image cell only carries the chosen icon between steps. Its
                                ' Value is copied into column 1, and the cell itself is not added
                                ' to the grid.
                                Dim imagen As New DataGridViewImageCell

                                Try

                                    ' The status is lower-cased and matched against five names.
                                    ' Any other status, including an empty one, gets the same
                                    ' "User" icon as idle. ResourceManager.GetObject returns
                                    ' Nothing for a resource name it does not hold.
                                    Select Case LCase(varStrAgentStatus)
                                        Case "idle"
                                            imagen.Value = My.Resources.ResourceManager.GetObject("User")
                                        Case "busy"
                                            imagen.Value = My.Resources.ResourceManager.GetObject("Receptionist")
                                        Case "wrap-up"
                                            imagen.Value = My.Resources.ResourceManager.GetObject("Appointment")
                                        Case "break"
                                            imagen.Value = My.Resources.ResourceManager.GetObject("Time management")
                                        Case "offline queue"
                                            imagen.Value = My.Resources.ResourceManager.GetObject("User logout")
                                        Case Else
                                            imagen.Value = My.Resources.ResourceManager.GetObject("User")

                                    End Select
                                Catch ex As Exception
                                End Try


                                Try
                                    ' A new row is built when no row with this extension exists
                                    ' yet. Otherwise only the status text in column 2 and the icon
                                    ' in column 1 of the existing row are replaced, and the other
                                    ' columns keep what was first written.
                                    If Not varFoundedTokenInChannelStatusList Then
                                        rowNewRows = New DataGridViewRow

                                        ' With a phone, column 3 shows phone and name in
                                        ' parentheses, for example ph "204" and nm "Desk" give
                                        ' "(204 Desk)". Columns 11 and 12 then hold phone and name
                                        ' separately. Without a phone, all three of those columns
                                        ' are empty.
                                        If varStrAgentPhone.Trim <> "" Then
                                            ' CreateCells fills the grid's columns in order from
                                            ' column 0: account, an empty placeholder for the
                                            ' icon, status, label, extension, group, date, slsmid,
                                            ' host name, Cab, empty, phone, name, empty.
                                            rowNewRows.CreateCells(dgrdListCallStatus, _
                                                                    varStrAgentUsrNumber.Trim(), _
                                                                    "", _
                                                                    varAgentsttsStr.Trim(), _
                                                                    "(" + varStrAgentPhone.Trim + " " + varStrAgentUsr.Trim + ")", _
                                                                    varStrAgentUsrExt.Trim(), _
                                                                    varStrGroupName.Trim(), _
                                                                    varStrAgentRefreshDate.Trim(), _
                                                                    varStrAgentACDId.Trim(), _
                                                                    varStrAgentStationName.Trim(), _
                                                                    varNumZoneCab.Trim(), _
                                                                    "", _
                                                                    varStrAgentPhone.Trim, _
                                                                    varStrAgentUsr.Trim, _
                                                                    "")
                                        Else
                                            rowNewRows.CreateCells(dgrdListCallStatus, _
                                                                    varStrAgentUsrNumber.Trim(), _
                                                                    "", _
                                                                    varAgentsttsStr.Trim(), _
                                                                    "", _
                                                                    varStrAgentUsrExt.Trim(), _
                                                                    varStrGroupName.Trim(), _
                                                                    varStrAgentRefreshDate.Trim(), _
                                                                    varStrAgentACDId.Trim(), _
                                                                    varStrAgentStationName.Trim(), _
                                                                    varNumZoneCab.Trim(), _
                                                                    "", _
                                                                    "", _
                                                                    "", _
                                                                    "")
                                        End If


                                        ' Rows.Add returns the index of the new row. That index is
                                        ' used to place the icon in column 1 once the row belongs
                                        ' to the grid.
                                        varRowfoundIndexInStatusChannelAgentLists = dgrdListCallStatus.Rows.Add(rowNewRows)
                                        dgrdListCallStatus.Rows.Item(varRowfoundIndexInStatusChannelAgentLists).Cells(1).Value = imagen.Value


                                    Else
                                        dgrdListCallStatus.Rows.Item(vPos).Cells(2).Value = varAgentsttsStr.Trim()
                                        dgrdListCallStatus.Rows.Item(vPos).Cells(1).Value = imagen.Value
                                    End If

                                    ' The grid is repainted after every record, so rows appear as
                                    ' they are read rather than only at the end.
                                    dgrdListCallStatus.Refresh()
                                Catch aE As Exception
                                    WriteLogFilesACD("logAcd.log", "Error 1002002, Setting activation key. Please Contact your system manager." & Err.Description)
                                End Try


                            End If
                        Loop

                    End If

                    sqlConncnConEvviTix.Close()
                Catch ex As Exception
                    ' On any error while opening or reading, the connection is closed, the message
                    ' is logged to logAcd.log and shown in a message box. Rows added before the
                    ' error stay in the grid, and the counts keep their partial values.
                    sqlConncnConEvviTix.Close()
                    WriteLogFilesACD("logAcd.log", "Message: " & ex.Message & ".[refreshstatus]")
                    MsgBox("Error, " & ex.Message)
                End Try
            Else

                Try
                    ' A new OLE DB connection is created on each refresh and replaces the one held
                    ' in OledbConnEvviTix1.
                    If OledbConnEvviTix1 IsNot Nothing Then OledbConnEvviTix1.Dispose()
                    ' The connection is built from gStrConnectionStringDB1 and held in
                    ' OledbConnEvviTix1 until the next refresh disposes it.
                    OledbConnEvviTix1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch aE As Exception
                    WriteLogFilesACD("logAcd.log", "Error 1001002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try

                ' The text query built above runs on this connection. This branch does not use the
                ' stored procedure.
                Dim cmdGetAllRows As New OleDb.OleDbCommand(varConsultaAllCallPlay, OledbConnEvviTix1)
                cmdGetAllRows.CommandType = CommandType.Text
                Try
                    OledbConnEvviTix1.Open()
                    rs2 = cmdGetAllRows.ExecuteReader

                    varlngSearchableContent = 4

                    If rs2.HasRows Then

                        varlngSearchableContent = 9
                        Do While rs2.Read


                            ' This block repeats the ODBC branch's per-row reading and counting,
                            ' using rs2. A change to the field handling or counting rules needs to
                            ' be made in both branches.
                            If Not String.IsNullOrEmpty(rs2("oln").ToString.Trim) And _
                               (rs2("oln")) = True Then
                                varIntAgentPredOnLine = varIntAgentPredOnLine + 1
                                varIsAgentStationOnLine = True
                            Else
                                varIsAgentStationOnLine = False
                            End If

                            varlngSearchableContent = 27

                            If Not String.IsNullOrEmpty(rs2("slsmn").ToString) Then
                                varStrAgentUsrNumber = rs2("slsmn").ToString.Trim()
                            Else
                                varStrAgentUsrNumber = ""
                            End If

                            varlngSearchableContent = 28

                            If Not String.IsNullOrEmpty(rs2("slsmid").ToString) Then
                                varStrAgentACDId = rs2("slsmid").ToString.Trim()
                            Else
                                varStrAgentACDId = ""
                            End If

                            varlngSearchableContent = 29

                            If Not String.IsNullOrEmpty(rs2("ph").ToString) Then
                                varStrAgentPhone = rs2("ph").ToString.Trim()
                            Else
                                varStrAgentPhone = ""
                            End If

                            varlngSearchableContent = 30

                            If Not String.IsNullOrEmpty(rs2("nm").ToString) Then
                                varStrAgentUsr = rs2("nm").ToString.Trim()
                            Else
                                varStrAgentUsr = ""
                            End If


                            varlngSearchableContent = 34

                            If Not String.IsNullOrEmpty(rs2("hstnm").ToString) Then
                                varStrAgentStationName = rs2("hstnm").ToString.Trim()
                            Else
                                varStrAgentStationName = ""
                            End If


                            ' Same free-agent rule as in the ODBC branch: idle, online, limit not
                            ' passed, and a non-empty usrExt.
                            If Not String.IsNullOrEmpty(rs2("sttus").ToString) And rs2("sttus").ToString.Trim.ToLower = "idle" And _
                               Not String.IsNullOrEmpty(rs2("oln").ToString) And CBool(rs2("oln").ToString) = True And _
                               vintAcdNumberofUservalidtologinCounter <= m_gvintAcdNumberofUservalidtologin Then

                                varlngSearchableContent = 29

                                If Not String.IsNullOrEmpty(rs2("usrExt").ToString) Then
                                    varlngSearchableContent = 30

                                    varNumFreeAgentPred = varNumFreeAgentPred + 1

                                    vintAcdNumberofUservalidtologinCounter = vintAcdNumberofUservalidtologinCounter + 1


                                    varlngSearchableContent = 40

                                End If
                                varlngSearchableContent = 41
                            End If

                            varlngSearchableContent = 43
                            If Not String.IsNullOrEmpty(rs2("Cab").ToString) Then
                                varNumZoneCab = rs2("Cab").ToString.Trim()
                            Else
                                varNumZoneCab = ""
                            End If

                            varlngSearchableContent = 44

                            varlngSearchableContent = 45
                            If Not String.IsNullOrEmpty(rs2("sttus").ToString) Then
                                varAgentsttsStr = rs2("sttus").ToString.Trim()
                            Else
                                varAgentsttsStr = ""
                            End If


                            If Not String.IsNullOrEmpty(rs2("usrExt").ToString) Then
                                varStrAgentUsrExt = rs2("usrExt").ToString.Trim()
                            Else
                                varStrAgentUsrExt = ""
                            End If


                            varlngSearchableContent = 46
                            If Not String.IsNullOrEmpty(rs2("hstnm").ToString) Then
                                varStrAgentStationName = rs2("hstnm").ToString.Trim()
                            Else
                                varStrAgentStationName = ""
                            End If


                            varlngSearchableContent = 48
                            If Not String.IsNullOrEmpty(rs2("IpAddr").ToString) Then
                                varStrAgentStationIpAddr = rs2("IpAddr").ToString.Trim()
                            Else
                                varStrAgentStationIpAddr = ""
                            End If


                            varlngSearchableContent = 49
                            If Not String.IsNullOrEmpty(rs2("GrpNm").ToString) Then
                                varStrGroupName = rs2("GrpNm").ToString
                            Else
                                varStrGroupName = ""
                            End If

                            varlngSearchableContent = 50
                            If Not String.IsNullOrEmpty(rs2("dt").ToString) Then
                                varDateStartDate = CDate(rs2("dt"))
                                varStrAgentRefreshDate = varDateStartDate.ToString("dd/MM/yyyy")
                            Else
                                varStrAgentRefreshDate = Now.ToString("dd/MM/yyyy")
                            End If


                            If Not String.IsNullOrEmpty(rs2("sttus").ToString) Then
                                varStrAgentStatus = rs2("sttus").ToString.Trim()
                            Else
                                varStrAgentStatus = ""
                            End If

                            If Not String.IsNullOrEmpty(rs2("slsmn").ToString) Then
                                varStrAfterSalesServiceAgentId = rs2("slsmn").ToString.Trim()
                            Else
                                varStrAfterSalesServiceAgentId = ""
                            End If

                            If Not String.IsNullOrEmpty(rs2("oln").ToString) Then
                                varIsAgentOnLine = CBool(rs2("oln"))
                            Else
                                varIsAgentOnLine = False
                            End If


                            varlngSearchableContent = 56
                            ' Same display rule as the ODBC branch: within the limit and not the
                            ' varSalesmanId record.
                            If vintAcdNumberofUservalidtologinCounter <= m_gvintAcdNumberofUservalidtologin And varStrAgentACDId.Trim <> varSalesmanId.Trim Then
                                varlngSearchableContent = 57
                                varFoundedTokenInChannelStatusList = False
                                varRowfoundIndexInStatusChannelAgentLists = 0
                                vPos = -1
                                Try
                                    ' Same extension search as in the ODBC branch, over rows added
                                    ' earlier in this refresh.
                                    For xauxarrayindex = 0 To dgrdListCallStatus.RowCount - 1
                                        dgrdListCallStatus.Rows(xauxarrayindex).Selected = True
                                        If dgrdListCallStatus.Rows(xauxarrayindex).Cells(4).Value.ToString().ToUpper.Trim = varStrAgentUsrExt.ToUpper.Trim() Then
                                            varFoundedTokenInChannelStatusList = True
                                            vPos = xauxarrayindex
                                            Exit For
                                        End If
                                    Next
                                Catch aE As Exception
                                    UpdateLog("Error 90168 " & aE.Message, CurDir().Trim & "\Logfile.txt")
                                    GoTo foundinchannel2
                                End Try


foundinchannel2:

                                Dim imagen As New DataGridViewImageCell


                                Try
                                    ' Same status-to-icon mapping as in the ODBC branch.
                                    Select Case LCase(varStrAgentStatus)

                                        Case "idle"
                                            imagen.Value = My.Resources.ResourceManager.GetObject("User")
                                        Case "busy"
                                            imagen.Value = My.Resources.ResourceManager.GetObject("Receptionist")
                                        Case "wrap-up"
                                            imagen.Value = My.Resources.ResourceManager.GetObject("Appointment")
                                        Case "break"
                                            imagen.Value = My.Resources.ResourceManager.GetObject("Time management")
                                        Case "offline queue"
                                            imagen.Value = My.Resources.ResourceManager.GetObject("User logout")
                                        Case Else
                                            imagen.Value = My.Resources.ResourceManager.GetObject("User")

                                    End Select

                                Catch ex As Exception

                                End Try

                                Try

                                ' New rows in this branch receive only the first seven values,
                                ' through the date in column 6. The slsmid, host name, Cab, phone
                                ' and name columns keep their default values, unlike rows built by
                                ' the ODBC branch.
                                If Not varFoundedTokenInChannelStatusList Then
                                    rowNewRows = New DataGridViewRow
                                    If varStrAgentPhone.Trim <> "" Then
                                        rowNewRows.CreateCells(dgrdListCallStatus, _
                                                                varStrAgentUsrNumber.Trim(), _
                                                                "", _
                                                                varAgentsttsStr.Trim(), _
                                                                "(" + varStrAgentPhone.Trim + " " + varStrAgentUsr.Trim + ")", _
                                                                varStrAgentUsrExt.Trim(), _
                                                                varStrGroupName.Trim(), _
                                                                varStrAgentRefreshDate.Trim())

                                    Else
                                        rowNewRows.CreateCells(dgrdListCallStatus, _
                                                                varStrAgentUsrNumber.Trim(), _
                                                                "", _
                                                                varAgentsttsStr.Trim(), _
                                                                "", _
                                                                varStrAgentUsrExt.Trim(), _
                                                                varStrGroupName.Trim(), _
                                                                varStrAgentRefreshDate.Trim())
                                    End If


                                    varRowfoundIndexInStatusChannelAgentLists = dgrdListCallStatus.Rows.Add(rowNewRows)
                                    dgrdListCallStatus.Rows.Item(varRowfoundIndexInStatusChannelAgentLists).Cells(1).Value = imagen.Value
                                Else
                                    ' An existing row for this extension gets only its status text
                                    ' and icon replaced.
                                    dgrdListCallStatus.Rows.Item(vPos).Cells(2).Value = varAgentsttsStr.Trim()
                                    dgrdListCallStatus.Rows.Item(vPos).Cells(1).Value = imagen.Value
                                End If

                                dgrdListCallStatus.Refresh()

                                Catch aE As Exception
                                    WriteLogFilesACD("logAcd.log", "Error 1002002, Setting activation key. Please Contact your system manager." & Err.Description)
                                End Try

                            End If


                        Loop

                    End If

                    OledbConnEvviTix1.Close()
                Catch ex As Exception
                    ' Any failure while opening or reading on this branch is handled like the ODBC
                    ' one: the connection is closed, the error is logged, and a message box is
                    ' shown.
                    OledbConnEvviTix1.Close()
                    WriteLogFilesACD("logAcd.log", "Error 1001004, Setting activation key. Please Contact your system manager." & ex.Message)
                    ' A failure on either path is logged and shows a message box.
                    MsgBox("Error, " & Err.Description)
                Finally
                    ' Finally closes the reader when one was obtained and disposes the command, on
                    ' success and on failure alike.
                    If rs2 IsNot Nothing Then rs2.Close()
                    cmdGetAllRows.Dispose()
                End Try


            End If

        Catch ex As Exception
            ' Outer handler for errors outside the inner handlers, such as creating the ODBC
            ' command. The method then continues to publish the counts.
            WriteLogFilesACD("logAcd.log", "Error 1001005, Setting activation key. Please Contact your system manager." & ex.Message)
        End Try


        varlngSearchableContent = 59

        ' The counts are published even after a read failure, so they then cover only the rows
        ' read before the error.
        vOPnumTotalAgentOnLinePred = varIntAgentPredOnLine

        vcntTotalFreeAgentPredictive = varNumFreeAgentPred

        ' Clearing the flag lets the timer resume counting toward the next refresh.
        vboolShowStatusCallStationRunning = False

    End Sub

    ''' <summary>
    ''' Searches the call list by a chosen criterion. The selected index of cmbSearchBy is mirrored
    ''' into varComboIndicesReales(0), and that combo's upper-cased text names the field.
    ''' BuscarDataView receives the field, the search text, dv(0), dtb(0) and dgrdCallList, and its
    ''' Boolean result decides the message and focus.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Dim vboolResultSearch As Boolean
        ' A missing criterion gets a critical warning. A missing search text, checked next,
        ' returns without any message.
        If cmbSearchBy.Text = "" Then
            MsgBox("Must to select the criteria.", MsgBoxStyle.Critical)
            Return
        End If

        Try
            If cmbSearchParams.Text = "" Then
                Return
            End If

            ' Only the index is copied, so cmbSearchBy and varComboIndicesReales(0) must list
            ' their items in the same order for the field name to match the chosen criterion.
            varComboIndicesReales(0).SelectedIndex = cmbSearchBy.SelectedIndex
            ' A new ClassDataControles is created on each click and stored in clctrl.
            clctrl = New ClassDataControles
            vboolResultSearch = clctrl.BuscarDataView(varComboIndicesReales(0).Text.Trim().ToUpper, cmbSearchParams.Text, dv(0), dtb(0), dgrdCallList)

            ' A failed search reports "Record not found." only when auto search is unchecked. A
            ' successful one moves focus to dgrdCallList unless auto search is fully checked.
            If Not vboolResultSearch Then
                If (chkAutoSearch.Checked = False) Then
                    MsgBox("Record not found.")
                End If
            Else
                If chkAutoSearch.CheckState <> CheckState.Checked Then
                    dgrdCallList.Focus()
                End If
            End If
            ' The search text is added upper-cased and trimmed after every search, found or not.
            ' Items.Add does not check for duplicates, so repeating a search adds the same entry
            ' again.
            cmbSearchParams.Items.Add(cmbSearchParams.Text.ToUpper.Trim)
        Catch eSO As FormatException

        Catch aE As Exception
            ' A FormatException is caught by the empty handler above and ignored. Other exceptions
            ' are logged to Logfile.txt in the current directory.
            UpdateLog("Error 3901000 " & aE.Message, CurDir().Trim & "\Logfile.txt")
        End Try


    End Sub


End Class
