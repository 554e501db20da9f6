' Rebuilds the agent status grid and the free-station lists for the selected dialer group, then
' derives the predictive-dialing figures from the counts it gathered.
' RefreshCalculatedVariablesAndStatus works in a fixed order: a first pass drops free stations
' whose extension no longer reports idle, then one query reads the group's online agents through
' either an ODBC stored procedure or an OleDb text query, chosen by two configuration flags. Each
' result row updates dgrdListCallStatus and may append a station to the free lists, a second pass
' prunes those lists again, and the counts then feed the form-level statistics. The six
' lstFreeStation... and lstStatusStation... list boxes are kept parallel, one station per index,
' so each add and each removal is applied to all six at the same position. Results go only into
' controls and form-level fields; nothing is returned.
Imports Microsoft.Win32
Imports System.Data.Odbc
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Threading
Imports System.Configuration

Partial Public Class frmSmartAcd
    Inherits System.Windows.Forms.Form

#Region "Cronometers Events"

#Region "Cronometer Status timer for agent"
    ''' <summary>
    ''' Takes no arguments. It reads varDialerAcdGroupSelected as the group filter,
    ''' m_gvintAcdNumberofUservalidtologin as the cap on stations added per run, and the connection
    ''' objects and flags the form shares. It writes its results into the grid, the list boxes and
    ''' form-level counters such as vOPavail and vTsigmaCONtimeStdDesviationPorCallSessionPred.
    ''' </summary>
    Public Sub RefreshCalculatedVariablesAndStatus()
        Dim i As Integer
        Dim varBoolEncontroUser As Boolean
        ' Flag raised for the duration of the refresh; it is lowered again at the very end,
        ' alongside the finish message in tstLabelInfo.
        vboolShowStatusCallStationRunning = True
        tstLabelInfo.Text = "Start updating user status."
        Dim varIndexrow As Integer
        Dim varIndexrow2 As Integer
        Dim varIndexrow3 As Integer
        Dim varCabCall As Long = 0
        Dim Cnt As Integer = 0
        Dim j As Integer
        j = 0
        ' varCheckCollision is reassigned with step numbers as the method progresses. The same
        ' numbers recur in different phases (29, 30 and 57 appear in more than one place), so a
        ' value alone does not identify a single step.
        Dim varCheckCollision As Integer = 0
        Dim SqlStr As String = ""
        Dim drCamp As Odbc.OdbcDataReader
        'Determine the connection type for read from status table for agent
        Dim dr As OleDb.OleDbDataReader
        Dim Sqlact As String
        Dim vboolEncontroElemento As Boolean
        Dim vboolFilterAgentExtension As Boolean
        Dim vNumberOfCall As Integer
        Dim varLastFile As String
        Dim varStatus As String
        Dim varDateCriterion As Date
        Dim varcampana As String
        Dim varCab As String
        Dim varnumLines As Integer
        Dim varCounterRowsListCallStatus As Integer
        varIndexrow = -1
        varBoolEncontroUser = False
        Dim varCnt As Integer = 0
        Dim varNumberOfLines As Integer
        Dim varNumberOfShiftslines As Integer
        Dim varNumberOfLinesAgents As Integer
        Dim varIPAgent As String
        Dim varBoolChangeStatus As Boolean
        Dim varWhere As String
        Dim varColumns As String
        Dim varExtNumToCall As String = ""
        Dim varLogin As String = ""
        Dim varSIPProgPath As String
        Dim varUserExt As String
        Dim varDialerAcdGroupNameSelected As String
        Dim varDialerAcdHostNameSelected As String
        Dim vstrCurrentAgentName As String
        Dim varAgentStatusAux As String
        Dim vstrAgentCurrentStatus As String
        Dim varPhoneStation As String
        Dim varStatusDate As String
        Dim vAgentSlsmId As String
        Dim vAgentName As String
        Dim varDateStatus As String
        Dim varAgentPhoneSlsmnSelected As String
        Dim varAgentHostname As String
        Dim varLastDate As String
        Dim varAgentPhoneNumber As String
        Dim varAgentCurrentStatus As String
        Dim varDateStatusAux As Date
        Dim varNumberOfAgentOnline As Integer
        Dim varLoginNumberAgent As Integer
        Dim varBoolLoginStation As Boolean
        Dim varCampCounter As Integer
        varSIPProgPath = ""
        varBoolChangeStatus = False
        varUserExt = ""
        varDialerAcdGroupNameSelected = ""
        varDialerAcdHostNameSelected = ""
        vstrCurrentAgentName = ""
        varAgentStatusAux = ""
        vstrAgentCurrentStatus = ""
        varPhoneStation = ""
        varStatusDate = ""
        ' Both counters start from zero on every run. vintAcdNumberofUservalidtologinCounter
        ' counts stations appended to the free lists during this run and is compared with the cap
        ' below. The talk-time counter is the numerator of the mean computed at the end.
        vAuxCONtimePromDurPorCallSessPredCounter = 0
        vintAcdNumberofUservalidtologinCounter = 0
        ' A cap of zero is treated as unset and replaced by 16. Later checks use counter <= cap,
        ' so additions are allowed while the counter is 0 through 16, which means up to 17
        ' stations can be appended in one run with this default.
        If m_gvintAcdNumberofUservalidtologin = 0 Then
            m_gvintAcdNumberofUservalidtologin = 16
        End If


        ' ReDim without Preserve discards previous contents and leaves a two-element array
        ' (indices 0 and 1) of default values; the standard-deviation loop at the end walks it.
        ReDim vArrayTalkTimeBySeccionCalls(1)

        'Prepare the variables for first run select form the database
        vAgentSlsmId = ""
        vAgentName = ""
        varDateStatus = ""
        varAgentPhoneSlsmnSelected = ""
        vstrAgentCurrentStatus = ""
        varAgentHostname = ""


        'Agent Status flag
        'Prepare the variables for first run select form the database
        varAgentPhoneSlsmnSelected = ""
        varUserExt = ""

        'Clean the variables to use it at monitoring process
        vAgentSlsmId = ""
        vAgentName = ""
        varDateStatus = ""
        vstrAgentCurrentStatus = ""
        varLastDate = ""
        Dim strDialerAcdGroupCampaignNameSelected As String
        Dim strDialerAcdHostNameSelected As String
        Dim varHostname As String = ""
        Dim varStation As String = ""
        Dim varAgentStatus As String = ""
        strDialerAcdGroupCampaignNameSelected = ""
        strDialerAcdHostNameSelected = ""

        varDialerAcdGroupNameSelected = ""
        varAgentStatusAux = ""
        varPhoneStation = ""
        varIPAgent = ""
        varStatusDate = ""

        varUserExt = ""
        varAgentStatus = ""
        Dim varExt As String = ""
        varStatusDate = ""
        Dim vBoolLoginStationForExtension As Boolean = False
        Dim vBoolLoginStationForHostname As Boolean = False
        Dim varRowStatusexist As Integer
        ' First pruning pass: before querying, stations already in the free lists are checked
        ' against their live status and dropped unless it is idle. The whole pass sits in one Try,
        ' so an exception outside the inner Try blocks ends the pass early and leaves the
        ' remaining entries untouched.
        Try
            Dim varItemsListFreeStationBeingDialed As Integer
            ' The count comes from lstFreeStationBeingDialedList alone. The other five lists are
            ' expected to hold the same number of items because they are filled and emptied
            ' together.
            varItemsListFreeStationBeingDialed = lstFreeStationBeingDialedList.Items.Count - 1

            ' Walking from the last index down to 0 means RemoveAt only shifts items that were
            ' already visited, so no entry is skipped. An empty list gives -1 as the start, and
            ' the loop body does not run.
            For varIndexrow3 = varItemsListFreeStationBeingDialed To 0 Step -1
                ' Selecting the item at this index in every list makes each list's Text property
                ' return the values for this one station; the reads just below depend on this
                ' selection.
                lstFreeStationBeingDialedList.SetSelected(varIndexrow3, True)
                lstFreeStationBeingDialedList2.SetSelected(varIndexrow3, True)
                lstStatusStationBeingDialedList.SetSelected(varIndexrow3, True)
                lstFreeStationAgentIdDialedList.SetSelected(varIndexrow3, True)
                lstFreeStationAgentNameDialedList.SetSelected(varIndexrow3, True)
                lstFreeStationHostNameDialedList.SetSelected(varIndexrow3, True)

                ' The extension and host name of the station at this index are taken from the
                ' selected text, trimmed, and passed with the current group to the status lookup.
                varExtNumToCall = lstFreeStationBeingDialedList.Text.Trim
                Dim varStationHostName As String = lstFreeStationHostNameDialedList.Text.Trim
                varCheckCollision = 6
                ' Only the returned status string is used. It is trimmed and compared
                ' case-insensitively, so " Idle " counts as idle, while anything else, including
                ' an empty string, causes removal.
                varAgentStatus = FindExtensionStatusACD(varExtNumToCall.Trim,
                                                        varDialerAcdGroupSelected.Trim, varStationHostName.Trim)
                varCheckCollision = 7
                ' Example: if extension 205 now reports busy, the item at this index is removed
                ' from all six lists, so it can no longer be offered as a free station.
                If varAgentStatus.Trim.ToLower <> "idle" Then
                    varCheckCollision = 9
                    ' The selections are repeated inside separate Try blocks so that a failure in
                    ' one list does not stop the others. The removal from the second extension
                    ' list is nested inside the first list's Try and is skipped if the first
                    ' removal throws.
                    Try
                        Try
                            lstFreeStationBeingDialedList.SetSelected(varIndexrow3, True)
                            Try
                                lstFreeStationBeingDialedList2.SetSelected(varIndexrow3, True)
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                        Try
                            lstStatusStationBeingDialedList.SetSelected(varIndexrow3, True)
                        Catch ex As Exception
                        End Try
                        Try
                            lstFreeStationAgentIdDialedList.SetSelected(varIndexrow3, True)
                        Catch ex As Exception
                        End Try
                        Try
                            lstFreeStationAgentNameDialedList.SetSelected(varIndexrow3, True)
                        Catch ex As Exception
                        End Try
                        Try
                            lstFreeStationHostNameDialedList.SetSelected(varIndexrow3, True)
                        Catch ex As Exception
                        End Try

                        varCheckCollision = 10
                        Try
                            lstFreeStationBeingDialedList.Items.RemoveAt(varIndexrow3)
                            Try
                                lstFreeStationBeingDialedList2.Items.RemoveAt(varIndexrow3)
                            Catch ex As Exception
                            End Try
                        Catch ex As Exception
                        End Try
                        varCheckCollision = 11
                        Try
                            lstStatusStationBeingDialedList.Items.RemoveAt(varIndexrow3)
                        Catch ex As Exception
                        End Try
                        varCheckCollision = 12
                        ' This removal has no Try of its own, so if it throws, control jumps to
                        ' the enclosing Catch. The host-name and agent-name removals below sit
                        ' outside that block and still run.
                        lstFreeStationAgentIdDialedList.Items.RemoveAt(varIndexrow3)

                    Catch ex As Exception
                    End Try

                    varCheckCollision = 13
                    Try
                        lstFreeStationHostNameDialedList.Items.RemoveAt(varIndexrow3)
                    Catch ex As Exception
                    End Try

                    Try
                        lstFreeStationAgentNameDialedList.Items.RemoveAt(varIndexrow3)
                    Catch ex As Exception
                    End Try
                End If
            Next
        Catch ex As Exception

        End Try

        ' The grid is emptied on every run and rebuilt from the query. As a result, the
        ' update-existing-row branch below can only match a row added earlier in this same run,
        ' that is, a second result row with the same extension.
        dgrdListCallStatus.Rows.Clear()
        varCheckCollision = 4
        varNumberOfAgentOnline = 0
        varLoginNumberAgent = 0
        varAgentStatus = ""
        varCheckCollision = 5
        varBoolChangeStatus = False


        ' The filter keeps rows whose sttus is not 'Off line', whose Oln is non-zero, and whose
        ' GrpNm equals the single positional parameter, which is bound later to the trimmed
        ' varDialerAcdGroupSelected.
        varColumns = "*"
        varWhere = " where sttus <> 'Off line' "
        varWhere &= " and Oln <> 0"
        varCheckCollision = 12

        varWhere = varWhere & " and GrpNm = ?"

        ' SqlStr is used only by the OleDb branch; the ODBC branch calls the stored procedure with
        ' the same group parameter instead. Trim removes the leading space from varWhere.
        SqlStr = "Select " & varColumns & " from dtLmSttn70101 " & varWhere.Trim
        Dim varVwhile As String

        ' Both branches below run the same per-row logic with a different reader type. A change to
        ' the row handling in one must be copied to the other to keep both database paths
        ' consistent.
        Try
            'conexcion se encuentra declarada en el modulo de Conexion.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' ODBC call escape syntax for a stored procedure with one positional parameter;
                ' this path is taken only when both configuration flags equal 1.
                Sqlact = "{call spGetSQLAgentsttsSttn70101ForAcd (?)}"

                ' The command uses the shared connection sqlConncnConEvviTix, which is opened and
                ' closed within this branch. If the connection is already open on entry, Open
                ' throws and the Catch below closes it without reading any rows.
                Dim cmd As New System.Data.Odbc.OdbcCommand(Sqlact, sqlConncnConEvviTix)
                cmd.CommandType = CommandType.StoredProcedure
                Dim param As Odbc.OdbcParameter
                Try
                    ' ODBC binds parameters by position, so the name is informational. The value
                    ' is the trimmed group name, declared as NVarChar of length 80.
                    param = cmd.Parameters.Add("@GrpNm", System.Data.Odbc.OdbcType.NVarChar, 80)
                    param.Value = varDialerAcdGroupSelected.Trim
                Catch ex As Exception
                    ' If the parameter cannot be added, the method returns at once. By then the
                    ' grid has already been cleared and the first pruning done, but the second
                    ' pruning, the statistics and the finish message are all skipped.
                    cmd.Dispose()
                    Return
                End Try

                'Temporal se asignara a objetos globales
                Try
                    ' Opened just before reading and closed on both the normal and the exception
                    ' path below.
                    sqlConncnConEvviTix.Open()
                    drCamp = cmd.ExecuteReader
                    varCheckCollision = 4
                    ' With no rows nothing is counted, so both agent counters stay at 0 and the
                    ' statistics below report zero online and zero free agents.
                    If drCamp.HasRows Then
                        Dim varNameLastFoundCampaign As String = ""
                        varCheckCollision = 9
                        ' Each row is one agent station of the group. The online test that follows
                        ' uses And, which evaluates both operands, so the comparison of oln with
                        ' True runs even when the value is empty. Any exception in the loop falls
                        ' into the Catch that closes the connection, keeping the rows already
                        ' processed.
                        While drCamp.Read
                            'Se imprime el numero total de conversores on line
                            If Not String.IsNullOrEmpty(drCamp("oln").ToString.Trim) And
                        drCamp("oln") = True Then
                                varNumberOfAgentOnline += 1
                                varBoolLoginStation = True
                            Else
                                varBoolLoginStation = False
                            End If

                            'vndrname is for the agent's sip phone name
                            varCheckCollision = 27
                            ' Each column read below follows the same pattern: the value is
                            ' converted to text, trimmed, and replaced by an empty string when
                            ' missing, so later string operations on these locals do not receive
                            ' Nothing.
                            If Not String.IsNullOrEmpty(drCamp("slsmn").ToString) Then
                                varAgentPhoneSlsmnSelected = drCamp("slsmn").ToString.Trim
                            Else
                                varAgentPhoneSlsmnSelected = ""
                            End If

                            'vnslsmid is for the agent's sip phone id
                            'Assign value to vAgentSlsmId
                            varCheckCollision = 28
                            If Not String.IsNullOrEmpty(drCamp("slsmid").ToString) Then
                                vAgentSlsmId = drCamp("slsmid").ToString.Trim
                            Else
                                vAgentSlsmId = ""
                            End If

                            varCheckCollision = 29
                            'vnph is for the agent's phone number
                            If Not String.IsNullOrEmpty(drCamp("ph").ToString) Then
                                varAgentPhoneNumber = drCamp("ph").ToString.Trim
                            Else
                                varAgentPhoneNumber = ""
                            End If

                            'vnname is for the agent's name
                            varCheckCollision = 30
                            ' nm holds the name shown next to the phone number in the grid's
                            ' fourth column. The slsmn value, not nm, goes to the agent-name list
                            ' and the grid's first column.
                            If Not String.IsNullOrEmpty(drCamp("nm").ToString) Then
                                vAgentName = drCamp("nm").ToString.Trim
                            Else
                                vAgentName = ""
                            End If

                            varCheckCollision = 34
                            If Not String.IsNullOrEmpty(drCamp("hstnm").ToString) Then
                                varHostname = drCamp("hstnm").ToString.Trim
                            Else
                                varHostname = ""
                            End If
                            'Agent is on line
                            If Not String.IsNullOrEmpty(drCamp("sttus").ToString) And
                                drCamp("sttus").ToString.Trim.ToLower = "idle" And
                                Not String.IsNullOrEmpty(drCamp("oln").ToString) And
                                                CBool(drCamp("oln").ToString) = True And
                                vintAcdNumberofUservalidtologinCounter <= m_gvintAcdNumberofUservalidtologin Then

                                ' Reached only for rows that are idle and online, and only while
                                ' the per-run cap allows; such a row becomes a candidate free
                                ' station.
                                varCheckCollision = 29
                                If Not String.IsNullOrEmpty(drCamp("usrExt").ToString) Then
                                    varCheckCollision = 30
                                    ' varLoginNumberAgent counts every idle online row with an
                                    ' extension, whether or not the station is appended below, so
                                    ' it can exceed the number of entries added this run. It later
                                    ' becomes vcntTotalFreeAgentPredictive.
                                    varLoginNumberAgent += 1
                                    ' The Boolean from SearchListElement on the second extension
                                    ' list is treated as "already listed", which keeps an
                                    ' extension from being appended twice across runs.
                                    vboolEncontroElemento = SearchListElement(lstFreeStationBeingDialedList2, drCamp("usrExt").ToString.Trim)
                                    If Not vboolEncontroElemento Then
                                        varCheckCollision = 31
                                        Dim vBoolFindExtensionNumer As Boolean = False
                                        ' Linear, case-insensitive scan of lstNoFreeStationList
                                        ' for the extension. The loop does not exit on a match, so
                                        ' it visits every item and leaves the last one selected.
                                        For varCampCounter = 0 To lstNoFreeStationList.Items.Count - 1
                                            lstNoFreeStationList.SetSelected(varCampCounter, True)
                                            If lstNoFreeStationList.Text.Trim.ToLower = drCamp("usrExt").ToString.Trim.ToLower Then
                                                vBoolFindExtensionNumer = True
                                            End If
                                        Next
                                        varCheckCollision = 32
                                        ' Only an extension absent from both the free lists and
                                        ' lstNoFreeStationList is appended. Example: an idle,
                                        ' online extension 310 that is neither listed nor in the
                                        ' no-free list is added as a new entry at the same index
                                        ' in all six lists.
                                        If Not vBoolFindExtensionNumer Then

                                            ' All six Add calls must run together to keep the
                                            ' lists index-aligned. The status list stores the
                                            ' lowercase status, which on this path is always
                                            ' "idle".
                                            lstFreeStationBeingDialedList.Items.Add(drCamp("usrExt").ToString.Trim)
                                            lstFreeStationBeingDialedList2.Items.Add(drCamp("usrExt").ToString.Trim)
                                            lstStatusStationBeingDialedList.Items.Add(drCamp("sttus").ToString.Trim.ToLower)
                                            varCheckCollision = 33
                                            lstFreeStationAgentIdDialedList.Items.Add(vAgentSlsmId.Trim)

                                            lstFreeStationAgentNameDialedList.Items.Add(varAgentPhoneSlsmnSelected.Trim)
                                            lstFreeStationHostNameDialedList.Items.Add(varHostname.Trim)
                                            ' The cap counter advances only on an actual append,
                                            ' not for duplicates or for rows found in the no-free
                                            ' list.
                                            vintAcdNumberofUservalidtologinCounter += 1

                                        End If
                                        varCheckCollision = 39

                                    End If
                                    varCheckCollision = 40
                                End If
                                varCheckCollision = 41

                            End If
                            varCheckCollision = 43
                            'Campaign number
                            If Not String.IsNullOrEmpty(drCamp("Cab").ToString) Then
                                varCab = drCamp("Cab").ToString.Trim
                            Else
                                varCab = ""
                            End If
                            varCheckCollision = 44


                            varCheckCollision = 45
                            ' varAgentCurrentStatus and varAgentStatus (set below) receive the
                            ' same trimmed sttus value. The first chooses the icon and fills the
                            ' status cell of a new row; the second updates an existing row and
                            ' triggers the busy cleanup.
                            If Not String.IsNullOrEmpty(drCamp("sttus").ToString) Then
                                varAgentCurrentStatus = drCamp("sttus").ToString.Trim
                            Else
                                varAgentCurrentStatus = ""
                            End If
                            If Not String.IsNullOrEmpty(drCamp("usrExt").ToString) Then
                                varUserExt = drCamp("usrExt").ToString.Trim
                            Else
                                varUserExt = ""
                            End If
                            'Check if the host name is blank or null
                            varCheckCollision = 46
                            'vnhstnm is for the agent's hostname
                            If Not String.IsNullOrEmpty(drCamp("hstnm").ToString) Then
                                varHostname = drCamp("hstnm").ToString.Trim
                            Else
                                varHostname = ""
                            End If

                            varCheckCollision = 48
                            'vnIpAddr is for the agent's Ipaddr
                            If Not String.IsNullOrEmpty(drCamp("IpAddr").ToString) Then
                                varIPAgent = drCamp("IpAddr").ToString.Trim
                            Else
                                varIPAgent = ""
                            End If
                            varCheckCollision = 49
                            'GrpNm is for the agent's campaign name
                            If Not String.IsNullOrEmpty(drCamp("GrpNm").ToString) Then
                                'Assign the value of column in this recordset to varDialerAcdGroupNameSelected variable
                                varDialerAcdGroupNameSelected = drCamp("GrpNm").ToString
                            Else
                                varDialerAcdGroupNameSelected = ""
                            End If

                            varCheckCollision = 50
                            'vAgentDate is for the date_time to check the agent's status
                            If Not String.IsNullOrEmpty(drCamp("dt").ToString) Then
                                ' A non-empty dt is converted with CDate and shown as
                                ' day/month/year text. A missing dt shows today's date instead, so
                                ' the date column is never blank.
                                varDateStatusAux = CDate(drCamp("dt"))
                                varStatusDate = varDateStatusAux.ToString("dd/MM/yyyy")
                            Else
                                varStatusDate = Now.ToString("dd/MM/yyyy")
                            End If
                            'we are searching for the last who log in on this station
                            If Not String.IsNullOrEmpty(drCamp("sttus").ToString) Then
                                varAgentStatus = drCamp("sttus").ToString.Trim
                            Else
                                varAgentStatus = ""
                            End If
                            'we are searching for the last who log in on this station, to avoid for a new user inside a station with automatic login
                            'and off line
                            If Not String.IsNullOrEmpty(drCamp("slsmn").ToString) Then
                                varLogin = drCamp("slsmn").ToString.Trim
                            Else
                                varLogin = ""
                            End If
                            'we can search for the column login, because the column slsmn has a bug, data doesn mactch with the correct data
                            'There is a problem of data with the agent id, because it doesn't match
                            If Not String.IsNullOrEmpty(drCamp("oln").ToString) Then
                                ' varBoolLoginStation is overwritten here from oln, replacing the
                                ' earlier assignment in this iteration. CBool on a non-empty value
                                ' that cannot convert to Boolean throws into the loop's Catch.
                                varBoolLoginStation = CBool(drCamp("oln"))
                            Else
                                varBoolLoginStation = False
                            End If
                            varCheckCollision = 56
                            ' The grid is updated under the same cap as the free lists, compared
                            ' after this row's possible append. Example with cap 16: once the
                            ' counter reaches 17, later rows neither reach the free lists nor
                            ' appear in the grid.
                            If vintAcdNumberofUservalidtologinCounter <= m_gvintAcdNumberofUservalidtologin Then
                                varCheckCollision = 57
                                varBoolEncontroUser = False
                                Dim intCounter As Integer = 0
                                varIndexrow = -1
                                Try
                                    ' Linear search of the rows already in the grid for one whose
                                    ' column 4 (the extension cell written by CreateCells below)
                                    ' equals this row's extension, ignoring case and surrounding
                                    ' spaces. Each visited row is selected as a side effect.
                                    For varIndexrow2 = 0 To dgrdListCallStatus.Rows.Count - 1
                                        dgrdListCallStatus.Rows(varIndexrow2).Selected = True
                                        If dgrdListCallStatus.Rows(varIndexrow2).Cells(4).Value.ToString.ToUpper.Trim = varUserExt.ToUpper.Trim Then
                                            varBoolEncontroUser = True
                                            varIndexrow = varIndexrow2
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                    ' If a cell is empty, its Value is Nothing and ToString
                                    ' throws. The error is logged to Logfile.txt in the current
                                    ' directory and the row is treated as not found, so a new row
                                    ' is added.
                                    UpdateLog("Error 90168 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                                End Try
                                ' This cell object only carries the chosen image; its Value is
                                ' later copied into column 1 of the new or matching row.
                                Dim vllvStatusImage As New DataGridViewImageCell
                                'Add status icon to status's column
                                Try
                                    ' Status text is matched in lowercase, and idle and any
                                    ' unlisted value both get the User image.
                                    ' ResourceManager.GetObject returns Nothing for an unknown
                                    ' name, which leaves the icon cell empty.
                                    Select Case LCase(varAgentCurrentStatus)
                                        Case "idle"
                                            vllvStatusImage.Value = My.Resources.ResourceManager.GetObject("User")
                                        Case "busy"
                                            vllvStatusImage.Value = My.Resources.ResourceManager.GetObject("Receptionist")
                                        Case "wrap-up"
                                            vllvStatusImage.Value = My.Resources.ResourceManager.GetObject("Appointment")
                                        Case "break"
                                            vllvStatusImage.Value = My.Resources.ResourceManager.GetObject("Time management")
                                        Case "offline queue"
                                            vllvStatusImage.Value = My.Resources.ResourceManager.GetObject("User logout")
                                        Case Else
                                            vllvStatusImage.Value = My.Resources.ResourceManager.GetObject("User")
                                    End Select
                                Catch ex As Exception
                                End Try

                                varCheckCollision = 57
                                Try
                                    'Add a new row if the user doesn't exist into the list
                                    If Not varBoolEncontroUser Then
                                        'Add rows and data into the controls
                                        Dim vllvrow As New DataGridViewRow()

                                        'Verify that the variable has information content

                                        If varAgentPhoneNumber.Trim <> "" Then
                                            ' CreateCells maps the values in order to the grid's
                                            ' columns: 0 slsmn, 1 an empty placeholder later
                                            ' replaced by the icon, 2 status, 3 phone and name, 4
                                            ' extension, 5 group, 6 date. Example: phone 2001 and
                                            ' name Desk A give "(2001 Desk A)" in column 3.
                                            vllvrow.CreateCells(Me.dgrdListCallStatus, varAgentPhoneSlsmnSelected.Trim,
                                                "",
                                                                varAgentCurrentStatus.Trim, "(" & varAgentPhoneNumber.Trim & " " & vAgentName.Trim & ")",
                                                                varUserExt.Trim, varDialerAcdGroupNameSelected.Trim, varStatusDate.Trim)
                                        Else
                                            ' Without a phone number, column 3 is left empty even
                                            ' when a name exists.
                                            vllvrow.CreateCells(Me.dgrdListCallStatus, varAgentPhoneSlsmnSelected.Trim, "", varAgentCurrentStatus.Trim, "",
                                                                varUserExt.Trim, varDialerAcdGroupNameSelected.Trim, varStatusDate.Trim)
                                        End If
                                        ' Rows.Add returns the index of the new row, which is used
                                        ' to put the image into column 1 in place of the text
                                        ' placeholder.
                                        varRowStatusexist = dgrdListCallStatus.Rows.Add(vllvrow)
                                        dgrdListCallStatus.Rows(varRowStatusexist).Cells(1).Value = vllvStatusImage.Value

                                    Else
                                        'Update dgrData list estatus
                                        dgrdListCallStatus.Rows(varIndexrow).Cells(2).Value = varAgentStatus.Trim
                                        ' For a duplicate extension, only the status text (column
                                        ' 2) and the icon are replaced; the other cells keep the
                                        ' values from the first row seen.
                                        dgrdListCallStatus.Rows(varIndexrow).Cells(1).Value = vllvStatusImage.Value
                                    End If
                                    ' The grid is repainted after every result row that reaches
                                    ' this point, so a long result set repaints many times.
                                    dgrdListCallStatus.Refresh()
                                    ' Only this ODBC branch reports each processed user in
                                    ' tstLabelInfo; the OleDb branch leaves the start message
                                    ' until the end.
                                    tstLabelInfo.Text = "User: " & varAgentPhoneSlsmnSelected.Trim & " " & varAgentStatus.Trim
                                Catch ex As Exception
                                    WriteLogFilesACD("logAcd.log", "Error 1002002, Setting activation key. Please Contact your system manager." & Err.Description)
                                End Try

                            End If

                            'Free agent rows' status
                            If varAgentStatus.Trim.ToLower = "busy" Then
                                ' When the row's status is busy, every entry of
                                ' lstNoFreeStationList matching the extension is removed, walking
                                ' backwards so that removals don't shift unvisited items. This
                                ' runs for every row, whether or not the grid was updated above.
                                For varCampCounter = lstNoFreeStationList.Items.Count - 1 To 0 Step -1
                                    lstNoFreeStationList.SetSelected(varCampCounter, True)
                                    If lstNoFreeStationList.Text.Trim.ToLower = varUserExt.Trim.ToLower Then
                                        lstNoFreeStationList.SetSelected(varCampCounter, True)
                                        Try
                                            lstNoFreeStationList.Items.RemoveAt(varCampCounter)
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Next
                            End If
                        End While
                    End If
                    ' Closing the connection also ends the open reader.
                    sqlConncnConEvviTix.Close()
                Catch ex As Exception
                    ' On any error in the read loop, the connection is closed and nothing is
                    ' logged. Rows handled before the error remain in the grid and lists.
                    sqlConncnConEvviTix.Close()
                End Try
            Else
                'Evaluate scenario to try to connect with database writes
                Try
                    'conexcion se encuentra declarada en el modulo de Conexion.
                    OledbConnEvviTix1 = New OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                    ' Reached when constructing the connection from gStrConnectionStringDB1 fails.
                    ' The error is logged and the field keeps its previous value, which the
                    ' command below then uses.
                    WriteLogFilesACD("logAcd.log", "Error 1001002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try
                ' On success, OledbConnEvviTix1 holds a new connection created on this run. This
                ' command runs the text query SqlStr built above.
                Dim cmdCamp As New OleDbCommand(SqlStr, OledbConnEvviTix1)
                cmdCamp.CommandType = CommandType.Text
                ' OleDb binds ? placeholders by position, so the name is ignored; this supplies
                ' the single value for GrpNm = ?.
                cmdCamp.Parameters.AddWithValue("@GrpNm", varDialerAcdGroupSelected.Trim)


                'Evaluar posibles errores

                Try
                    ' Open and read are inside this Try. Its Catch closes the connection and logs
                    ' the message as error 1001004.
                    OledbConnEvviTix1.Open()
                    dr = cmdCamp.ExecuteReader
                    varCheckCollision = 4
                    If dr.HasRows Then
                        Dim varNameLastFoundCampaign As String = ""
                        varCheckCollision = 9
                        ' From here the row handling mirrors the ODBC branch step for step,
                        ' reading from the OleDb reader dr; differences are noted where they
                        ' occur.
                        While dr.Read
                            'Se imprime el numero total de conversores on line
                            If Not String.IsNullOrEmpty(dr("oln").ToString.Trim) And
                        dr("oln") = True Then
                                varNumberOfAgentOnline += 1
                                varBoolLoginStation = True
                            Else
                                varBoolLoginStation = False
                            End If

                            'vndrname is for the agent's sip phone name
                            varCheckCollision = 27
                            If Not String.IsNullOrEmpty(dr("slsmn").ToString) Then
                                varAgentPhoneSlsmnSelected = dr("slsmn").ToString.Trim
                            Else
                                varAgentPhoneSlsmnSelected = ""
                            End If

                            'vnslsmid is for the agent's sip phone id
                            'Assign value to vAgentSlsmId
                            varCheckCollision = 28
                            If Not String.IsNullOrEmpty(dr("slsmid").ToString) Then
                                vAgentSlsmId = dr("slsmid").ToString.Trim
                            Else
                                vAgentSlsmId = ""
                            End If

                            varCheckCollision = 29
                            'vnph is for the agent's phone number
                            If Not String.IsNullOrEmpty(dr("ph").ToString) Then
                                varAgentPhoneNumber = dr("ph").ToString.Trim
                            Else
                                varAgentPhoneNumber = ""
                            End If

                            'vnname is for the agent's name
                            varCheckCollision = 30
                            If Not String.IsNullOrEmpty(dr("nm").ToString) Then
                                vAgentName = dr("nm").ToString.Trim
                            Else
                                vAgentName = ""
                            End If

                            varCheckCollision = 34
                            If Not String.IsNullOrEmpty(dr("hstnm").ToString) Then
                                varHostname = dr("hstnm").ToString.Trim
                            Else
                                varHostname = ""
                            End If
                            'Agent is on line
                            If Not String.IsNullOrEmpty(dr("sttus").ToString) And
                                dr("sttus").ToString.Trim.ToLower = "idle" And
                                Not String.IsNullOrEmpty(dr("oln").ToString) And
                                                CBool(dr("oln").ToString) = True And
                                vintAcdNumberofUservalidtologinCounter <= m_gvintAcdNumberofUservalidtologin Then

                                varCheckCollision = 29
                                If Not String.IsNullOrEmpty(dr("usrExt").ToString) Then
                                    varCheckCollision = 30
                                    varLoginNumberAgent += 1
                                    vboolEncontroElemento = SearchListElement(lstFreeStationBeingDialedList2, dr("usrExt").ToString.Trim)
                                    If Not vboolEncontroElemento Then
                                        varCheckCollision = 31
                                        Dim vBoolFindExtensionNumer As Boolean = False
                                        For varCampCounter = 0 To lstNoFreeStationList.Items.Count - 1
                                            ' This branch positions the list with SelectedIndex
                                            ' instead of SetSelected before reading Text; the
                                            ' comparison is the same case-insensitive match as in
                                            ' the ODBC branch.
                                            lstNoFreeStationList.SelectedIndex = varCampCounter
                                            If lstNoFreeStationList.Text.Trim.ToLower = dr("usrExt").ToString.Trim.ToLower Then
                                                vBoolFindExtensionNumer = True
                                            End If
                                        Next
                                        varCheckCollision = 32
                                        If Not vBoolFindExtensionNumer Then

                                            ' Same six parallel appends as the ODBC branch;
                                            ' keeping both in step preserves the index alignment
                                            ' the pruning passes rely on.
                                            lstFreeStationBeingDialedList.Items.Add(dr("usrExt").ToString.Trim)
                                            lstFreeStationBeingDialedList2.Items.Add(dr("usrExt").ToString.Trim)
                                            lstStatusStationBeingDialedList.Items.Add(dr("sttus").ToString.Trim.ToLower)
                                            varCheckCollision = 33
                                            lstFreeStationAgentIdDialedList.Items.Add(vAgentSlsmId.Trim)

                                            lstFreeStationAgentNameDialedList.Items.Add(varAgentPhoneSlsmnSelected.Trim)
                                            lstFreeStationHostNameDialedList.Items.Add(varHostname.Trim)
                                            ' The cap counter advances only on an actual append,
                                            ' exactly as in the ODBC branch.
                                            vintAcdNumberofUservalidtologinCounter += 1

                                        End If
                                        varCheckCollision = 39

                                    End If
                                    varCheckCollision = 40
                                End If
                                varCheckCollision = 41

                            End If
                            varCheckCollision = 43
                            'Campaign number
                            If Not String.IsNullOrEmpty(dr("Cab").ToString) Then
                                varCab = dr("Cab").ToString.Trim
                            Else
                                varCab = ""
                            End If
                            varCheckCollision = 44


                            varCheckCollision = 45
                            If Not String.IsNullOrEmpty(dr("sttus").ToString) Then
                                varAgentCurrentStatus = dr("sttus").ToString.Trim
                            Else
                                varAgentCurrentStatus = ""
                            End If
                            If Not String.IsNullOrEmpty(dr("usrExt").ToString) Then
                                varUserExt = dr("usrExt").ToString.Trim
                            Else
                                varUserExt = ""
                            End If
                            'Check if the host name is blank or null
                            varCheckCollision = 46
                            'vnhstnm is for the agent's hostname
                            If Not String.IsNullOrEmpty(dr("hstnm").ToString) Then
                                varHostname = dr("hstnm").ToString.Trim
                            Else
                                varHostname = ""
                            End If

                            varCheckCollision = 48
                            'vnIpAddr is for the agent's Ipaddr
                            If Not String.IsNullOrEmpty(dr("IpAddr").ToString) Then
                                varIPAgent = dr("IpAddr").ToString.Trim
                            Else
                                varIPAgent = ""
                            End If
                            varCheckCollision = 49
                            'GrpNm is for the agent's campaign name
                            If Not String.IsNullOrEmpty(dr("GrpNm").ToString) Then
                                'Assign the value of column in this recordset to varDialerAcdGroupNameSelected variable
                                varDialerAcdGroupNameSelected = dr("GrpNm").ToString
                            Else
                                varDialerAcdGroupNameSelected = ""
                            End If

                            varCheckCollision = 50
                            'vAgentDate is for the date_time to check the agent's status
                            If Not String.IsNullOrEmpty(dr("dt").ToString) Then
                                varDateStatusAux = CDate(dr("dt"))
                                varStatusDate = varDateStatusAux.ToString("dd/MM/yyyy")
                            Else
                                varStatusDate = Now.ToString("dd/MM/yyyy")
                            End If
                            'we are searching for the last who log in on this station
                            If Not String.IsNullOrEmpty(dr("sttus").ToString) Then
                                varAgentStatus = dr("sttus").ToString.Trim
                            Else
                                varAgentStatus = ""
                            End If
                            'we are searching for the last who log in on this station, to avoid for a new user inside a station with automatic login
                            'and off line
                            If Not String.IsNullOrEmpty(dr("slsmn").ToString) Then
                                varLogin = dr("slsmn").ToString.Trim
                            Else
                                varLogin = ""
                            End If
                            'we can search for the column login, because the column slsmn has a bug, data doesn mactch with the correct data
                            'There is a problem of data with the agent id, because it doesn't match
                            If Not String.IsNullOrEmpty(dr("oln").ToString) Then
                                varBoolLoginStation = CBool(dr("oln"))
                            Else
                                varBoolLoginStation = False
                            End If
                            varCheckCollision = 56
                            If vintAcdNumberofUservalidtologinCounter <= m_gvintAcdNumberofUservalidtologin Then
                                varCheckCollision = 57
                                varBoolEncontroUser = False
                                Dim intCounter As Integer = 0
                                varIndexrow = -1
                                ' Unlike the ODBC branch, an exception while scanning the grid
                                ' here is swallowed without a log entry; the row is still treated
                                ' as not found.
                                Try
                                    For varIndexrow2 = 0 To dgrdListCallStatus.Rows.Count - 1
                                        dgrdListCallStatus.Rows(varIndexrow2).Selected = True
                                        If dgrdListCallStatus.Rows(varIndexrow2).Cells(4).Value.ToString.ToUpper.Trim = varUserExt.ToUpper.Trim Then
                                            varBoolEncontroUser = True
                                            varIndexrow = varIndexrow2
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                                Dim vllvStatusImage As New DataGridViewImageCell
                                'Add status icon to status's column
                                Try
                                    Select Case LCase(varAgentCurrentStatus)
                                        Case "idle"
                                            vllvStatusImage.Value = My.Resources.ResourceManager.GetObject("User")
                                        Case "busy"
                                            vllvStatusImage.Value = My.Resources.ResourceManager.GetObject("Receptionist")
                                        Case "wrap-up"
                                            vllvStatusImage.Value = My.Resources.ResourceManager.GetObject("Appointment")
                                        Case "break"
                                            vllvStatusImage.Value = My.Resources.ResourceManager.GetObject("Time management")
                                        Case "offline queue"
                                            vllvStatusImage.Value = My.Resources.ResourceManager.GetObject("User logout")
                                        Case Else
                                            vllvStatusImage.Value = My.Resources.ResourceManager.GetObject("User")
                                    End Select
                                Catch ex As Exception
                                End Try

                                varCheckCollision = 57
                                Try
                                    'Add a new row if the user doesn't exist into the list
                                    If Not varBoolEncontroUser Then
                                        'Add rows and data into the controls
                                        Dim vllvrow As New DataGridViewRow()

                                        'Verify that the variable has information content

                                        If varAgentPhoneNumber.Trim <> "" Then
                                            ' Same column layout as the ODBC branch; columns 1 and
                                            ' 3 follow the same placeholder and phone-and-name
                                            ' rules.
                                            vllvrow.CreateCells(Me.dgrdListCallStatus, varAgentPhoneSlsmnSelected.Trim,
                                                "",
                                                                varAgentCurrentStatus.Trim, "(" & varAgentPhoneNumber.Trim & " " & vAgentName.Trim & ")",
                                                                varUserExt.Trim, varDialerAcdGroupNameSelected.Trim, varStatusDate.Trim)
                                        Else
                                            vllvrow.CreateCells(Me.dgrdListCallStatus, varAgentPhoneSlsmnSelected.Trim, "", varAgentCurrentStatus.Trim, "",
                                                                varUserExt.Trim, varDialerAcdGroupNameSelected.Trim, varStatusDate.Trim)
                                        End If
                                        varRowStatusexist = dgrdListCallStatus.Rows.Add(vllvrow)
                                        dgrdListCallStatus.Rows(varRowStatusexist).Cells(1).Value = vllvStatusImage.Value

                                    Else
                                        'Update dgrData list estatus
                                        dgrdListCallStatus.Rows(varIndexrow).Cells(2).Value = varAgentStatus.Trim
                                        dgrdListCallStatus.Rows(varIndexrow).Cells(1).Value = vllvStatusImage.Value
                                    End If
                                    ' No label update follows here; only the grid is repainted.
                                    dgrdListCallStatus.Refresh()
                                Catch ex As Exception
                                    ' Errors from adding or updating the grid row are logged to
                                    ' logAcd.log with the text from Err.Description, and
                                    ' processing continues with the next row.
                                    WriteLogFilesACD("logAcd.log", "Error 1002002, Setting activation key. Please Contact your system manager." & Err.Description)
                                End Try

                            End If

                            'Free agent rows' status
                            If varAgentStatus.Trim.ToLower = "busy" Then
                                For varCampCounter = lstNoFreeStationList.Items.Count - 1 To 0 Step -1
                                    ' Same backward removal of busy extensions from
                                    ' lstNoFreeStationList as the ODBC branch, using
                                    ' SelectedIndex.
                                    lstNoFreeStationList.SelectedIndex = varCampCounter
                                    If lstNoFreeStationList.Text.Trim.ToLower = varUserExt.Trim.ToLower Then
                                        lstNoFreeStationList.SelectedIndex = varCampCounter
                                        Try
                                            lstNoFreeStationList.Items.RemoveAt(varCampCounter)
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Next
                            End If
                        End While


                    End If
                    ' Closing the connection also closes the reader.
                    OledbConnEvviTix1.Close()
                Catch ex As Exception
                    OledbConnEvviTix1.Close()
                    WriteLogFilesACD("logAcd.log", "Error 1001004, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
                End Try
            End If
        Catch ex As Exception
            ' Catches anything outside the branch-level handlers, such as a failure building the
            ' command, and logs it as error 1001005.
            WriteLogFilesACD("logAcd.log", "Error 1001005, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
        End Try

        ' Second pruning pass over the free lists, now including stations appended by this run. A
        ' station is removed when its stored status is not idle, when its live status is busy, or
        ' when FindUserExtFromAgentStatusList returns False for its extension.
        Try
            Dim varItemsListFreeStationBeingDialed As Integer
            varItemsListFreeStationBeingDialed = lstFreeStationBeingDialedList.Items.Count - 1

            ' Walks backwards for the same reason as the first pass: removals then never shift an
            ' index still to be visited.
            For varIndexrow3 = varItemsListFreeStationBeingDialed To 0 Step -1
                Try
                    lstFreeStationBeingDialedList.SetSelected(varIndexrow3, True)
                    Try
                        lstFreeStationBeingDialedList2.SetSelected(varIndexrow3, True)
                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try

                Try
                    lstStatusStationBeingDialedList.SetSelected(varIndexrow3, True)
                Catch ex As Exception
                End Try
                Try
                    lstFreeStationAgentIdDialedList.SetSelected(varIndexrow3, True)
                Catch ex As Exception
                End Try
                Try
                    lstFreeStationAgentNameDialedList.SetSelected(varIndexrow3, True)
                Catch ex As Exception
                End Try
                Try
                    lstFreeStationHostNameDialedList.SetSelected(varIndexrow3, True)
                Catch ex As Exception
                End Try
                varCheckCollision = 6
                ' The host name at the selected index and the trimmed group are passed with the
                ' extension to the live status lookup.
                varHostname = lstFreeStationHostNameDialedList.Text.Trim

                varAgentStatus = FindExtensionStatusACD(lstFreeStationBeingDialedList.Text.Trim, varDialerAcdGroupSelected.Trim, varHostname.Trim)
                varCheckCollision = 7
                vBoolLoginStationForExtension = FindUserExtFromAgentStatusList(lstFreeStationBeingDialedList.Text.Trim)
                varCheckCollision = 8
                ' Or evaluates all three operands. Unlike the first pass, a live status other than
                ' busy (for example break) does not remove the station here. Only busy does, or a
                ' non-idle stored status, or a False result from FindUserExtFromAgentStatusList.
                If lstStatusStationBeingDialedList.Text.Trim.ToLower <> "idle" Or varAgentStatus.Trim.ToLower = "busy" Or
                Not vBoolLoginStationForExtension Then
                    varCheckCollision = 9
                    Try
                        lstFreeStationBeingDialedList.SetSelected(varIndexrow3, True)
                        Try
                            lstFreeStationBeingDialedList2.SetSelected(varIndexrow3, True)
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                    Try
                        lstStatusStationBeingDialedList.SetSelected(varIndexrow3, True)
                    Catch ex As Exception
                    End Try
                    Try
                        lstFreeStationAgentIdDialedList.SetSelected(varIndexrow3, True)
                    Catch ex As Exception
                    End Try
                    Try
                        lstFreeStationAgentNameDialedList.SetSelected(varIndexrow3, True)
                    Catch ex As Exception
                    End Try
                    Try
                        lstFreeStationHostNameDialedList.SetSelected(varIndexrow3, True)
                    Catch ex As Exception
                    End Try

                    ' Removal order mirrors the first pass; the second extension list is still
                    ' removed only when the first removal succeeds.
                    varCheckCollision = 10
                    Try
                        lstFreeStationBeingDialedList.Items.RemoveAt(varIndexrow3)
                        Try
                            lstFreeStationBeingDialedList2.Items.RemoveAt(varIndexrow3)
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                    varCheckCollision = 11
                    Try
                        lstStatusStationBeingDialedList.Items.RemoveAt(varIndexrow3)
                    Catch ex As Exception
                    End Try
                    varCheckCollision = 12
                    ' Here the agent-id removal has its own Try, so a failure there does not skip
                    ' the removals that follow.
                    Try
                        lstFreeStationAgentIdDialedList.Items.RemoveAt(varIndexrow3)
                    Catch ex As Exception
                    End Try

                    varCheckCollision = 13
                    Try
                        lstFreeStationHostNameDialedList.Items.RemoveAt(varIndexrow3)
                    Catch ex As Exception
                    End Try
                    Try
                        lstFreeStationAgentNameDialedList.Items.RemoveAt(varIndexrow3)
                    Catch ex As Exception
                    End Try
                End If
            Next
        Catch ex As Exception
        End Try
        ' Final housekeeping: decide whether the transfer flag and the no-free list still apply
        ' after pruning.
        varCheckCollision = 10
        Try
            'If Not return login agents, we cancel the talk time process
            If lstFreeStationBeingDialedList.Items.Count <= 0 Then
                ' With no free station left, m_gvboolEnabledShowTrnasferCallScreenLog is switched
                ' off; it is not switched back on here when stations exist.
                m_gvboolEnabledShowTrnasferCallScreenLog = False
            End If
            If dgrdGrdIncomingCall.Rows.Count <= 0 Then
                ' When the incoming-call grid is empty, no station needs to be held as not free,
                ' so lstNoFreeStationList is emptied.
                lstNoFreeStationList.Items.Clear()
            End If
        Catch ex As Exception
        End Try
        varCheckCollision = 59
        ' Totals for the predictive figures. Example: 10 online rows, 4 of them idle with an
        ' extension, give vOPavail 4 and vOPexp 10 - 4 = 6.
        vOPnumTotalAgentOnLinePred = varNumberOfAgentOnline
        vcntTotalFreeAgentPredictive = varLoginNumberAgent

        vOPavail = vcntTotalFreeAgentPredictive


        vOPexp = vOPnumTotalAgentOnLinePred - vcntTotalFreeAgentPredictive
        ' With 10 online agents the safety level is 10 * 0.2 = 2; with 7 it is 1.4 before any
        ' conversion to the field's type.
        varCheckCollision = 16
        'Safety level the 20% the of total online agents
        vSAFETYlevel = vOPnumTotalAgentOnLinePred * 0.2

        ''Calculate the total average time of calls divide between the number of the agents login
        'Include for add the custom formulas for the point 17 to 23
        'Numbers of agents callers
        Try

            ' Mean talk time per online agent; the guard keeps the previous value when nobody is
            ' online. Example: a counter of 1200 with 10 online gives 120.
            If vOPnumTotalAgentOnLinePred > 0 Then
                vTmeanCONtimePromedioDuracionPorCallSessionPred = (vAuxCONtimePromDurPorCallSessPredCounter / vOPnumTotalAgentOnLinePred)
            End If
            varCheckCollision = 63
            If vOPnumTotalAgentOnLinePred > 0 Then
                ' Lines per online station. Example: 30 SIP lines and 10 online agents give 3;
                ' zero online agents keeps the previous ratio.
                vLOratioTotalLinesbyStations = vintVoIpSipTotalLine / vOPnumTotalAgentOnLinePred
            End If
            varCheckCollision = 64
            ' The elapsed campaign time since vdtStartCampaign, as computed by
            ' getElapsedTimeInSeconds, is converted by SecondToMinuteHour with mode 1 into
            ' vdtCampaignHours.
            vdtDurationCampaign = getElapsedTimeInSeconds(vdtStartCampaign, Now)
            varCheckCollision = 65
            vdtCampaignHours = SecondToMinuteHour(vdtDurationCampaign, 1)
            varCheckCollision = 66
            ' Per-hour talk time is updated only for a positive campaign length. Example: a mean
            ' of 120 over 2 gives 60.
            If vdtCampaignHours > 0 Then
                vTtalkPromedioTiempoTalkedPerHourAgentPred = (vTmeanCONtimePromedioDuracionPorCallSessionPred / vdtCampaignHours)
            End If
            varCheckCollision = 67
            ' VtotalTime is a Long, so each squared deviation added to it, and the division below,
            ' are rounded to whole numbers.
            Dim VtotalTime As Long = 0
            varCheckCollision = 68
            ' Sums squared deviations from the mean over indices 0 to UBound - 1. After the For
            ' loop, i equals UBound, so the division averages over exactly the summed elements.
            ' With the two-element array from the top of this method, the loop visits only index 0
            ' and i ends at 1.
            If UBound(vArrayTalkTimeBySeccionCalls) > 0 Then
                For i = 0 To UBound(vArrayTalkTimeBySeccionCalls) - 1
                    VtotalTime += ((vArrayTalkTimeBySeccionCalls(i) - vTmeanCONtimePromedioDuracionPorCallSessionPred) ^ 2)
                Next
            End If
            varCheckCollision = 69
            ' i is set only by the loop above. If UBound were 0, the loop would be skipped and i
            ' would stay 0; the division would then give a non-finite value that cannot be stored
            ' in a Long, so the Catch would leave the standard deviation unchanged.
            VtotalTime = VtotalTime / i

            ' The square root of the variance gives the standard deviation. Example: deviations of
            ' 10 and -10 give a variance of (100 + 100) / 2 = 100 and a deviation of 10.
            varCheckCollision = 75
            'Standard deviation of the talk time by call session
            vTsigmaCONtimeStdDesviationPorCallSessionPred = Math.Sqrt(VtotalTime)
        Catch ex As Exception

        End Try


        varCheckCollision = 77
        'Es el mensaje que me indica el status del cronometro de status de agente
        vboolShowStatusCallStationRunning = False
        ' The finish message replaces whatever per-user text the ODBC loop last wrote to the
        ' label.
        tstLabelInfo.Text = "Finish updating user status."

    End Sub
#End Region


#End Region

End Class
