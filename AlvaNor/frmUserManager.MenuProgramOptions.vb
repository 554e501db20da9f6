' Fills and edits the menu and program option pickers of the user manager form. Each picker pairs
' a description ListBox with a key ListBox kept at matching indexes, plus a pair of selected lists
' whose contents are mirrored as comma-joined text in two text boxes.
' DisplayListViewProgramOptions loads one group's options from either a SQL Server stored
' procedure over ODBC or an OLE DB query, keeping only rows whose tag profile matches one of the
' caller's comma-separated tags. FindSolutionProfilesTag builds such a tag list from enabled rows
' of another table. The button handlers move entries between the available and selected lists,
' then rebuild the mirror text with ResetMenuOptions or ResetProgramOptions.
Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Public Class frmUserManager
    Inherits Form

    '--Variable para que identifica un menu.


    Public Sub DisplayListViewProgramOptions(ByVal dlvGroupOptionsTag As String, _
        ByVal dlvGroup As String, _
        ByVal lstDisplay As ListBox, _
        ByVal lstKeyOptions As ListBox)

        ' Puts into lstDisplay the descriptions of group dlvGroup's options, and into
        ' lstKeyOptions, at the same indexes, their keys. Only rows whose tag profile matches at
        ' least one tag of dlvGroupOptionsTag are listed. Read failures keep the rows already
        ' added and are not logged; other errors are logged.
        Dim vstrTagProfile() As String
        Dim vcontador As Integer
        Dim vreg As Integer
        Dim vstrSQL45 As String = ""
        Dim vstrSQL As String = ""

        Dim vintNumOptions As Integer = 0
        Dim vobjDRVarCategory As System.Data.Odbc.OdbcDataReader
        Dim vobjDRVarCategoryOleDb As System.Data.OleDb.OleDbDataReader
        '---Seteadno los valores actuales de las propiedades en el label
        Dim lblMessageGroupMeetCriteria As String
        Dim lblMessageKeyMeetCriteria As Long
        Dim lblMessageTagProfileCriteria As String
        Dim lblMessageKeyOptionCriteria As String
        Dim lblMessageNoDisplayCriteria As Integer


        Dim vcontLen As Integer = 0
        Dim vstrTagProfileString As String
        ' Split gives one search tag per comma; the pieces are not trimmed one by one, so "A, B"
        ' passes " B" with its leading space on to TagListContains.
        vstrTagProfile = Split(dlvGroupOptionsTag.Trim, ",")


        Dim vstrsearch As String
        Dim vflagfind As Boolean
        Dim vposInStr As Integer
        vstrSQL45 = ""
        vstrSQL = ""
        vreg = 0
        Dim vporcInic As Integer = 1
        Const cintporcn As Integer = 20
        vporcInic = cintporcn 'Para modificar en progres


        '------------------------------------------------------------
        ' Construct the options.
        ' ----------------------------------------------------------
        Dim vstrsearchProgram As String
        ' Both lists are cleared first, so a new group never shows leftovers from the previous
        ' one, even when the query returns nothing or fails.
        lstDisplay.Items.Clear()
        lstKeyOptions.Items.Clear()

        ' The outer Try only logs; the connection work below has inner Try blocks that close the
        ' connection themselves.
        Try


            '=========Seccion de SqlServer
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                ' Reached only when both SQL Server flags equal 1. This branch ends in Exit Sub,
                ' so the OLE DB section below handles every other setting.
                vporcInic = 443
                ' ODBC call escape syntax; the ? marker is bound by position, so the @grp name
                ' given to the parameter has no meaning to the driver.
                vstrSQL = "{call spGetSQLSpdtMnOpls95002ByGroup(?)}"
                Dim cmd As Odbc.OdbcCommand = New Odbc.OdbcCommand(vstrSQL, ModuloConexion.sqlConncnConCCDEx)
                cmd.CommandType = CommandType.StoredProcedure
                Dim parGroup As Odbc.OdbcParameter
                Try
                    ' The group is trimmed and sent as NVarChar of size 60; any exception while
                    ' adding the parameter is swallowed here.
                    parGroup = cmd.Parameters.Add("@grp", OdbcType.NVarChar, 60)
                    parGroup.Value = dlvGroup.Trim
                Catch ex As Exception

                End Try


                Try
                    ' Opens the shared ModuloConexion connection; it is closed on both the normal
                    ' path and in the Catch, so it is not left open for the next caller.
                    ModuloConexion.sqlConncnConCCDEx.Open()


                    vobjDRVarCategory = cmd.ExecuteReader()

                    vporcInic = 4

                    If vobjDRVarCategory.HasRows Then
                        vporcInic = 9

                        Do While vobjDRVarCategory.Read
                            'Lee las propiedades de la tabla Mneu Options
                            If Not String.IsNullOrEmpty(vobjDRVarCategory("grp").ToString()) Then
                                vintNumOptions = vintNumOptions + 1


                                If Not String.IsNullOrEmpty(vobjDRVarCategory("dsc").ToString()) Then
                                    lblMessageGroupMeetCriteria = vobjDRVarCategory("dsc")
                                Else
                                    lblMessageGroupMeetCriteria = ""
                                End If
                                If Not String.IsNullOrEmpty(vobjDRVarCategory("ImgIdx").ToString()) Then
                                    lblMessageKeyMeetCriteria = vobjDRVarCategory("ImgIdx")
                                Else
                                    lblMessageKeyMeetCriteria = 0
                                End If
                                If Not String.IsNullOrEmpty(vobjDRVarCategory("KeyOpt").ToString()) Then
                                    lblMessageKeyOptionCriteria = vobjDRVarCategory("KeyOpt")
                                Else
                                    ' An empty key becomes the string "0" by implicit conversion
                                    ' of the integer 0, so such rows still get a key entry.
                                    lblMessageKeyOptionCriteria = 0
                                End If

                                If Not String.IsNullOrEmpty(vobjDRVarCategory("tagPrfle").ToString()) Then
                                    lblMessageTagProfileCriteria = vobjDRVarCategory("tagPrfle")
                                Else
                                    lblMessageTagProfileCriteria = ""
                                End If

                                '---Verifica que el Tag de los Grupos esta se encuetre en los datos
                                '---nel Spdt (TagProfileString)
                                vflagfind = False
                                ' Stops at the first caller tag found in the row's profile; with
                                ' tags "ADM,VTA" and a row for which TagListContains(profile,
                                ' "VTA") is true, the match happens on the second pass.
                                For vcontLen = 0 To UBound(vstrTagProfile)

                                    vstrsearch = vstrTagProfile(vcontLen)

                                    ' Check whether this tag is one of the program's tags.
                                    vposInStr = If(TagListContains(lblMessageTagProfileCriteria, vstrsearch), 1, 0)

                                    If vposInStr > 0 Then
                                        vflagfind = True
                                        Exit For

                                    End If
                                Next
                                '------Verifica si el valor del Tag se encuentra en la cadena de datos
                                '------incluidoe l TagProfileString
                                vporcInic = 32

                                ' A row is listed only when a tag matched and its description is
                                ' non-empty. Description and key are added together, so index i in
                                ' lstDisplay always pairs with index i in lstKeyOptions, which the
                                ' add and selection handlers rely on.
                                If vflagfind AndAlso lblMessageGroupMeetCriteria <> "" Then
                                    lstDisplay.Items.Add(lblMessageGroupMeetCriteria.Trim)
                                    lstKeyOptions.Items.Add(lblMessageKeyOptionCriteria.Trim)
                                End If

                            End If
                        Loop
                    End If


                    ModuloConexion.sqlConncnConCCDEx.Close()


                Catch exSQLServerE As Exception
                    ' A failure while opening or reading ends the loop silently; rows already
                    ' added stay in the lists.
                    ModuloConexion.sqlConncnConCCDEx.Close()

                End Try


                vporcInic = 450
                Exit Sub
            End If
            '=======================================================================
            '=========================================================================

            '---------------------Seccion para el acceso con OLEDB-------------------
            vstrSQL45 = "select * from dtMnOpls95002 where grp = ? order by grp"


            Try
                ' Every call replaces the shared ModuloConexion.OledbConnCCDEx1 with a new
                ' connection from gStrConnectionStringDB1. If construction throws, the error is
                ' swallowed and the field keeps its previous connection object, which the command
                ' below then uses.
                ModuloConexion.OledbConnCCDEx1 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
            Catch excepcion As Exception
            End Try

            Dim comand As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand(vstrSQL45, ModuloConexion.OledbConnCCDEx1)


            comand.CommandType = CommandType.Text
            ' OLE DB text commands bind ? placeholders by position, so only the order of
            ' AddWithValue calls matters, not the @grp name.
            comand.Parameters.AddWithValue("@grp", dlvGroup.Trim)


            Try
                ModuloConexion.OledbConnCCDEx1.Open()


                vobjDRVarCategoryOleDb = comand.ExecuteReader()

                vporcInic = 4

                If vobjDRVarCategoryOleDb.HasRows Then
                    vporcInic = 9

                    ' Same per-row rules as the SQL Server branch: skip rows with an empty group,
                    ' default the description to empty and the key to "0", then require a tag
                    ' match and a description.
                    Do While vobjDRVarCategoryOleDb.Read

                        'Lee las propiedades de la tabla Mneu Options
                        If Not String.IsNullOrEmpty(vobjDRVarCategoryOleDb("grp").ToString()) Then
                            vintNumOptions = vintNumOptions + 1


                            If Not String.IsNullOrEmpty(vobjDRVarCategoryOleDb("dsc").ToString()) Then
                                lblMessageGroupMeetCriteria = vobjDRVarCategoryOleDb("dsc")
                            Else
                                lblMessageGroupMeetCriteria = ""
                            End If
                            If Not String.IsNullOrEmpty(vobjDRVarCategoryOleDb("ImgIdx").ToString()) Then
                                lblMessageKeyMeetCriteria = vobjDRVarCategoryOleDb("ImgIdx")
                            Else
                                lblMessageKeyMeetCriteria = 0
                            End If
                            If Not String.IsNullOrEmpty(vobjDRVarCategoryOleDb("KeyOpt").ToString()) Then
                                lblMessageKeyOptionCriteria = vobjDRVarCategoryOleDb("KeyOpt")
                            Else
                                lblMessageKeyOptionCriteria = 0
                            End If

                            If Not String.IsNullOrEmpty(vobjDRVarCategoryOleDb("tagPrfle").ToString()) Then
                                lblMessageTagProfileCriteria = vobjDRVarCategoryOleDb("tagPrfle")
                            Else
                                lblMessageTagProfileCriteria = ""
                            End If

                            '---Verifica que el Tag de los Grupos esta se encuetre en los datos
                            '---nel Spdt (TagProfileString)
                            vflagfind = False
                            For vcontLen = 0 To UBound(vstrTagProfile)

                                vstrsearch = vstrTagProfile(vcontLen)

                                ' Check whether this tag is one of the program's tags.
                                vposInStr = If(TagListContains(lblMessageTagProfileCriteria, vstrsearch), 1, 0)

                                If vposInStr > 0 Then
                                    vflagfind = True
                                    Exit For

                                End If
                            Next

                            '------Verifica si el valor del Tag se encuentra en la cadena de datos
                            '------incluido el TagProfileString
                            vporcInic = 32

                            If vflagfind AndAlso lblMessageGroupMeetCriteria <> "" Then
                                lstDisplay.Items.Add(lblMessageGroupMeetCriteria.Trim)
                                lstKeyOptions.Items.Add(lblMessageKeyOptionCriteria.Trim)
                            End If

                        End If
                    Loop
                End If


                ' The connection is closed before the reader. If an exception occurs after a
                ' partial read, the Catch below closes only the connection.
                ModuloConexion.OledbConnCCDEx1.Close()
                vobjDRVarCategoryOleDb.Close()


            Catch exOleDbE As Exception
                ModuloConexion.OledbConnCCDEx1.Close()
            End Try


        Catch exc As Exception
            ' Errors outside the inner Try blocks, such as building the command, go to
            ' Modgrl.UpdateLog with code 681002 and a Logfile.txt path in the current directory.
            Modgrl.UpdateLog("Error 681002 " & exc.Message, CurDir.Trim & "\Logfile.txt")
        End Try

    End Sub

    '-----------------------------------------------------------------
    Public Function FindSolutionProfilesTag() As String
        'esta funcion se usa para localizar las Soluciones creadas
        Dim vporcInic As Integer = 0
        ' Returns the tag profiles of all accepted rows, joined with commas and without a trailing
        ' comma. For example, enabled rows with "ADM" and "VTA,CMP" plus a disabled row with "X"
        ' give "ADM,VTA,CMP". After an error, the tags gathered so far still go through the final
        ' trimming and are returned.
        Dim vstrSQL85 As String
        Dim vobjDRVarCategoryOleDb As System.Data.OleDb.OleDbDataReader
        Dim vstrTagProfileString As String = ""
        Dim vstrSQL As String = ""
        Dim vintProfilesFound As Integer = 0

        vstrSQL = ""
        vstrSQL85 = ""

        Try


            '=========Seccion de SqlServer
            If CCDExVariables.m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And CCDExVariables.m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                ' Reached only when both SQL Server flags equal 1; the procedure takes no
                ' parameters and every returned row is filtered below.
                vporcInic = 443
                vstrSQL = "{call spGetSQLSpdtPfSolP35250Lst}"
                Dim cmd As Odbc.OdbcCommand = New Odbc.OdbcCommand(vstrSQL, ModuloConexion.sqlConncnConCCDEx)
                cmd.CommandType = CommandType.StoredProcedure

                Dim reader As Odbc.OdbcDataReader


                Try

                Catch exc2 As Exception
                    cmd.Dispose()
                    Return ""
                End Try

                Try
                    ModuloConexion.sqlConncnConCCDEx.Open()


                    reader = cmd.ExecuteReader()

                    vporcInic = 4

                    If reader.HasRows Then
                        vporcInic = 9
                        Do While reader.Read()
                            ' Recorre todos los campos de la BD
                            If Not String.IsNullOrEmpty(reader("enbld").ToString()) AndAlso CBool(reader("enbld").ToString().Trim()) AndAlso Not String.IsNullOrEmpty(reader("tagprfle").ToString()) Then

                                ' A row is accepted only when enbld is non-empty and converts to
                                ' True with CBool, and tagprfle is non-empty. AndAlso keeps CBool
                                ' from seeing an empty value. Each accepted profile is appended
                                ' with a trailing comma, e.g. "" then "ADM," then "ADM,VTA,CMP,".
                                ' A value CBool cannot convert throws and ends the read in the
                                ' Catch below.
                                vstrTagProfileString = vstrTagProfileString.Trim & reader("tagprfle").ToString.Trim & ","
                            End If
                        Loop


                    End If


                    ModuloConexion.sqlConncnConCCDEx.Close()


                Catch exSQLServerE As Exception
                    ' The connection is closed on failure too; the tags collected before the error
                    ' are kept.
                    ModuloConexion.sqlConncnConCCDEx.Close()

                End Try


                vporcInic = 450
                ' Skips the OLE DB section and goes to the shared trailing-comma removal at
                ' Saltaxegar.
                GoTo Saltaxegar
            End If
            '=======================================================================
            '=========================================================================


            '---------------------Seccion para el acceso con OLEDB-------------------
            vstrSQL85 = "select * from dtPfSolP35250 "

            Try
                ' As in DisplayListViewProgramOptions, the shared OLE DB connection is replaced on
                ' each call; if construction fails, the old object stays in the field.
                ModuloConexion.OledbConnCCDEx1 = New OleDbConnection(CCDExVariables.gStrConnectionStringDB1)
            Catch excepcion As Exception
            End Try

            Dim comand As System.Data.OleDb.OleDbCommand = New System.Data.OleDb.OleDbCommand(vstrSQL85, ModuloConexion.OledbConnCCDEx1)

            comand.CommandType = CommandType.Text

            Try
                ModuloConexion.OledbConnCCDEx1.Open()


                vobjDRVarCategoryOleDb = comand.ExecuteReader()

                vporcInic = 4

                If vobjDRVarCategoryOleDb.HasRows Then
                    vporcInic = 9
                    Do While vobjDRVarCategoryOleDb.Read()
                        ' Recorre todos los campos de la BD
                        If Not String.IsNullOrEmpty(vobjDRVarCategoryOleDb("enbld").ToString()) AndAlso CBool(vobjDRVarCategoryOleDb("enbld").ToString().Trim()) AndAlso Not String.IsNullOrEmpty(vobjDRVarCategoryOleDb("tagprfle").ToString()) Then

                            ' Same acceptance rule and comma-appending as the SQL Server branch.
                            vstrTagProfileString = vstrTagProfileString.Trim & vobjDRVarCategoryOleDb("tagprfle").ToString.Trim & ","
                        End If
                    Loop


                End If


                ModuloConexion.OledbConnCCDEx1.Close()
                vobjDRVarCategoryOleDb.Close()


            Catch exOleDbE As Exception
                ModuloConexion.OledbConnCCDEx1.Close()
            End Try
            '---------------------------------------------------------------------------





        Catch exc As Exception
            ' Execution continues to Saltaxegar after logging, so a partial tag list is still
            ' returned.
            Modgrl.UpdateLog("Error 681003 " & exc.Message, CurDir.Trim & "\Logfile.txt")
        End Try
Saltaxegar:
        If vstrTagProfileString.Trim <> "" Then
            ' Drops the last character, which is the comma appended after the final profile;
            ' "ADM,VTA," has length 8, and keeping 7 characters gives "ADM,VTA". An empty result
            ' skips this step and is returned as an empty string.
            vstrTagProfileString = Strings.Left(vstrTagProfileString.Trim, vstrTagProfileString.Trim.Length - 1)
        End If
        Return vstrTagProfileString.Trim

    End Function


#Region "Functions"

    ''' <summary>
    ''' Copies the highlighted available menu option into the selected lists and appends its
    ''' description and key to the two mirror text boxes. The key is read from
    ''' lstKeyOptMenuOptions.Text, which is correct only because
    ''' lstDisplayMenuOptions_SelectedIndexChanged moves that list to the same index.
    ''' </summary>
    Private Sub cmdAddMenuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddMenuOptions.Click


        Try

            ' Nothing is added when the list is empty or nothing is highlighted.
            If lstDisplayMenuOptions.Items.Count <= 0 Or lstDisplayMenuOptions.SelectedIndex = -1 Then Exit Sub

            Dim flagAddOption As Boolean = False

            ' An empty mirror text box is taken to mean nothing is selected yet, so the first
            ' option is added without the duplicate check. Otherwise CheckIfFieldSelectedExist
            ' decides, and a duplicate leaves everything unchanged.
            If txtSelectedDisplayMenuOptions.Text = "" Then
                flagAddOption = True
                txtSelectedDisplayMenuOptions.Text = lstDisplayMenuOptions.Text.Trim

            ElseIf Not CheckIfFieldSelectedExist(lstSelectedDisplayMenuOptions, lstDisplayMenuOptions.Text.Trim) Then
                txtSelectedDisplayMenuOptions.Text = txtSelectedDisplayMenuOptions.Text.Trim & "," & lstDisplayMenuOptions.Text.Trim
                flagAddOption = True
            End If
            'Agrega el nuevo menu a las listas
            If flagAddOption Then
                lstSelectedDisplayMenuOptions.Items.Add(lstDisplayMenuOptions.Text.Trim)

                ' The key mirror follows the same comma-join pattern, e.g. "12" then "12,15".
                If txtSelectedKeyOptMenuOptions.Text = "" Then
                    txtSelectedKeyOptMenuOptions.Text = lstKeyOptMenuOptions.Text.Trim
                Else
                    txtSelectedKeyOptMenuOptions.Text = txtSelectedKeyOptMenuOptions.Text.Trim + "," + lstKeyOptMenuOptions.Text.Trim
                End If
                lstSelectedKeyOptMenuOptions.Items.Add(lstKeyOptMenuOptions.Text.Trim)
            End If

        Catch exc As Exception

            Modgrl.UpdateLog("Error 645001 " + exc.Message, CurDir.Trim + "\Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' Removes the highlighted selected entry from both selected lists, then rebuilds both mirror
    ''' text boxes from what remains, or blanks them when the list is now empty.
    ''' </summary>
    Private Sub cmdRemoveMenuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveMenuOptions.Click


        Try
            'Remover del listado de la selección
            If lstSelectedDisplayMenuOptions.Items.Count <= 0 Or lstSelectedDisplayMenuOptions.SelectedIndex = -1 Then Exit Sub

            Dim limitDelete As Integer = lstSelectedDisplayMenuOptions.SelectedIndex

            lstSelectedDisplayMenuOptions.Items.RemoveAt(limitDelete)
            ' Removing the same index from both lists keeps descriptions and keys aligned;
            ' removing from only one would shift every later key.
            lstSelectedKeyOptMenuOptions.Items.RemoveAt(limitDelete)


            If lstSelectedDisplayMenuOptions.Items.Count > 0 Then
                ResetMenuOptions()
            Else
                txtSelectedKeyOptMenuOptions.Text = ""
                txtSelectedDisplayMenuOptions.Text = ""
            End If

        Catch exc As Exception

            Modgrl.UpdateLog("Error 645002 " + exc.Message, CurDir.Trim + "\Logfile.txt")
        End Try
    End Sub

    ''' <summary>
    ''' Clears both selected menu lists and their mirror text boxes together, so no stale text
    ''' survives.
    ''' </summary>
    Private Sub cmdRemoveAllMenuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveAllMenuOptions.Click


        Try

            'Remover del listado de la seleccion
            If lstSelectedDisplayMenuOptions.Items.Count <= 0 Then Exit Sub
            lstSelectedDisplayMenuOptions.Items.Clear()
            lstSelectedKeyOptMenuOptions.Items.Clear()
            txtSelectedKeyOptMenuOptions.Text = ""
            txtSelectedDisplayMenuOptions.Text = ""

        Catch exc As Exception

            Modgrl.UpdateLog("Error 645002 " + exc.Message, CurDir.Trim + "\Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' Same steps as cmdAddMenuOptions_Click for the program picker; the key comes from the current
    ''' Text of lstKeyOptProgramOptions.
    ''' </summary>
    Private Sub cmdAddProgramOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddProgramOptions.Click

        Try
            If lstDisplayProgramOptions.Items.Count <= 0 Or lstDisplayProgramOptions.SelectedIndex = -1 Then Exit Sub

            Dim flagAddOption As Boolean = False

            If txtSelectedDisplayProgramOptions.Text = "" Then
                flagAddOption = True
                txtSelectedDisplayProgramOptions.Text = lstDisplayProgramOptions.Text.Trim

            ElseIf Not CheckIfFieldSelectedExist(lstSelectedDisplayProgramOptions, lstDisplayProgramOptions.Text.Trim) Then
                txtSelectedDisplayProgramOptions.Text = txtSelectedDisplayProgramOptions.Text.Trim & "," & lstDisplayProgramOptions.Text.Trim
                flagAddOption = True
            End If

            If flagAddOption Then
                lstSelectedDisplayProgramOptions.Items.Add(lstDisplayProgramOptions.Text.Trim)

                If txtSelectedKeyOptProgramOptions.Text.Trim = "" Then
                    txtSelectedKeyOptProgramOptions.Text = lstKeyOptProgramOptions.Text.Trim
                Else
                    txtSelectedKeyOptProgramOptions.Text = txtSelectedKeyOptProgramOptions.Text.Trim + "," + lstKeyOptProgramOptions.Text.Trim
                End If
                lstSelectedKeyOptProgramOptions.Items.Add(lstKeyOptProgramOptions.Text.Trim)
            End If
        Catch exc As Exception

            Modgrl.UpdateLog("Error 645002 " + exc.Message, CurDir.Trim + "\Logfile.txt")
        End Try

    End Sub

    ''' <summary>
    ''' Adds every available program option not already selected, then rebuilds both mirror text
    ''' boxes from the full selected lists. Exceptions here are discarded without logging.
    ''' </summary>
    Private Sub cmdAddAllProgramOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddAllProgramOptions.Click

        Try

            If lstDisplayProgramOptions.Items.Count <= 0 Then Exit Sub

            fnAddAllProgramOptions()

            ResetProgramOptions()

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same removal as cmdRemoveMenuOptions_Click for the program picker, but with no Try block of
    ''' its own.
    ''' </summary>
    Private Sub cmdRemoveProgramOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveProgramOptions.Click

        If lstSelectedDisplayProgramOptions.Items.Count <= 0 Or lstSelectedDisplayProgramOptions.SelectedIndex = -1 Then Exit Sub

        Dim limitDelete As Integer = lstSelectedDisplayProgramOptions.SelectedIndex

        lstSelectedDisplayProgramOptions.Items.RemoveAt(limitDelete)
        lstSelectedKeyOptProgramOptions.Items.RemoveAt(limitDelete)

        If lstSelectedDisplayProgramOptions.Items.Count > 0 Then
            ResetProgramOptions()
        Else
            txtSelectedKeyOptProgramOptions.Text = ""
            txtSelectedDisplayProgramOptions.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Clears the selected program lists and their mirror text boxes together.
    ''' </summary>
    Private Sub cmdRemoveAllProgramOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveAllProgramOptions.Click

        Try

            'Remover del listado de la seleccion
            If lstSelectedDisplayProgramOptions.Items.Count <= 0 Then Exit Sub
            lstSelectedDisplayProgramOptions.Items.Clear()
            lstSelectedKeyOptProgramOptions.Items.Clear()
            txtSelectedKeyOptProgramOptions.Text = ""
            txtSelectedDisplayProgramOptions.Text = ""


        Catch exc As Exception

            ' Uses code 645006 in the log.
            Modgrl.UpdateLog("Error 645006 " + exc.Message, CurDir.Trim + "\Logfile.txt")
        End Try

    End Sub

#Region "FunctionTest"

    ''' <summary>
    ''' Walks every index of the available program list and selects that index in both the
    ''' description and key lists so their Text reads that row. Each pair is copied into the
    ''' selected lists unless CheckIfFieldSelectedExist reports the description already there. This
    ''' method leaves the last available item selected and does not touch the mirror text boxes;
    ''' cmdAddAllProgramOptions_Click calls ResetProgramOptions for that.
    ''' </summary>
    Public Sub fnAddAllProgramOptions()

        Dim vcontador As Integer

        Try


            For vcontador = 0 To lstDisplayProgramOptions.Items.Count - 1

                If lstDisplayProgramOptions.Items.Count > 0 And lstKeyOptProgramOptions.Items.Count > 0 Then
                    lstDisplayProgramOptions.SelectedIndex = vcontador
                    ' Needs the key list to have an item at every index of the description list,
                    ' as DisplayListViewProgramOptions fills them; otherwise this assignment
                    ' throws and the loop ends in the logged Catch.
                    lstKeyOptProgramOptions.SelectedIndex = vcontador

                    If Not CheckIfFieldSelectedExist(lstSelectedDisplayProgramOptions, lstDisplayProgramOptions.Text.Trim) Then

                        lstSelectedDisplayProgramOptions.Items.Add(lstDisplayProgramOptions.Text.Trim)
                        lstSelectedKeyOptProgramOptions.Items.Add(lstKeyOptProgramOptions.Text.Trim)
                    End If
                End If

            Next


        Catch exc As Exception

            Modgrl.UpdateLog("Error 894020 " & exc.Message, CurDir.Trim & "\Logfile.txt")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both program mirror text boxes from the selected lists. For example, descriptions
    ''' "Alta","Baja" with keys "12","15" give "Alta,Baja" and "12,15". Each index is selected in
    ''' turn to read its Text, so the last entry ends up selected.
    ''' </summary>
    Public Sub ResetProgramOptions()

        Dim flagAddOption As Boolean
        Dim vcontador As Integer

        Try


            ' Blanking first makes the first item take the no-comma branch below.
            txtSelectedDisplayProgramOptions.Text = ""
            txtSelectedKeyOptProgramOptions.Text = ""

            For vcontador = 0 To lstSelectedDisplayProgramOptions.Items.Count - 1

                ' The key list must hold an item at every index of the description list, which the
                ' add and remove handlers maintain by changing both lists together.
                If lstSelectedDisplayProgramOptions.Items.Count > 0 And lstSelectedKeyOptProgramOptions.Items.Count > 0 Then
                    lstSelectedDisplayProgramOptions.SelectedIndex = vcontador
                    lstSelectedKeyOptProgramOptions.SelectedIndex = vcontador

                    flagAddOption = False

                    If txtSelectedDisplayProgramOptions.Text = "" Then
                        flagAddOption = True
                        txtSelectedDisplayProgramOptions.Text = lstSelectedDisplayProgramOptions.Text.Trim

                    Else
                        txtSelectedDisplayProgramOptions.Text = txtSelectedDisplayProgramOptions.Text.Trim & "," & lstSelectedDisplayProgramOptions.Text.Trim
                        flagAddOption = True
                    End If

                    If flagAddOption Then
                        If txtSelectedKeyOptProgramOptions.Text = "" Then
                            txtSelectedKeyOptProgramOptions.Text = Trim(lstSelectedKeyOptProgramOptions.Text)
                        Else
                            txtSelectedKeyOptProgramOptions.Text = Trim(txtSelectedKeyOptProgramOptions.Text) + "," + Trim(lstSelectedKeyOptProgramOptions.Text)
                        End If
                    End If
                End If
            Next


        Catch exc As Exception

            Modgrl.UpdateLog("Error 894020 " & exc.Message, CurDir.Trim & "\Logfile.txt")
            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Menu counterpart of ResetProgramOptions. Selecting an index in lstSelectedDisplayMenuOptions
    ''' also fires its SelectedIndexChanged handler, which sets the key list to the same index that
    ''' the following line sets again.
    ''' </summary>
    Public Sub ResetMenuOptions()

        Dim flagAddOption As Boolean
        Dim vcontador As Integer

        Try


            txtSelectedDisplayMenuOptions.Text = ""
            txtSelectedKeyOptMenuOptions.Text = ""

            For vcontador = 0 To lstSelectedDisplayMenuOptions.Items.Count - 1

                If lstSelectedDisplayMenuOptions.Items.Count > 0 And lstSelectedKeyOptMenuOptions.Items.Count > 0 Then
                    lstSelectedDisplayMenuOptions.SelectedIndex = vcontador
                    lstSelectedKeyOptMenuOptions.SelectedIndex = vcontador

                    flagAddOption = False

                    If txtSelectedDisplayMenuOptions.Text = "" Then
                        flagAddOption = True
                        txtSelectedDisplayMenuOptions.Text = lstSelectedDisplayMenuOptions.Text.Trim

                    Else
                        txtSelectedDisplayMenuOptions.Text = txtSelectedDisplayMenuOptions.Text.Trim & "," & lstSelectedDisplayMenuOptions.Text.Trim
                        flagAddOption = True
                    End If

                    If flagAddOption Then
                        If txtSelectedKeyOptMenuOptions.Text.Trim = "" Then
                            txtSelectedKeyOptMenuOptions.Text = lstSelectedKeyOptMenuOptions.Text.Trim
                        Else
                            txtSelectedKeyOptMenuOptions.Text = txtSelectedKeyOptMenuOptions.Text.Trim + "," + lstSelectedKeyOptMenuOptions.Text.Trim
                        End If
                    End If
                End If
            Next


        Catch exc As Exception

            Modgrl.UpdateLog("Error 894020 " & exc.Message, CurDir.Trim & "\Logfile.txt")
            Exit Sub
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Has no body; a new menu selection is handled in lstDisplayMenuOptions_SelectedIndexChanged.
    ''' </summary>
    Private Sub lstDisplayMenuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDisplayMenuOptions.Click

    End Sub

    ''' <summary>
    ''' Up, Down and Return all move focus forward to the next focusable tab stop, because goForward
    ''' is forced to True for Return and Up. This handler is shared by the available menu and
    ''' program lists.
    ''' </summary>
    Private Sub lstDisplayMenuOptions_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstDisplayMenuOptions.KeyDown, lstDisplayProgramOptions.KeyDown
        ' Skips the search on a form with no child controls.
        If Me.Controls.Count <> 0 AndAlso (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Return) Then
            Dim nextControl As Control = Me.ActiveControl
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Up Then
                goForward = True
            End If
            Do
                ' Controls that cannot take focus or are not tab stops are passed over, and the
                ' search continues from the control just examined.
                nextControl = Me.GetNextControl(nextControl, goForward)
                If nextControl IsNot Nothing AndAlso nextControl.CanFocus AndAlso nextControl.TabStop Then
                    nextControl.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Puts the key list on the same index as the highlighted menu description, then reloads the
    ''' program option lists for that menu's key, filtered by the form's vstrTagProfileString tag
    ''' list. The key list's Text is read after its index changes, so these two lines must stay in
    ''' this order.
    ''' </summary>
    Private Sub lstDisplayMenuOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDisplayMenuOptions.SelectedIndexChanged

        If lstKeyOptMenuOptions.Items.Count > 0 Then
            lstKeyOptMenuOptions.SelectedIndex = lstDisplayMenuOptions.SelectedIndex
            DisplayListViewProgramOptions(vstrTagProfileString, lstKeyOptMenuOptions.Text.Trim, lstDisplayProgramOptions, lstKeyOptProgramOptions)
        End If

    End Sub

    ''' <summary>
    ''' Same Up/Down/Return focus movement as lstDisplayMenuOptions_KeyDown, for the selected menu
    ''' list.
    ''' </summary>
    Private Sub lstSelectedDisplayMenuOptions_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstSelectedDisplayMenuOptions.KeyDown
        If Me.Controls.Count <> 0 AndAlso (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Return) Then
            Dim nextControl As Control = Me.ActiveControl
            Dim goForward As Boolean = e.KeyCode = Keys.Down
            If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Up Then
                goForward = True
            End If
            Do
                nextControl = Me.GetNextControl(nextControl, goForward)
                If nextControl IsNot Nothing AndAlso nextControl.CanFocus AndAlso nextControl.TabStop Then
                    nextControl.Focus()
                    Exit Do
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Keeps the selected key list on the same index as the selected description list, so its Text
    ''' gives the key of the highlighted description.
    ''' </summary>
    Private Sub lstSelectedDisplayMenuOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSelectedDisplayMenuOptions.SelectedIndexChanged

        If lstSelectedKeyOptMenuOptions.Items.Count > 0 Then
            lstSelectedKeyOptMenuOptions.SelectedIndex = lstSelectedDisplayMenuOptions.SelectedIndex
        End If

    End Sub

    Private Sub lstDisplayProgramOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDisplayProgramOptions.Click

    End Sub

#End Region
End Class
