''' <summary>
''' Runs the activation step for the MAC address held in m_vgstrActivationKeyMacAddressSelected. On
''' load it clears the global activated flag and looks up the stored record for that address,
''' decrypting the random key into vstrRndRegistered and the initial key into txtInitKey. The first
''' click on cmdnext checks the typed registration key against the address and that random key; on a
''' match it writes the key back to the record and turns the button into Finish, and the next click
''' closes the form. Each database step goes through an ODBC stored procedure when both SQL Server
''' flags equal 1, and otherwise through an OleDb text command.
''' </summary>
Public Class FrmActivationKey

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' Trimmed registration key text, set by VerifyAuthorizationKey and then stored by
    ''' SetActivationKey, so verification must run first.
    ''' </summary>
    Public vstrIdKeyValidated As String = ""
    ''' <summary>
    ''' Decrypted rndKey of the matching record, filled by FindActivationKeyInformation at load and
    ''' compared by cmdnext_Click.
    ''' </summary>
    Public vstrRndRegistered As String = ""
    Private Sub FrmActivationKey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Reset before the lookup, so the flag is True only after a successful activation in
            ' this form.
            m_gvBoolAutorizationKeyAllreadyActivated = False
            FindActivationKeyInformation(m_vgstrActivationKeyMacAddressSelected)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Loads the record whose stored MAddr equals the encrypted address and decrypts its fields
    ''' into vstrRndRegistered and txtInitKey; finding no row leaves both unchanged.
    ''' </summary>
    Public Sub FindActivationKeyInformation(ByVal pMacAddress As String)
        Dim vCmd As Odbc.OdbcCommand
        Dim vlOledbCommand As System.Data.OleDb.OleDbCommand
        Dim rdCmd As Odbc.OdbcDataReader
        Dim rdoleDb As OleDb.OleDbDataReader

        Dim vlStrMessage As String = ""

        Dim vlStrMacAddress As String = ""
        Dim vlstrMacrndKeyRegistered As String = ""
        Dim vlstrActivationKey As String = ""
        Dim vlstr0, vlstr1, vlstr2, vlstr3 As String
        Dim vlstrActivationKeyGenerated As String = ""
        Dim vlIntRecExtendInfo As Integer

        Dim vlstrRegistrationKey As String = ""
        Dim vlstrTimeStampKey As String = ""

        Dim vlstrTimeStampPeriod, vlstrTotalTimeInDays As String

        Dim vlTimeStamp As Double

        Dim vlBoolKeyInformationFound As Boolean
        Dim vlintRecID As Integer

        ' vlintRecID marks how far the method got and is appended to each error message.
        vlIntRecExtendInfo = 0
        vlstrRegistrationKey = ""
        vlstrTimeStampKey = ""
        vlstrTimeStampPeriod = ""
        vlstrTotalTimeInDays = ""
        vlTimeStamp = Nothing
        vlBoolKeyInformationFound = False
        vlintRecID = 0

        ' The lookup can match only if Encrypt returns the same text it returned when the row was
        ' stored.
        vlstrMacrndKeyRegistered = Crypto.Encrypt(pMacAddress, m_gstrVarCryptSecurityString)

        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

            vlStrMessage = "{call spGetActKeyInfodtSgstky98010 (?)}"

            vCmd = New Odbc.OdbcCommand(vlStrMessage, sqlConnCCDExOdbc)

            vCmd.CommandType = CommandType.StoredProcedure
            vlintRecID = 6

            Try
                ' The ODBC call is positional, so this single parameter fills the one ?
                ' placeholder.
                Dim pparam3 As Odbc.OdbcParameter = vCmd.Parameters.Add("@MAddr", Odbc.OdbcType.NVarChar, 150)
                pparam3.Value = vlstrMacrndKeyRegistered.Trim

            Catch e1 As Exception
                MsgBox("Error 41500, Setting activation key. Please Contact your system manager." & Err.Description.ToString.Trim & " " & vlintRecID)
                WriteLogFilesACD("logAcd.log", "Error 41500, Setting activation key. Please Contact your system manager." & Err.Description.ToString.Trim & " " & vlintRecID)
                sqlConnCCDExOdbc.Close()
                Exit Sub
            End Try
            vlintRecID = 9
            Try
                vlintRecID = 10
                ' The shared connection must be closed on entry, because Open on an open
                ' connection throws and the catch below handles it.
                sqlConnCCDExOdbc.Open()
                rdCmd = vCmd.ExecuteReader()
                vlintRecID = 12
                If rdCmd.HasRows Then
                    vlBoolKeyInformationFound = True
                    ' Each row overwrites the same variables, so when several rows match, the last
                    ' one read wins.
                    While rdCmd.Read
                        If Not String.IsNullOrEmpty(rdCmd.Item("MAddrCvrtd")) Then
                            vlstrMacrndKeyRegistered = rdCmd.Item("MAddrCvrtd")
                            vlstrMacrndKeyRegistered = Crypto.Decrypt(vlstrMacrndKeyRegistered, m_gstrVarCryptSecurityString)
                        End If
                        If Not String.IsNullOrEmpty(rdCmd.Item("rndKey")) Then
                            vstrRndRegistered = rdCmd.Item("rndKey")
                            vstrRndRegistered = Crypto.Decrypt(vstrRndRegistered, m_gstrVarCryptSecurityString)
                        End If
                        If Not String.IsNullOrEmpty(rdCmd.Item("IntKey")) Then
                            txtInitKey.Text = rdCmd.Item("IntKey")
                            txtInitKey.Text = Crypto.Decrypt(txtInitKey.Text, m_gstrVarCryptSecurityString)
                        End If
                    End While
                Else
                    vlBoolKeyInformationFound = False
                End If
            Catch e1 As Exception
                ' The ODBC path shows a message box and writes to the log; the OleDb path below
                ' only writes to the log.
                MsgBox("Error 41002x, Trying to read licensed key. Please Contact your system manager." & e1.Message.ToString & " " & vlintRecID)
                WriteLogFilesACD("logAcd.log", "Error 41502, Setting activation key. Please Contact your system manager." & Err.Description.ToString.Trim & " " & vlintRecID)
                sqlConnCCDExOdbc.Close()
                vCmd.Dispose()
                Exit Sub
            End Try
            vCmd.Dispose()
            sqlConnCCDExOdbc.Close()

        Else
            vlStrMessage = "Select * from dtSgstky98010 Where MAddr = ?"

            Try
                ' A new connection is assigned to the shared OledbConnCCDEx1 on every call,
                ' replacing the previous object.
                OledbConnCCDEx1 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch e1 As Exception
                WriteLogFilesACD("logAcd.log", "Error 41503, Setting activation key. Please Contact your system manager." & Err.Description.ToString.Trim & " " & vlintRecID)
            End Try


            vlOledbCommand = New System.Data.OleDb.OleDbCommand(vlStrMessage, OledbConnCCDEx1)
            vlOledbCommand.CommandType = CommandType.Text
            ' OleDb binds parameters by position and not by name, so this value fills the one ? in
            ' the query.
            vlOledbCommand.Parameters.AddWithValue("@MAddr", vlstrMacrndKeyRegistered.Trim)


            Try
                OledbConnCCDEx1.Open()
                rdoleDb = vlOledbCommand.ExecuteReader()
                vlintRecID = 3
                If rdoleDb.HasRows Then
                    vlBoolKeyInformationFound = True
                    While rdoleDb.Read
                        If Not String.IsNullOrEmpty(rdoleDb.Item("MAddrCvrtd")) Then
                            vlstrMacrndKeyRegistered = rdoleDb.Item("MAddrCvrtd")
                            vlstrMacrndKeyRegistered = Crypto.Decrypt(vlstrMacrndKeyRegistered, m_gstrVarCryptSecurityString)
                        End If
                        If Not String.IsNullOrEmpty(rdoleDb.Item("rndKey")) Then
                            vstrRndRegistered = rdoleDb.Item("rndKey")
                            vstrRndRegistered = Crypto.Decrypt(vstrRndRegistered, m_gstrVarCryptSecurityString)
                        End If
                        If Not String.IsNullOrEmpty(rdoleDb.Item("IntKey")) Then
                            txtInitKey.Text = rdoleDb.Item("IntKey")
                            txtInitKey.Text = Crypto.Decrypt(txtInitKey.Text, m_gstrVarCryptSecurityString)
                        End If
                    End While
                Else
                    vlBoolKeyInformationFound = False
                End If
            Catch e As Exception
                WriteLogFilesACD("logAcd.log", "Error 41507, Setting activation key. Please Contact your system manager." & Err.Description.ToString.Trim & " " & vlintRecID)
                OledbConnCCDEx1.Close()
                vlOledbCommand.Dispose()
                Exit Sub
            End Try
            vlOledbCommand.Dispose()
            OledbConnCCDEx1.Close()
        End If
    End Sub
    ''' <summary>
    ''' Splits the typed key at its first dash. The left part is passed through ModConvert.Convertir
    ''' and PADL and must equal the stored random key. The right part is converted, transformed
    ''' arithmetically, converted back and padded, and must equal the MAC address.
    ''' </summary>
    Public Function VerifyAuthorizationKey(ByVal pMacAddress As String, ByVal vstrRndKeyRegistered As String) As Boolean
        Dim vlStrMessage As String = ""
        Dim vlStrMacAddress As String = ""
        Dim vlstrActivationKey As String = ""
        Dim vlstr0, vlstr1, vlstr2, vlstr3 As String
        Dim vlIntLeft As Integer
        Dim vlsglPosition As Double
        Dim vlstrCaracterLeft, vlstrCaracterRight As String
        Dim vlstrActivationKeyGenerated As String = ""
        Dim vlIntRecExtendInfo As Integer

        Dim vlstrRegistrationKey As String = ""
        Dim vlstrTimeStampKey As String = ""

        Dim vlstrTimeStampPeriod, vlstrTotalTimeInDays As String

        Dim vlTimeStamp As Double

        Dim vlBoolKeyInformationFound As Boolean
        Dim vlintRecID As Integer

        vlIntRecExtendInfo = 0
        vlstrRegistrationKey = ""
        vlstrTimeStampKey = ""
        vlstrTimeStampPeriod = ""
        vlstrTotalTimeInDays = ""
        vlTimeStamp = Nothing
        vlBoolKeyInformationFound = False
        vlintRecID = 0

        vlstrRegistrationKey = txtRegistrationKey.Text.Trim
        Me.vstrIdKeyValidated = txtRegistrationKey.Text.Trim

        Try
            If vlstrRegistrationKey.Trim <> "" Then
                ' InStr is 1-based and returns 0 when there is no dash.
                vlIntLeft = InStr(1, vlstrRegistrationKey.Trim(), "-", CompareMethod.Text)
                If vlIntLeft > 0 Then
                    vlstrCaracterLeft = Microsoft.VisualBasic.Left(vlstrRegistrationKey.Trim, vlIntLeft - 1)
                Else
                    ' With no dash, vlIntLeft is 0 and Left returns an empty string, so the left
                    ' part is empty and the right part below is the whole key.
                    vlstrCaracterLeft = Microsoft.VisualBasic.Left(vlstrRegistrationKey.Trim, vlIntLeft)
                End If
                vlstr0 = ModConvert.Convertir(vlstrCaracterLeft.Trim, 16, 10)

                ' Takes everything after the dash, for example "1A-3E8" has its dash at 3 and
                ' length 6, so the right part is "3E8".
                vlstrCaracterRight = Microsoft.VisualBasic.Right(vlstrRegistrationKey.Trim, Len(vlstrRegistrationKey.Trim()) - vlIntLeft)
                vlstr1 = ModConvert.Convertir(vlstrCaracterRight.Trim, 16, 10)
                ' The converted value x becomes (x + 200 - 400) / 2, for example 1000 gives 400.
                ' An odd value gives a fractional string such as 400.5.
                vlsglPosition = CDbl(vlstr1)
                vlsglPosition = vlsglPosition + 200
                vlsglPosition = vlsglPosition - 400
                vlsglPosition = vlsglPosition / 2
                vlstr2 = vlsglPosition

                ' Both sides are padded before comparison, the left part to 8 characters and the
                ' right part to 12.
                vlstr0 = PADL(vlstr0.Trim(), "0", 8)

                vlstr1 = ModConvert.Convertir(vlstr2.Trim, 10, 16)
                vlstr1 = PADL(vlstr1.Trim(), "0", 12)

                Try
                    ' Both halves must match for True; if this comparison throws, the result keeps
                    ' its default of False.
                    If vlstr1.Trim = pMacAddress.Trim And vlstr0.Trim = vstrRndKeyRegistered.Trim Then
                        VerifyAuthorizationKey = True
                    Else
                        VerifyAuthorizationKey = False
                    End If
                Catch ex As Exception
                End Try
            Else
                VerifyAuthorizationKey = False
            End If
        Catch ex As Exception
            VerifyAuthorizationKey = False
        End Try

    End Function


    ''' <summary>
    ''' Encrypts the address and the key with the same security string used in the lookup, then
    ''' stores the key on the matching record. Failures are only logged, and the caller is not told.
    ''' </summary>
    Public Sub SetActivationKey(ByVal pMacAddress As String, ByVal vstrActivationKey As String)

        Dim vlintRecReturn As Integer
        Dim vCmd As Odbc.OdbcCommand

        Dim vlOledbCommand As System.Data.OleDb.OleDbCommand

        Dim vlStrMessage As String = ""
        Dim vlblnActivationKeyisOk As Boolean
        Dim vlstrTimeStampKey As String = ""
        Dim vlStrCodifiedMaddress As String = ""

        vlstrTimeStampKey = ""
        vlblnActivationKeyisOk = False

        vlStrCodifiedMaddress = Crypto.Encrypt(pMacAddress, m_gstrVarCryptSecurityString)
        ' Only the local copy of the ByVal parameter is replaced with its encrypted form.
        vstrActivationKey = Crypto.Encrypt(vstrActivationKey, m_gstrVarCryptSecurityString)

        vlintRecReturn = 1
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then

            ' The placeholders are filled in the order the parameters are added: address first,
            ' then key.
            vlStrMessage = "{call SpUpdatedIDKeydtSgstky98010 (?,?)}"

            vCmd = New Odbc.OdbcCommand(vlStrMessage, sqlConnCCDExOdbc)
            vCmd.CommandType = CommandType.StoredProcedure

            Try

                vCmd.Parameters.Add(New Odbc.OdbcParameter("@MAddr", SqlDbType.NVarChar))
                vCmd.Parameters("@MAddr").Value = vlStrCodifiedMaddress.Trim
                vCmd.Parameters.Add(New Odbc.OdbcParameter("@IdKey", SqlDbType.NVarChar))
                vCmd.Parameters("@IdKey").Value = vstrActivationKey.Trim
            Catch ex As Exception
                WriteLogFilesACD("logAcd.log", "Error 41402, Setting activation key. Please Contact your system manager." & Err.Description.ToString)
            End Try
            Try
                sqlConnCCDExOdbc.Open()
                ' The affected row count is not checked, so an address with no record still passes
                ' without an error.
                Dim irowsA As Integer = vCmd.ExecuteNonQuery
                sqlConnCCDExOdbc.Close()
            Catch e1 As Exception
                WriteLogFilesACD("logAcd.log", "Error 41403, Setting activation key. Please Contact your system manager." & Err.Description.ToString)
            End Try


        Else
            ' Here the key comes first and the address second, matching the order of the
            ' AddWithValue calls below, because OleDb binds by position.
            vlStrMessage = "Update dtSgstky98010 set IdKey = ? where Maddr = ?"

            Try
                OledbConnCCDEx1 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch e1 As Exception
                WriteLogFilesACD("logAcd.log", "Error 41404, Setting activation key. Please Contact your system manager." & Err.Description.ToString)
            End Try

            vlOledbCommand = New System.Data.OleDb.OleDbCommand(vlStrMessage, OledbConnCCDEx1)
            vlOledbCommand.CommandType = CommandType.Text
            vlOledbCommand.Parameters.AddWithValue("@IdKey", vstrActivationKey.Trim())
            vlOledbCommand.Parameters.AddWithValue("@Maddr", vlStrCodifiedMaddress.Trim)

            Try
                OledbConnCCDEx1.Open()
                Dim irow As Integer = vlOledbCommand.ExecuteNonQuery
                OledbConnCCDEx1.Close()
                vlintRecReturn = 3
            Catch e1 As Exception
                WriteLogFilesACD("logAcd.log", "Error 41405, Setting activation key. Please Contact your system manager." & Err.Description.ToString)
                OledbConnCCDEx1.Close()
                vlOledbCommand.Dispose()
                Exit Sub
            End Try
            vlOledbCommand.Dispose()
            OledbConnCCDEx1.Close()

        End If


    End Sub

    ''' <summary>
    ''' Draws a six-digit number from System.Random and passes it to PADL with "0" and fsrLen.
    ''' </summary>
    Public Function fSearchRandom(ByVal fsrLen As Integer) As String
        Dim Gen As System.Random = New System.Random()
        Dim fsrStr As String = ""
        Dim temp As Single
        Dim fsrb As Boolean
        Rnd(-1) ' restart generator
        Randomize(125959) ' Any Constant Long value.

        fsrb = True
        While fsrb
            ' Next excludes its upper bound, so temp falls between 100000 and 999998. A Single
            ' holds these integers exactly.
            temp = Gen.Next(100000, 999999)
            ' Repeats the draw while the text form of the number contains an exponent marker "E".
            If InStr(1, temp.ToString.Trim, "E") > 0 Then
                fsrb = True
            Else
                fsrb = False
                Exit While
            End If
        End While
        Dim vlstr1 As String = temp.ToString.Trim
        fsrStr = PADL(vlstr1.Trim, "0", fsrLen)

        Return fsrStr
    End Function

    ''' <summary>
    ''' Acts as a two-stage button. It does nothing while the key box is empty. When the status is
    ''' not "Activated" it verifies the key and, on a match, saves it. Once the status is
    ''' "Activated", it closes the form.
    ''' </summary>
    Private Sub cmdnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnext.Click
        'verificar si el activation key es correcto
        If txtRegistrationKey.Text.Trim <> "" Then
            If txtStatus.Text.Trim <> "Activated" Then
                ' This call must come before SetActivationKey, because it fills
                ' vstrIdKeyValidated, which is the value stored.
                If VerifyAuthorizationKey(m_vgstrActivationKeyMacAddressSelected.Trim, vstrRndRegistered.Trim) Then

                    txtStatus.Text = "Activated"
                    SetActivationKey(m_vgstrActivationKeyMacAddressSelected.Trim, vstrIdKeyValidated.Trim)
                    ' The button caption change tells the user that the next click closes the
                    ' form.
                    cmdnext.Text = "&Finish"
                    m_gvBoolAutorizationKeyAllreadyActivated = True
                Else
                    txtStatus.Text = "Invalid Activation Key."

                End If
            Else
                If txtStatus.Text.Trim = "Activated" Then
                    Me.Close()

                End If
            End If
        End If

    End Sub

    Private Sub txtInitKey_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInitKey.TextChanged

    End Sub
End Class
