' Event handlers and helpers for frmCMS that look up a caller by phone number, move focus between
' entry fields with the arrow and Enter keys, and show a small map of an entered address.
' LocationToString joins address parts into one comma-separated string. showmapaddress builds that
' string from four text boxes and loads the matching static-map image into WebBrowserMap inside
' tlpBrowser. FindCustomerHappyBird queries either an ODBC stored procedure or an OLE DB table,
' chosen by two global switches, and reveals tlpBirdday when today's row calls for it. Errors are
' written to Logfile.txt in the current directory through UpdateLog, with a numeric code for each
' method.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Odbc
Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

#Region "M E T H O D S"

    'Function to Convert Location components into a string continuous, to search Location or Address in the Map
    Public Function LocationToString(Optional ByVal strAddress As String = "", Optional ByVal strCity As String = "", Optional ByVal strState As String = "", Optional ByVal strPostalCode As String = "", Optional ByVal strCountry As String = "") As String
        ' The function name doubles as the result variable, so if an exception is thrown partway,
        ' the parts joined so far are still returned.
        LocationToString = ""
        Try
            ' The address always starts the string, even when empty. Each later part gets a ", "
            ' separator only if something is already there, so empty parts leave no stray commas.
            ' Example: ("12 Main St", "", "TX", "75001") gives "12 Main St, TX, 75001", and ("",
            ' "Austin") gives "Austin".
            LocationToString = strAddress
            If strCity <> "" Then
                ' IIf returns Object, and the & concatenation turns the result back into a String
                ' before it is assigned.
                LocationToString = IIf(LocationToString = "", "", LocationToString & ", ") & strCity
            End If
            If strState <> "" Then
                LocationToString = IIf(LocationToString = "", "", LocationToString & ", ") & strState
            End If
            If strPostalCode <> "" Then
                LocationToString = IIf(LocationToString = "", "", LocationToString & ", ") & strPostalCode
            End If
            If strCountry <> "" Then
                LocationToString = IIf(LocationToString = "", "", LocationToString & ", ") & strCountry
            End If

        Catch ex As Exception
            ' CurDir is read when the error occurs, so the log file goes to whatever the working
            ' directory is at that moment.
            UpdateLog("Error 220012 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
        ' Trim removes only leading and trailing spaces. An address of only spaces, with every
        ' other part empty, comes back as an empty string.
        Return LocationToString.Trim
    End Function

    ''' <summary>
    ''' Returns True when the phone number has a row for today's month and day and that row does not
    ''' mark this year as done. In that case it also shows tlpBirdday at (10, 200). No match, or a
    ''' row marked done for the current year, gives False.
    ''' </summary>
    Public Function FindCustomerHappyBird(ByVal fchPhoneNo As String) As Boolean
        FindCustomerHappyBird = False
        Dim fchError As Integer = 0
        Dim stStoreProcCmmdSQL As String
        Dim trDataReader As OdbcDataReader
        Dim dataReaderSQLAccess As OleDbDataReader
        Dim stSQLAccess As String
        Dim fchFound As Boolean = False
        Dim fchHaveBirDayThisYear As Boolean = False
        Dim fchDay As Integer = 0
        Dim fchMonth As Integer = 0
        Dim fchWrongValue As String = ""

        stSQLAccess = ""
        stStoreProcCmmdSQL = ""

        ' Month and day come from the local clock and are sent as filters, so only rows for
        ' today's calendar date can match.
        fchDay = Now.Day
        fchMonth = Now.Month
        Try
            Try
                ' Both globals must equal 1 to take the ODBC stored-procedure path. Any other
                ' combination falls back to the OLE DB query on gStrConnectionStringDB1.
                If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1) Then
                    fchError = 443
                    '@ph - Phone No
                    stStoreProcCmmdSQL = "{call spGetSQLTablesQueryHappyBirddtCtDobG10111 (?, ?, ?)}"
                    ' ODBC binds the three ? placeholders by position, not by name. The Add order
                    ' below (phone, month, day) must therefore match the procedure's parameter
                    ' order.
                    Dim fchtrCommandEvviTixAissist As Odbc.OdbcCommand = New Odbc.OdbcCommand(stStoreProcCmmdSQL, sqlConncnConEvviTix)
                    fchtrCommandEvviTixAissist.CommandType = CommandType.StoredProcedure
                    Try
                        'PhoneNo
                        Dim FchparamPhoneNo As Odbc.OdbcParameter = fchtrCommandEvviTixAissist.Parameters.Add("@ph", Odbc.OdbcType.NVarChar, 20)
                        ' The phone number is trimmed and sent as NVarChar of size 20.
                        FchparamPhoneNo.Value = fchPhoneNo.Trim

                        'Month
                        Dim FchparamMonth As Odbc.OdbcParameter = fchtrCommandEvviTixAissist.Parameters.Add("@mm", Odbc.OdbcType.Int)
                        FchparamMonth.Value = fchMonth

                        'Day
                        Dim FchparamDay As Odbc.OdbcParameter = fchtrCommandEvviTixAissist.Parameters.Add("@dd", Odbc.OdbcType.Int)
                        FchparamDay.Value = fchDay


                    Catch ex As Exception
                        fchtrCommandEvviTixAissist.Dispose()
                        Return ""
                    End Try
                    Try
                        ' The shared sqlConncnConEvviTix connection is opened only for this call
                        ' and closed in both the success and the failure branch.
                        sqlConncnConEvviTix.Open()

                        trDataReader = fchtrCommandEvviTixAissist.ExecuteReader()
                        fchError = 4
                        If trDataReader.HasRows = True Then
                            fchError = 9
                            ' Each row read overwrites fchHaveBirDayThisYear, so when several rows
                            ' match, only the last one decides the result.
                            While trDataReader.Read()
                                fchFound = True
                                ' DBNull.ToString gives an empty string, so the IsNullOrEmpty
                                ' checks keep null columns out of the numeric comparisons. When
                                ' dne is 1 and yy is the current year, the result is False. A null
                                ' dne, or dne of 1 with a null or different yy, gives True.
                                ' Example: dne=1 with yy set to last year gives True.
                                If Not String.IsNullOrEmpty(trDataReader.Item("dne").ToString) AndAlso trDataReader.Item("dne") = 1 Then
                                    If Not String.IsNullOrEmpty(trDataReader.Item("yy").ToString) AndAlso trDataReader.Item("yy") = Year(Now) Then
                                        fchHaveBirDayThisYear = False
                                    Else
                                        fchHaveBirDayThisYear = True
                                    End If
                                Else
                                    fchHaveBirDayThisYear = True
                                End If

                            End While

                        Else
                            ' No matching row clears both flags, so the panel stays as it was and
                            ' the method returns False.
                            fchFound = False
                            fchHaveBirDayThisYear = False
                        End If
                        sqlConncnConEvviTix.Close()
                    Catch ex As Exception
                        sqlConncnConEvviTix.Close()
                    End Try
                    fchError = 450
                Else
                    ' Month and day are integers taken from the clock and are concatenated into
                    ' the SQL text. The phone number goes through the single ? placeholder, which
                    ' OLE DB also binds by position.
                    stSQLAccess = "select * from dtCtDobG10111 where ph = ? and mm = " & fchMonth & " and dd = " & fchDay
                    Try
                        ' A new OleDbConnection is assigned to OledbConnEvviTix1 on every call. If
                        ' construction throws, the field keeps whatever object it held before.
                        OledbConnEvviTix1 = New OleDbConnection(gStrConnectionStringDB1)
                    Catch ex As Exception
                    End Try
                    Dim strSearchRecord As OleDbCommand = New OleDbCommand(stSQLAccess, OledbConnEvviTix1)
                    strSearchRecord.CommandType = CommandType.Text
                    strSearchRecord.Parameters.AddWithValue("@ph", fchPhoneNo.Trim)

                    Try
                        OledbConnEvviTix1.Open()
                        dataReaderSQLAccess = strSearchRecord.ExecuteReader()
                        fchError = 4
                        If dataReaderSQLAccess.HasRows = True Then
                            fchError = 9
                            While dataReaderSQLAccess.Read()
                                fchFound = True
                                ' This uses the same decision rule as the ODBC branch, so both
                                ' database types give the same answer for the same row.
                                If Not String.IsNullOrEmpty(dataReaderSQLAccess.Item("dne").ToString) AndAlso dataReaderSQLAccess.Item("dne") = 1 Then
                                    If Not String.IsNullOrEmpty(dataReaderSQLAccess.Item("yy").ToString) AndAlso dataReaderSQLAccess.Item("yy") = Year(Now) Then
                                        fchHaveBirDayThisYear = False
                                    Else
                                        fchHaveBirDayThisYear = True
                                    End If
                                Else
                                    fchHaveBirDayThisYear = True
                                End If
                            End While

                        Else
                            fchFound = False
                            fchHaveBirDayThisYear = False
                        End If
                        OledbConnEvviTix1.Close()
                        dataReaderSQLAccess.Close()
                    Catch ex As Exception
                        OledbConnEvviTix1.Close()
                    End Try
                End If
            Catch ex As Exception
            End Try

            ' This method only ever makes tlpBirdday visible. A False result leaves the panel in
            ' whatever state it already had.
            If fchHaveBirDayThisYear = True Then
                tlpBirdday.BringToFront()
                tlpBirdday.Left = 10
                tlpBirdday.Top = 200
                tlpBirdday.Visible = True
            End If

            Return fchHaveBirDayThisYear
        Catch ex As Exception
            ' Database errors are caught by the inner Try without logging, so only failures while
            ' showing the panel reach this handler. After it logs, the function ends and returns
            ' FindCustomerHappyBird, which is still False.
            UpdateLog("Error 220010 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try

    End Function

    Private Sub txtPhoneClient_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'Selecting text when you click in the textbox.
        txtPhoneClient.SelectAll()
    End Sub

    Private Sub txtPhoneClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Switch between controls with arrow keys
        If e.KeyCode = Keys.Enter Then
        End If
        If e.KeyCode = Keys.F6 Then
        End If
        ' Controls.Count is converted to Boolean, so any nonzero count lets the navigation run.
        If Me.Controls.Count Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim c As Control = Me.ActiveControl

                Dim fwd As Boolean = e.KeyCode = Keys.Down
                ' Enter also sets fwd to True, so Down and Enter move forward in the tab order
                ' and Up moves backward.
                If e.KeyCode = Keys.Enter Then fwd = True
                ' The loop skips Nothing results and controls that cannot take focus or are not
                ' tab stops, so focus lands only on a field the user could reach with Tab.
                Do
                    c = Me.GetNextControl(c, fwd) 'GetNextControl: Retrieves the next control forward or backward in the tab order of child controls. 
                Loop Until c IsNot Nothing AndAlso c.CanFocus AndAlso c.TabStop
                c.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the phone box. A non-blank trimmed number is passed to
    ''' FindClientDataFields to fill the client fields. e.Cancel is never set, so focus can always
    ''' move on.
    ''' </summary>
    Private Sub txtPhoneClient_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        'Load Client Information From Database to the screen and Fields
        If txtPhoneClient.Text.Trim <> "" Then
            FindClientDataFields(txtPhoneClient.Text.Trim)
        End If
    End Sub

    ''' <summary>
    ''' Hiding the panel keeps the last image in WebBrowserMap. showmapaddress navigates again each
    ''' time it is called.
    ''' </summary>
    Private Sub btnCloseMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseMap.Click
        'Close Map if you click on this closing map button
        tlpBrowser.Visible = False

    End Sub

    Private Sub txtClientName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'Selecting text when you click in the textbox.
        txtClientName.SelectAll()
    End Sub

    ''' <summary>
    ''' Uses the same focus movement as txtPhoneClient_KeyDown: Up goes to the previous tab stop,
    ''' and Down or Enter goes to the next.
    ''' </summary>
    Private Sub txtClientName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Switch between controls with arrow keys
        If Me.Controls.Count Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim c As Control = Me.ActiveControl

                Dim fwd As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Then fwd = True
                Do
                    c = Me.GetNextControl(c, fwd) 'GetNextControl: Retrieves the next control forward or backward in the tab order of child controls. 
                Loop Until c IsNot Nothing AndAlso c.CanFocus AndAlso c.TabStop
                c.Focus()
            End If
        End If
    End Sub

    Private Sub txtAddressClient_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'Selecting text when you click in the textbox.
        txtNote.SelectAll()
    End Sub

    Private Sub txtAddressClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Switch between controls with arrow keys
        If Me.Controls.Count Then
            ' Only Up and Down move focus here. Enter is not part of this test, so it stays with
            ' the text box itself.
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                Dim c As Control = Me.ActiveControl

                Dim fwd As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Then fwd = True
                Do
                    c = Me.GetNextControl(c, fwd) 'GetNextControl: Retrieves the next control forward or backward in the tab order of child controls. 
                Loop Until c IsNot Nothing AndAlso c.CanFocus AndAlso c.TabStop
                c.Focus()
            End If
        End If
    End Sub

    Private Sub txtAddressClient_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtClientZipCode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'Selecting text when you click in the textbox.
        txtTalkTime.SelectAll()
    End Sub

    Private Sub txtClientZipCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Switch between controls with arrow keys
        If Me.Controls.Count Then
            ' Uses the same navigation rule as the other fields: Down and Enter move forward in
            ' tab order and Up moves backward.
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim c As Control = Me.ActiveControl

                Dim fwd As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Then fwd = True
                Do
                    c = Me.GetNextControl(c, fwd) 'GetNextControl: Retrieves the next control forward or backward in the tab order of child controls. 
                Loop Until c IsNot Nothing AndAlso c.CanFocus AndAlso c.TabStop
                c.Focus()
            End If
        End If
    End Sub

    Private Sub txtClientZipCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtClientCity_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'Selecting text when you click in the textbox.
        txtUserSelected.SelectAll()
    End Sub

    Private Sub txtClientCity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Switch between controls with arrow keys
        If Me.Controls.Count Then
            ' The search starts from ActiveControl rather than sender. Focus therefore moves
            ' relative to whichever control actually holds focus.
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim c As Control = Me.ActiveControl

                Dim fwd As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Then fwd = True
                Do
                    c = Me.GetNextControl(c, fwd) 'GetNextControl: Retrieves the next control forward or backward in the tab order of child controls. 
                Loop Until c IsNot Nothing AndAlso c.CanFocus AndAlso c.TabStop
                c.Focus()
            End If
        End If
    End Sub

    Private Sub txtClientCity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtClientState_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'Selecting text when you click in the textbox.
        txtSuperisorName.SelectAll()
    End Sub

    Private Sub txtClientState_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Switch between controls with arrow keys
        If Me.Controls.Count Then
            ' As in the other handlers, the search keeps stepping until it reaches a focusable tab
            ' stop.
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim c As Control = Me.ActiveControl

                Dim fwd As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Then fwd = True
                Do
                    c = Me.GetNextControl(c, fwd) 'GetNextControl: Retrieves the next control forward or backward in the tab order of child controls. 
                Loop Until c IsNot Nothing AndAlso c.CanFocus AndAlso c.TabStop
                c.Focus()
            End If
        End If
    End Sub

    Private Sub txtClientState_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Joins the texts of txtNote, txtUserSelected, txtSuperisorName and txtTalkTime as address,
    ''' city, state and postal code, with the country left empty. It then loads the map image for
    ''' that string.
    ''' </summary>
    Public Sub showmapaddress()
        Try
            'Google static map
            ' You don't need an Api Key
            ' Default size is 250x115
            If (tlpBrowser.Visible = False) Then
                ' The panel is positioned at (10, 503) only when it goes from hidden to shown. If
                ' it is already visible, it stays where it is and only the image is reloaded.
                tlpBrowser.BringToFront()
                tlpBrowser.Top = (503)
                tlpBrowser.Left = (10)
                tlpBrowser.Visible = True
            End If
            ' The joined string is also stored in m_gvstrLocationAddressMappingOnlineWeb, so the
            ' last mapped address stays available to the rest of the class.
            m_gvstrLocationAddressMappingOnlineWeb = LocationToString(txtNote.Text.Trim, txtUserSelected.Text.Trim, txtSuperisorName.Text.Trim, txtTalkTime.Text.Trim)
            ' The joined address is URL-encoded and appended to the marker parameter, and the
            ' requested image is 250 by 115 pixels.
            WebBrowserMap.Navigate("http://maps.google.com/maps/api/staticmap?size=250x115&maptype=roadmap&" & "markers=size:mid|color:red|" & Uri.EscapeDataString(m_gvstrLocationAddressMappingOnlineWeb) & "&sensor=false")

        Catch ex As Exception
            ' Failures are logged with code 210010. By this point the panel may already be
            ' visible, still showing its previous image.
            UpdateLog("Error 210010 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try
    End Sub

    Private Sub txtEmailClient_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Switch between controls with arrow keys
        If Me.Controls.Count Then
            ' Same navigation as the address fields: Up goes back through tab stops, and Down or
            ' Enter goes forward.
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter Then
                Dim c As Control = Me.ActiveControl

                Dim fwd As Boolean = e.KeyCode = Keys.Down
                If e.KeyCode = Keys.Enter Then fwd = True
                Do
                    c = Me.GetNextControl(c, fwd) 'GetNextControl: Retrieves the next control forward or backward in the tab order of child controls. 
                Loop Until c IsNot Nothing AndAlso c.CanFocus AndAlso c.TabStop
                c.Focus()
            End If
        End If
    End Sub

#End Region


End Class
