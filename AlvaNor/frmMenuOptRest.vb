Option Strict Off
Option Explicit On
Imports System.Data.Odbc
Imports System.Data.OleDb
Partial Public Class frmMenuOptRest
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

	''' <summary>
	''' Set by FindGroupInformations and read after it returns. That method leaves them unchanged
	''' when it finds no row for the group.
	''' </summary>
	Public vstrAgentQueueDs As String
	Public vstrGroupExtension As String
	Public vstrLogonQueue As String

	''' <summary>
	''' Fills lstDisplay with descriptions and lstKeyOptions with key options of every menu option
	''' whose tagPrfle contains one of the comma-separated tags in dlvGroupOptionsTag.
	''' </summary>
	Sub DisplayListViewMenuOptions(ByVal dlvGroupOptionsTag As String, ByVal lstDisplay As System.Windows.Forms.ListBox, ByVal lstKeyOptions As System.Windows.Forms.ListBox)

		Dim mdtUserID As String

		Dim intRegisterCount As Integer
		Dim ilvIndex As Integer
		Dim istrCommandSQL As String
		Dim ilvIndex2 As Integer

		Dim rcdOdbcPreSalesQ As OdbcDataReader
		Dim rcdPreSalesQ As OleDbDataReader

		Dim GroupOptionsTag() As String
		Dim blnOptionsDisplayed As Boolean
		Dim ilvImgListItemIndex As Long
		Dim ilvKeyOptionIndex As Integer
		Dim ilvlDsOptionIndex As Integer
		Dim ilvTagprofileIndex As Integer
		Dim ilvStringPosition As Integer
		Dim tmpStringSearch As String

		Dim strPreDsOption As String
		Dim strKeyOption As String
		Dim strTagprofile As String
		Dim strGroupOptionsTag As String


		' dlvGroupOptionsTag must not be Nothing. This Trim runs before any Try, so the exception
		' reaches the caller. Spaces around each tag are kept here and trimmed at each match.
		GroupOptionsTag = Split(dlvGroupOptionsTag.Trim, ",")
		mdtUserID = ""
		istrCommandSQL = ""
		intRegisterCount = 0
		blnOptionsDisplayed = False
		ilvIndex = 20
		ilvIndex2 = 1
		' Both lists are cleared together so their parallel indexes start at zero. After a failure
		' they keep only the rows added before it.
		lstDisplay.Items.Clear()
		lstKeyOptions.Items.Clear()

		Try
			Try
				' The stored procedure path runs only when both flags equal 1. In every other case
				' the OLE DB table query below is used.
				If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
					ilvIndex = 443
					istrCommandSQL = "{call spGetSQLSpdtMnOpgr95001Lst}"
					Dim My_Cmd As New OdbcCommand(istrCommandSQL, sqlConncnConCCDEx)
					My_Cmd.CommandType = CommandType.StoredProcedure

					Try
						Dim parID1 As OdbcParameter
					Catch mError As Exception
					End Try

					Dim rcdSQLServer As OdbcDataReader

					Try
						' The shared connection must be closed on entry. Open on an open
						' connection throws, the catch closes it, and the lists stay empty.
						sqlConncnConCCDEx.Open()
						'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						rcdSQLServer = My_Cmd.ExecuteReader
						ilvIndex = 4
						'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						If rcdSQLServer.HasRows Then
							ilvIndex = 9
							'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							Do While rcdSQLServer.Read()
								'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								If Not String.IsNullOrEmpty(rcdSQLServer("grp").ToString) Then
									intRegisterCount = intRegisterCount + 1

									'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									If Not String.IsNullOrEmpty(rcdSQLServer("dsc").ToString) Then
										'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
										strPreDsOption = rcdSQLServer("dsc")
									Else
										strPreDsOption = ""
									End If

									'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									If Not String.IsNullOrEmpty(rcdSQLServer("ImgIdx").ToString) Then
										'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
										ilvImgListItemIndex = rcdSQLServer("ImgIdx")
									Else
										ilvImgListItemIndex = 0
									End If

									'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									If Not String.IsNullOrEmpty(rcdSQLServer("KeyOpt").ToString) Then
										'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
										strKeyOption = rcdSQLServer("KeyOpt")
									Else
										' With Option Strict Off, 0 becomes the string "0", so a
										' row without KeyOpt adds "0" to lstKeyOptions.
										strKeyOption = 0
									End If

									'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									If Not String.IsNullOrEmpty(rcdSQLServer("idopt").ToString) Then
										'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
										ilvKeyOptionIndex = rcdSQLServer("idopt")
									Else
										ilvKeyOptionIndex = 0
									End If

									'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									If Not String.IsNullOrEmpty(rcdSQLServer("IdTp").ToString) Then
										'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
										ilvlDsOptionIndex = rcdSQLServer("IdTp")
									Else
										ilvlDsOptionIndex = 0
									End If

									'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									If Not String.IsNullOrEmpty(rcdSQLServer("tagPrfle").ToString) Then
										'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
										strTagprofile = rcdSQLServer("tagPrfle")
									Else
										strTagprofile = ""
									End If

									blnOptionsDisplayed = False

									For ilvlDsOptionIndex = 0 To UBound(GroupOptionsTag)
										tmpStringSearch = GroupOptionsTag(ilvlDsOptionIndex)
										' A whole-tag match without regard to case. For example,
										' tag "sale" is not found in profile "Wholesale", so that
										' option does not show. An empty argument or a trailing
										' comma such as "Sales," matches nothing. An empty profile
										' never matches.
										ilvTagprofileIndex = If(TagListContains(strTagprofile, tmpStringSearch), 1, 0)
										If ilvTagprofileIndex > 0 Then
											blnOptionsDisplayed = True
											Exit For
										End If
									Next

									If blnOptionsDisplayed = True Then
										' Adding to both lists in one step keeps them parallel:
										' index i of lstDisplay and index i of lstKeyOptions come
										' from the same row. A row with a blank description goes
										' into neither list.
										If strPreDsOption.Trim <> "" Then
											lstDisplay.Items.Add(strPreDsOption.Trim)
											lstKeyOptions.Items.Add(strKeyOption.Trim)
										End If
									End If

								End If
							Loop
						End If
						sqlConncnConCCDEx.Close()
					Catch mError As Exception
						sqlConncnConCCDEx.Close()
					End Try
					ilvIndex = 450
					' Leaving here keeps the OLE DB query from also running and adding every
					' option a second time.
					Exit Sub
				End If

				' idord sets the list order on this path.
				istrCommandSQL = "select * from dtMnOpgr95001 order by idord"
				Try
					' A failing constructor is swallowed and leaves OledbConnCCDEx1 holding
					' whatever it held before.
					OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
				Catch er As Exception
				End Try
				Dim My_Cmdp As New OleDbCommand(istrCommandSQL, OledbConnCCDEx1)
				My_Cmdp.CommandType = CommandType.Text

				Try
					OledbConnCCDEx1.Open()
					'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					rcdPreSalesQ = My_Cmdp.ExecuteReader
					ilvIndex = 4
					'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					If rcdPreSalesQ.HasRows Then
						ilvIndex = 9
						'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						Do While rcdPreSalesQ.Read()

							'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not String.IsNullOrEmpty(rcdPreSalesQ("grp").ToString) Then
								intRegisterCount = intRegisterCount + 1

								'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								If Not String.IsNullOrEmpty(rcdPreSalesQ("dsc").ToString) Then
									'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									strPreDsOption = rcdPreSalesQ("dsc")
								Else
									strPreDsOption = ""
								End If

								'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								If Not String.IsNullOrEmpty(rcdPreSalesQ("ImgIdx").ToString) Then
									'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									ilvImgListItemIndex = rcdPreSalesQ("ImgIdx")
								Else
									ilvImgListItemIndex = 0
								End If

								'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								If Not String.IsNullOrEmpty(rcdPreSalesQ("KeyOpt").ToString) Then
									'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									strKeyOption = rcdPreSalesQ("KeyOpt")
								Else
									' As in the SQL Server branch, a missing KeyOpt is stored as
									' the string "0".
									strKeyOption = 0
								End If

								'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								If Not String.IsNullOrEmpty(rcdPreSalesQ("idopt").ToString) Then
									'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									ilvKeyOptionIndex = rcdPreSalesQ("idopt")
								Else
									ilvKeyOptionIndex = 0
								End If

								'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								If Not String.IsNullOrEmpty(rcdPreSalesQ("IdTp").ToString) Then
									'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									ilvlDsOptionIndex = rcdPreSalesQ("IdTp")
								Else
									ilvlDsOptionIndex = 0
								End If

								'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								If Not String.IsNullOrEmpty(rcdPreSalesQ("tagPrfle").ToString) Then
									'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									strTagprofile = rcdPreSalesQ("tagPrfle").ToString.Trim
								Else
									strTagprofile = ""
								End If

								blnOptionsDisplayed = False

								For ilvlDsOptionIndex = 0 To UBound(GroupOptionsTag)
									tmpStringSearch = GroupOptionsTag(ilvlDsOptionIndex)
									ilvTagprofileIndex = If(TagListContains(strTagprofile, tmpStringSearch), 1, 0)
									If ilvTagprofileIndex > 0 Then
										blnOptionsDisplayed = True
										Exit For
									End If
								Next

								If blnOptionsDisplayed = True Then
									If strPreDsOption.Trim <> "" Then
										lstDisplay.Items.Add(strPreDsOption.Trim)
										lstKeyOptions.Items.Add(strKeyOption.Trim)
									End If
								End If

							End If

						Loop
					End If
					OledbConnCCDEx1.Close()
					rcdPreSalesQ.Close()
				Catch mError As Exception
					OledbConnCCDEx1.Close()
				End Try

				Exit Sub
			Catch ex As Exception
				Throw
			End Try
		Catch ex As Exception
			UpdateLog("Error 681001 " & ex.Message, CurDir().Trim & "\Logfile.txt")
		End Try

	End Sub
	
	''' <summary>
	''' Works like DisplayListViewMenuOptions, but only for the program options of group dlvGroup.
	''' </summary>
	Sub DisplayListViewProgramOptions(ByVal dlvGroupOptionsTag As String, ByVal dlvGroup As String, ByVal lstDisplay As System.Windows.Forms.ListBox, ByVal lstKeyOptions As System.Windows.Forms.ListBox)

		Dim mdtUserID As String

		Dim intRegisterCount As Integer
		Dim ilvIndex As Integer
		Dim istrCommandSQL As String
		Dim ilvIndex2 As Integer

		Dim rcdOdbcPreSalesQ As OdbcDataReader
		Dim rcdPreSalesQ As OleDbDataReader

		Dim GroupOptionsTag() As String
		Dim blnOptionsDisplayed As Boolean
		Dim ilvImgListItemIndex As Long
		Dim ilvKeyOptionIndex As Integer
		Dim ilvlDsOptionIndex As Integer
		Dim ilvTagprofileIndex As Integer
		Dim ilvStringPosition As Integer
		Dim tmpStringSearch As String

		Dim strPreDsOption As String
		Dim strKeyOption As String
		Dim strTagprofile As String
		Dim strGroupOptionsTag As String


		' dlvGroupOptionsTag must not be Nothing. This Trim runs outside the Try, so the exception
		' reaches the caller.
		GroupOptionsTag = Split(dlvGroupOptionsTag.Trim, ",")
		mdtUserID = ""
		istrCommandSQL = ""
		intRegisterCount = 0
		blnOptionsDisplayed = False
		ilvIndex = 20
		ilvIndex2 = 1
		lstDisplay.Items.Clear()
		lstKeyOptions.Items.Clear()

		Try
			If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
				ilvIndex = 443
				istrCommandSQL = "{call spGetSQLSpdtMnOpls95002ByGroup(?)}"
				Dim My_Cmd As New OdbcCommand(istrCommandSQL, sqlConncnConCCDEx)
				My_Cmd.CommandType = CommandType.StoredProcedure

				Try
					Dim parID1 As OdbcParameter
					' ODBC binds ? markers by position, so this single parameter fills the one ?
					' in the call. The name @grp plays no part in binding.
					parID1 = My_Cmd.Parameters.Add("@grp", OdbcType.NVarChar, 60)
					parID1.Value = dlvGroup.Trim
				Catch mError As Exception
				End Try

				Dim rcdSQLServer As OdbcDataReader

				Try
					sqlConncnConCCDEx.Open()
					'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					rcdSQLServer = My_Cmd.ExecuteReader
					ilvIndex = 4
					'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					If rcdSQLServer.HasRows Then
						ilvIndex = 9
						'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						Do While rcdSQLServer.Read()
							'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not String.IsNullOrEmpty(rcdSQLServer("grp").ToString) Then
								intRegisterCount = intRegisterCount + 1

								'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								If Not String.IsNullOrEmpty(rcdSQLServer("dsc").ToString) Then
									'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									strPreDsOption = rcdSQLServer("dsc")
								Else
									strPreDsOption = ""
								End If

								'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								If Not String.IsNullOrEmpty(rcdSQLServer("ImgIdx").ToString) Then
									'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									ilvImgListItemIndex = rcdSQLServer("ImgIdx")
								Else
									ilvImgListItemIndex = 0
								End If

								'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								If Not String.IsNullOrEmpty(rcdSQLServer("KeyOpt").ToString) Then
									'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									strKeyOption = rcdSQLServer("KeyOpt")
								Else
									' A missing KeyOpt is stored as the string "0", which is what
									' lstKeyOptions receives.
									strKeyOption = 0
								End If

								'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								If Not String.IsNullOrEmpty(rcdSQLServer("tagPrfle").ToString) Then
									'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									strTagprofile = rcdSQLServer("tagPrfle")
								Else
									strTagprofile = ""
								End If

								blnOptionsDisplayed = False

								For ilvlDsOptionIndex = 0 To UBound(GroupOptionsTag)
									tmpStringSearch = GroupOptionsTag(ilvlDsOptionIndex)
									ilvTagprofileIndex = If(TagListContains(strTagprofile, tmpStringSearch), 1, 0)
									If ilvTagprofileIndex > 0 Then
										blnOptionsDisplayed = True
										Exit For
									End If
								Next

								ilvIndex = 32

								If blnOptionsDisplayed = True Then
									If strPreDsOption.Trim <> "" Then
										lstDisplay.Items.Add(strPreDsOption.Trim)
										lstKeyOptions.Items.Add(strKeyOption.Trim)
									End If
								End If

							End If
						Loop
					End If
					sqlConncnConCCDEx.Close()
				Catch mError As Exception
					sqlConncnConCCDEx.Close()
				End Try
				ilvIndex = 450
				Exit Sub
			End If

			' Every returned row has the same grp, so this ORDER BY leaves their order to the
			' provider.
			istrCommandSQL = "select * from dtMnOpls95002 where grp = ? order by grp"
			Try
				OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
			Catch er As Exception
			End Try
			Dim My_Cmdp As New OleDbCommand(istrCommandSQL, OledbConnCCDEx1)
			My_Cmdp.CommandType = CommandType.Text
			' OLE DB also binds by position, so the value fills the only ? in the query.
			My_Cmdp.Parameters.AddWithValue("@grp", dlvGroup.Trim)

			Try
				OledbConnCCDEx1.Open()
				'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				rcdPreSalesQ = My_Cmdp.ExecuteReader
				ilvIndex = 4
				'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If rcdPreSalesQ.HasRows Then
					ilvIndex = 9
					'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					Do While rcdPreSalesQ.Read()

						'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						If Not String.IsNullOrEmpty(rcdPreSalesQ("grp").ToString) Then
							intRegisterCount = intRegisterCount + 1

							'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not String.IsNullOrEmpty(rcdPreSalesQ("dsc").ToString) Then
								'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								strPreDsOption = rcdPreSalesQ("dsc")
							Else
								strPreDsOption = ""
							End If

							'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not String.IsNullOrEmpty(rcdPreSalesQ("ImgIdx").ToString) Then
								'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								ilvImgListItemIndex = rcdPreSalesQ("ImgIdx")
							Else
								ilvImgListItemIndex = 0
							End If

							'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not String.IsNullOrEmpty(rcdPreSalesQ("KeyOpt").ToString) Then
								'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								strKeyOption = rcdPreSalesQ("KeyOpt")
							Else
								strKeyOption = 0
							End If

							'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not String.IsNullOrEmpty(rcdPreSalesQ("tagPrfle").ToString) Then
								'UPGRADE_WARNING: Couldn't resolve default property of object rcdPreSalesQ(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								strTagprofile = rcdPreSalesQ("tagPrfle")
							Else
								strTagprofile = ""
							End If

							blnOptionsDisplayed = False

							For ilvlDsOptionIndex = 0 To UBound(GroupOptionsTag)
								tmpStringSearch = GroupOptionsTag(ilvlDsOptionIndex)
								ilvTagprofileIndex = If(TagListContains(strTagprofile, tmpStringSearch), 1, 0)
								If ilvTagprofileIndex > 0 Then
									blnOptionsDisplayed = True
									Exit For
								End If
							Next

							ilvIndex = 32

							If blnOptionsDisplayed = True Then
								If strPreDsOption.Trim <> "" Then
									lstDisplay.Items.Add(strPreDsOption.Trim)
									lstKeyOptions.Items.Add(strKeyOption.Trim)
								End If
							End If

						End If

					Loop
				End If
				OledbConnCCDEx1.Close()
				rcdPreSalesQ.Close()
			Catch mError As Exception
				OledbConnCCDEx1.Close()
			End Try

		Catch ex As Exception
			UpdateLog("Error 681002 " & ex.Message, CurDir().Trim & "\Logfile.txt")
		End Try

	End Sub
	
	''' <summary>
	''' Joins the tagprfle of every enabled profile row into one comma-separated string. This is the
	''' same form the Display methods split. Returns "" when no enabled profile has a tag.
	''' </summary>
	Function FindSolutionProfilesTag() As String

		Dim ilvIndex As Integer
		Dim spgResultado As String
		Dim rcdSQLServer As OdbcDataReader
		Dim rcdClauAcc As OleDbDataReader
		Dim stSQLString As String
		Dim ilvCounter As Integer
		Dim ilvProfilescontainer As String
		Dim stCommand As String


		ilvIndex = 0
		ilvProfilescontainer = ""
		stSQLString = ""
		stCommand = ""

		Try
			If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
				ilvIndex = 443
				stCommand = "{call spGetSQLSpdtPfSolP35250Lst}"
				Dim My_SPCmd As New OdbcCommand(stCommand, sqlConncnConCCDEx)
				My_SPCmd.CommandType = CommandType.StoredProcedure

				Try
				Catch mError As Exception
					My_SPCmd.Dispose()
					spgResultado = ""
					Return spgResultado
				End Try

				Try
					sqlConncnConCCDEx.Open()
					'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					rcdSQLServer = My_SPCmd.ExecuteReader
					ilvIndex = 4
					'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					If rcdSQLServer.HasRows Then
						ilvIndex = 9
						'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						Do While rcdSQLServer.Read()
							'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not String.IsNullOrEmpty(rcdSQLServer("enbld").ToString) AndAlso rcdSQLServer("enbld").ToString.Trim = True Then
								'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								If Not String.IsNullOrEmpty(rcdSQLServer("tagprfle").ToString) Then
									'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
									ilvProfilescontainer = ilvProfilescontainer.Trim & rcdSQLServer("tagprfle").ToString.Trim & ","
								End If
							End If
						Loop
					End If
					sqlConncnConCCDEx.Close()
				Catch mError As Exception
					sqlConncnConCCDEx.Close()
				End Try
				ilvIndex = 450
				' GoTo skips the OLE DB query but still passes through the trailing-comma trim at
				' Salir.
				GoTo Salir
			End If
			stSQLString = "select * from dtPfSolP35250 "
			Try
				OledbConnCCDEx1 = New OleDbConnection(gStrConnectionStringDB1)
			Catch mError As Exception
			End Try
			Dim My_Cmd As New OleDbCommand(stSQLString, OledbConnCCDEx1)
			My_Cmd.CommandType = CommandType.Text

			Try
				OledbConnCCDEx1.Open()
				'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				rcdClauAcc = My_Cmd.ExecuteReader
				ilvIndex = 4
				'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If rcdClauAcc.HasRows Then
					ilvIndex = 9
					'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					Do While rcdClauAcc.Read()

						'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						If Not String.IsNullOrEmpty(rcdClauAcc("enbld").ToString) AndAlso rcdClauAcc("enbld").ToString.Trim = True Then
							'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not String.IsNullOrEmpty(rcdClauAcc("tagprfle").ToString) Then
								'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								ilvProfilescontainer = ilvProfilescontainer.Trim & rcdClauAcc("tagprfle").ToString.Trim & ","
							End If
						End If
					Loop
				End If
				OledbConnCCDEx1.Close()
				rcdClauAcc.Close()
			Catch mError As Exception
				OledbConnCCDEx1.Close()
			End Try
		Catch ex As Exception
			UpdateLog("Error 681003 " & ex.Message, CurDir().Trim & "\Logfile.txt")
		End Try
' This point is reached after either path and after a logged error, so a partial list can be
' returned.
Salir:
		If ilvProfilescontainer.Trim <> "" Then
			' Drops the final comma: "Sales,Help," (11 characters) becomes "Sales,Help". The guard
			' keeps Length - 1 from going negative on an empty string.
			ilvProfilescontainer = Microsoft.VisualBasic.Left(ilvProfilescontainer.Trim, ilvProfilescontainer.Trim.Length - 1)
		End If

		FindSolutionProfilesTag = ilvProfilescontainer.Trim

	End Function
	
	''' <summary>
	''' Returns True when the list holds cfsStgringSearch, ignoring case and surrounding spaces.
	''' Returns False otherwise, including after a logged error.
	''' </summary>
	Function CheckIfFieldSelectedExist(ByVal cfsListFields As System.Windows.Forms.ListBox, ByVal cfsStgringSearch As String) As Boolean

		Dim ilvIndex As Integer


		ilvIndex = 0

		' An empty list, or an empty or Nothing search string, returns False. VB compares Nothing as
		' equal to "".
		If cfsListFields.Items.Count <= 0 Or cfsStgringSearch = "" Then
			Exit Function
		End If

		Try
			CheckIfFieldSelectedExist = False
			For ilvIndex = 0 To cfsListFields.Items.Count - 1
				' Each item's display text is read; the list's selection is left as it is.
				' The comparison is trimmed and lower-cased, so " Queue1 " matches "queue1". A
				' search of only spaces passes the check above and matches only an item that is
				' blank after trimming.
				If cfsListFields.GetItemText(cfsListFields.Items(ilvIndex)).Trim.ToLower = cfsStgringSearch.Trim.ToLower Then
					CheckIfFieldSelectedExist = True
					Exit Function
				End If
			Next
		Catch ex As Exception
			UpdateLog("Error 891020 " & ex.Message, CurDir().Trim & "\Logfile.txt")
		End Try
	End Function
	
	''' <summary>
	''' Loads the queue description, extension and logon queue of fifGroup into the three public
	''' fields. The fields are not reset first. With no matching row, or on a failure, they keep the
	''' values from the previous call. With several rows, the last row wins.
	''' </summary>
	Sub FindGroupInformations(ByVal fifGroup As String)

		Dim ilvIndex As Integer
		Dim stSQLString As String
		Dim spgResultado As String
		Dim rcdSQLServer As OdbcDataReader
		Dim rcdClauAcc As OleDbDataReader
		Dim blnRecordFound As Boolean
		Dim istrquser95028 As String
		Dim istrquser95029 As String
		Dim istrquser95030 As String
		Dim istrquser95031 As String

		istrquser95028 = ""
		istrquser95029 = ""
		istrquser95030 = ""
		istrquser95031 = ""
		ilvIndex = 0
		stSQLString = ""
		spgResultado = ""

		Try
			If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
				stSQLString = "{call spGetagntgrpspdtAcaMnu55101 (?)}"
				Dim My_SPCmd As New OdbcCommand(stSQLString, sqlConncnConCCDExStatus)
				My_SPCmd.CommandType = CommandType.StoredProcedure
				Try
					Dim parGroup As OdbcParameter
					' Bound by position, as with the other ODBC calls, so it fills the single ? of
					' the call.
					parGroup = My_SPCmd.Parameters.Add("@GrpNm", OdbcType.NVarChar, 80)
					parGroup.Value = fifGroup.Trim()
				Catch mError As Exception
				End Try

				Try
					' This path uses the separate status connection, not sqlConncnConCCDEx, and it
					' must be closed on entry.
					sqlConncnConCCDExStatus.Open()
					'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					rcdSQLServer = My_SPCmd.ExecuteReader
					ilvIndex = 4
					'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					If rcdSQLServer.HasRows Then
						ilvIndex = 9
						'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						Do While rcdSQLServer.Read()
							'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not String.IsNullOrEmpty(rcdSQLServer("lqueuDs").ToString) Then
								'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								vstrAgentQueueDs = rcdSQLServer("lqueuDs").ToString.Trim
							Else
								vstrAgentQueueDs = ""
							End If

							'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not String.IsNullOrEmpty(rcdSQLServer("ExtNo").ToString) Then
								'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								vstrGroupExtension = rcdSQLServer("ExtNo").ToString.Trim
							Else
								vstrGroupExtension = ""
							End If

							'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							If Not String.IsNullOrEmpty(rcdSQLServer("lqueuOn").ToString) Then
								'UPGRADE_WARNING: Couldn't resolve default property of object rcdSQLServer(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
								vstrLogonQueue = rcdSQLServer("lqueuOn").ToString.Trim
							Else
								vstrLogonQueue = ""
							End If

						Loop
					End If
					sqlConncnConCCDExStatus.Close()
				Catch mError As Exception
					sqlConncnConCCDExStatus.Close()
				End Try
				Exit Sub
			End If
			ilvIndex = 7
			stSQLString = "select * from dtAcaMnu55101 where GrpNm = ?"
			Try
				' Each call replaces OledbConnCCDEx4 with a new connection. A failing constructor
				' is swallowed and leaves the previous one in place.
				OledbConnCCDEx4 = New OleDbConnection(gStrConnectionStringDB1)
			Catch mError As Exception
			End Try
			Dim My_Cmd As New OleDbCommand(stSQLString, OledbConnCCDEx4)
			My_Cmd.CommandType = CommandType.Text
			' Bound by position to the only ? in the query.
			My_Cmd.Parameters.AddWithValue("@GrpNm", fifGroup.Trim)
			Try
				OledbConnCCDEx4.Open()
				'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				rcdClauAcc = My_Cmd.ExecuteReader
				ilvIndex = 4
				'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If rcdClauAcc.HasRows Then
					ilvIndex = 9
					'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					Do While rcdClauAcc.Read()

						'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						If Not String.IsNullOrEmpty(rcdClauAcc("lqueuDs").ToString) Then
							'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							vstrAgentQueueDs = rcdClauAcc("lqueuDs").ToString.Trim
						Else
							vstrAgentQueueDs = ""
						End If

						'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						If Not String.IsNullOrEmpty(rcdClauAcc("ExtNo").ToString) Then
							'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							vstrGroupExtension = rcdClauAcc("ExtNo").ToString.Trim
						Else
							vstrGroupExtension = ""
						End If

						'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						If Not String.IsNullOrEmpty(rcdClauAcc("lqueuOn").ToString) Then
							'UPGRADE_WARNING: Couldn't resolve default property of object rcdClauAcc(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							vstrLogonQueue = rcdClauAcc("lqueuOn").ToString.Trim
						Else
							vstrLogonQueue = ""
						End If

					Loop
				End If
				OledbConnCCDEx4.Close()
				rcdClauAcc.Close()
			Catch mError As Exception
				OledbConnCCDEx4.Close()
			End Try
		Catch ex As Exception
			UpdateLog("Error 92116 " & ex.Message, CurDir().Trim & "\Logfile.txt")
		End Try
	End Sub
End Class
