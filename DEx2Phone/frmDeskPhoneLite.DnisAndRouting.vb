' Reads call-routing and status data from the configured database into form-level arrays and a
' status file, and pushes the selected dialer campaign into the campaign fields. Every loader
' picks its path with the same test. When both m_gvintWorkingStoreProc_SQLServer_Enabled and
' m_gvintWorkingDatabaseType_SQLServer_Access equal 1, it calls a stored procedure over ODBC on
' the shared sqlConncnConCCDEx. Otherwise it runs plain SQL over OleDb on a new OledbConnCCDEx1
' built from gStrConnectionStringDB1. On the normal path each branch opens its connection, reads
' the rows and closes it again, so the shared ODBC connection must be closed when a loader starts.
' Errors are caught: the OleDb paths log them to logAcd.log, while the inner ODBC handlers only
' close the connection.
Imports System.Timers
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports AxVAXSIPUSERAGENTOCXLib

Imports NAudio.Wave
Imports NAudio.Wave.Compression
Imports System.Media
Imports System.IO
Imports Ixnelix


Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

#Region " Private Variables " 

#End Region



#Region " Populate Combos "


    ''' <summary>
    ''' Fills the parallel arrays vstrArraySkillSetDNISPhones and vstrArraySkillSetDNISMenus from
    ''' dtAcDnis55115, so that index i holds the PH and RtnId of the same row. A row whose PH or
    ''' RtnId is empty leaves that slot as it was, which keeps both arrays aligned by row even when
    ''' one column is blank. A result with no rows leaves both arrays untouched.
    ''' </summary>
    Public Sub fnFillDNIS()
        Dim vintError As Integer = 0
        Dim vstrSQL As String = ""

        Dim odbcReader As Odbc.OdbcDataReader
        Dim oledbReader As OleDb.OleDbDataReader

        Dim vCommand1stStColor As String = ""
        Dim intCount As Integer = 0

        Try

            ' Any other combination, including either flag at 0, falls through to the OleDb query
            ' in the Else branch.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                ' The procedure takes no parameters, and its rows must carry PH and RtnId columns,
                ' since both are read by name below.
                vstrSQL = "{call spGetSQLLstdtAcDnis55115 }"
                Dim odbcCmd As New Odbc.OdbcCommand(vstrSQL, sqlConncnConCCDEx)
                odbcCmd.CommandType = CommandType.StoredProcedure

                Try
                    ' Open throws if the shared connection is already open; the Catch below then
                    ' closes it and no rows are read.
                    sqlConncnConCCDEx.Open()

                    odbcReader = odbcCmd.ExecuteReader()

                    vintError = 4

                    If odbcReader.HasRows Then

                        vintError = 9 ' Expression problem 

                        ' This branch does not resize the arrays, so rows are written into them at
                        ' their current length. A row past the last index raises an exception, and
                        ' the Catch closes the connection while keeping the rows already stored.
                        Do While (odbcReader.Read())
                            ' Validation for empty data in tables 
                            If Not String.IsNullOrEmpty(odbcReader("PH").ToString()) Then
                                vstrArraySkillSetDNISPhones(intCount) = odbcReader("PH").ToString().Trim
                            End If

                            If Not String.IsNullOrEmpty(odbcReader("RtnId").ToString()) Then
                                vstrArraySkillSetDNISMenus(intCount) = odbcReader("RtnId").ToString().Trim
                            End If

                            ' intCount advances for every row, even when both columns were empty,
                            ' so a row's position in the result always matches its array index.
                            intCount = intCount + 1
                        Loop
                    End If
                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    sqlConncnConCCDEx.Close()
                End Try

            Else

                ' With no WHERE clause, every row of dtAcDnis55115 is loaded, in whatever order
                ' the database returns them.
                vstrSQL = "Select PH,RtnId from dtAcDnis55115"
                Try
                    ' Each call builds a new OleDb connection and stores it in OledbConnCCDEx1,
                    ' replacing the one held there.
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description.ToString)
                End Try

                Dim oledbCmd As New OleDb.OleDbCommand(vstrSQL, OledbConnCCDEx1)
                oledbCmd.CommandType = CommandType.Text

                Try
                    OledbConnCCDEx1.Open()

                    oledbReader = oledbCmd.ExecuteReader()

                    vintError = 4

                    If oledbReader.HasRows Then

                        vintError = 9 ' Expression problem 

                        ' For a SELECT, RecordsAffected is -1, so these ReDims produce empty
                        ' arrays (0 To -1) and drop any earlier contents; the loop below then
                        ' grows them one slot per row.
                        ReDim vstrArraySkillSetDNISPhones(0 To oledbReader.RecordsAffected)
                        ReDim vstrArraySkillSetDNISMenus(0 To oledbReader.RecordsAffected)

                        Do While (oledbReader.Read())
                            ' Example: with three rows, intCount 0 exceeds UBound -1 and the
                            ' arrays grow to one slot, then 1 grows them to two and 2 to three,
                            ' ending with indices 0 to 2.
                            If intCount > UBound(vstrArraySkillSetDNISPhones) Then
                                ReDim Preserve vstrArraySkillSetDNISPhones(intCount)
                                ReDim Preserve vstrArraySkillSetDNISMenus(intCount)
                            End If

                            ' Validation for empty data in tables 
                            If Not String.IsNullOrEmpty(oledbReader("PH").ToString()) Then
                                vstrArraySkillSetDNISPhones(intCount) = oledbReader("PH").ToString().Trim
                            End If

                            If Not String.IsNullOrEmpty(oledbReader("RtnId").ToString()) Then
                                vstrArraySkillSetDNISMenus(intCount) = oledbReader("RtnId").ToString().Trim
                            End If

                            intCount = intCount + 1


                        Loop
                    End If
                    OledbConnCCDEx1.Close()
                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
                End Try

            End If

        Catch ex As Exception
            WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
        End Try

    End Sub

    Public Sub SetLineModemDefault()
        ' SelectedIndex must be a valid item index or -1 to clear the selection; any other value
        ' makes the combo throw ArgumentOutOfRangeException.
        cboLineSel.SelectedIndex = vIntVoIpSipStationLineDefault
    End Sub

    ''' <summary>
    ''' Appends the non-empty statuses for the profile in vboolProfileCampaign to StatusCall.dat and
    ''' rebuilds vlstStatusColorArray, so that slot i holds the colour of the i-th status written.
    ''' The writer is opened before the Try blocks and closed in the outer Finally, which runs on
    ''' every way out of the method.
    ''' </summary>
    Public Sub GenerateStatusList()

        Dim vintError As Integer

        Dim vCommand1stStColor As String = ""

        Dim odbcReader As Odbc.OdbcDataReader
        Dim oledbReader As OleDb.OleDbDataReader

        Dim vstrSQL As String = ""
        vintError = 0

        Dim vRefresh As Boolean = False
        Dim intCount As Integer = 0

        ' GetCurrentDirectory is the process working directory, which can differ from the
        ' executable's folder, so the file lands wherever the process was started from.
        Dim loc As String = Directory.GetCurrentDirectory & "\StatusCall.dat"
        ' AppendText creates the file when it is missing and otherwise writes at its end, so
        ' statuses from successive calls accumulate in the same file.
        Dim vStreamStatus As StreamWriter = File.AppendText(loc)

        Try
            Try
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                    ' The procedure takes the profile as its only parameter, and its rows must
                    ' carry sttus and sttusClor columns.
                    vCommand1stStColor = "{call spGetSQLlstdtCfstts35108 (?)}"
                    Dim odbcCmd As New Odbc.OdbcCommand(vCommand1stStColor, sqlConncnConCCDEx)
                    odbcCmd.CommandType = CommandType.StoredProcedure

                    Try
                        ' campaign 
                        Dim parID As Odbc.OdbcParameter = odbcCmd.Parameters.Add("@prfle", Odbc.OdbcType.NVarChar, 60)
                        parID.Value = vboolProfileCampaign.Trim
                    Catch ex As Exception
                        odbcCmd.Dispose()
                        ' Exit Sub still passes through the outer Finally, so StatusCall.dat is
                        ' closed even when the parameter cannot be set.
                        Exit Sub
                    End Try

                    Try
                        sqlConncnConCCDEx.Open()

                        odbcReader = odbcCmd.ExecuteReader()

                        vintError = 4

                        If odbcReader.HasRows Then

                            vintError = 9
                            intCount = 0
                            Do While (odbcReader.Read())
                                ' Rows with an empty status are skipped entirely, writing nothing
                                ' and adding no colour slot, so the colour array matches the
                                ' statuses actually written.
                                If Not String.IsNullOrEmpty(odbcReader("sttus").ToString()) Then
                                    ' Write adds no line break, so consecutive statuses are
                                    ' appended end to end.
                                    vStreamStatus.Write(odbcReader("sttus").ToString().Trim())

                                    'fill status color array
                                    If Not String.IsNullOrEmpty(odbcReader("sttusClor").ToString()) Then
                                        ' Grows the array by one slot per status, holding 0
                                        ' when the colour is empty, so colours keep in step
                                        ' with the statuses.
                                        ReDim Preserve vlstStatusColorArray(0 To intCount)
                                        ' Val reads the leading number of the value, so "255"
                                        ' gives 255 and text that does not start with a number
                                        ' gives 0.
                                        vlstStatusColorArray(intCount) = Val(odbcReader("sttusClor"))
                                        intCount = intCount + 1
                                    Else
                                        ReDim Preserve vlstStatusColorArray(0 To intCount)
                                        vlstStatusColorArray(intCount) = 0.0
                                        intCount = intCount + 1
                                    End If
                                End If
                            Loop
                        End If
                        sqlConncnConCCDEx.Close()

                    Catch ex As Exception
                        sqlConncnConCCDEx.Close()
                    End Try
                Else

                    ' OleDb also binds by position, so the single ? takes the trimmed profile
                    ' added below; ordering by sttus fixes the order in which statuses and their
                    ' colours are stored.
                    vstrSQL = "select prfle,sttus,sttusClor" & " from dtCfstts35108 where prfle = ? order by sttus "

                    Try
                        OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                    Catch ex As Exception
                        WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                    End Try

                    Dim oledbCmd As New OleDb.OleDbCommand(vstrSQL, OledbConnCCDEx1)
                    oledbCmd.CommandType = CommandType.Text
                    ' AddWithValue infers the parameter type from the trimmed String value.
                    oledbCmd.Parameters.AddWithValue("@prfle", vboolProfileCampaign.Trim)

                    Try
                        OledbConnCCDEx1.Open()

                        oledbReader = oledbCmd.ExecuteReader()

                        vintError = 4

                        If oledbReader.HasRows Then

                            vintError = 9 ' Expression problem 

                            Do While (oledbReader.Read())

                                If Not String.IsNullOrEmpty(oledbReader("sttus").ToString()) Then
                                    vStreamStatus.Write(oledbReader("sttus").ToString().Trim())

                                    'fill status color array
                                    If Not String.IsNullOrEmpty(oledbReader("sttusClor").ToString()) Then
                                        ' Because intCount starts at 0, the first ReDim Preserve
                                        ' cuts any colour array left from an earlier call down to
                                        ' one slot. After the loop the array holds exactly one
                                        ' entry per status from this call, and with no rows it
                                        ' keeps its old contents.
                                        ReDim Preserve vlstStatusColorArray(0 To intCount)
                                        vlstStatusColorArray(intCount) = Val(oledbReader("sttusClor"))
                                        intCount = intCount + 1
                                    Else
                                        ReDim Preserve vlstStatusColorArray(0 To intCount)
                                        vlstStatusColorArray(intCount) = 0.0
                                        intCount = intCount + 1
                                    End If
                                End If
                            Loop
                        End If
                        OledbConnCCDEx1.Close()
                    Catch ex As Exception
                        OledbConnCCDEx1.Close()
                        WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
                    End Try

                End If

            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
            End Try

        Catch ex As Exception
            ' Reached only when one of the inner handlers itself throws, for example from
            ' WriteLogFilesACD; it logs to Logfile.txt in the current directory instead.
            UpdateLog("Error 180001 " & ex.Message, CurDir().Trim & "\Logfile.txt")
        Finally
            ' Close flushes the buffered text, so statuses written above are only certain to be on
            ' disk after this line.
            vStreamStatus.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Runs the routing query for frpSrcKey against dtAcRatv55102 and walks the matching rows,
    ''' adding 5 to the local intCount for each row whose rtnOptDs is non-empty. For example, three
    ''' such rows among four give 15. The tally stays local to this method.
    ''' </summary>
    Public Sub FillRoutingPathKey(ByVal frpSrcKey As String)
        Dim vintError As Integer
        Dim vstrSQL As String = ""

        Dim odbcReader As Odbc.OdbcDataReader
        Dim oledbReader As OleDb.OleDbDataReader

        Dim vCommand1stStColor As String = ""
        Dim intCount As Integer = 0

        Try
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                ' The procedure takes the routing key as its only parameter, and its rows must
                ' carry an rtnOptDs column.
                vCommand1stStColor = "{call spGetSQLSpAcRatv55102 (?)}"
                Dim odbcCmd As New Odbc.OdbcCommand(vCommand1stStColor, sqlConncnConCCDEx)
                odbcCmd.CommandType = CommandType.StoredProcedure

                Try
                    Dim paramObject As Odbc.OdbcParameter = odbcCmd.Parameters.Add("@IdRtnKyPd", Odbc.OdbcType.NVarChar, 15)
                    ' The key is trimmed before binding, so leading or trailing spaces in
                    ' frpSrcKey do not affect the match.
                    paramObject.Value = frpSrcKey.Trim
                Catch ex As Exception
                    odbcCmd.Dispose()
                End Try

                Try

                    sqlConncnConCCDEx.Open()

                    odbcReader = odbcCmd.ExecuteReader()

                    vintError = 4

                    If odbcReader.HasRows Then

                        vintError = 9 ' Expression problem 
                        intCount = 0

                        Do While (odbcReader.Read())
                            ' Validation for empty data in tables 
                            If Not String.IsNullOrEmpty(odbcReader("rtnOptDs").ToString()) Then

                                intCount = intCount + 5

                            End If

                        Loop

                    End If
                    sqlConncnConCCDEx.Close()

                Catch ex As Exception
                    sqlConncnConCCDEx.Close()
                End Try

            Else

                ' Of the columns select * returns, only rtnOptDs is read below.
                vstrSQL = "select * from dtAcRatv55102 where IdRtnKyPd = ?"

                Try
                    OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                Catch ex As Exception
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                End Try

                Dim oledbCmd As New OleDb.OleDbCommand(vstrSQL, OledbConnCCDEx1)
                oledbCmd.CommandType = CommandType.Text
                ' As with ODBC, the ? marker takes this value by position, not by the name
                ' @IdRtnKyPd.
                oledbCmd.Parameters.AddWithValue("@IdRtnKyPd", frpSrcKey.Trim)

                Try
                    OledbConnCCDEx1.Open()

                    oledbReader = oledbCmd.ExecuteReader()

                    vintError = 4

                    If oledbReader.HasRows Then

                        vintError = 9 ' Expression problem 
                        intCount = 0

                        Do While (oledbReader.Read())
                            ' Validation for empty data in tables 

                            If Not String.IsNullOrEmpty(oledbReader("rtnOptDs").ToString()) Then

                                intCount = intCount + 5

                            End If
                        Loop

                    End If
                    OledbConnCCDEx1.Close()
                Catch ex As Exception
                    OledbConnCCDEx1.Close()
                    WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
                End Try

            End If

        Catch ex As Exception
            WriteLogFilesACD("logAcd.log", "Error 190002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the dtAcDnis55115 rows for the routing id uagRtngId. For each row it reads PH and
    ''' RtnId into locals and compares the RtnId with the requested id. The locals are overwritten
    ''' row by row and nothing is kept after the method returns.
    ''' </summary>
    Public Sub DisplayDNIS(ByVal uagRtngId As String)

        Dim vintError As Integer = 0
        Dim vlngGotItDest As Integer = 0
        Dim intJobNmbr As Integer = 0

        Dim vstrPHNamePhoneDNIS As String

        Dim vstrPhoneResult, vstrMenuDNIS, vstrcaller_client, vstrCommand As String

        vstrPhoneResult = ""
        vstrMenuDNIS = ""
        vstrcaller_client = ""
        vstrPHNamePhoneDNIS = ""

        Dim odbcReader As Odbc.OdbcDataReader
        Dim oledbReader As OleDb.OleDbDataReader

        Dim stSettingAccessKey As String = ""

        vintError = 20

        Try
            Try

                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                    vstrCommand = "{call spGetSQLSpDnis55115 (?)}"
                    Dim odbcCmd As New Odbc.OdbcCommand(vstrCommand, sqlConncnConCCDEx)
                    odbcCmd.CommandType = CommandType.StoredProcedure

                    Try
                        Dim paramObject As Odbc.OdbcParameter = odbcCmd.Parameters.Add("@RtnId", Odbc.OdbcType.NVarChar, 60)
                        ' The id is trimmed before it is bound to the single ? marker of the
                        ' procedure call.
                        paramObject.Value = uagRtngId.Trim
                    Catch ex As Exception
                        odbcCmd.Dispose()
                        ' Leaves before the connection is opened, so no query runs when the
                        ' parameter cannot be set.
                        Exit Sub
                    End Try

                    Try
                        sqlConncnConCCDEx.Open()

                        odbcReader = odbcCmd.ExecuteReader()

                        vintError = 4

                        If odbcReader.HasRows Then

                            vintError = 9
                            vlngGotItDest = 0
                            ' loop for all records in dtAcDnis55115

                            Do While (odbcReader.Read())
                                ' Validation for empty data in tables 
                                If Not String.IsNullOrEmpty(odbcReader("PH").ToString()) Then
                                    vstrPhoneResult = odbcReader("PH").ToString().Trim
                                Else
                                    ' Resetting to empty stops a blank PH from carrying over the
                                    ' previous row's phone; the RtnId below is reset the same way.
                                    vstrPhoneResult = ""
                                End If

                                If Not String.IsNullOrEmpty(odbcReader("RtnId").ToString()) Then
                                    vstrMenuDNIS = odbcReader("RtnId").ToString().Trim
                                Else
                                    vstrMenuDNIS = ""
                                End If

                                ' Both sides are trimmed and upper-cased, so a RtnId of "menu1"
                                ' compares equal to a uagRtngId of " MENU1 ".
                                If vstrMenuDNIS.Trim.ToUpper = uagRtngId.Trim.ToUpper Then
                                End If

                            Loop


                        End If

                        sqlConncnConCCDEx.Close()

                    Catch ex As Exception
                        sqlConncnConCCDEx.Close()
                    End Try
                Else

                    ' vstrcaller_client holds the SQL text for this branch, and its ? marker takes
                    ' the trimmed uagRtngId added below.
                    vstrcaller_client = "Select * from dtAcDnis55115 where RtnId = ?"

                    Try
                        OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
                    Catch ex As Exception
                        WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & Err.Description)
                    End Try

                    Dim oledbCmd As New OleDb.OleDbCommand(vstrcaller_client, OledbConnCCDEx1)
                    oledbCmd.CommandType = CommandType.Text
                    oledbCmd.Parameters.AddWithValue("@RtnId", uagRtngId.Trim)

                    ' This Open and the read that follow have no inner handler; a failure here
                    ' goes to the Catch further down, which logs to logAcd.log.
                    OledbConnCCDEx1.Open()

                    oledbReader = oledbCmd.ExecuteReader()

                    vintError = 4

                    If oledbReader.HasRows Then

                        vintError = 9
                        vlngGotItDest = 0
                        ' loop for all records in dtAcDnis55115

                        Do While (oledbReader.Read())
                            'Validation for empty data in tables 
                            If Not String.IsNullOrEmpty(oledbReader("PH").ToString()) Then
                                vstrPhoneResult = oledbReader("PH").ToString().Trim
                            Else
                                vstrPhoneResult = ""
                            End If

                            If Not String.IsNullOrEmpty(oledbReader("RtnId").ToString()) Then
                                vstrMenuDNIS = oledbReader("RtnId").ToString().Trim
                            Else
                                vstrMenuDNIS = ""
                            End If

                            If vstrMenuDNIS.Trim.ToUpper = uagRtngId.Trim.ToUpper Then
                            End If
                        Loop

                    End If

                    OledbConnCCDEx1.Close()

                End If

            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
            End Try

        Catch ex As Exception
            WriteLogFilesACD("logAcd.log", "Error 190003, Setting activation key. Please Contact your system manager." & ex.Message.ToString)
        End Try


    End Sub

#End Region

#Region " Set Campaign in Dialer and VoiceMail  "

    Private Sub cmdSetCampaign()
        ' For a selected campaign of " sales ", the running name and SetCampaingFields get
        ' "SALES", while the voicemail campaign keeps "sales" in its original case.
        vgstrRunningCampaignName = gvarDialerCampaignSelected.Trim.ToUpper
        varDialerVoiceMailCampaignSelected = gvarDialerCampaignSelected.Trim

        SetCampaingFields(gvarDialerCampaignSelected.Trim.ToUpper)
    End Sub

#End Region

End Class
