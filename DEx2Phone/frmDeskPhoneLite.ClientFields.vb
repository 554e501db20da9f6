' Checks whether a caller's phone number has a birthday record for today, joins address parts into
' one line, shows a static map of the client's address, and moves focus between client fields from
' the keyboard. FindCustomerHappyBird reads either a SQL Server stored procedure over ODBC or an
' OleDb table, chosen by two shared settings, and shows the birthday panel when the last row read
' qualifies. Leaving a non-empty phone box hands the trimmed number to FindClientDataFields.
' showmapaddress passes the address boxes through LocationToString into a shared location string
' and a web browser control, and btnCloseMap hides that panel again. The KeyDown handlers move
' focus through the tab order on Up, Down and, except in the address box, Enter.
Imports Microsoft
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports nAudio
Imports nAudio.Wave

Imports System.Net.Mail
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports VB = Microsoft.VisualBasic
Imports System.IO.Directory
Imports DEx2Phone.ModuloConexion
Imports System.Security
Imports System.Security.Cryptography
Imports System.Data.Odbc


Partial Public Class frmDeskPhoneLite

    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Returns True and shows tlpBirdday when the phone number has a row for today's month and day
    ''' that qualifies. Each row read overwrites the flag, so the last row decides: a row whose dne
    ''' is 1 and whose yy equals the current year gives False, and any other row gives True. No rows
    ''' gives False. The ODBC path runs only when both shared settings equal 1. Otherwise the OleDb
    ''' path runs. Failures are swallowed, logged, or end in an early False, and none of them show
    ''' the panel.
    ''' </summary>
    Public Function FindCustomerHappyBird(ByVal fchPhoneNo As String) As Boolean

        Dim flgRetValue As Boolean
        Dim fieldIndex As Int32 ' Variable utilizada para saber que linea se ejecuto en el ultimo error
        Dim strCommand As String
        Dim dr As OdbcDataReader
        Dim drB As System.Data.OleDb.OleDbDataReader
        Dim query As String = ""
        Dim flgClientFound As Boolean = False
        Dim flgBirdayToday As Boolean = False
        Dim dayBirth As Integer = 0
        Dim monthBirth As Integer = 0

        ' Only today's day and month are matched, so the year of birth plays no part in the
        ' lookup. For example, a call on 7 March sends mm = 3 and dd = 7.
        dayBirth = Now.Day + 0 ' get day of hapy bird
        monthBirth = Now.Month + 0 ' get month of hapy bird
        query = ""
        strCommand = ""

        Try

            Try

                ' Both settings must be exactly 1. Any other combination falls through to the
                ' OleDb query below.
                If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

                    fieldIndex = 443

                    ' The ODBC call escape binds its three ? placeholders by position, so the
                    ' parameters must be added in the order ph, mm, dd.
                    strCommand = "{call spGetSQLTablesQueryHappyBirddtCtDobG10111 (?, ?, ?)}"

                    Dim cmd As New OdbcCommand(strCommand, sqlConncnConCCDEx)
                    cmd.CommandType = Data.CommandType.StoredProcedure

                    Try

                        Dim param As OdbcParameter

                        ' add it in
                        param = cmd.Parameters.Add("@ph", OdbcType.NVarChar, 20)
                        param.Value = fchPhoneNo.Trim

                        param = cmd.Parameters.Add("@mm", OdbcType.Int)
                        param.Value = monthBirth

                        param = cmd.Parameters.Add("@dd", OdbcType.Int)
                        param.Value = dayBirth


                    Catch ex As Exception
                        ' If building the parameters fails, the method returns False at once and
                        ' the birthday panel is never shown.
                        cmd.Dispose()
                        Return False
                    End Try

                    Try

                        sqlConncnConCCDEx.Open()

                        dr = cmd.ExecuteReader()

                        fieldIndex = 4

                        ' The flags are set again below, even though they start False, so both
                        ' reader paths share the same explicit outcome for an unknown number.
                        If dr.HasRows Then

                            fieldIndex = 9

                            While dr.Read()
                                flgClientFound = True

                                If Not String.IsNullOrEmpty(dr.Item("dne").ToString) AndAlso dr.Item("dne") = 1 Then

                                    If Not String.IsNullOrEmpty(dr.Item("yy").ToString) AndAlso dr.Item("yy") = Year(Now) Then

                                        flgBirdayToday = False

                                    Else

                                        flgBirdayToday = True

                                    End If

                                Else

                                    flgBirdayToday = True

                                End If

                            End While

                        Else

                            flgClientFound = False
                            flgBirdayToday = False

                        End If

                        ' Always call Close when done reading.
                        sqlConncnConCCDEx.Close()

                    Catch ex As Exception

                        ' A failure to open or read is swallowed after closing the connection, and
                        ' whatever flags were set before the failure are kept.
                        sqlConncnConCCDEx.Close()

                    End Try

                    fieldIndex = 450

                    ' Exit Try leaves the inner Try block, so the OleDb lookup below is skipped
                    ' and control goes straight to the panel check.
                    Exit Try

                End If

                query = "select * from dtCtDobG10111 where ph = ? and mm = ? and dd = ?"

                Try

                    ' A new OleDbConnection replaces the shared field on every call. If the
                    ' constructor throws, the error is ignored and the previous connection object
                    ' is used below.
                    OledbConnCCDEx1 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)

                Catch ex As Exception

                End Try

                Dim command As New System.Data.OleDb.OleDbCommand(query, OledbConnCCDEx1)

                command.CommandType = CommandType.Text
                ' OleDb binds ? placeholders by position and ignores these names, so these three
                ' lines must stay in the same order as ph, mm, dd in the query.
                command.Parameters.AddWithValue("@ph", fchPhoneNo.Trim)
                command.Parameters.AddWithValue("@mm", monthBirth)
                command.Parameters.AddWithValue("@dd", dayBirth)

                Try

                    OledbConnCCDEx1.Open()

                    drB = command.ExecuteReader()

                    fieldIndex = 4

                    If drB.HasRows Then

                        fieldIndex = 9

                        While drB.Read()
                            flgClientFound = True

                            ' The same dne and yy rule as the ODBC path. For example, dne = 1 with
                            ' yy empty still yields True, because only a matching current year
                            ' suppresses the panel.
                            If Not String.IsNullOrEmpty(drB.Item("dne").ToString) AndAlso drB.Item("dne") = 1 Then

                                If Not String.IsNullOrEmpty(drB.Item("yy").ToString) AndAlso drB.Item("yy") = Year(Now) Then

                                    flgBirdayToday = False

                                Else

                                    flgBirdayToday = True

                                End If

                            Else

                                flgBirdayToday = True

                            End If

                        End While

                    Else

                        flgClientFound = False
                        flgBirdayToday = False

                    End If

                    ' Always call Close when done reading.
                    OledbConnCCDEx1.Close()
                    drB.Close()

                Catch ex As Exception

                    ' As in the ODBC path, an error while reading leaves the flags as they were
                    ' when it happened.
                    OledbConnCCDEx1.Close()

                End Try

            Catch ex As Exception

            End Try

            ' The panel is only ever shown here, at a fixed position. Nothing in this method hides
            ' it when the result is False.
            If flgBirdayToday Then

                tlpBirdday.BringToFront()
                tlpBirdday.Left = 10
                tlpBirdday.Top = 200
                tlpBirdday.Visible = True

            End If

            ' Assigning to the function name sets the return value. If an exception reaches the
            ' outer Catch before this line, the Boolean default, False, is returned.
            FindCustomerHappyBird = flgBirdayToday

        Catch ex As Exception

            UpdateLog("Error 220010 " & ex.Message, CurDir().Trim & "\Logfile.txt")

        End Try

    End Function


    ' *******************************************
    ' Procedure to return location being called 
    ' *******************************************
    Public Function LocationToString(Optional ByVal strAddress As String = "", _
                           Optional ByVal strCity As String = "", _
                           Optional ByVal strState As String = "", _
                           Optional ByVal strPostalCode As String = "", _
                           Optional ByVal strCountry As String = "") As String

        ' Joins the non-empty parts with ", " in the order address, city, state, postal code,
        ' country, with no leading separator. For example, ("", "Austin", "TX") gives "Austin, TX"
        ' and ("12 Main", "", "", "9000") gives "12 Main, 9000". Only "" counts as empty, so a
        ' part made of spaces is still joined, and only the outer ends are trimmed at the end.
        Dim strLocation As String
        strLocation = ""

        Try

            strLocation = strAddress
            ' IIf chooses the separator: an empty running result takes the part alone, and a
            ' non-empty one gets ", " before the part.
            If strCity <> "" Then strLocation = IIf(strLocation = "", "", strLocation & ", ") & strCity
            If strState <> "" Then strLocation = IIf(strLocation = "", "", strLocation & ", ") & strState
            If strPostalCode <> "" Then strLocation = IIf(strLocation = "", "", strLocation & ", ") & strPostalCode
            If strCountry <> "" Then strLocation = IIf(strLocation = "", "", strLocation & ", ") & strCountry

        Catch ex As Exception

            UpdateLog("Error 220012 " & ex.Message, CurDir().Trim & "\Logfile.txt")

        End Try

        Return strLocation.Trim

    End Function

    ''' <summary>
    ''' Selecting all the text on focus lets new typing replace the old number instead of appending
    ''' to it.
    ''' </summary>
    Private Sub txtPhoneClient_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPhoneClient.GotFocus

        txtPhoneClient.SelectAll()

    End Sub

    Private Sub txtPhoneClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPhoneClient.KeyDown

        If e.KeyCode = Keys.Enter Then

        End If

        If e.KeyCode = Keys.F6 Then

        End If

        ' Down and Enter move focus to the next control in tab order and Up to the previous one,
        ' the same as in the other client fields.
        If Me.Controls.Count <> 0 Then

            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                ' Down walks forward in tab order and Up walks backward. Enter is forced forward
                ' so it behaves like Down.
                Dim MoveDown As Boolean = (e.KeyCode = Keys.Down)
                If e.KeyCode = Keys.Enter Then
                    MoveDown = True
                End If
                ' GetNextControl is called repeatedly, skipping controls that cannot take focus or
                ' have TabStop off, until one accepts focus.
                While (True)
                    ctrl = Me.GetNextControl(ctrl, MoveDown)
                    If ctrl IsNot Nothing AndAlso ctrl.CanFocus = True AndAlso ctrl.TabStop = True Then
                        ctrl.Focus()
                        Exit While
                    End If
                End While
            End If
        End If

    End Sub


    ''' <summary>
    ''' Fires when focus leaves the phone box. A blank or all-space entry does nothing. Otherwise
    ''' the trimmed number is looked up, and the event is never cancelled, so focus always moves on.
    ''' </summary>
    Private Sub txtPhoneClient_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPhoneClient.Validating

        If Not (txtPhoneClient.Text.Trim = "") Then

            FindClientDataFields(txtPhoneClient.Text.Trim)

        End If

    End Sub


    ''' <summary>
    ''' Hides the map panel that showmapaddress displays. The browser keeps its last page.
    ''' </summary>
    Private Sub btnCloseMap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCloseMap.Click

        tlpBrowser.Visible = False

    End Sub

    Private Sub txtClientName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientName.GotFocus

        txtClientName.SelectAll()
    End Sub

    ''' <summary>
    ''' Same tab-order navigation as the phone box, without the empty Enter and F6 checks.
    ''' </summary>
    Private Sub txtClientName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClientName.KeyDown

        If Me.Controls.Count <> 0 Then

            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim MoveDown As Boolean = (e.KeyCode = Keys.Down)
                If e.KeyCode = Keys.Enter Then
                    MoveDown = True
                End If
                While (True)
                    ctrl = Me.GetNextControl(ctrl, MoveDown)
                    If ctrl IsNot Nothing AndAlso ctrl.CanFocus = True AndAlso ctrl.TabStop = True Then
                        ctrl.Focus()
                        Exit While
                    End If
                End While
            End If
        End If
    End Sub

    Private Sub txtAddressClient_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressClient.GotFocus

        txtAddressClient.SelectAll()

    End Sub

    ''' <summary>
    ''' Only Up and Down are handled here, so Enter reaches the address box itself instead of moving
    ''' focus.
    ''' </summary>
    Private Sub txtAddressClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddressClient.KeyDown

        If Me.Controls.Count <> 0 Then

            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                Dim ctrl As Control = Me.ActiveControl
                Dim MoveDown As Boolean = (e.KeyCode = Keys.Down)
                If e.KeyCode = Keys.Enter Then
                    MoveDown = True
                End If
                While (True)
                    ctrl = Me.GetNextControl(ctrl, MoveDown)
                    If ctrl IsNot Nothing AndAlso ctrl.CanFocus = True AndAlso ctrl.TabStop = True Then
                        ctrl.Focus()
                        Exit While
                    End If
                End While
            End If
        End If

    End Sub

    Private Sub txtAddressClient_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressClient.TextChanged
    End Sub

    Private Sub txtClientZipCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientZipCode.GotFocus

        txtClientZipCode.SelectAll()

    End Sub

    ''' <summary>
    ''' Zip, city and state share the same Up, Down and Enter navigation as the name box.
    ''' </summary>
    Private Sub txtClientZipCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClientZipCode.KeyDown

        If Me.Controls.Count <> 0 Then

            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim MoveDown As Boolean = (e.KeyCode = Keys.Down)
                If e.KeyCode = Keys.Enter Then
                    MoveDown = True
                End If
                While (True)
                    ctrl = Me.GetNextControl(ctrl, MoveDown)
                    If ctrl IsNot Nothing AndAlso ctrl.CanFocus = True AndAlso ctrl.TabStop = True Then
                        ctrl.Focus()
                        Exit While
                    End If
                End While
            End If
        End If


    End Sub

    Private Sub txtClientZipCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientZipCode.TextChanged

    End Sub

    Private Sub txtClientCity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientCity.GotFocus

        txtClientCity.SelectAll()

    End Sub

    Private Sub txtClientCity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClientCity.KeyDown

        If Me.Controls.Count <> 0 Then

            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim MoveDown As Boolean = (e.KeyCode = Keys.Down)
                If e.KeyCode = Keys.Enter Then
                    MoveDown = True
                End If
                While (True)
                    ctrl = Me.GetNextControl(ctrl, MoveDown)
                    If ctrl IsNot Nothing AndAlso ctrl.CanFocus = True AndAlso ctrl.TabStop = True Then
                        ctrl.Focus()
                        Exit While
                    End If
                End While
            End If
        End If


    End Sub

    Private Sub txtClientCity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientCity.TextChanged

    End Sub

    Private Sub txtClientState_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientState.GotFocus

        txtClientState.SelectAll()

    End Sub

    Private Sub txtClientState_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtClientState.KeyDown

        If Me.Controls.Count <> 0 Then

            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim MoveDown As Boolean = (e.KeyCode = Keys.Down)
                If e.KeyCode = Keys.Enter Then
                    MoveDown = True
                End If
                While (True)
                    ctrl = Me.GetNextControl(ctrl, MoveDown)
                    If ctrl IsNot Nothing AndAlso ctrl.CanFocus = True AndAlso ctrl.TabStop = True Then
                        ctrl.Focus()
                        Exit While
                    End If
                End While
            End If
        End If


    End Sub

    Private Sub txtClientState_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClientState.TextChanged

    End Sub

    ''' <summary>
    ''' The date pickers use the same navigation, so Up and Down here move focus to another field.
    ''' </summary>
    Private Sub dtpBirthday_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpBirthday.KeyDown

        If Me.Controls.Count <> 0 Then

            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim MoveDown As Boolean = (e.KeyCode = Keys.Down)
                If e.KeyCode = Keys.Enter Then
                    MoveDown = True
                End If
                While (True)
                    ctrl = Me.GetNextControl(ctrl, MoveDown)
                    If ctrl IsNot Nothing AndAlso ctrl.CanFocus = True AndAlso ctrl.TabStop = True Then
                        ctrl.Focus()
                        Exit While
                    End If
                End While
            End If
        End If

    End Sub

    Private Sub dtpBirthday_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpBirthday.ValueChanged

    End Sub

    Private Sub dtpNextDateCall_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dtpNextDateCall.KeyDown

        If Me.Controls.Count <> 0 Then

            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim MoveDown As Boolean = (e.KeyCode = Keys.Down)
                If e.KeyCode = Keys.Enter Then
                    MoveDown = True
                End If
                While (True)
                    ctrl = Me.GetNextControl(ctrl, MoveDown)
                    If ctrl IsNot Nothing AndAlso ctrl.CanFocus = True AndAlso ctrl.TabStop = True Then
                        ctrl.Focus()
                        Exit While
                    End If
                End While
            End If
        End If

    End Sub

    ''' <summary>
    ''' Brings the map panel to the front at a fixed spot only when it is hidden, then rebuilds the
    ''' location and reloads the map on every call, even if the panel was already open.
    ''' </summary>
    Public Sub showmapaddress()

        Try

            If Not tlpBrowser.Visible Then

                tlpBrowser.BringToFront()
                tlpBrowser.Top = 503
                tlpBrowser.Left = 10
                tlpBrowser.Visible = True

            End If

            ' No country is passed, so LocationToString uses its default. The joined text is also
            ' kept in the shared m_gvstrLocationAddressMappingOnlineWeb.
            m_gvstrLocationAddressMappingOnlineWeb = LocationToString(txtAddressClient.Text.Trim, txtClientCity.Text.Trim, txtClientState.Text.Trim, txtClientZipCode.Text.Trim)

            ' EscapeDataString encodes spaces and commas so the location fits in the query string.
            ' For example, "12 Main, Austin" becomes "12%20Main%2C%20Austin". The request asks for
            ' a 250x115 road map with one mid-sized red marker.
            WebBrowserMap.Navigate("http://maps.google.com/maps/api/staticmap?size=250x115&maptype=roadmap&markers=size:mid|color:red|" & Uri.EscapeDataString(m_gvstrLocationAddressMappingOnlineWeb) & "&sensor=false")

        Catch ex As Exception

            UpdateLog("Error 210010 " & ex.Message, CurDir().Trim & "\Logfile.txt")

        End Try

    End Sub

    ''' <summary>
    ''' The map opens only when the street address box has text. City, state or zip alone do not
    ''' trigger it.
    ''' </summary>
    Private Sub lblShowMapAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblShowMapAddress.Click

        If Not txtAddressClient.Text.Trim = "" Then

            showmapaddress()

        End If

    End Sub

    ''' <summary>
    ''' The email box uses the same Up, Down and Enter navigation as the other client fields.
    ''' </summary>
    Private Sub txtEmailClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmailClient.KeyDown

        If Me.Controls.Count <> 0 Then

            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim ctrl As Control = Me.ActiveControl
                Dim MoveDown As Boolean = (e.KeyCode = Keys.Down)
                If e.KeyCode = Keys.Enter Then
                    MoveDown = True
                End If
                While (True)
                    ctrl = Me.GetNextControl(ctrl, MoveDown)
                    If ctrl IsNot Nothing AndAlso ctrl.CanFocus = True AndAlso ctrl.TabStop = True Then
                        ctrl.Focus()
                        Exit While
                    End If
                End While
            End If
        End If

    End Sub

End Class
