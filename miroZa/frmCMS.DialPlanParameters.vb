' Looks up dial-plan rules for the current account and uses the dialed number to pick a prefix, a
' trunk and an expected phone length. These are stored in the shared fields
' strDialPlanPrefixToDial, vstrDialPlanTrunkToDial and vglobalPhoneLenghtToDial. Two flags choose
' the data path: an ODBC stored procedure when both equal 1, otherwise a parameterized OleDb query
' on an Access table. Both paths filter by vstrdataDialPlanSQLString, which must be set before the
' call. Each path walks the returned rows in order and stops at the first row whose rule matches,
' so row order sets precedence, and errors are logged to Logfile.txt in the current directory
' rather than raised.
Imports miroZa.ModuloConexion 


Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the number as dialed, and every comparison uses its trimmed form. Nothing is returned;
    ''' results go only to the shared fields assigned after both branches.
    ''' </summary>
    Public Sub SetDialPlanParameters(ByVal sppNumberDialed As String)
        Dim debugStep = 0
        debugStep = 1

        Dim clnkString = ""
        Dim RsDp As Odbc.OdbcDataReader
        Dim RsDpole As OleDb.OleDbDataReader
        ' These are sentinel starting values. vLasBlngToDial is overwritten with the dialed
        ' length, and vLenghtToDialInitCondition stays -1 when no row matches, which is what
        ' callers then see in vglobalPhoneLenghtToDial.
        Dim vLasBlngToDial = -1
        Dim vReadSblng = -1
        Dim vPrefixToDial = ""
        Dim vForeignTrunkToDial = ""
        Dim vLenghtToDialInitCondition = -1
        Dim vReadLenghtRouting = 0
        Dim vRouting = ""
        Dim vLasBlngToDialRouting = -1
        Dim vCongestionTimeys As Integer

        ' Shared outputs are cleared first so that a failed lookup or a non-matching plan never
        ' leaves the prefix or trunk of a previous call in place.
        strDialPlanPrefixToDial = ""
        vstrDialPlanTrunkToDial = ""

        vPrefixToDial = ""
        vForeignTrunkToDial = ""

        debugStep = 2
        ' Length of the trimmed number, so " 5512345678 " gives 10; rules of type 0 and -1 are
        ' matched against this value.
        vLasBlngToDial = sppNumberDialed.Trim.Length

        'condicion para SQL SERVRE
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

            ' ODBC call escape syntax. The single ? is bound by position to the parameter added
            ' below, so the parameter's name plays no part in matching.
            clnkString = "{call spGetSQLdtSpDpln92001 (?)}"

            Dim SqlCmdCCnCCdDp As Odbc.OdbcCommand = New Odbc.OdbcCommand(clnkString, sqlConncnConEvviTix)
            SqlCmdCCnCCdDp.CommandType = CommandType.StoredProcedure

            Try

                Dim parm As Odbc.OdbcParameter

                ' The account key is bound as NVarChar(60). If building the parameter fails, the
                ' command is disposed and the method exits with the outputs already cleared and
                ' vglobalPhoneLenghtToDial unchanged.
                parm = SqlCmdCCnCCdDp.Parameters.Add("@AccNm", Odbc.OdbcType.NVarChar, 60) 'acentos
                parm.Value = vstrdataDialPlanSQLString.Trim

            Catch ex As Exception
                SqlCmdCCnCCdDp.Dispose()
                Exit Sub
            End Try

            Try
                ' Opening, reading and closing share one Try. An open or read failure is logged as
                ' 86009, and execution then continues to the assignment step with whatever values
                ' were reached.
                sqlConncnConEvviTix.Open()
                RsDp = SqlCmdCCnCCdDp.ExecuteReader()

                If RsDp.HasRows Then
                    debugStep = 9

                    While RsDp.Read()
                        ' DBNull.ToString yields an empty string, so rows with no RtngDscn are
                        ' skipped. The same IsNullOrEmpty test on the other columns maps nulls to
                        ' 0 or to an empty string.
                        If Not String.IsNullOrEmpty(RsDp("RtngDscn").ToString) Then

                            ' The column value is compared with the integer cases, and a value
                            ' other than 0, 1 or -1 matches no case, so the row is ignored. Values
                            ' stored in Integer variables are converted implicitly, so a
                            ' non-numeric entry throws and is logged by the outer Catch.
                            Select Case RsDp("RtngDscn")

                                Case 0

                                    debugStep = 12

                                    If Not String.IsNullOrEmpty(RsDp("sblng").ToString) Then
                                        vReadSblng = RsDp("sblng")
                                    Else
                                        vReadSblng = 0
                                    End If

                                    ' A type 0 rule applies only when its sblng equals the dialed
                                    ' length; sblng 10 matches "5512345678" but not "12345". A
                                    ' null sblng becomes 0, which no non-empty number matches.
                                    If vReadSblng <> vLasBlngToDial Then Continue While

                                    vLenghtToDialInitCondition = vLasBlngToDial

                                    If Not String.IsNullOrEmpty(RsDp("pre").ToString) Then
                                        vPrefixToDial = RsDp("pre")
                                    Else
                                        vPrefixToDial = ""
                                    End If

                                    If Not String.IsNullOrEmpty(RsDp("trk").ToString) Then
                                        vForeignTrunkToDial = RsDp("trk")
                                    Else
                                        vForeignTrunkToDial = ""
                                    End If

                                    ' The first matching row wins, and later rows are never read.
                                    Exit While


                                Case 1

                                    debugStep = 12

                                    If Not String.IsNullOrEmpty(RsDp("lngrtng").ToString) Then
                                        vReadLenghtRouting = RsDp("lngrtng")
                                    Else
                                        vReadLenghtRouting = 0
                                    End If

                                    If Not String.IsNullOrEmpty(RsDp("rtng").ToString) Then
                                        vRouting = RsDp("rtng")
                                    Else
                                        vRouting = ""
                                    End If

                                    debugStep = 10

                                    ' A type 1 rule compares the first lngrtng characters of the
                                    ' number with rtng. With "5512345678", lngrtng 2 and rtng
                                    ' "55", Left gives "55" and the row matches. Left returns the
                                    ' whole string when the count exceeds its length and an empty
                                    ' string for 0, so lngrtng 0 matches only an rtng that is
                                    ' empty after trimming.
                                    Dim vValidaRuteo = Microsoft.VisualBasic.Left(sppNumberDialed.Trim, vReadLenghtRouting)

                                    If vRouting.Trim <> vValidaRuteo.Trim Then Continue While

                                    vLenghtToDialInitCondition = vLasBlngToDial

                                    If Not String.IsNullOrEmpty(RsDp("pre").ToString) Then
                                        vPrefixToDial = RsDp("pre")
                                    Else
                                        vPrefixToDial = ""
                                    End If
                                    If Not String.IsNullOrEmpty(RsDp("trk").ToString) Then
                                        vForeignTrunkToDial = RsDp("trk")
                                    Else
                                        vForeignTrunkToDial = ""
                                    End If

                                    ' For a prefix match, the expected length comes from the row's
                                    ' sblng and replaces the dialed length assigned just above; a
                                    ' null gives 0.
                                    If Not String.IsNullOrEmpty(RsDp("sblng").ToString) Then
                                        vLenghtToDialInitCondition = RsDp("sblng")
                                    Else
                                        vLenghtToDialInitCondition = 0
                                    End If

                                    Exit While


                                ' A type -1 rule matches on length exactly like type 0, reading
                                ' sblng into its own variable; a mismatch simply moves on to the
                                ' next row.
                                Case -1

                                    debugStep = 12

                                    If Not String.IsNullOrEmpty(RsDp("sblng").ToString) Then
                                        vLasBlngToDialRouting = RsDp("sblng")
                                    Else
                                        vLasBlngToDialRouting = 0
                                    End If

                                    If vLasBlngToDialRouting = vLasBlngToDial Then

                                        vLenghtToDialInitCondition = vLasBlngToDial


                                        If Not String.IsNullOrEmpty(RsDp("pre").ToString) Then
                                            vPrefixToDial = RsDp("pre")
                                        Else
                                            vPrefixToDial = ""
                                        End If
                                        If Not String.IsNullOrEmpty(RsDp("trk").ToString) Then
                                            vForeignTrunkToDial = RsDp("trk")
                                        Else
                                            vForeignTrunkToDial = ""
                                        End If

                                        Exit While

                                    Else
                                        debugStep = 13
                                    End If
                            End Select

                        End If
                    End While
                End If

                ' Reached only when reading finishes normally; on an exception, the Catch below
                ' closes the connection instead.
                sqlConncnConEvviTix.Close()

            Catch ex As Exception

                sqlConncnConEvviTix.Close()
                UpdateLog("Error 86009 " & ex.Message, CurDir.Trim + "\Logfile.txt")

            End Try

            'condicion para access
        Else

            ' The Access path evaluates rules the same way as the ODBC branch. Rows come from a
            ' text query with no ORDER BY, so precedence follows the order the provider returns.
            sqlString = "Select * from dtSpDpln92001 where AccNm = ?"

            ' A failure here is logged as 86010 and the sub exits. If the connection cannot open,
            ' the error is logged as 86010 too.
            Try
                'True AccessDB
                OledbConnEvviTix1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                'False AccessDB
                UpdateLog("Error 86010 " & ex.Message, CurDir.Trim & "\Logfile.txt")
                Exit Sub
            End Try

            Dim OleDBCmdEvviTix1 As OleDb.OleDbCommand = New OleDb.OleDbCommand(sqlString, OledbConnEvviTix1)
            OleDBCmdEvviTix1.CommandType = CommandType.Text

            Try
                ' OleDb binds parameters by position, so the "@AccNm" name is only a label for the
                ' single ? in the query.
                OleDBCmdEvviTix1.Parameters.AddWithValue("@AccNm", vstrdataDialPlanSQLString.Trim)
                OledbConnEvviTix1.Open()
                RsDpole = OleDBCmdEvviTix1.ExecuteReader
                debugStep = 4

                If RsDpole.HasRows() Then 'cualquier registro 
                    debugStep = 9
                    While RsDpole.Read() 'recorremos cada registro

                        If Not String.IsNullOrEmpty(RsDpole("RtngDscn").ToString) Then

                            Select Case RsDpole("RtngDscn")

                                Case 0

                                    debugStep = 12

                                    If Not String.IsNullOrEmpty(RsDpole("sblng").ToString) Then
                                        vReadSblng = RsDpole("sblng")
                                    Else
                                        vReadSblng = 0
                                    End If

                                    ' Same length test as the type 0 rule in the ODBC branch.
                                    If vReadSblng <> vLasBlngToDial Then Continue While

                                    vLenghtToDialInitCondition = vLasBlngToDial


                                    If Not String.IsNullOrEmpty(RsDpole("pre").ToString) Then
                                        vPrefixToDial = RsDpole("pre")
                                    Else
                                        vPrefixToDial = ""
                                    End If

                                    If Not String.IsNullOrEmpty(RsDpole("trk").ToString) Then
                                        vForeignTrunkToDial = RsDpole("trk")
                                    Else
                                        vForeignTrunkToDial = ""
                                    End If

                                    Exit While


                                Case 1

                                    debugStep = 12

                                    If Not String.IsNullOrEmpty(RsDpole("lngrtng").ToString) Then
                                        vReadLenghtRouting = RsDpole("lngrtng")
                                    Else
                                        vReadLenghtRouting = 0
                                    End If


                                    If Not String.IsNullOrEmpty(RsDpole("rtng").ToString) Then
                                        vRouting = RsDpole("rtng")
                                    Else
                                        vRouting = ""
                                    End If

                                    debugStep = 10

                                    ' Same prefix test as the ODBC type 1 rule, so lngrtng 3 with
                                    ' rtng "044" matches "0445512345678".
                                    Dim vValidaRuteo = Microsoft.VisualBasic.Left(sppNumberDialed.Trim, vReadLenghtRouting)

                                    If vRouting.Trim <> vValidaRuteo.Trim Then Continue While

                                    vLenghtToDialInitCondition = vLasBlngToDial

                                    If Not String.IsNullOrEmpty(RsDpole("pre").ToString) Then
                                        vPrefixToDial = RsDpole("pre")
                                    Else
                                        vPrefixToDial = ""
                                    End If

                                    If Not String.IsNullOrEmpty(RsDpole("trk").ToString) Then
                                        vForeignTrunkToDial = RsDpole("trk")
                                    Else
                                        vForeignTrunkToDial = ""
                                    End If

                                    If Not String.IsNullOrEmpty(RsDpole("sblng").ToString) Then
                                        vLenghtToDialInitCondition = RsDpole("sblng")
                                    Else
                                        vLenghtToDialInitCondition = 0
                                    End If

                                    Exit While


                                Case -1

                                    debugStep = 12

                                    If Not String.IsNullOrEmpty(RsDpole("sblng").ToString) Then
                                        vLasBlngToDialRouting = RsDpole("sblng")
                                    Else
                                        vLasBlngToDialRouting = 0
                                    End If

                                    ' As in the ODBC branch, a length mismatch leaves this row and
                                    ' reads the next one.
                                    If vLasBlngToDialRouting = vLasBlngToDial Then

                                        vLenghtToDialInitCondition = vLasBlngToDial

                                        If Not String.IsNullOrEmpty(RsDpole("pre").ToString) Then
                                            vPrefixToDial = RsDpole("pre")
                                        Else
                                            vPrefixToDial = ""
                                        End If

                                        If Not String.IsNullOrEmpty(RsDpole("trk").ToString) Then
                                            vForeignTrunkToDial = RsDpole("trk")
                                        Else
                                            vForeignTrunkToDial = ""
                                        End If

                                        Exit While

                                    Else
                                        debugStep = 13
                                    End If

                            End Select

                        End If

                    End While

                End If

                OledbConnEvviTix1.Close()
                RsDpole.Close()

            Catch ex As Exception
                ' Open or read failures here are logged as 86010, and the method still continues
                ' to the assignment step.
                OledbConnEvviTix1.Close()
                UpdateLog("Error 86010 " & ex.Message, CurDir.Trim & "\Logfile.txt")
            End Try

        End If

        debugStep = 18

        ' Runs after either branch, including after a logged failure; when no row matched, the
        ' prefix is empty.
        strDialPlanPrefixToDial = vPrefixToDial.Trim

        ' A trunk of "0" or "e" (in either case) is not stored, so vstrDialPlanTrunkToDial keeps
        ' the empty string set at the start. For example, trk " E " is dropped while "3" is stored
        ' as "3".
        If vForeignTrunkToDial.Trim <> "0" And vForeignTrunkToDial.Trim.ToLower <> "e" Then
            vstrDialPlanTrunkToDial = vForeignTrunkToDial.Trim
        End If

        ' This is -1 when no row matched. For a type 0 or -1 match it equals the dialed length,
        ' and for a type 1 match it is the row's sblng.
        vglobalPhoneLenghtToDial = vLenghtToDialInitCondition

        If strDialPlanPrefixToDial.Trim <> "" Then
            If Microsoft.VisualBasic.Left(sppNumberDialed.Trim, 1) = strDialPlanPrefixToDial.Trim And sppNumberDialed.Trim.Length > vglobalPhoneLenghtToDial Then
                vCongestionTimeys = 0
            Else
                vCongestionTimeys = 0
            End If
        End If


    End Sub


 
End Class
