' Looks up the dial-plan rule that applies to a dialed number and publishes the result in three
' form-level fields: strDialPlanPrefixToDial, vstrDialPlanTrunkToDial and
' vglobalPhoneLenghtToDial. The rule rows come either from an ODBC stored procedure or from an OLE
' DB table query, chosen by two global flags. Both paths filter by vstrdataDialPlanSQLString and
' apply the same matching logic row by row, and the first matching row supplies the prefix, trunk
' and length. If no row matches, the prefix and trunk end up empty and the length -1. Callers must
' set vstrdataDialPlanSQLString and the connection globals before calling, then read the three
' output fields afterwards.
#Region " --- Options --- "
Option Explicit On
Option Compare Binary
#End Region

#Region " --- Imports --- "
Imports System
Imports System.IO
Imports System.IO.Ports
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports Microsoft.Win32
Imports System.Text       'Secure file encripting  and binary operations
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.PowerPacks
Imports DEx2Phone.ModuloConexion
#Region " --- NAudio components --- "
Imports NAudio
Imports NAudio.Wave
Imports NAudio.Wave.SampleProviders
Imports NAudio.CoreAudioApi
#End Region
#End Region

Partial Public Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    ' === Attributes ===
    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

#Region " --- SetDialPlanParameters --- "
    ''' <summary>
    ''' Precondition: sppNumberDialed must not be Nothing, because it is trimmed outside any Try
    ''' block and a null reference there would escape this sub.
    ''' </summary>
    Public Sub SetDialPlanParameters(ByVal sppNumberDialed As String)
        Dim vintLocalcurrentstep As Integer
        vintLocalcurrentstep = 1
        Dim sqlString As String = ""
        Dim ccdexDataReader As Odbc.OdbcDataReader
        Dim dbDataReader As OleDbDataReader
        ' The -1 starting values mean no match yet; vintIteratePhoneLenght in particular is
        ' published as -1 when no row applies.
        Dim vintPhoneLengthduringSearch As Integer = -1
        Dim vintSumOfVintLenSub As Integer
        Dim vintIteratePhoneLenght As Integer
        Dim vintPhoneLenghtSub As Integer
        Dim vintPhoneLenghtRte As Integer = -1
        Dim vstrSumOfVstrPrfxAll As String = ""
        Dim vstrSumOfVstrRouteAll As String = ""
        vintIteratePhoneLenght = -1
        vintPhoneLenghtSub = 0
        Dim vstrProviderToRoute As String = ""
        vintSumOfVintLenSub = -1
        ' The two string outputs are cleared up front so that an early Exit Sub or a failed query
        ' carries nothing over from an earlier call. vglobalPhoneLenghtToDial is written only at
        ' the end, so early exits leave its previous value in place.
        strDialPlanPrefixToDial = ""
        vstrDialPlanTrunkToDial = ""
        vstrSumOfVstrPrfxAll = ""
        vstrSumOfVstrRouteAll = ""
        vintLocalcurrentstep = 2
        ' Every rule compares against the trimmed length, so "  5551234 " counts as 7.
        vintPhoneLengthduringSearch = sppNumberDialed.Trim.Length
        ' Both flags must equal 1 for the stored-procedure path; any other combination falls
        ' through to the OLE DB query.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            sqlString = "{call spGetSQLdtSpDpln92001 (?)}"
            Dim ccdexCommand As Odbc.OdbcCommand = New Odbc.OdbcCommand(sqlString, sqlConncnConCCDEx)
            ccdexCommand.CommandType = CommandType.StoredProcedure
            ' Add Parameters to Command Parameters collection. 
            Dim ccdexparameter As OdbcParameter
            Try
                ' If adding or setting the parameter throws, the command is disposed and the sub
                ' leaves before the connection is opened. Prefix and trunk are then already
                ' cleared, but the phone length is untouched.
                ccdexparameter = ccdexCommand.Parameters.Add("@AccNm", System.Data.Odbc.OdbcType.NVarChar, 60)
                ccdexparameter.Value = vstrdataDialPlanSQLString.Trim
            Catch ex As Exception
                ccdexCommand.Dispose()
                Exit Sub
            End Try
            Try
                sqlConncnConCCDEx.Open()
                ccdexDataReader = ccdexCommand.ExecuteReader()
                ' Rows are tried in the order the procedure returns them, and the first match ends
                ' the loop through Exit While, so row order decides which rule wins.
                If ccdexDataReader.HasRows Then
                    vintLocalcurrentstep = 9
                    While ccdexDataReader.Read
                        ' Rows whose RtngDscn is null or empty are skipped. A non-empty value
                        ' other than 0, 1 or -1 matches no Case and is skipped as well.
                        If String.IsNullOrEmpty(ccdexDataReader.Item("RtngDscn").ToString) = False Then
                            Select Case ccdexDataReader.Item("RtngDscn")
                                ' Rule 0 matches purely on length: the row applies when sblng
                                ' equals the trimmed dialed length, e.g. sblng 7 for "5551234". A
                                ' null sblng becomes 0, which no non-empty number can equal. The
                                ' published length is the dialed length itself.
                                Case 0
                                    vintLocalcurrentstep = 12
                                    If String.IsNullOrEmpty(ccdexDataReader.Item("sblng").ToString) = False Then
                                        vintPhoneLenghtRte = ccdexDataReader.Item("sblng")
                                    Else
                                        vintPhoneLenghtRte = 0
                                    End If
                                    If vintPhoneLenghtRte = vintPhoneLengthduringSearch Then
                                        vintIteratePhoneLenght = vintPhoneLengthduringSearch
                                        If String.IsNullOrEmpty(ccdexDataReader.Item("pre").ToString) = False Then
                                            vstrSumOfVstrPrfxAll = ccdexDataReader.Item("pre")
                                        Else
                                            vstrSumOfVstrPrfxAll = ""
                                        End If
                                        If String.IsNullOrEmpty(ccdexDataReader.Item("trk").ToString) = False Then
                                            vstrSumOfVstrRouteAll = ccdexDataReader.Item("trk")
                                        Else
                                            vstrSumOfVstrRouteAll = ""
                                        End If
                                        Exit While
                                    End If
                                ' Rule 1 matches on leading digits: the first lngrtng characters
                                ' of the dialed number must equal rtng after trimming. For
                                ' example, lngrtng 3 with rtng "044" matches "0445512345678".
                                ' Strings.Left returns the whole string when lngrtng exceeds its
                                ' length and an empty string when it is 0, so a 0 or null lngrtng
                                ' only matches a blank rtng.
                                Case 1
                                    vintLocalcurrentstep = 12
                                    If String.IsNullOrEmpty(ccdexDataReader.Item("lngrtng").ToString) = False Then
                                        vintPhoneLenghtSub = ccdexDataReader.Item("lngrtng")
                                    Else
                                        vintPhoneLenghtSub = 0
                                    End If
                                    If String.IsNullOrEmpty(ccdexDataReader.Item("rtng").ToString) = False Then
                                        vstrProviderToRoute = ccdexDataReader.Item("rtng")
                                    Else
                                        vstrProviderToRoute = ""
                                    End If
                                    vintLocalcurrentstep = 10
                                    Dim dialedPrefix As String = Strings.Left(sppNumberDialed.Trim, vintPhoneLenghtSub)
                                    If vstrProviderToRoute.Trim = dialedPrefix.Trim Then
                                        ' This length is provisional. For rule 1 the published
                                        ' length is the row's sblng, which overwrites it below, or
                                        ' 0 when sblng is null.
                                        vintIteratePhoneLenght = vintPhoneLengthduringSearch
                                        If String.IsNullOrEmpty(ccdexDataReader.Item("pre").ToString) = False Then
                                            vstrSumOfVstrPrfxAll = ccdexDataReader.Item("pre")
                                        Else
                                            vstrSumOfVstrPrfxAll = ""
                                        End If
                                        If String.IsNullOrEmpty(ccdexDataReader.Item("trk").ToString) = False Then
                                            vstrSumOfVstrRouteAll = ccdexDataReader.Item("trk")
                                        Else
                                            vstrSumOfVstrRouteAll = ""
                                        End If
                                        If String.IsNullOrEmpty(ccdexDataReader.Item("sblng").ToString) = False Then
                                            vintIteratePhoneLenght = ccdexDataReader.Item("sblng")
                                        Else
                                            vintIteratePhoneLenght = 0
                                        End If
                                        Exit While
                                    End If
                                ' Rule -1 tests the same condition as rule 0, sblng equal to the
                                ' dialed length, but keeps the value in its own variable.
                                Case -1
                                    vintLocalcurrentstep = 12
                                    If String.IsNullOrEmpty(ccdexDataReader.Item("sblng").ToString) = False Then
                                        vintSumOfVintLenSub = ccdexDataReader.Item("sblng")
                                    Else
                                        vintSumOfVintLenSub = 0
                                    End If
                                    If vintSumOfVintLenSub = vintPhoneLengthduringSearch Then
                                        vintIteratePhoneLenght = vintPhoneLengthduringSearch
                                        If String.IsNullOrEmpty(ccdexDataReader.Item("pre").ToString) = False Then
                                            vstrSumOfVstrPrfxAll = ccdexDataReader.Item("pre")
                                        Else
                                            vstrSumOfVstrPrfxAll = ""
                                        End If
                                        If String.IsNullOrEmpty(ccdexDataReader.Item("trk").ToString) = False Then
                                            vstrSumOfVstrRouteAll = ccdexDataReader.Item("trk")
                                        Else
                                            vstrSumOfVstrRouteAll = ""
                                        End If
                                        Exit While
                                    Else
                                        vintLocalcurrentstep = 13
                                    End If
                            End Select
                        End If
                    End While
                End If
                ' The shared connection is closed on both the normal and the exception path. The
                ' next call's Open would otherwise throw because the connection is already open.
                sqlConncnConCCDEx.Close()
            Catch ex As Exception
                sqlConncnConCCDEx.Close()
                ' Any failure while opening, executing or reading is logged to Logfile.txt in the
                ' current directory. This includes a non-numeric sblng or lngrtng, or a negative
                ' lngrtng that Strings.Left rejects. Execution then continues to the publishing
                ' step with whatever the locals hold at that point.
                UpdateLog("Error 86009 " & ex.Message, CurDir().Trim & "\Logfile.txt")
            End Try
        Else
            ' This path reads the table directly. The text is stored in the form's sqlString
            ' member, not in the local variable of the same name.
            Me.sqlString = "Select * from dtSpDpln92001 where AccNm = ?"
            Try
                ' A new connection object is built for every call. If construction fails, the
                ' error is logged and the sub exits.
                OledbConnCCDEx1 = New OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                ' Failure to build the connection exits early, leaving the same partial reset as
                ' the ODBC parameter failure.
                UpdateLog("Error 86010 " & ex.Message, CurDir().Trim & "\Logfile.txt")
                Exit Sub
            End Try
            Dim dbcommand As System.Data.OleDb.OleDbCommand = New OleDb.OleDbCommand(Me.sqlString, OledbConnCCDEx1)
            dbcommand.CommandType = CommandType.Text
            ' OLE DB binds parameters by position to the ? placeholder, so the order of parameters
            ' matters, not this name.
            dbcommand.Parameters.AddWithValue("@AccNm", vstrdataDialPlanSQLString.Trim)
            Try
                OledbConnCCDEx1.Open()
                dbDataReader = dbcommand.ExecuteReader()
                vintLocalcurrentstep = 4
                If dbDataReader.HasRows Then
                    vintLocalcurrentstep = 9
                    ' The matching below repeats the ODBC branch rule for rule. A change to one
                    ' branch has to be made in the other to keep both data sources behaving the
                    ' same.
                    While dbDataReader.Read
                        If String.IsNullOrEmpty(dbDataReader.Item("RtngDscn").ToString) = False Then
                            Select Case dbDataReader.Item("RtngDscn")
                                Case 0
                                    vintLocalcurrentstep = 12
                                    If String.IsNullOrEmpty(dbDataReader.Item("sblng").ToString) = False Then
                                        vintPhoneLenghtRte = dbDataReader.Item("sblng")
                                    Else
                                        vintPhoneLenghtRte = 0
                                    End If
                                    If vintPhoneLenghtRte = vintPhoneLengthduringSearch Then
                                        vintIteratePhoneLenght = vintPhoneLengthduringSearch
                                        If String.IsNullOrEmpty(dbDataReader.Item("pre").ToString) = False Then
                                            vstrSumOfVstrPrfxAll = dbDataReader.Item("pre")
                                        Else
                                            vstrSumOfVstrPrfxAll = ""
                                        End If
                                        If String.IsNullOrEmpty(dbDataReader.Item("trk").ToString) = False Then
                                            vstrSumOfVstrRouteAll = dbDataReader.Item("trk")
                                        Else
                                            vstrSumOfVstrRouteAll = ""
                                        End If
                                        Exit While
                                    End If
                                Case 1
                                    vintLocalcurrentstep = 12
                                    If String.IsNullOrEmpty(dbDataReader.Item("lngrtng").ToString) = False Then
                                        vintPhoneLenghtSub = dbDataReader.Item("lngrtng")
                                    Else
                                        vintPhoneLenghtSub = 0
                                    End If
                                    If String.IsNullOrEmpty(dbDataReader.Item("rtng").ToString) = False Then
                                        vstrProviderToRoute = dbDataReader.Item("rtng")
                                    Else
                                        vstrProviderToRoute = ""
                                    End If
                                    vintLocalcurrentstep = 10
                                    ' A negative lngrtng makes Strings.Left throw. The exception
                                    ' ends the loop and is logged by the Catch below.
                                    Dim dialedPrefix As String = Strings.Left(sppNumberDialed.Trim, vintPhoneLenghtSub)
                                    If vstrProviderToRoute.Trim = dialedPrefix.Trim Then
                                        vintIteratePhoneLenght = vintPhoneLengthduringSearch
                                        If String.IsNullOrEmpty(dbDataReader.Item("pre").ToString) = False Then
                                            vstrSumOfVstrPrfxAll = dbDataReader.Item("pre")
                                        Else
                                            vstrSumOfVstrPrfxAll = ""
                                        End If
                                        If String.IsNullOrEmpty(dbDataReader.Item("trk").ToString) = False Then
                                            vstrSumOfVstrRouteAll = dbDataReader.Item("trk")
                                        Else
                                            vstrSumOfVstrRouteAll = ""
                                        End If
                                        If String.IsNullOrEmpty(dbDataReader.Item("sblng").ToString) = False Then
                                            vintIteratePhoneLenght = dbDataReader.Item("sblng")
                                        Else
                                            vintIteratePhoneLenght = 0
                                        End If
                                        Exit While
                                    End If
                                Case -1
                                    vintLocalcurrentstep = 12
                                    If String.IsNullOrEmpty(dbDataReader.Item("sblng").ToString) = False Then
                                        vintSumOfVintLenSub = dbDataReader.Item("sblng")
                                    Else
                                        vintSumOfVintLenSub = 0
                                    End If
                                    If vintSumOfVintLenSub = vintPhoneLengthduringSearch Then
                                        vintIteratePhoneLenght = vintPhoneLengthduringSearch
                                        If String.IsNullOrEmpty(dbDataReader.Item("pre").ToString) = False Then
                                            vstrSumOfVstrPrfxAll = dbDataReader.Item("pre")
                                        Else
                                            vstrSumOfVstrPrfxAll = ""
                                        End If
                                        If String.IsNullOrEmpty(dbDataReader.Item("trk").ToString) = False Then
                                            vstrSumOfVstrRouteAll = dbDataReader.Item("trk")
                                        Else
                                            vstrSumOfVstrRouteAll = ""
                                        End If
                                        Exit While
                                    Else
                                        vintLocalcurrentstep = 13
                                    End If
                            End Select
                        End If
                    End While
                End If
                OledbConnCCDEx1.Close()
                dbDataReader.Close()
            Catch ex As Exception
                OledbConnCCDEx1.Close()
                ' This uses the same 86010 code as the connection-construction failure, so the two
                ' are told apart only by the message text.
                UpdateLog("Error 86010 " & ex.Message, CurDir().Trim & "\Logfile.txt")
            End Try
        End If
        vintLocalcurrentstep = 18
        ' Publishing runs on every path that reaches here, including after a logged query error,
        ' in which case the prefix is empty.
        strDialPlanPrefixToDial = vstrSumOfVstrPrfxAll.Trim
        ' A trunk of "0" or "e" in any case means no trunk, and vstrDialPlanTrunkToDial keeps the
        ' empty value set at the start. For example, trk "2" publishes "2", while trk "E"
        ' publishes "".
        If vstrSumOfVstrRouteAll.Trim <> "0" And vstrSumOfVstrRouteAll.Trim.ToLower <> "e" Then
            vstrDialPlanTrunkToDial = vstrSumOfVstrRouteAll.Trim
        End If
        ' Here -1 means no row matched, and 0 means a rule-1 match whose sblng was null.
        vglobalPhoneLenghtToDial = vintIteratePhoneLenght
        If strDialPlanPrefixToDial.Trim <> "" Then
            If Strings.Left(sppNumberDialed.Trim, 1) = strDialPlanPrefixToDial.Trim And sppNumberDialed.Trim.Length > vglobalPhoneLenghtToDial Then
            End If
        End If
    End Sub
#End Region

End Class
