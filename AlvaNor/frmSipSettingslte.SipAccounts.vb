' Keeps SIP accounts and their dial plans in the database for the two SIP settings forms. When
' stored procedures are enabled on SQL Server it goes through ClassDataControles stored-procedure
' calls, and otherwise through OleDb. Saving an account writes its controls and then calls
' ProcessDialPlanb, which deletes the account's dial plans and checks each "|"-separated entry
' against the sign pairs listed in dtSpDSrc92002. That table is reset and refilled for every
' entry, and each accepted entry becomes one dtSpDpln92001 row. The three Find helpers locate the
' signs and cut out the text between them, and deleting an account also removes its dial plans.
Imports System.Data.Odbc
Imports System.Windows.Forms.MessageBox
Imports System.Threading
Imports System.Math
Imports System.Net.Sockets
''' <summary>
''' The SIP accounts (dtSpSrvr92101) and their dial plans, kept by both SIP settings forms
''' (frmSipServerSettings and frmSipSettingslte): each passes itself or its own boxes.
''' </summary>
Module SipAccounts


#Region "DialPlan Management"

    ''' <summary>
    ''' The result starts False, so an exception caught by the outer handler also returns False.
    ''' When pdpboolUpdateDialPlan is False, no dial-plan row is written, but the account's old rows
    ''' are still deleted and the scratch table is still rewritten for each entry.
    ''' </summary>
    Public Function ProcessDialPlanb(ByVal pdpboolUpdateDialPlan As Boolean, ByVal txtDialPlan As TextBox, ByVal txtSipAccount As TextBox, ByRef vboolNewDialPlan As Boolean) As Boolean

        Dim clctrl As New ClassDataControles
        Dim Fld As String
        Dim StrSql As String = ""
        Dim lnResult As OdbcDataReader
        Dim lnResult2 As OdbcDataReader


        Dim rgxDialPlan() As String
        Dim rgxDialPlan1() As String
        Dim rgxDialPlan2() As String
        Dim Fld1_Results As String

        Dim Fnd As Boolean
        Dim ExstSpAcc As Boolean = False
        Dim fnddprc As Boolean = False
        Dim repeated As Boolean
        Dim CapStr, AddField, ValuesStr As String
        Dim CounterUp As Boolean = False
        Dim RecCount As Integer
        Dim FldRtngDscn As String
        Dim FldSb As String
        Dim result, FldLng As String
        Dim JustOneRtngDscn, RoutExt As Boolean
        Dim lngln As Long
        Dim RecCountResults As Integer
        Dim ModCounter As Integer = 0
        Dim PositionOpenDialPlan, PositionCloseDialPlan As Integer

        Dim jstonertgdscn As Boolean = False

        Dim tmpcol As String()

        ProcessDialPlanb = False

        ' tmpcol keeps the entries as typed, untrimmed. tmpcol2 is a second copy whose slots are
        ' overwritten with YES or NO and read at the end to decide the result. For example,
        ' "9(5)|8" gives two entries, and a trailing "|" gives a last empty entry.
        tmpcol = Split(txtDialPlan.Text, "|")

        Dim tmpcol2() As String
        tmpcol2 = Split(txtDialPlan.Text, "|")

        Try
            ' All of the account's rows are removed before any entry is checked, so entries
            ' dropped from the box disappear. A syntax error that leaves the loop early leaves the
            ' account with only the entries handled before it.
            DeleteDialPlan(txtSipAccount.Text.Trim)

            For Rc As Integer = 0 To (UBound(tmpcol))

                ' Clears every scratch row, so that only the sign pairs found in the current entry
                ' are flagged rdy when the rows are read back below.
                StrSql = "Update dtSpDSrc92002 set result='', leng=0, rdy=0 "
                Try

                Catch ex As Exception

                End Try
                Dim cmdSQLExistFieldFile As New OdbcCommand(StrSql, ModuloConexion.sqlConncnConCCDEx7)
                cmdSQLExistFieldFile.CommandType = CommandType.Text
                Try
                    sqlConncnConCCDEx7.Open()
                    cmdSQLExistFieldFile.ExecuteNonQuery()
                    sqlConncnConCCDEx7.Close()
                Catch CurrExcept As Exception
                    sqlConncnConCCDEx7.Close()
                End Try

                StrSql = "select * from dtSpDSrc92002"
                Try

                Catch ex2 As Exception

                End Try
                ' This reader on Ex6 stays open while each match is written to the same table
                ' through the separate Ex7 connection.
                Dim cmdSQLExistFieldFile2 As New OdbcCommand(StrSql, ModuloConexion.sqlConncnConCCDEx6)
                cmdSQLExistFieldFile2.CommandType = CommandType.Text
                Try
                    sqlConncnConCCDEx6.Open()
                    lnResult2 = cmdSQLExistFieldFile2.ExecuteReader

                    ModCounter = 4
                    If lnResult2.HasRows Then

                        While lnResult2.Read()

                            If Not String.IsNullOrEmpty(lnResult2.Item("src")) And lnResult2.Item("src").ToString.Trim <> "" Then

                                ' src holds an opening sign and a closing sign separated by "|":
                                ' element 0 is searched as the opening sign and element 1 as the
                                ' closing one.
                                rgxDialPlan = Split(lnResult2.Item("src").ToString.Trim, "|")

                                Fld1_Results = lnResult2.Item("src").ToString.Trim


                                fnddprc = False
                                ' Worked example: for a row whose src is "(|)" and the entry
                                ' "9(5)", the opening position is 2 and the closing position is 4
                                ' (InStr counts from 1); 0 means the sign is absent.
                                PositionOpenDialPlan = FindCharacterDialPlan(tmpcol(Rc).Trim, rgxDialPlan(0).Trim)

                                If PositionOpenDialPlan <> 0 Then
                                    ' A sign found twice in one entry is a syntax error. It marks
                                    ' the entry NO and jumps out of the whole loop, so later
                                    ' entries are not checked or saved.
                                    repeated = FindRepeatedCharDialPlan(tmpcol(Rc).Trim, rgxDialPlan(0).Trim)
                                    If repeated Then
                                        MsgBox("Syntax error, the sign " & rgxDialPlan(0).Trim & " is reapeated")
                                        fnddprc = False
                                        tmpcol2(Rc) = "NO"
                                        GoTo Exit0
                                    End If
                                End If


                                PositionCloseDialPlan = FindCharacterDialPlan(tmpcol(Rc).Trim, rgxDialPlan(1).Trim)

                                If PositionCloseDialPlan <> 0 Then
                                    repeated = FindRepeatedCharDialPlan(tmpcol(Rc).Trim, rgxDialPlan(1).Trim)
                                    If repeated Then
                                        MsgBox("Syntax error, the sign " & rgxDialPlan(1).Trim & " is repeated")
                                        fnddprc = False
                                        tmpcol2(Rc) = "NO"
                                        GoTo Exit0
                                    End If
                                End If


                                ' Both signs present matches the pair. Neither present skips the
                                ' row without error. Exactly one present is a syntax error that
                                ' also ends the loop.
                                If PositionOpenDialPlan <> 0 And PositionCloseDialPlan <> 0 Then
                                    fnddprc = True
                                Else
                                    fnddprc = False
                                    If PositionCloseDialPlan = 0 And PositionOpenDialPlan <> 0 Then
                                        MsgBox("Syntax error. there is a " & rgxDialPlan(0).Trim & " without  " & rgxDialPlan(1).Trim)
                                        ExstSpAcc = False
                                        tmpcol2(Rc) = "NO"
                                        GoTo Exit0
                                    ElseIf PositionOpenDialPlan = 0 And PositionCloseDialPlan <> 0 Then
                                        MsgBox("Syntax error. there is a " & rgxDialPlan(1).Trim & "  without " & rgxDialPlan(0).Trim)
                                        ExstSpAcc = False
                                        tmpcol2(Rc) = "NO"
                                        GoTo Exit0
                                    ElseIf PositionOpenDialPlan = 0 And PositionCloseDialPlan = 0 Then
                                        fnddprc = False
                                        ExstSpAcc = False
                                    End If
                                End If

                                If fnddprc Then
                                    ExstSpAcc = True
                                    ' With the example above, result is Mid("9(5)", 3, 1) = "5"
                                    ' and leng is 1. A closing sign placed before the opening one
                                    ' yields "" and leng 0, and the row is still flagged rdy.
                                    result = FindSubStringContentDialPlan(tmpcol(Rc).Trim, PositionOpenDialPlan, PositionCloseDialPlan)

                                    lngln = result.Length

                                    ValuesStr = ""
                                    ValuesStr = ValuesStr & ", result = '" & result.Trim.Replace("'", "''") & "'"
                                    ValuesStr = ValuesStr & ", leng = " & lngln

                                    ' rdy is written as -1 for Access (type 0) and as 1 for SQL
                                    ' Server. Both values read as True in the check on the second
                                    ' pass.
                                    If m_gvintWorkingDatabaseType_SQLServer_Access = 0 Then
                                        ValuesStr = ValuesStr & ", rdy = " & -1
                                    Else    'sql server
                                        ValuesStr = ValuesStr & ", rdy = " & 1
                                    End If

                                    If Strings.Left(ValuesStr.Trim, 1) = "," Then
                                        ValuesStr = Strings.Right(ValuesStr.Trim, ValuesStr.Length - 1)
                                    End If

                                    ' The update matches by src, so every scratch row sharing that
                                    ' src receives the same result.
                                    StrSql = "Update dtSpDSrc92002 set " & ValuesStr & " where src = '" & Fld1_Results.Trim.Replace("'", "''") & "'"

                                    Dim cmdSQLExistFieldFile1 As New OdbcCommand(StrSql, ModuloConexion.sqlConncnConCCDEx7)
                                    cmdSQLExistFieldFile1.CommandType = CommandType.Text
                                    Try
                                        sqlConncnConCCDEx7.Open()
                                        cmdSQLExistFieldFile1.ExecuteNonQuery()
                                        sqlConncnConCCDEx7.Close()
                                    Catch CurrExcept1 As Exception
                                        sqlConncnConCCDEx7.Close()
                                    End Try

                                    Thread.Sleep(10)
                                End If
                            End If
                        End While

                    Else
                        ExstSpAcc = False
                    End If
                    sqlConncnConCCDEx6.Close()

                Catch CurrExcept2 As Exception
                    sqlConncnConCCDEx6.Close()
                End Try

                Thread.Sleep(50)
                RecCount = 0
                CounterUp = False
                RoutExt = False
                JustOneRtngDscn = False
                jstonertgdscn = False

                ' The caller's ByRef flag is cleared during the first entry and stays False
                ' afterwards.
                If vboolNewDialPlan Then
                    vboolNewDialPlan = False
                End If

                'actualizamos las tablas accdb con las estrucuturas
                Fnd = clctrl.FindIfExistFieldDataTableSp((New String() {"dpln", "AccNm"}), New Object() {tmpcol(Rc).Trim, txtSipAccount.Text.Trim}, "SpGetSQLDialplninfdtSpDpln92001", ModuloConexion.sqlConnCCDExOdbcSrc3)

                ' Three strings are built in step: the column list and the value list for an
                ' insert, and the SET clause for an update. Each piece is prefixed by a comma,
                ' which is stripped before use. Fnd, looked up just above for this entry and
                ' account, later chooses between update and insert.
                CapStr = ""
                AddField = ""
                ValuesStr = ""

                StrSql = "select * from dtSpDSrc92002"
                Try

                Catch ex3 As Exception

                End Try
                Dim cmdSQLExistFieldFile3 As New OdbcCommand(StrSql, ModuloConexion.sqlConncnConCCDEx5)
                cmdSQLExistFieldFile3.CommandType = CommandType.Text

                Dim strresultsaccess(9) As String
                Dim paramresultsaccess(9) As Object
                Dim cntsp2 As Integer = 0
                Dim lngrn As String = ""
                Dim lngrn2 As Object = Nothing
                Try
                    sqlConncnConCCDEx5.Open()
                    lnResult = cmdSQLExistFieldFile3.ExecuteReader
                    If lnResult.HasRows Then
                        While lnResult.Read()
                            ' Only the pairs flagged on the first pass count here, so RecCount is
                            ' the number of sign pairs matched in this entry.
                            If Not String.IsNullOrEmpty(lnResult.Item("rdy")) And lnResult.Item("rdy") = True Then
                                RecCount = RecCount + 1
                                ' FldSrc, FldRes and FldLng name the target dtSpDpln92001 columns
                                ' for the sign text, the extracted result and its length. A row
                                ' adds only the columns it names.
                                If Not String.IsNullOrEmpty(lnResult.Item("FldSrc")) Then
                                    FldRtngDscn = lnResult.Item("FldSrc")
                                    CapStr = CapStr & "," & FldRtngDscn
                                    AddField = AddField & ",'" & lnResult.Item("src").ToString.Trim.Replace("'", "''") & "'"
                                    ValuesStr = ValuesStr & ", " & FldRtngDscn & " = " & "'" & lnResult.Item("src").ToString.Trim.Replace("'", "''") & "'"
                                    ' The flags record which target columns were filled: strrtng,
                                    ' strsb or strtrk, compared case-insensitively after trimming.
                                    Select Case FldRtngDscn.Trim.ToLower
                                        Case "strrtng"
                                            JustOneRtngDscn = True
                                        Case "strsb"
                                            CounterUp = True
                                        Case "strtrk"
                                            RoutExt = True

                                            jstonertgdscn = False
                                            ' When the strtrk pair encloses "E" or nothing, the
                                            ' row is written further on with RtngDscn -1 and
                                            ' RtnExt set, in place of the strrtng-based RtngDscn
                                            ' value.
                                            If lnResult.Item("result").ToString.Trim = "E" Or lnResult.Item("result").ToString.Trim = "" Then
                                                jstonertgdscn = True
                                                JustOneRtngDscn = False
                                            End If
                                    End Select
                                End If

                                If Not String.IsNullOrEmpty(lnResult.Item("FldRes")) Then
                                    FldSb = lnResult.Item("FldRes")
                                    CapStr = CapStr & "," & FldSb
                                    AddField = AddField & ",'" & lnResult.Item("result").ToString.Trim.Replace("'", "''") & "'"
                                    ValuesStr = ValuesStr & ", " & FldSb & " = " & "'" & lnResult.Item("result").ToString.Trim.Replace("'", "''") & "'"
                                End If

                                If Not String.IsNullOrEmpty(lnResult.Item("FldLng")) Then
                                    FldLng = lnResult.Item("FldLng")
                                    CapStr = CapStr & "," & FldLng
                                    ' leng goes in unquoted, as a number, unlike the quoted text
                                    ' values above.
                                    AddField = AddField & "," & lnResult.Item("leng")
                                    ValuesStr = ValuesStr & ", " & FldLng & " = " & lnResult.Item("leng")
                                End If
                                cntsp2 = cntsp2 + 1
                            End If
                        End While
                    End If
                    sqlConncnConCCDEx5.Close()
                Catch CurrExcept23 As Exception
                    sqlConncnConCCDEx5.Close()
                End Try

                ' With RecCount of 0 or 1, for example an empty entry after a trailing "|",
                ' nothing is written and the slot is marked neither YES nor NO, so that entry does
                ' not make the result False.
                If RecCount > 1 Then
                    ' An entry is accepted only when both the strsb and strtrk pairs were matched.
                    ' Otherwise the Else below marks it NO and shows a syntax error.
                    If CounterUp And RoutExt Then
                        CapStr = CapStr & ",dpln"
                        AddField = AddField & "," & "'" & Trim(tmpcol(Rc)).Replace("'", "''") & "'"
                        ValuesStr = ValuesStr & ", " & "dpln = '" & Trim(tmpcol(Rc)).Replace("'", "''") & "'"

                        CapStr = CapStr & ",AccNm"
                        AddField = AddField & "," & "'" & Trim(txtSipAccount.Text).Replace("'", "''") & "'"
                        ValuesStr = ValuesStr & ", " & "AccNm = '" & Trim(txtSipAccount.Text).Replace("'", "''") & "'"
                        ' Enbld uses the same true encoding as rdy: -1 for Access and 1 for SQL
                        ' Server.
                        CapStr = CapStr & ",Enbld"
                        If m_gvintWorkingDatabaseType_SQLServer_Access = 0 Then
                            AddField = AddField & "," & -1
                            ValuesStr = ValuesStr & ", " & "Enbld" & " = " & -1
                        Else    'sql server
                            AddField = AddField & "," & 1
                            ValuesStr = ValuesStr & ", " & "Enbld" & " = " & 1
                        End If

                        If jstonertgdscn Then
                            CapStr = CapStr & ",RtngDscn"
                            AddField = AddField & "," & -1
                            ValuesStr = ValuesStr & ", " & "RtngDscn" & " = " & -1
                            CapStr = CapStr & ",RtnExt"

                            If m_gvintWorkingDatabaseType_SQLServer_Access = 0 Then
                                AddField = AddField & "," & -1
                                ValuesStr = ValuesStr & ", " & "RtnExt" & " = " & -1
                            Else    'sql server
                                AddField = AddField & "," & 1
                                ValuesStr = ValuesStr & ", " & "RtnExt" & " = " & 1

                            End If
                        Else
                            ' RtnExt is 0 here. RtngDscn is 1 when a strrtng pair was matched and
                            ' 0 when it was not.
                            CapStr = CapStr & ",RtnExt"
                            AddField = AddField & "," & 0
                            ValuesStr = ValuesStr & ", " & "RtnExt" & " = " & 0
                            If JustOneRtngDscn Then
                                CapStr = CapStr & ",RtngDscn"
                                AddField = AddField & "," & 1
                                ValuesStr = ValuesStr & ", " & "RtngDscn" & " = " & 1
                            Else
                                CapStr = CapStr & ",RtngDscn"
                                AddField = AddField & "," & 0
                                ValuesStr = ValuesStr & ", " & "RtngDscn" & " = " & 0
                            End If
                        End If
                        ' YES is set before the save. A failed save below overwrites it with NO.
                        tmpcol2(Rc) = "YES"
                        If pdpboolUpdateDialPlan Then
                            StrSql = ""
                            If Fnd Then
                                ' For an update only the SET clause loses its leading comma. The
                                ' insert branch strips the column list and the value list instead.
                                If Strings.Left(Trim(ValuesStr), 1) = "," Then
                                    ValuesStr = Strings.Right(Trim(ValuesStr), Len(ValuesStr) - 1)
                                End If
                                StrSql = "Update dtSpDpln92001 set " & ValuesStr & " where dpln = '" & Trim(tmpcol(Rc)).Replace("'", "''") & "' and AccNm  = '" & Trim(txtSipAccount.Text).Replace("'", "''") & "'"

                            Else
                                If Strings.Left(Trim(CapStr), 1) = "," Then
                                    CapStr = Strings.Right(Trim(CapStr), Len(CapStr) - 1)
                                End If
                                If Strings.Left(Trim(AddField), 1) = "," Then
                                    AddField = Strings.Right(Trim(AddField), Len(AddField) - 1)
                                End If

                                StrSql = "Insert into dtSpDpln92001 ( " & CapStr & " )  " & "values (" & AddField & ")"

                            End If

                            Try

                            Catch ex4 As Exception

                            End Try

                            ' The write uses its own Ex8 connection, separate from the ones used
                            ' to read and update the scratch table.
                            Dim cmdSQLExistFieldFile4 As New OdbcCommand(StrSql, ModuloConexion.sqlConncnConCCDEx8)
                            cmdSQLExistFieldFile4.CommandType = CommandType.Text
                            Try
                                sqlConncnConCCDEx8.Open()

                                cmdSQLExistFieldFile4.ExecuteNonQuery()
                                sqlConncnConCCDEx8.Close()
                            Catch CurrExcept1 As Exception
                                sqlConncnConCCDEx8.Close()
                                ' An entry that was not saved is marked NO, so the function returns False.
                                tmpcol2(Rc) = "NO"
                                MsgBox("The Dial Plan : ( " & tmpcol(Rc).Trim & ")  was not saved. " & CurrExcept1.Message, MsgBoxStyle.Critical)
                            End Try
                        End If
                    Else
                        tmpcol2(Rc) = "NO"
                        MsgBox("The Dial Plan : ( " & tmpcol(Rc).Trim & ")  has syntax error.", MsgBoxStyle.Critical)
                    End If
                End If

            Next

' Every path out of the loop reaches this label, both at the normal end and through the GoTo jumps
' on a syntax error.
Exit0:
            ' A syntax error jumps here out of the delimiter rows' reader, whose connection the next
            ' check opens again.
            sqlConncnConCCDEx6.Close()

            ' The result is False when an entry is marked NO: its syntax error or failed save was shown.
            ProcessDialPlanb = True
            For Rc As Integer = 0 To UBound(tmpcol2)
                If tmpcol2(Rc) = "NO" Then
                    ProcessDialPlanb = False

                End If

            Next

        Catch ex As Exception
            ' The error goes to Logfile.txt in the current directory. The function then returns
            ' the False it started with.
            UpdateLog("Error 811016 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try

    End Function

#End Region


    ''' <summary>
    ''' Deletes the dial-plan rows (dtSpDpln92001) of the SIP account pAccount.
    ''' </summary>
    Public Sub DeleteDialPlan(ByVal pAccount As String)
        ' ODBC binds "?" placeholders by position, so the parameter name given below is not used
        ' for matching; only its order counts.
        Dim cmdDelete As New OdbcCommand("DELETE FROM dtSpDpln92001 WHERE AccNm = ?", ModuloConexion.sqlConncnConCCDEx7)
        cmdDelete.Parameters.AddWithValue("@AccNm", pAccount.Trim)
        Try
            sqlConncnConCCDEx7.Open()
            cmdDelete.ExecuteNonQuery()
        Catch ex As Exception
            UpdateLog("Error 3901010 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        Finally
            ' Finally closes the connection on both success and error. Errors are logged, not
            ' raised, so ProcessDialPlanb and DeleteSipAccount carry on after a failed delete.
            sqlConncnConCCDEx7.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Position (from 1) of pSign in pText, 0 when absent.
    ''' </summary>
    Public Function FindCharacterDialPlan(ByVal pText As String, ByVal pSign As String) As Integer
        ' CompareMethod.Text makes the search case-insensitive, so a letter sign matches either
        ' case. For example, "9(5)" with "(" gives 2.
        Return InStr(1, pText, pSign, CompareMethod.Text)
    End Function

    ''' <summary>
    ''' True when pSign occurs more than once in pText.
    ''' </summary>
    Public Function FindRepeatedCharDialPlan(ByVal pText As String, ByVal pSign As String) As Boolean
        Dim lFirst As Integer = InStr(1, pText, pSign, CompareMethod.Text)
        ' The second search starts just past the first match, so overlapping hits do not count.
        ' For example, "((" with "(" is True, while "aaa" with "aa" is False.
        Return lFirst > 0 AndAlso InStr(lFirst + pSign.Length, pText, pSign, CompareMethod.Text) > 0
    End Function

    ''' <summary>
    ''' The text between the opening sign at pOpen and the closing sign at pClose.
    ''' </summary>
    Public Function FindSubStringContentDialPlan(ByVal pText As String, ByVal pOpen As Integer, ByVal pClose As Integer) As String
        If pClose <= pOpen Then Return ""
        ' This skips one character after the position of the opening sign and stops before the
        ' closing one. For example, "9(5)" with 2 and 4 gives "5", and adjacent signs give "".
        Return Mid(pText, pOpen + 1, pClose - pOpen - 1)
    End Function

    ''' <summary>
    ''' Shows the account pAccount in the dtSpSrvr92101 controls of pForm, cleared first so that
    ''' nothing of the account shown before stays.
    ''' </summary>
    Public Sub DisplaySipAccount(ByVal pForm As Form, ByVal pDataSet As DataSet, ByVal txtSipAccount As TextBox, ByVal pAccount As String)
        ' Clearing comes first because the loaders fill only the controls that have data, so
        ' values of the previously shown account could otherwise stay.
        fnClearControlsTableRecursive(pForm, "dtSpSrvr92101")
        txtSipAccount.Text = pAccount.Trim
        Dim clctrl As New ClassDataControles
        ' The stored-procedure path is used only when stored procedures are enabled and the
        ' database type is SQL Server (1). Every other combination loads through OleDb by accnm.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            clctrl.DisplayDataTableSp(pForm, "dtSpSrvr92101", "P", pDataSet, "spGetSQLTablesdtSpSrvr92101", sqlConncnConCCDEx)
        Else
            clctrl.DisplayDataTableOledb(pForm, "dtSpSrvr92101", "*", "accnm", pAccount.Trim, OledbConnCCDEx3)
        End If
    End Sub

    ''' <summary>
    ''' Stores pAccount as the default account (dtCfCfgn35001.SpAccntDef), the one the SIP settings
    ''' forms open with.
    ''' </summary>
    Public Sub SetSipAccountDefault(ByVal pAccount As String)
        ChangeIdFieldValueVariantAnyTableCfg("SpAccntDef", pAccount.Trim, "dtCfCfgn35001")
        ' The module-level variable is updated as well as the stored configuration, so the running
        ' session sees the new default without reading it back.
        vstrSipServerAccountSelectedDefault = pAccount.Trim
    End Sub

    ''' <summary>
    ''' Readies txtDialPlan for one more dial plan, typed after the ones shown and separated by "|".
    ''' </summary>
    Public Sub AddDialPlan(ByVal txtDialPlan As TextBox)
        ' A "|" is added only when text exists, so an empty box starts without a leading
        ' separator.
        If txtDialPlan.Text.Trim <> "" Then
            txtDialPlan.Text = txtDialPlan.Text.Trim & "|"
        End If
        txtDialPlan.Focus()
        ' Putting the caret at the end lets the next dial plan be typed straight after the
        ' separator.
        txtDialPlan.SelectionStart = txtDialPlan.Text.Length
    End Sub

    ''' <summary>
    ''' Saves the dtSpSrvr92101 controls of pForm (an update when the account exists, else an insert,
    ''' after which the account tree is filled again) and then its dial plans. False, with nothing
    ''' saved, while a required control is empty; False too when a dial plan fails its check.
    ''' </summary>
    Public Function SaveSipAccount(ByVal pForm As Form, ByVal pDataSet As DataSet, ByVal pTree As TreeView, ByVal txtSipAccount As TextBox, ByVal txtDialPlan As TextBox, ByRef vboolNewDialPlan As Boolean) As Boolean
        ' A non-Nothing result means a required control is empty. The colours are reset and
        ' nothing is written, neither the account nor its dial plans.
        If Not fnCheckIfCtrlReadyRecursive(pForm) Is Nothing Then
            MsgBox("Please completed the required fields.")
            fnResetColorCtrlReadyRecursive(pForm)
            Return False
        End If
        Dim clctrl As New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' This check chooses between update and insert for the account shown on pForm, and
            ' each database path uses its own connections for the check and the write.
            If clctrl.GetIfUpdateOrInsertDataTableSp(pForm, "dtSpSrvr92101", "P", pDataSet, "spGetSQLTablesdtSpSrvr92101", sqlConncnConCCDEx2) Then
                clctrl.UpdateInsertDataTableSp(pForm, "dtSpSrvr92101", "P", pDataSet, "SpUpdateSQLSpAccNmSrvr92101", sqlConncnConCCDEx3)
            Else
                clctrl.UpdateInsertDataTableSp(pForm, "dtSpSrvr92101", "P", pDataSet, "SpInsertSQLSpAccNmSrvr92101", sqlConncnConCCDEx3)
                ' The tree is filled again only after an insert, since an update leaves the list
                ' of account names unchanged.
                clctrl.FillTreeveiewSql(pTree, "AccNm", "spGetSQLSpAccNmSrvr92101AllFlds", 2, "SIP Domain", sqlConncnConCCDEx, 0)
            End If
        Else
            If clctrl.GetIfUpdateOrInsertDataTableOledb("dtSpSrvr92101", "*", "accnm", txtSipAccount.Text.Trim, OledbConnCCDEx1) Then
                clctrl.UpdateDataTableOledb(pForm, "dtSpSrvr92101", "P", pDataSet, OledbConnCCDEx2)
            Else
                clctrl.InsertDataTableOledb(pForm, "dtSpSrvr92101", pDataSet, OledbConnCCDEx2)
                clctrl.FillTreeveiewOledb(pTree, "AccNm", "select * from dtSpSrvr92101", 1, "SIP Domain", OledbConnCCDEx3, 0)
            End If
        End If
        ' Dial plans are always processed with writing enabled, so the box's entries replace the
        ' account's stored ones, and this function returns their result.
        Return ProcessDialPlanb(True, txtDialPlan, txtSipAccount, vboolNewDialPlan)
    End Function

    ''' <summary>
    ''' Deletes the account pAccount shown on pForm and its dial plans, and fills the tree again.
    ''' </summary>
    Public Sub DeleteSipAccount(ByVal pForm As Form, ByVal pDataSet As DataSet, ByVal pTree As TreeView, ByVal pAccount As String)
        Dim clctrl As New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' On this path the account to delete comes from pForm's controls. The OleDb path uses
            ' pAccount.
            clctrl.DeleteCtrlDataTableSp(pForm, "dtSpSrvr92101", "P", pDataSet, "SpDeleteSQLSpAccNmSrvr92101", sqlConncnConCCDEx2)
            clctrl.FillTreeveiewSql(pTree, "AccNm", "spGetSQLSpAccNmSrvr92101AllFlds", 2, "SIP Domain", sqlConncnConCCDEx, 0)
        Else
            clctrl.DeleteCtrlDataTableOledb("dtSpSrvr92101", "accnm", pAccount.Trim, OledbConnCCDEx3)
            clctrl.FillTreeveiewOledb(pTree, "AccNm", "select * from dtSpSrvr92101", 1, "SIP Domain", OledbConnCCDEx3, 0)
        End If
        ' The dial plans are removed last and by name, so they go even after the account row
        ' itself has been deleted.
        DeleteDialPlan(pAccount)
    End Sub

End Module
