' Loads the call statuses and their colours for the current profile, looks up an ACD skill menu
' and applies its SIP account settings, then shows that menu's routing path and DNIS numbers in
' two list boxes. Each lookup has two branches: a stored procedure called over ODBC when the SQL
' Server flags equal 1, otherwise a parameterised text query over OLE DB built from
' gStrConnectionStringDB1. FindSkillMenuSipRegister drives the chain. For a menu row that has a
' SIP account and both a user id and a password, it calls fnInitialize, then FillRoutingPathKey
' when a routing key is present, then DisplayDNIS with the menu name. These methods share
' module-level connection fields and SIP globals, and the OLE DB connection field is replaced on
' each OLE DB call.
Imports System.IO
Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Public Class frmSmartAcd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Filled only by DisplayDNIS and cleared at the start of every call, so after a failed lookup
    ''' it is empty rather than showing the previous menu's numbers.
    ''' </summary>
    Public WithEvents lstDnisList As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Filled only by FillRoutingPathKey, which clears it first; each entry is indented five spaces
    ''' more than the one before it.
    ''' </summary>
    Public WithEvents lstRoutePath As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Line choice for the SIP station; SetLineModemDefault selects its default entry by index.
    ''' </summary>
    Public WithEvents cboLineSel As System.Windows.Forms.ComboBox

#Region "Sip variables "
    'sip acd group user account
    'acd menu
    'dialer campaign variables
    'phone display status
    Private vlstStatusColorArray() As Object
#End Region

    ''' <summary>
    ''' vIntVoIpSipStationLineDefault must be -1 or a valid index into cboLineSel's items, since
    ''' WinForms throws ArgumentOutOfRangeException for any other SelectedIndex value.
    ''' </summary>
    Public Sub SetLineModemDefault()
        cboLineSel.SelectedIndex = vIntVoIpSipStationLineDefault
    End Sub

#Region "List of BUSY phone statuses"
    ''' <summary>
    ''' Reads the statuses for profile vboolProfileCampaign, appends each non-empty status text to
    ''' StatusCall.dat and builds vlstStatusColorArray in the same row order, one colour per written
    ''' status. Because Write adds no separator, statuses "BUSY" and "NA" land in the file as
    ''' "BUSYNA".
    ''' </summary>
    Public Sub GenerateStatusList()
        Dim varReadStatusQuery As String = ""
        Dim varReadStatusOleDbDataReader As OleDbDataReader
        Dim varReadStatusOdbcDataReader As OdbcDataReader
        Dim varRecordsCount As Boolean = False
        Dim varReadStatusCommandText As String = ""
        Dim vIntTriggerError As Integer = 0
        Dim vIntArraySize As Integer = 0
        ' The path is relative to the process's current directory, so the file lands wherever the
        ' working directory points when the method runs.
        Dim Ruta As String = Directory.GetCurrentDirectory() + "\StatusCall.dat"
        ' AppendText runs before the Try, so a failure to open the file goes to the caller instead
        ' of being logged here. Once the file is open, the Finally closes it on every path,
        ' including each Exit Sub inside the Try.
        Dim objWriter As StreamWriter = File.AppendText(Ruta)
        Try
            Try

                ' The stored-procedure branch needs both flags equal to 1. It always ends with
                ' Exit Sub, so the OLE DB query below never runs as a second attempt after an ODBC
                ' failure.
                If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
                    varReadStatusCommandText = "{call spGetSQLlstdtCfstts35108 (?)}"
                    Dim varReadStatusOdbcCommand As OdbcCommand = New OdbcCommand(varReadStatusCommandText, sqlConncnConEvviTix)
                    varReadStatusOdbcCommand.CommandType = CommandType.StoredProcedure

                    Dim varParameterProfileOdbc As Odbc.OdbcParameter


                    Try
                        'asiganr parametros
                        varParameterProfileOdbc = varReadStatusOdbcCommand.Parameters.Add("@prfle", Odbc.OdbcType.NVarChar, 60)
                        varParameterProfileOdbc.Value = vboolProfileCampaign.Trim()

                    Catch ex As Exception
                        ' If the parameter cannot be set, the method returns with no statuses read
                        ' and the colour array unchanged; the Finally still closes the file.
                        varReadStatusOdbcCommand.Dispose()
                        Exit Sub
                    End Try

                    Try
                        ' The shared ODBC connection is closed on both the success and exception
                        ' paths so that later methods can open it again.
                        sqlConncnConEvviTix.Open()
                        varReadStatusOdbcDataReader = varReadStatusOdbcCommand.ExecuteReader
                        vIntTriggerError = 4
                        If varReadStatusOdbcDataReader.HasRows Then
                            vIntTriggerError = 9
                            'recupera una lista para ver 
                            vIntArraySize = 0
                            While varReadStatusOdbcDataReader.Read
                                ' DBNull.ToString returns an empty string, so null and empty
                                ' statuses are skipped entirely: nothing is written and no colour
                                ' slot is used, which keeps array positions aligned with the
                                ' written statuses.
                                If Not String.IsNullOrEmpty(varReadStatusOdbcDataReader("sttus").ToString()) Then
                                    objWriter.Write(varReadStatusOdbcDataReader("sttus").ToString.Trim)
                                    If Not String.IsNullOrEmpty(varReadStatusOdbcDataReader("sttusClor").ToString()) Then
                                        ' ReDim Preserve grows the array by one slot for each row
                                        ' that has a status, holding 0 when the colour is empty. If no row
                                        ' qualifies, the array keeps the contents from the
                                        ' previous call. If fewer rows qualify than before, the
                                        ' array is cut to the new count.
                                        ReDim Preserve vlstStatusColorArray(vIntArraySize)
                                        ' Val reads the leading numeric part of the text and
                                        ' returns a Double, so "255" gives 255, "12abc" gives 12
                                        ' and non-numeric text gives 0.
                                        vlstStatusColorArray(vIntArraySize) = Val(varReadStatusOdbcDataReader("sttusClor"))
                                        vIntArraySize = vIntArraySize + 1
                                    Else
                                        ReDim Preserve vlstStatusColorArray(vIntArraySize)
                                        ' An empty colour is stored as the Double 0, the same type
                                        ' Val produces, so every slot holds a Double.
                                        vlstStatusColorArray(vIntArraySize) = 0.0
                                        vIntArraySize = vIntArraySize + 1
                                    End If
                                End If
                            End While
                        End If
                        sqlConncnConEvviTix.Close()
                        Exit Sub
                    Catch ex As Exception
                        sqlConncnConEvviTix.Close()
                        Exit Sub
                    End Try
                End If
                ' vIntArraySize is still 0 here because the ODBC branch always exits before this
                ' point. ORDER BY sttus makes the file text and the colour array follow status
                ' order.
                varReadStatusQuery = "select prfle,sttus,sttusClor from dtCfstts35108 where prfle = ? order by sttus "

                ' A new OleDbConnection replaces the field on each call. If construction fails,
                ' the error is logged and the field keeps its previous value, which the command
                ' below then uses.
                Try
                    'abre comexion con la base local access
                    OledbConnEvviTix1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try

                Dim varReadStatusOleDbCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(varReadStatusQuery, OledbConnEvviTix1)
                varReadStatusOleDbCommand.CommandType = CommandType.Text
                ' OLE DB also binds ? markers by position, so "@prfle" is only a label for the
                ' single placeholder.
                varReadStatusOleDbCommand.Parameters.AddWithValue("@prfle", vboolProfileCampaign.Trim)

                Try
                    OledbConnEvviTix1.Open()
                    varReadStatusOleDbDataReader = varReadStatusOleDbCommand.ExecuteReader
                    ' The colour loop below works the same way as the ODBC one above.
                    vIntTriggerError = 4
                    If varReadStatusOleDbDataReader.HasRows Then
                        vIntTriggerError = 9
                        'recupera una lista para ver 
                        While varReadStatusOleDbDataReader.Read
                            If Not String.IsNullOrEmpty(varReadStatusOleDbDataReader("sttus").ToString()) Then
                                objWriter.Write(varReadStatusOleDbDataReader("sttus").ToString.Trim)
                                If Not String.IsNullOrEmpty(varReadStatusOleDbDataReader("sttusClor").ToString()) Then
                                    ReDim Preserve vlstStatusColorArray(vIntArraySize)
                                    vlstStatusColorArray(vIntArraySize) = Val(varReadStatusOleDbDataReader("sttusClor"))
                                    vIntArraySize = vIntArraySize + 1
                                Else
                                    ReDim Preserve vlstStatusColorArray(vIntArraySize)
                                    vlstStatusColorArray(vIntArraySize) = 0.0
                                    vIntArraySize = vIntArraySize + 1
                                End If
                            End If
                        End While
                    End If
                    OledbConnEvviTix1.Close()
                Catch ex As Exception
                    OledbConnEvviTix1.Close()
                    ' A failed open or read is logged to logAcd.log, and the colour array keeps
                    ' whatever slots were filled before the failure.
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
                End Try
            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
                Exit Sub
            End Try
        Catch ex As Exception
            ' This outer handler writes to Logfile.txt through UpdateLog rather than logAcd.log;
            ' it catches anything the inner handlers let through.
            UpdateLog("Error 180001 " & ex.Message, CurDir().Trim & "\Logfile.txt")
        Finally
            objWriter.Close()
        End Try

    End Sub
#End Region

#Region "Find Skill Menu"
    ''' <summary>
    ''' Looks up menu fuiGroupMenu and, for every returned row with a non-blank SIP account,
    ''' overwrites the SIP, routing and ACD group globals from that row. With several rows the last
    ''' qualifying row's values remain, and the registration chain runs once per qualifying row.
    ''' </summary>
    Public Sub FindSkillMenuSipRegister(ByVal fuiGroupMenu As String)
        Dim vIntTriggerError As Integer = 0
        Dim varLookSkillMenuCommandText As String
        Dim varLookSkillMenuOdbcDataReader As OdbcDataReader
        Dim varLookSkillMenuOleDbDataReader As OleDbDataReader
        Dim varLookSkillMenuQuery As String
        Dim varRecordsCount As Integer = 0
        Dim vIntTimesAttempt As Integer = 100

        varLookSkillMenuCommandText = ""
        varLookSkillMenuQuery = ""

        Try


            ' Unlike the other lookups, this branch needs only the database-type flag. When the
            ' stored-procedure flag is 0, this menu is read over ODBC but FillRoutingPathKey and
            ' DisplayDNIS take their OLE DB branches.
            If (m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
                vIntTriggerError = 2
                varLookSkillMenuCommandText = "{call spGetSQLACDMnu55101 (?)}"
                ' The reader stays open on sqlConncnConEvviTix2 while FillRoutingPathKey and
                ' DisplayDNIS open and close sqlConncnConEvviTix inside the loop. The two must
                ' remain separate connections, because opening an OdbcConnection that is already
                ' open throws.
                Dim varLookSkillMenuOdbcCommand As OdbcCommand = New OdbcCommand(varLookSkillMenuCommandText, sqlConncnConEvviTix2)
                varLookSkillMenuOdbcCommand.CommandType = CommandType.StoredProcedure

                Dim varParameterMenuOdbc As Odbc.OdbcParameter


                Try
                    'asiganr parametros
                    varParameterMenuOdbc = varLookSkillMenuOdbcCommand.Parameters.Add("@MnuNm", Odbc.OdbcType.NVarChar, 60)
                    ' The menu name is trimmed before binding, so " Sales " and "Sales" look up
                    ' the same menu.
                    varParameterMenuOdbc.Value = fuiGroupMenu.Trim()

                Catch ex As Exception
                    varLookSkillMenuOdbcCommand.Dispose()
                    Exit Sub
                End Try

                Try
                    sqlConncnConEvviTix2.Open()
                    varLookSkillMenuOdbcDataReader = varLookSkillMenuOdbcCommand.ExecuteReader
                    vIntTriggerError = 4
                    If varLookSkillMenuOdbcDataReader.HasRows Then
                        vIntTriggerError = 9
                        'recupera una lista para ver 
                        While varLookSkillMenuOdbcDataReader.Read
                            ' The menu name written here is later passed to DisplayDNIS, so the
                            ' DNIS lookup uses the menu name as its routing id.
                            txtMenuName.Text = fuiGroupMenu.Trim
                            vIntTriggerError = 5
                            ' The trim check also treats a whitespace-only account as missing;
                            ' DBNull.ToString gives an empty string, so neither test throws on
                            ' null.
                            If Not String.IsNullOrEmpty(varLookSkillMenuOdbcDataReader("spAccNm").ToString()) And varLookSkillMenuOdbcDataReader("spAccNm").ToString.Trim <> "" Then
                                vstrSipServerAccountSelected = varLookSkillMenuOdbcDataReader("spAccNm").ToString.Trim
                            Else
                                vstrSipServerAccountSelected = ""
                            End If
                            vIntTriggerError = 6
                            ' A row without an account skips all the assignments below.
                            ' Credentials, labels and group values from an earlier row or call
                            ' stay as they were; only the selected account is cleared.
                            If vstrSipServerAccountSelected.Trim <> "" Then
                                'inicializa las configuraciones del Sip Server
                                SetConfigurationSipServerSettings(vstrSipServerAccountSelected)

                                'usuario sip
                                If Not String.IsNullOrEmpty(varLookSkillMenuOdbcDataReader("ExtNo").ToString()) Then
                                    vstrVoIpSipLoginUserId = varLookSkillMenuOdbcDataReader("ExtNo").ToString.Trim
                                Else
                                    vstrVoIpSipLoginUserId = ""
                                End If

                                vIntTriggerError = 13
                                'password sip
                                If Not String.IsNullOrEmpty(varLookSkillMenuOdbcDataReader("ExtPwd").ToString()) Then
                                    vstrVoIpSipPassword = varLookSkillMenuOdbcDataReader("ExtPwd").ToString.Trim
                                Else
                                    vstrVoIpSipPassword = ""
                                End If

                                vIntTriggerError = 14
                                'usuario autorizado sip
                                If Not String.IsNullOrEmpty(varLookSkillMenuOdbcDataReader("ExtAuth").ToString()) Then
                                    vstrVoIpSipAuthorizedUserId = varLookSkillMenuOdbcDataReader("ExtAuth").ToString.Trim
                                Else
                                    vstrVoIpSipAuthorizedUserId = ""
                                End If

                                vIntTriggerError = 15
                                'Recuperar path de rutas principal
                                If Not String.IsNullOrEmpty(varLookSkillMenuOdbcDataReader("KyDrctRtngPth").ToString()) Then
                                    ' This key selects the rows that FillRoutingPathKey shows in
                                    ' lstRoutePath.
                                    vstrKyDrctRtngPth = varLookSkillMenuOdbcDataReader("KyDrctRtngPth").ToString.Trim
                                Else
                                    vstrKyDrctRtngPth = ""
                                End If


                                vIntTriggerError = 16
                                If Not String.IsNullOrEmpty(varLookSkillMenuOdbcDataReader("ExtNo").ToString()) Then
                                    tstLabelSipUserExt.Text = "SIP Ext.: " & varLookSkillMenuOdbcDataReader("ExtNo").ToString.Trim
                                Else
                                    tstLabelSipUserExt.Text = ""
                                End If

                                vIntTriggerError = 17
                                ' The same spAccNm column feeds the selected account, the proxy
                                ' label and the dialer proxy account.
                                If Not String.IsNullOrEmpty(varLookSkillMenuOdbcDataReader("spAccNm").ToString()) Then
                                    tstLabelProxy.Text = "SIP Server Proxy: " & varLookSkillMenuOdbcDataReader("spAccNm").ToString.Trim
                                Else
                                    tstLabelProxy.Text = ""
                                End If

                                vIntTriggerError = 18
                                If Not String.IsNullOrEmpty(varLookSkillMenuOdbcDataReader("spAccNm").ToString()) Then
                                    varDialerAcdSipProxyAccountSelected = varLookSkillMenuOdbcDataReader("spAccNm").ToString.Trim
                                Else
                                    varDialerAcdSipProxyAccountSelected = ""
                                End If


                                vIntTriggerError = 19
                                If Not String.IsNullOrEmpty(varLookSkillMenuOdbcDataReader("mnTpRtng").ToString()) Then
                                    ' CInt parses the trimmed text: "2" gives 2, and "2.5" rounds
                                    ' to 2 by banker's rounding. Non-numeric text throws, and the
                                    ' Catch below closes the connection and leaves silently, so
                                    ' later fields for this row stay unset.
                                    vintDialerMenuTupeOfRouting = CInt(varLookSkillMenuOdbcDataReader("mnTpRtng").ToString.Trim)
                                Else
                                    vintDialerMenuTupeOfRouting = 0
                                End If

                                vIntTriggerError = 20
                                If Not String.IsNullOrEmpty(varLookSkillMenuOdbcDataReader("grpNm").ToString()) Then
                                    varDialerAcdGroupSelected = varLookSkillMenuOdbcDataReader("grpNm").ToString.Trim
                                Else
                                    varDialerAcdGroupSelected = ""
                                End If

                                vIntTriggerError = 21
                                If Not String.IsNullOrEmpty(varLookSkillMenuOdbcDataReader("ExtgrpQu").ToString()) Then
                                    varDialerAcdGroupExtSelected = varLookSkillMenuOdbcDataReader("ExtgrpQu").ToString.Trim
                                Else
                                    varDialerAcdGroupExtSelected = ""
                                End If
                                If Not String.IsNullOrEmpty(varLookSkillMenuOdbcDataReader("svcslvl").ToString()) Then
                                    ' CLng parses the trimmed text, so "30" gives 30; non-numeric
                                    ' text ends the method as described for the routing type.
                                    vintAcdQueueServicesLevelCfg = CLng(varLookSkillMenuOdbcDataReader("svcslvl").ToString.Trim)
                                Else
                                    vintAcdQueueServicesLevelCfg = 0
                                End If

                                'desplegar la lista de dnis pertenecientes a esa ruta
                                vIntTriggerError = 22
                                'se registra solo si tiene configurado usuario y password
                                If Not vstrVoIpSipLoginUserId.Trim = "" And Not vstrVoIpSipPassword.Trim = "" Then
                                    ' fnInitialize runs first, so the routing path and DNIS lists
                                    ' are filled only after it returns.
                                    fnInitialize()
                                    If vstrKyDrctRtngPth.Trim <> "" Then
                                        FillRoutingPathKey(vstrKyDrctRtngPth.Trim)
                                    End If
                                    DisplayDNIS(txtMenuName.Text)
                                End If
                            End If
                        End While
                    End If
                    ' Closing here and in the Catch returns the second connection to a closed
                    ' state for the next call.
                    sqlConncnConEvviTix2.Close()
                    Exit Sub
                Catch ex As Exception
                    sqlConncnConEvviTix2.Close()
                    ' Failures in this ODBC branch are not logged, unlike the OLE DB branch below.
                    Exit Sub
                End Try
            End If

            vIntTriggerError = 3
            ' SELECT * returns every column, so each column read by name in the loop must exist in
            ' this table or the read throws.
            varLookSkillMenuQuery = "select * from dtAcaMnu55101 where MnuNm = ? order by MnuNm "

            Try
                'abre comexion con la base local access
                OledbConnEvviTix1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
            End Try

            ' FillRoutingPathKey and DisplayDNIS, called inside the loop below, reassign
            ' OledbConnEvviTix1 while this reader is open. After the loop, the field may no longer
            ' refer to the connection this reader was opened on.
            Dim varLookSkillMenuOleDbCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(varLookSkillMenuQuery, OledbConnEvviTix1)
            varLookSkillMenuOleDbCommand.CommandType = CommandType.Text
            varLookSkillMenuOleDbCommand.Parameters.AddWithValue("@MnuNm", fuiGroupMenu.Trim)

            Try
                OledbConnEvviTix1.Open()
                varLookSkillMenuOleDbDataReader = varLookSkillMenuOleDbCommand.ExecuteReader
                vIntTriggerError = 4
                If varLookSkillMenuOleDbDataReader.HasRows Then
                    vIntTriggerError = 9
                    'recupera una lista para ver 
                    While varLookSkillMenuOleDbDataReader.Read
                        txtMenuName.Text = fuiGroupMenu.Trim
                        vIntTriggerError = 5
                        If Not String.IsNullOrEmpty(varLookSkillMenuOleDbDataReader("spAccNm").ToString()) And varLookSkillMenuOleDbDataReader("spAccNm").ToString.Trim <> "" Then
                            vstrSipServerAccountSelected = varLookSkillMenuOleDbDataReader("spAccNm").ToString.Trim
                        Else
                            vstrSipServerAccountSelected = ""
                        End If
                        vIntTriggerError = 6
                        If vstrSipServerAccountSelected.Trim <> "" Then
                            'inicializa las configuraciones del Sip Server
                            SetConfigurationSipServerSettings(vstrSipServerAccountSelected)

                            'usuario sip
                            If Not String.IsNullOrEmpty(varLookSkillMenuOleDbDataReader("ExtNo").ToString()) Then
                                vstrVoIpSipLoginUserId = varLookSkillMenuOleDbDataReader("ExtNo").ToString.Trim
                            Else
                                vstrVoIpSipLoginUserId = ""
                            End If

                            vIntTriggerError = 13
                            'password sip
                            If Not String.IsNullOrEmpty(varLookSkillMenuOleDbDataReader("ExtPwd").ToString()) Then
                                vstrVoIpSipPassword = varLookSkillMenuOleDbDataReader("ExtPwd").ToString.Trim
                            Else
                                vstrVoIpSipPassword = ""
                            End If

                            vIntTriggerError = 14
                            'usuario autorizado sip
                            If Not String.IsNullOrEmpty(varLookSkillMenuOleDbDataReader("ExtAuth").ToString()) Then
                                vstrVoIpSipAuthorizedUserId = varLookSkillMenuOleDbDataReader("ExtAuth").ToString.Trim
                            Else
                                vstrVoIpSipAuthorizedUserId = ""
                            End If

                            vIntTriggerError = 15
                            'Recuperar path de rutas principal
                            If Not String.IsNullOrEmpty(varLookSkillMenuOleDbDataReader("KyDrctRtngPth").ToString()) Then
                                vstrKyDrctRtngPth = varLookSkillMenuOleDbDataReader("KyDrctRtngPth").ToString.Trim
                            Else
                                vstrKyDrctRtngPth = ""
                            End If

                            vIntTriggerError = 16
                            If Not String.IsNullOrEmpty(varLookSkillMenuOleDbDataReader("ExtNo").ToString()) Then
                                tstLabelSipUserExt.Text = "SIP Ext.: " & varLookSkillMenuOleDbDataReader("ExtNo").ToString.Trim
                            Else
                                tstLabelSipUserExt.Text = ""
                            End If

                            vIntTriggerError = 17
                            If Not String.IsNullOrEmpty(varLookSkillMenuOleDbDataReader("spAccNm").ToString()) Then
                                tstLabelProxy.Text = "SIP Server Proxy: " & varLookSkillMenuOleDbDataReader("spAccNm").ToString.Trim
                            Else
                                tstLabelProxy.Text = ""
                            End If

                            vIntTriggerError = 18
                            If Not String.IsNullOrEmpty(varLookSkillMenuOleDbDataReader("spAccNm").ToString()) Then
                                varDialerAcdSipProxyAccountSelected = varLookSkillMenuOleDbDataReader("spAccNm").ToString.Trim
                            Else
                                varDialerAcdSipProxyAccountSelected = ""
                            End If


                            vIntTriggerError = 19
                            If Not String.IsNullOrEmpty(varLookSkillMenuOleDbDataReader("mnTpRtng").ToString()) Then
                                vintDialerMenuTupeOfRouting = CInt(varLookSkillMenuOleDbDataReader("mnTpRtng").ToString.Trim)
                            Else
                                vintDialerMenuTupeOfRouting = 0
                            End If

                            vIntTriggerError = 20
                            If Not String.IsNullOrEmpty(varLookSkillMenuOleDbDataReader("grpNm").ToString()) Then
                                varDialerAcdGroupSelected = varLookSkillMenuOleDbDataReader("grpNm").ToString.Trim
                            Else
                                varDialerAcdGroupSelected = ""
                            End If

                            vIntTriggerError = 21
                            If Not String.IsNullOrEmpty(varLookSkillMenuOleDbDataReader("ExtgrpQu").ToString()) Then
                                varDialerAcdGroupExtSelected = varLookSkillMenuOleDbDataReader("ExtgrpQu").ToString.Trim
                            Else
                                varDialerAcdGroupExtSelected = ""
                            End If
                            If Not String.IsNullOrEmpty(varLookSkillMenuOleDbDataReader("svcslvl").ToString()) Then
                                vintAcdQueueServicesLevelCfg = CLng(varLookSkillMenuOleDbDataReader("svcslvl").ToString.Trim)
                            Else
                                vintAcdQueueServicesLevelCfg = 0
                            End If

                            'desplegar la lista de dnis pertenecientes a esa ruta
                            vIntTriggerError = 22
                            'se registra solo si tiene configurado usuario y password
                            If Not vstrVoIpSipLoginUserId.Trim = "" And Not vstrVoIpSipPassword.Trim = "" Then
                                fnInitialize()
                                If vstrKyDrctRtngPth.Trim <> "" Then
                                    FillRoutingPathKey(vstrKyDrctRtngPth.Trim)
                                End If
                                DisplayDNIS(txtMenuName.Text)
                            End If
                        End If
                    End While
                End If
                OledbConnEvviTix1.Close()
            Catch ex As Exception
                OledbConnEvviTix1.Close()
                ' An OLE DB failure is logged to logAcd.log, and any globals already assigned from
                ' the current row remain set.
                WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
            End Try
        Catch ex As Exception
            ' Errors outside the inner handlers go to Logfile.txt with code 190001.
            UpdateLog("Error 190001 " & ex.Message, CurDir().Trim & "\Logfile.txt")
        End Try
    End Sub
#End Region

#Region "Fill Routing Path Key"
    ''' <summary>
    ''' Loads the routing options for key frpSrcKey into lstRoutePath as a staircase. The first
    ''' non-empty description has no indent, the second five spaces and the third ten; rows with
    ''' empty descriptions add nothing and do not advance the indent.
    ''' </summary>
    Public Sub FillRoutingPathKey(ByVal frpSrcKey As String)
        Dim varReadRoutingPathCommandText As String
        Dim varReadRoutingPathOdbcDataReader As OdbcDataReader
        Dim varReadRoutingPathOleDbDataReader As OleDbDataReader
        Dim varReadRoutingPathQuery As String
        Dim x As Integer
        Dim vIntTriggerError As Integer
        varReadRoutingPathCommandText = ""
        varReadRoutingPathQuery = ""
        x = 0
        vIntTriggerError = 0
        ' Clearing before any query means a failed lookup leaves the list empty.
        lstRoutePath.Items.Clear()

        Try

            If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then

                varReadRoutingPathCommandText = "{call spGetSQLSpAcRatv55102 (?)}"
                Dim varReadRoutingPathOdbcCommand As OdbcCommand = New OdbcCommand(varReadRoutingPathCommandText, sqlConncnConEvviTix)
                varReadRoutingPathOdbcCommand.CommandType = CommandType.StoredProcedure

                Dim varParameterKeyRoutingPathOdbc As Odbc.OdbcParameter


                Try
                    'asiganr parametros
                    varParameterKeyRoutingPathOdbc = varReadRoutingPathOdbcCommand.Parameters.Add("@IdRtnKyPd", Odbc.OdbcType.NVarChar, 15)
                    varParameterKeyRoutingPathOdbc.Value = frpSrcKey.Trim()

                Catch ex As Exception
                    varReadRoutingPathOdbcCommand.Dispose()

                End Try

                Try
                    sqlConncnConEvviTix.Open()
                    varReadRoutingPathOdbcDataReader = varReadRoutingPathOdbcCommand.ExecuteReader
                    vIntTriggerError = 4
                    If varReadRoutingPathOdbcDataReader.HasRows Then
                        vIntTriggerError = 9
                        'recupera una lista para ver 
                        x = 0
                        While varReadRoutingPathOdbcDataReader.Read
                            If Not String.IsNullOrEmpty(varReadRoutingPathOdbcDataReader("rtnOptDs").ToString()) Then
                                lstRoutePath.Items.Add(Space(x) & varReadRoutingPathOdbcDataReader("rtnOptDs").ToString.Trim)
                                x = x + 5
                            End If
                        End While
                    End If
                    sqlConncnConEvviTix.Close()
                    Exit Sub
                Catch ex As Exception

                    sqlConncnConEvviTix.Close()
                End Try
                ' The ODBC branch returns whether it succeeded or failed, so the OLE DB query runs
                ' only when the two flags are not both 1.
                Exit Sub
            End If
            ' There is no ORDER BY, so both the listed order and the indentation follow whatever
            ' order the provider returns.
            varReadRoutingPathQuery = "select * from dtAcRatv55102 where IdRtnKyPd = ?"

            Try
                'abre comexion con la base local access
                OledbConnEvviTix1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
            End Try

            Dim varReadRoutingPathOleDbCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(varReadRoutingPathQuery, OledbConnEvviTix1)
            varReadRoutingPathOleDbCommand.CommandType = CommandType.Text
            ' The trimmed key binds positionally to the single ? marker.
            varReadRoutingPathOleDbCommand.Parameters.AddWithValue("@IdRtnKyPd", frpSrcKey.Trim)

            Try
                OledbConnEvviTix1.Open()
                varReadRoutingPathOleDbDataReader = varReadRoutingPathOleDbCommand.ExecuteReader
                vIntTriggerError = 4
                If varReadRoutingPathOleDbDataReader.HasRows Then
                    vIntTriggerError = 9
                    'recupera una lista para ver 
                    x = 0
                    While varReadRoutingPathOleDbDataReader.Read
                        If Not String.IsNullOrEmpty(varReadRoutingPathOleDbDataReader("rtnOptDs").ToString()) Then
                            lstRoutePath.Items.Add(Space(x) & varReadRoutingPathOleDbDataReader("rtnOptDs").ToString.Trim)
                            x = x + 5
                        End If
                    End While
                End If
                OledbConnEvviTix1.Close()
            Catch ex As Exception

                OledbConnEvviTix1.Close()
                WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
            End Try

        Catch ex As Exception
            ' Errors outside the inner handlers are logged with code 190002.
            WriteLogFilesACD("logAcd.log", "Error 190002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
        End Try
    End Sub
#End Region

#Region "Display DNIS by Routing Action ID grid"
    ''' <summary>
    ''' Fills lstDnisList with the phone numbers of rows whose routing id matches uagRtngId.
    ''' FindSkillMenuSipRegister passes the menu name as this id.
    ''' </summary>
    Public Sub DisplayDNIS(ByVal uagRtngId As String)
        Dim varLookAcdDnisQuery As String = ""
        Dim varLookAcdDnisOleDbDataReader As OleDbDataReader
        Dim varLookAcdDnisOdbcDataReader As OdbcDataReader
        Dim i As Integer = 0
        Dim varAcdRoutingId As String = ""
        Dim varAcdDnisPh As String = ""
        Dim varAcdDnisAloReMod As String = ""
        Dim vIntTriggerError As Integer = 0
        Dim varLookAcdDnisCommandText As String = ""
        Dim vIntTimesAttempt As Integer = 0

        ' Clearing first means the list shows nothing when the lookup fails or returns no rows.
        lstDnisList.Items.Clear()
        'agregar dnis      
        Try
            Try

                If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
                    varLookAcdDnisCommandText = "{call spGetSQLSpDnis55115 (?)}"
                    Dim varLookAcdDnisOdbcCommand As OdbcCommand = New OdbcCommand(varLookAcdDnisCommandText, sqlConncnConEvviTix)
                    varLookAcdDnisOdbcCommand.CommandType = CommandType.StoredProcedure

                    Dim varParameterRouteIdOdbc As Odbc.OdbcParameter


                    Try
                        'asiganr parametros
                        varParameterRouteIdOdbc = varLookAcdDnisOdbcCommand.Parameters.Add("@RtnId", Odbc.OdbcType.NVarChar, 60)
                        ' The routing id is trimmed and sent as NVarChar of length 60.
                        varParameterRouteIdOdbc.Value = uagRtngId.Trim()

                    Catch ex As Exception
                        varLookAcdDnisOdbcCommand.Dispose()
                        Exit Sub
                    End Try

                    Try
                        sqlConncnConEvviTix.Open()
                        varLookAcdDnisOdbcDataReader = varLookAcdDnisOdbcCommand.ExecuteReader
                        vIntTriggerError = 4
                        If varLookAcdDnisOdbcDataReader.HasRows Then
                            vIntTriggerError = 9
                            'recupera una lista para ver 
                            i = 0
                            While varLookAcdDnisOdbcDataReader.Read
                                If Not String.IsNullOrEmpty(varLookAcdDnisOdbcDataReader("PH").ToString()) Then
                                    varAcdDnisPh = varLookAcdDnisOdbcDataReader("PH").ToString.Trim
                                Else
                                    varAcdDnisPh = ""
                                End If

                                If Not String.IsNullOrEmpty(varLookAcdDnisOdbcDataReader("RtnId").ToString()) Then
                                    varAcdRoutingId = varLookAcdDnisOdbcDataReader("RtnId").ToString.Trim
                                Else
                                    varAcdRoutingId = ""
                                End If


                                ' Besides the query filter, a row is added only when its RtnId,
                                ' trimmed and upper-cased, equals the argument treated the same
                                ' way, so "sales " matches "SALES". A matching row with an empty
                                ' PH still adds an empty entry.
                                If varAcdRoutingId.Trim.ToUpper = uagRtngId.ToString.Trim.ToUpper Then
                                    lstDnisList.Items.Add(varAcdDnisPh.Trim)
                                End If
                            End While
                        End If
                        sqlConncnConEvviTix.Close()
                        Exit Sub
                    Catch ex As Exception
                        sqlConncnConEvviTix.Close()
                        Exit Sub
                    End Try
                End If

                ' This OLE DB branch runs only when the two flags are not both 1, because the ODBC
                ' branch always exits.
                varLookAcdDnisQuery = "Select * from dtAcDnis55115 where RtnId = ?"

                Try
                    'abre comexion con la base local access
                    OledbConnEvviTix1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try

                Dim varLookAcdDnisOleDbCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(varLookAcdDnisQuery, OledbConnEvviTix1)
                varLookAcdDnisOleDbCommand.CommandType = CommandType.Text
                varLookAcdDnisOleDbCommand.Parameters.AddWithValue("@RtnId", uagRtngId.Trim())

                ' Open is not wrapped in its own Try here, so connection failures go to the Catch
                ' below, which logs them.
                OledbConnEvviTix1.Open()
                varLookAcdDnisOleDbDataReader = varLookAcdDnisOleDbCommand.ExecuteReader
                vIntTriggerError = 4
                If varLookAcdDnisOleDbDataReader.HasRows Then
                    vIntTriggerError = 9
                    'recupera una lista para ver 
                    i = 0
                    While varLookAcdDnisOleDbDataReader.Read
                        If Not String.IsNullOrEmpty(varLookAcdDnisOleDbDataReader("PH").ToString()) Then
                            varAcdDnisPh = varLookAcdDnisOleDbDataReader("PH").ToString.Trim
                        Else
                            varAcdDnisPh = ""
                        End If

                        If Not String.IsNullOrEmpty(varLookAcdDnisOleDbDataReader("RtnId").ToString()) Then
                            varAcdRoutingId = varLookAcdDnisOleDbDataReader("RtnId").ToString.Trim
                        Else
                            varAcdRoutingId = ""
                        End If


                        ' This uses the same trimmed, case-insensitive match as the ODBC branch.
                        If varAcdRoutingId.Trim.ToUpper = uagRtngId.ToString.Trim.ToUpper Then
                            lstDnisList.Items.Add(varAcdDnisPh.Trim)
                        End If
                    End While
                End If
                OledbConnEvviTix1.Close()
                Exit Sub
            Catch ex As Exception
                ' The IsNot Nothing test covers the case where no connection object has ever been
                ' created for the field.
                If OledbConnEvviTix1 IsNot Nothing Then OledbConnEvviTix1.Close()
                WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
                Exit Sub
            End Try
        Catch ex As Exception
            ' Errors outside the inner handler are logged with code 190003.
            WriteLogFilesACD("logAcd.log", "Error 190003, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
        End Try
    End Sub
#End Region

#Region "Set System Common Variables"

    ''' <summary>
    ''' Copies the selected campaign into the running campaign name (trimmed and upper-cased) and
    ''' the voicemail campaign (trimmed, case kept), then passes the upper-cased name to
    ''' SetCampaingFields. " Sales " gives "SALES" and "Sales". Both globals are set before that
    ''' call.
    ''' </summary>
    Private Sub cmdSetCampaign()

        vgstrRunningCampaignName = gvarDialerCampaignSelected.Trim.ToUpper
        varDialerVoiceMailCampaignSelected = gvarDialerCampaignSelected.Trim
        SetCampaingFields(gvarDialerCampaignSelected.Trim.ToUpper)

    End Sub

#End Region

End Class
