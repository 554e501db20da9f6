' Checks and records a licence tied to a MAC address, stored in the dtSgstky98010 table either
' through ODBC stored procedures or through an OleDb (Access) query, depending on two global
' switches. The stored MAC is always looked up by its Crypto.Encrypt form under
' m_gstrVarCryptSecurityString, so every method here encrypts the input the same way before
' querying. SetActivationKey builds a key from a random 8-digit number and the decimal digits of
' the MAC, encrypts it and inserts or updates the row. VerifyMacAddress only checks that the row
' exists, while VerifyAuthorizationKey decrypts the stored key and checks it against the MAC and
' the random key. fSearchRandom, NextRandomInRange and PADL supply the random number and zero
' padding. Option Strict Off lets the implicit Object-to-String and Double-to-String conversions
' below compile.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Security.Cryptography
Partial Module Modgrl
    ''' <summary>
    ''' Returns True when a licence row exists for the given MAC, without reading or checking any
    ''' column of it. It returns False on a database error, and also when the ODBC parameter cannot
    ''' be built, because that path exits without setting the result, which defaults to False.
    ''' </summary>
    Function VerifyMacAddress(ByVal pMacAddress As String) As Boolean
        Dim pstrSQL As String = ""
        Dim pblnExist As Boolean
        Dim pintStateVerify As Integer
        Dim pValid As String

        Dim pstrcryptMacAddress As String = ""
        pValid = ""
        pblnExist = False
        pintStateVerify = 0

        ' The row is matched on the encrypted text, so this only finds rows written by
        ' SetActivationKey if Crypto.Encrypt gives the same output for the same MAC and security
        ' string.
        pstrcryptMacAddress = Crypto.Encrypt(pMacAddress, m_gstrVarCryptSecurityString)
        '**start read licensed information
        If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then 'SQLServer
            ' The ODBC stored procedure path runs only when both
            ' m_gvintWorkingStoreProc_SQLServer_Enabled and
            ' m_gvintWorkingDatabaseType_SQLServer_Access equal 1; any other combination falls to
            ' the Access query.
            Dim sqlCommand As Odbc.OdbcCommand
            Dim reader As Odbc.OdbcDataReader
            pstrSQL = "{call spGetActKeyInfodtSgstky98010 (?)}"
            sqlCommand = New Odbc.OdbcCommand(pstrSQL, sqlConnCCDExOdbc)
            sqlCommand.CommandType = CommandType.StoredProcedure
            Dim paramMAddr As Odbc.OdbcParameter
            ' If the parameter cannot be created, the shared ODBC connection is closed and the
            ' function exits with its default result of False.
            Try
                paramMAddr = sqlCommand.Parameters.Add("@MAddr", Odbc.OdbcType.NVarChar, 150)
                paramMAddr.Value = pstrcryptMacAddress.Trim
            Catch ex As Exception
                WriteLogFailedRunCallCenter("Error 30001, Creating parameter to verify licensed. Please Contact your system manager." + ex.Message.ToString)
                WriteLogFilesACD("logsec.log", "Error 3001, Creating parameter to verify licensed. Please Contact your system manager." + ex.Message.ToString)
                sqlConnCCDExOdbc.Close()
                Exit Function
            End Try
            Try
                sqlConnCCDExOdbc.Open()
                reader = sqlCommand.ExecuteReader()
                pintStateVerify = 3
                ' HasRows only tells whether the procedure returned anything; no row is read, so
                ' the licence content is not checked here.
                If reader.HasRows Then
                    pblnExist = True
                Else
                    pblnExist = False
                End If
            Catch ex As Exception
                WriteLogFailedRunCallCenter("Error 30002, Creating parameter to verify licensed. Please Contact your system manager." + ex.Message.ToString)
                WriteLogFilesACD("logsec.log", "Error 1002, Trying to read licensed key. Please Contact your system manager." + ex.Message.ToString)
                sqlConnCCDExOdbc.Close()
                sqlCommand.Dispose()
                VerifyMacAddress = False
                Exit Function
            End Try
            sqlCommand.Dispose()
            sqlConnCCDExOdbc.Close()
        Else 'Access
            ' The Access path uses a plain parameterised SELECT on the same table and the same
            ' encrypted MAC.
            pstrSQL = "Select * from dtSgstky98010 Where MAddr = ?"
            Dim dataSgcOleDbCommand As OleDbCommand
            Dim sqlDataReader As OleDbDataReader
            ' A failure to build the connection is only logged; execution continues with whatever
            ' OledbConnCCDEx1 already holds.
            Try
                OledbConnCCDEx1 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                WriteLogFailedRunCallCenter("Error 30001, Creating parameter to verify licensed. Please Contact your system manager." + ex.Message.ToString)
                WriteLogFilesACD("logAcd.log", "Error 1002, Setting activation key. Please Contact your system manager." + Err.Description.ToString)
            End Try
            dataSgcOleDbCommand = New System.Data.OleDb.OleDbCommand(pstrSQL, OledbConnCCDEx1)
            dataSgcOleDbCommand.CommandType = CommandType.Text
            ' OleDb binds parameters by position, so the name @MAddr has no effect; only its place
            ' against the single ? matters.
            dataSgcOleDbCommand.Parameters.AddWithValue("@MAddr", pstrcryptMacAddress.Trim)
            Try
                OledbConnCCDEx1.Open()
                sqlDataReader = dataSgcOleDbCommand.ExecuteReader()
                pintStateVerify = 3
                If sqlDataReader.HasRows Then
                    pblnExist = True
                Else
                    pblnExist = False
                End If
            Catch ex As Exception
                WriteLogFailedRunCallCenter("Error 30002, Creating parameter to verify licensed. Please Contact your system manager." + ex.Message.ToString)
                WriteLogFilesACD("logsec.log", "Error 1002, Trying to read licensed key. Please Contact your system manager." + ex.Message.ToString)
                OledbConnCCDEx1.Close()
                dataSgcOleDbCommand.Dispose()
                VerifyMacAddress = False
                Exit Function
            End Try
            dataSgcOleDbCommand.Dispose()
            OledbConnCCDEx1.Close()
        End If
        ' Reached only when the query ran without an exception, so the result reflects whether a
        ' matching row was found.
        VerifyMacAddress = pblnExist
    End Function
    ''' <summary>
    ''' Returns True only when the stored key decodes back to the given MAC and its first part
    ''' matches the stored random key. It reads MAddrCvrtd, rndKey and Idkey from the licence row,
    ''' decrypts each one and parses Idkey as two hex numbers separated by "-". Any database
    ''' failure, missing or empty Idkey, or parse error gives False.
    ''' </summary>
    Function VerifyAuthorizationKey(ByVal pMacAddress As String) As Boolean
        Dim pstrSQL As String = ""
        Dim pblnExist As Boolean
        Dim pblnValid As Boolean
        Dim pintStateVerify As Integer
        Dim pValid As String
        Dim pdblDecodeMacAddress As Double
        Dim pintPosition As Integer
        Dim pstrfirstpart As String
        Dim pstrSecondPart As String
        Dim pstrMacFromIntKey As String
        Dim pstrSecondPartFromIntKey As String
        Dim pMacAddrEncrypted As String
        Dim pMacAddrCvrtd As String
        Dim pIntKey As String
        Dim pId As String

        Dim pstrcryptMacAddress As String = ""
        pValid = ""
        pblnExist = False
        Dim pRndKey As String = ""
        pId = ""
        pMacAddrCvrtd = ""
        pIntKey = ""
        pintPosition = 0
        pstrfirstpart = ""
        pstrMacFromIntKey = ""
        pstrSecondPart = ""
        pstrSecondPartFromIntKey = ""
        pMacAddrEncrypted = ""
        pdblDecodeMacAddress = 0
        pblnValid = False
        pintStateVerify = 0

        ' The same encrypted form of the MAC is used as the lookup value in both database paths.
        pstrcryptMacAddress = Crypto.Encrypt(pMacAddress, m_gstrVarCryptSecurityString)
        '**start read licensed information
        If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then 'SQLServer
            Dim sqlCommand As Odbc.OdbcCommand
            Dim reader As Odbc.OdbcDataReader
            pstrSQL = "{call spGetActKeyInfodtSgstky98010 (?)}"
            sqlCommand = New Odbc.OdbcCommand(pstrSQL, sqlConnCCDExOdbc)
            sqlCommand.CommandType = CommandType.StoredProcedure
            Dim paramMAddr As Odbc.OdbcParameter
            Try
                paramMAddr = sqlCommand.Parameters.Add("@MAddr", Odbc.OdbcType.NVarChar, 150)
                paramMAddr.Value = pstrcryptMacAddress.Trim
            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 463001, Creating parameter verify licensed. Please Contact your system manager." + ex.Message.ToString)
                sqlConnCCDExOdbc.Close()
                Exit Function
            End Try
            Try
                sqlConnCCDExOdbc.Open()
                reader = sqlCommand.ExecuteReader()
                pintStateVerify = 3
                If reader.HasRows Then
                    ' If several rows match, the loop keeps the last non-empty value of each
                    ' column.
                    pblnExist = True
                    'Get information licensed
                    While reader.Read
                        ' With Option Strict Off the column Object is converted to String for
                        ' IsNullOrEmpty; a DBNull column makes that conversion throw, which the
                        ' surrounding Catch turns into a False result.
                        If Not String.IsNullOrEmpty(reader.Item("MAddrCvrtd")) Then
                            pMacAddrCvrtd = reader.Item("MAddrCvrtd")
                            pMacAddrCvrtd = Crypto.Decrypt(pMacAddrCvrtd, m_gstrVarCryptSecurityString)
                        End If
                        If Not String.IsNullOrEmpty(reader.Item("rndKey")) Then
                            pRndKey = reader.Item("rndKey")
                            pRndKey = Crypto.Decrypt(pRndKey, m_gstrVarCryptSecurityString)
                        End If
                        If Not String.IsNullOrEmpty(reader.Item("Idkey")) Then
                            pId = reader.Item("Idkey")
                            pId = Crypto.Decrypt(pId, m_gstrVarCryptSecurityString)
                        End If
                    End While
                Else
                    pblnExist = False
                End If
            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 463002, Creating parameter verify licensed. Please Contact your system manager." + ex.Message.ToString)
                sqlConnCCDExOdbc.Close()
                sqlCommand.Dispose()
                ' On a read failure the connection is closed and the command disposed before
                ' returning False.
                VerifyAuthorizationKey = False
                Exit Function
            End Try

            sqlCommand.Dispose()
            sqlConnCCDExOdbc.Close()
        Else 'Access
            pstrSQL = "Select * from dtSgstky98010 Where MAddr = ?"
            Dim dataSgcOleDbCommand As OleDbCommand
            Dim sqlDataReader As OleDbDataReader
            Try
                OledbConnCCDEx1 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 463003, Creating parameter verify licensed. Please Contact your system manager." + Err.Description)
            End Try
            dataSgcOleDbCommand = New System.Data.OleDb.OleDbCommand(pstrSQL, OledbConnCCDEx1)
            dataSgcOleDbCommand.CommandType = CommandType.Text
            dataSgcOleDbCommand.Parameters.AddWithValue("@MAddr", pstrcryptMacAddress.Trim)
            Try
                OledbConnCCDEx1.Open()
                sqlDataReader = dataSgcOleDbCommand.ExecuteReader()
                pintStateVerify = 3
                If sqlDataReader.HasRows Then
                    pblnExist = True
                    'Get information licensed
                    While sqlDataReader.Read
                        If Not String.IsNullOrEmpty(sqlDataReader.Item("MAddrCvrtd")) Then
                            pMacAddrCvrtd = sqlDataReader.Item("MAddrCvrtd")
                            pMacAddrCvrtd = Crypto.Decrypt(pMacAddrCvrtd, m_gstrVarCryptSecurityString)
                        End If
                        If Not String.IsNullOrEmpty(sqlDataReader.Item("rndKey")) Then
                            pRndKey = sqlDataReader.Item("rndKey")
                            pRndKey = Crypto.Decrypt(pRndKey, m_gstrVarCryptSecurityString)
                        End If
                        If Not String.IsNullOrEmpty(sqlDataReader.Item("Idkey")) Then
                            pId = sqlDataReader.Item("Idkey")
                            pId = Crypto.Decrypt(pId, m_gstrVarCryptSecurityString)
                        End If
                    End While
                Else
                    pblnExist = False
                End If
            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 463005, Creating parameter verify licensed. Please Contact your system manager." + ex.Message.ToString)
                OledbConnCCDEx1.Close()
                dataSgcOleDbCommand.Dispose()
                ' This exit leaves the result unset, which defaults to False, matching the ODBC
                ' path.
                Exit Function
            End Try
            dataSgcOleDbCommand.Dispose()
            OledbConnCCDEx1.Close()
        End If
        '**end read licensed information
        Try
            ' A row without an Idkey, or no row at all, leaves pId empty, and the licence is
            ' treated as invalid.
            If pId.Trim <> "" Then 'IdKey
                ' InStr returns 0 when there is no "-", so Left gets a length of -1 and throws;
                ' the outer Catch then returns False.
                pintPosition = InStr(1, pId.Trim, "-", vbTextCompare)
                pstrfirstpart = Left(pId.Trim, pintPosition - 1)
                ' The part before the dash is taken as hex and converted to decimal text, which
                ' later must equal the stored 8-digit random key.
                pstrMacFromIntKey = Convertir(pstrfirstpart.Trim, 16, 10)
                ' The part after the dash holds the encoded MAC, again read as hex and converted
                ' to decimal text.
                pstrSecondPart = Microsoft.VisualBasic.Right(pId.Trim, pId.Trim.Length - pintPosition)
                pstrSecondPartFromIntKey = Convertir(pstrSecondPart.Trim, 16, 10)
                'obtain the mac address from second number
                pdblDecodeMacAddress = CDbl(pstrSecondPartFromIntKey)
                ' Adding 200, subtracting 400 and halving gives (x - 200) / 2; for example,
                ' decimal 220 (hex DC) decodes to 10. An odd difference leaves a fraction such as
                ' 10.5 in the text.
                pdblDecodeMacAddress = pdblDecodeMacAddress + 200
                pdblDecodeMacAddress = pdblDecodeMacAddress - 400
                pdblDecodeMacAddress = pdblDecodeMacAddress / 2
                ' Option Strict Off converts the Double to its String form here.
                pMacAddrEncrypted = pdblDecodeMacAddress
                ' The random key is always 8 digits with leading zeros (from fSearchRandom(8)), so
                ' the decoded first part is padded to 8 to compare equal, e.g. 523417 becomes
                ' 00523417.
                pstrMacFromIntKey = PADL(pstrMacFromIntKey.Trim, "0", 8)
                'Convert to base 16
                pIntKey = Convertir(pMacAddrEncrypted.Trim, 10, 16)
                ' Padding to 12 with "0" matches the usual 12-hex-digit MAC text; for example, 10
                ' converts to A and becomes 00000000000A. PADL also upper-cases the result.
                pIntKey = PADL(pIntKey.Trim, "0", 12)

                ' Both checks must pass: the key must encode this machine's MAC and carry the
                ' random key stored with it.
                If pIntKey.Trim = pMacAddress.Trim And pstrMacFromIntKey.Trim = pRndKey.Trim Then
                    pblnValid = True
                Else
                    pblnValid = False
                End If
            Else 'IdKey
                'if idkey is empty the licensed is invalid
                pblnValid = False
            End If
        Catch ex As Exception
            ' Any conversion or parsing error during decoding makes the licence invalid instead of
            ' escaping to the caller.
            pblnValid = False
        End Try

        VerifyAuthorizationKey = pblnValid

    End Function
    ''' <summary>
    ''' Builds a new activation key for the MAC and writes it to the licence table. It first builds
    ''' the key, then reads any existing row for the encrypted MAC, then encrypts the decimal MAC,
    ''' random key and key. It inserts a row when none exists, and updates when a row exists whose
    ''' Idkey is non-empty; a row with an empty Idkey is left as it is. Failures are logged or
    ''' silently end the Sub; nothing is returned.
    ''' </summary>
    Sub SetActivationKey(ByVal pMacAddress As String)
        Dim pstrSQL As String = ""
        Dim pstrQuery As String
        Dim pblnExist As Boolean
        Dim pidKey As String
        Dim pintStateVeriy As Integer
        Dim pintcont As Integer
        Dim pstrcryptMacAddress As String = ""
        Dim pstrMacAddressNum As String
        Dim pstrPartOfMacAddress As String
        Dim pstrPartRandomUpdateKey As String
        Dim pstrRestOfMacAddress As String
        Dim pstrRandomKey As String
        Dim pstrRndKeyToSave As String
        Dim pMacAddrCvrtd As String
        Dim pId As String
        Dim pintNumRows As Integer
        Dim pstrRandomUpdateKeyMDU As String
        Dim pstrRandomUpdateKeyNUM As String

        pstrQuery = ""
        pblnExist = False
        Dim pRndKey As String = ""
        pId = ""
        pMacAddrCvrtd = ""
        pintcont = 0

        pstrcryptMacAddress = Crypto.Encrypt(pMacAddress, m_gstrVarCryptSecurityString)
        Try
            pintStateVeriy = 1
            'get random key  8 digit
            pstrRandomKey = fSearchRandom(8)
            'get idKey
            pintStateVeriy = 2
            ' The MAC is treated as hex and turned into decimal text; the key is built from these
            ' decimal digits.
            pstrMacAddressNum = Convertir(pMacAddress.Trim, 16, 10)
            pintStateVeriy = 3
            pstrPartRandomUpdateKey = ""
            ' Splits the decimal text into its first two digits and the rest; text shorter than
            ' two digits makes Right throw, and the Catch ends the Sub.
            pstrPartOfMacAddress = Left(pstrMacAddressNum, 2)
            pstrRestOfMacAddress = Right(pstrMacAddressNum, pstrMacAddressNum.Length - 2)
            pintStateVeriy = 4
            If pstrPartOfMacAddress <> "" Then
                pintStateVeriy = 5
                ' Each of the first two digits becomes a letter by adding 65: 0 gives A and 9
                ' gives J, so "12" becomes "BC".
                For pintcont = 1 To pstrPartOfMacAddress.Length
                    Dim pdblCharnum As String
                    Dim pintnumAscci As Integer
                    pdblCharnum = CStr(Mid(pstrPartOfMacAddress, pintcont, 1))
                    pintnumAscci = CInt(pdblCharnum)
                    pstrPartRandomUpdateKey = pstrPartRandomUpdateKey & Chr(pintnumAscci + 65)
                Next
                pintStateVeriy = 6
            End If
            pintStateVeriy = 7
            pstrRandomUpdateKeyNUM = ""
            ' The last four digits of the rest are encoded, and the digits before them are kept as
            ' they are; fewer than four remaining digits makes Left throw and the Sub exit.
            pstrPartOfMacAddress = Microsoft.VisualBasic.Right(pstrRestOfMacAddress, 4)
            pstrRandomUpdateKeyMDU = Microsoft.VisualBasic.Left(pstrRestOfMacAddress, Len(pstrRestOfMacAddress) - 4)
            pintStateVeriy = 8
            If pstrPartOfMacAddress <> "" Then
                For pintcont = 1 To Len(pstrPartOfMacAddress)
                    Dim pdblCharnum As String
                    Dim pintnumAscci As Integer
                    pdblCharnum = CStr(Mid(pstrPartOfMacAddress, pintcont, 1))
                    pintnumAscci = CInt(pdblCharnum)
                    ' Adding 68 maps 0 to D and 9 to M, so "7890" becomes "KLMD".
                    pstrRandomUpdateKeyNUM = pstrRandomUpdateKeyNUM & Chr(pintnumAscci + 68)
                Next
            End If
            pintStateVeriy = 11
            ' For decimal text 1234567890 and random key 00523417 the key is 00523417 + BC + 3456
            ' + KLMD, i.e. 00523417BC3456KLMD.
            pidKey = pstrRandomKey.Trim & pstrPartRandomUpdateKey & pstrRandomUpdateKeyMDU & pstrRandomUpdateKeyNUM
            pstrRndKeyToSave = pstrRandomKey.Trim
        Catch ex As Exception
            ' Any failure while building the key ends the Sub without logging and without touching
            ' the database.
            Exit Sub
        End Try
        'here any algorithm with 8 digits random

        '**start read licensed information
        If (m_gvintWorkingStoreProc_SQLServer_Enabled = 1) And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then 'SQLServer
            Dim sqlCommand As Odbc.OdbcCommand
            Dim reader As Odbc.OdbcDataReader
            ' The existing row is read only to decide between insert and update; the values read
            ' are not reused in the new key.
            pstrSQL = "{call spGetActKeyInfodtSgstky98010 (?)}"
            sqlCommand = New Odbc.OdbcCommand(pstrSQL, sqlConnCCDExOdbc)
            sqlCommand.CommandType = CommandType.StoredProcedure
            Dim paramMAddr As Odbc.OdbcParameter
            Try
                paramMAddr = sqlCommand.Parameters.Add("@MAddr", Odbc.OdbcType.NVarChar, 150)
                paramMAddr.Value = pstrcryptMacAddress.Trim
            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 473001, Creating parameter verify licensed. Please Contact your system manager." + ex.Message.ToString)
                sqlConnCCDExOdbc.Close()
                Exit Sub
            End Try
            Try
                sqlConnCCDExOdbc.Open()
                reader = sqlCommand.ExecuteReader()
                pintStateVeriy = 3
                If reader.HasRows Then
                    pblnExist = True
                    'Get information licensed
                    While reader.Read
                        If Not String.IsNullOrEmpty(reader.Item("MAddrCvrtd")) Then
                            pMacAddrCvrtd = reader.Item("MAddrCvrtd")
                            pMacAddrCvrtd = Crypto.Decrypt(pMacAddrCvrtd, m_gstrVarCryptSecurityString)
                        End If
                        If Not String.IsNullOrEmpty(reader.Item("rndKey")) Then
                            pRndKey = reader.Item("rndKey")
                            pRndKey = Crypto.Decrypt(pRndKey, m_gstrVarCryptSecurityString)
                        End If
                        If Not String.IsNullOrEmpty(reader.Item("Idkey")) Then
                            pId = reader.Item("Idkey")
                            pId = Crypto.Decrypt(pId, m_gstrVarCryptSecurityString)
                        End If
                    End While
                Else
                    pblnExist = False
                End If
            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 471002, Trying to read licensed key. Please Contact your system manager." + ex.Message.ToString)
                sqlConnCCDExOdbc.Close()
                sqlCommand.Dispose()
                Exit Sub
            End Try
            sqlCommand.Dispose()
            sqlConnCCDExOdbc.Close()
            'Encrypt information
            pstrMacAddressNum = Crypto.Encrypt(pstrMacAddressNum, m_gstrVarCryptSecurityString)
            pstrRndKeyToSave = Crypto.Encrypt(pstrRndKeyToSave, m_gstrVarCryptSecurityString)
            pidKey = Crypto.Encrypt(pidKey, m_gstrVarCryptSecurityString)
            ' An update happens only when the row exists and its decrypted Idkey is non-empty.
            If pblnExist Then
                If pId.Trim <> "" Then
                    'update key perform
                    pstrSQL = "{call SpUpdatedKyActInfdtSgstky98010 (?,?,?,?)}"
                    Dim sqlCommand2 As Odbc.OdbcCommand
                    sqlCommand2 = New Odbc.OdbcCommand(pstrSQL, sqlConnCCDExOdbc)
                    ' A failure while adding parameters is only logged; the command still runs
                    ' below with whatever parameters were added.
                    Try
                        sqlCommand2.Parameters.Add(New Odbc.OdbcParameter("@MAddr", Odbc.OdbcType.NText, 150))
                        sqlCommand2.Parameters("@MAddr").Value = pstrcryptMacAddress.Trim
                        sqlCommand2.Parameters.Add(New Odbc.OdbcParameter("@MAddrCvrtd", Odbc.OdbcType.NText, 50))
                        sqlCommand2.Parameters("@MAddrCvrtd").Value = pstrMacAddressNum.Trim
                        sqlCommand2.Parameters.Add(New Odbc.OdbcParameter("@rndKey", Odbc.OdbcType.NText, 150))
                        sqlCommand2.Parameters("@rndKey").Value = pstrRndKeyToSave.Trim
                        sqlCommand2.Parameters.Add(New Odbc.OdbcParameter("@IntKey", Odbc.OdbcType.NText, 150))
                        sqlCommand2.Parameters("@IntKey").Value = pidKey.Trim
                    Catch ex As Exception
                        WriteLogFilesACD("logsec.log", "Error 471003, Trying to read licensed key. Please Contact your system manager." + ex.Message.ToString)
                    End Try
                    Try
                        sqlConnCCDExOdbc.Open()
                        pintNumRows = sqlCommand2.ExecuteNonQuery()
                        sqlConnCCDExOdbc.Close()
                    Catch ex As Exception
                        WriteLogFilesACD("logsec.log", "Error 471004, Setting activation key. Please Contact your system manager." + ex.Message.ToString)
                    End Try
                End If
            Else
                'insert perform
                pstrSQL = "{call SpInsertKyActInfdtSgstky98010 (?,?,?,?)}"
                ' With no matching row, a new one is inserted through the insert procedure with
                ' the same four encrypted values.
                Dim sqlCommand2 As Odbc.OdbcCommand
                sqlCommand2 = New Odbc.OdbcCommand(pstrSQL, sqlConnCCDExOdbc)
                Try
                    sqlCommand2.Parameters.Add(New Odbc.OdbcParameter("@MAddr", Odbc.OdbcType.NText, 150))
                    sqlCommand2.Parameters("@MAddr").Value = pstrcryptMacAddress.Trim
                    sqlCommand2.Parameters.Add(New Odbc.OdbcParameter("@MAddrCvrtd", Odbc.OdbcType.NText, 50))
                    sqlCommand2.Parameters("@MAddrCvrtd").Value = pstrMacAddressNum.Trim
                    sqlCommand2.Parameters.Add(New Odbc.OdbcParameter("@rndKey", Odbc.OdbcType.NText, 150))
                    sqlCommand2.Parameters("@rndKey").Value = pstrRndKeyToSave.Trim
                    sqlCommand2.Parameters.Add(New Odbc.OdbcParameter("@IntKey", Odbc.OdbcType.NText, 150))
                    sqlCommand2.Parameters("@IntKey").Value = pidKey.Trim
                Catch ex As Exception
                    WriteLogFilesACD("logsec.log", "Error 471008, Trying to read licensed key. Please Contact your system manager." + ex.Message.ToString)
                End Try
                Try
                    sqlConnCCDExOdbc.Open()
                    pintNumRows = sqlCommand2.ExecuteNonQuery()
                    sqlConnCCDExOdbc.Close()
                Catch ex As Exception
                    WriteLogFilesACD("logsec.log", "Error 471009, Setting activation key. Please Contact your system manager." + ex.Message.ToString)
                End Try
            End If
        Else 'access
            ' The Access path repeats the read, then runs a direct UPDATE or INSERT on the same
            ' connection.
            pstrSQL = "Select * from dtSgstky98010 Where MAddr = ?"
            Try
                ' A connection failure here is only logged, and the code goes on to use
                ' OledbConnCCDEx1.
                OledbConnCCDEx1 = New System.Data.OleDb.OleDbConnection(gStrConnectionStringDB1)
            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 461001, Setting activation key. Please Contact your system manager." + Err.Description.ToString)
            End Try
            Dim dataSgcOleDbCommand As OleDbCommand
            Dim sqlDataReader As OleDbDataReader
            dataSgcOleDbCommand = New System.Data.OleDb.OleDbCommand(pstrSQL, OledbConnCCDEx1)
            dataSgcOleDbCommand.CommandType = CommandType.Text
            dataSgcOleDbCommand.Parameters.AddWithValue("@MAddr", pstrcryptMacAddress.Trim)
            Try
                OledbConnCCDEx1.Open()
                sqlDataReader = dataSgcOleDbCommand.ExecuteReader()
                pintStateVeriy = 3
                If sqlDataReader.HasRows Then
                    pblnExist = True
                    'Get information licensed
                    While sqlDataReader.Read
                        If Not String.IsNullOrEmpty(sqlDataReader.Item("MAddrCvrtd")) Then
                            pMacAddrCvrtd = sqlDataReader.Item("MAddrCvrtd")
                            pMacAddrCvrtd = Crypto.Decrypt(pMacAddrCvrtd, m_gstrVarCryptSecurityString)
                        End If
                        If Not String.IsNullOrEmpty(sqlDataReader.Item("rndKey")) Then
                            pRndKey = sqlDataReader.Item("rndKey")
                            pRndKey = Crypto.Decrypt(pRndKey, m_gstrVarCryptSecurityString)
                        End If
                        If Not String.IsNullOrEmpty(sqlDataReader.Item("Idkey")) Then
                            pId = sqlDataReader.Item("Idkey")
                            pId = Crypto.Decrypt(pId, m_gstrVarCryptSecurityString)
                        End If
                    End While
                Else
                    pblnExist = False
                End If
            Catch ex As Exception
                WriteLogFilesACD("logsec.log", "Error 461003, Trying to read licensed key. Please Contact your system manager." + ex.Message.ToString)
                OledbConnCCDEx1.Close()
                dataSgcOleDbCommand.Dispose()
                Exit Sub
            End Try
            dataSgcOleDbCommand.Dispose()
            OledbConnCCDEx1.Close()
            'Encrypt information
            pstrMacAddressNum = Crypto.Encrypt(pstrMacAddressNum, m_gstrVarCryptSecurityString)
            pstrRndKeyToSave = Crypto.Encrypt(pstrRndKeyToSave, m_gstrVarCryptSecurityString)
            pidKey = Crypto.Encrypt(pidKey, m_gstrVarCryptSecurityString)
            If pblnExist Then
                If pId.Trim <> "" Then
                    'update key perform
                    pstrSQL = "Update dtSgstky98010 set MAddrCvrtd = ?, rndKey = ?, IntKey = ? where Maddr = ?"
                    ' OleDb parameters are positional, so they are added in the order of the ?
                    ' marks: MAddrCvrtd, rndKey, IntKey, then MAddr for the WHERE clause.
                    Dim dataSgcOleDbCommand2 As OleDbCommand
                    dataSgcOleDbCommand2 = New System.Data.OleDb.OleDbCommand(pstrSQL, OledbConnCCDEx1)
                    dataSgcOleDbCommand2.CommandType = CommandType.Text
                    dataSgcOleDbCommand2.Parameters.AddWithValue("@MAddrCvrtd", pstrMacAddressNum.Trim)
                    dataSgcOleDbCommand2.Parameters.AddWithValue("@rndKey", pstrRndKeyToSave.Trim)
                    dataSgcOleDbCommand2.Parameters.AddWithValue("@IntKey", pidKey.Trim)
                    dataSgcOleDbCommand2.Parameters.AddWithValue("@MAddr", pstrcryptMacAddress.Trim)
                    Try
                        OledbConnCCDEx1.Open()
                        pintNumRows = dataSgcOleDbCommand2.ExecuteNonQuery()
                        OledbConnCCDEx1.Close()
                    Catch ex As Exception
                        WriteLogFilesACD("logsec.log", "Error 461004, Trying to read licensed key. Please Contact your system manager." + ex.Message.ToString)
                        OledbConnCCDEx1.Close()
                        dataSgcOleDbCommand2.Dispose()
                    End Try
                End If
            Else
                'insert perfom
                pstrSQL = "Insert into dtSgstky98010 (MAddr,MAddrCvrtd,IntKey,rndKey)  VALUES ( ?,?,?,? )"
                ' The parameter order follows the column list in the INSERT: MAddr, MAddrCvrtd,
                ' IntKey, rndKey.
                Dim dataSgcOleDbCommand2 As OleDbCommand
                dataSgcOleDbCommand2 = New System.Data.OleDb.OleDbCommand(pstrSQL, OledbConnCCDEx1)
                dataSgcOleDbCommand2.CommandType = CommandType.Text
                dataSgcOleDbCommand2.Parameters.AddWithValue("@MAddr", pstrcryptMacAddress.Trim)
                dataSgcOleDbCommand2.Parameters.AddWithValue("@MAddrCvrtd", pstrMacAddressNum.Trim)
                dataSgcOleDbCommand2.Parameters.AddWithValue("@IntKey", pidKey.Trim)
                dataSgcOleDbCommand2.Parameters.AddWithValue("@rndKey", pstrRndKeyToSave.Trim)
                Try
                    OledbConnCCDEx1.Open()
                    pintNumRows = dataSgcOleDbCommand2.ExecuteNonQuery()
                    OledbConnCCDEx1.Close()
                Catch ex As Exception
                    WriteLogFilesACD("logsec.log", "Error 461006, Trying to read licensed key. Please Contact your system manager." + ex.Message.ToString)
                    OledbConnCCDEx1.Close()
                    dataSgcOleDbCommand2.Dispose()
                End Try
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns a six-digit random number from 100000 to 999998, left-padded with "0" to fsrLen
    ''' characters; fSearchRandom(8) gives text such as 00523417. A length of six or less leaves the
    ''' six digits unchanged.
    ''' </summary>
    Function fSearchRandom(ByVal fsrLen As Integer) As String
        Dim lblnExisteNum As Boolean
        Dim lfltValDiscrepancia As Single
        Dim lvarValue As String = ""

        ' These calls reseed VB's own Rnd generator; the returned digits come from
        ' RandomNumberGenerator below.
        Microsoft.VisualBasic.Rnd(-1)
        Microsoft.VisualBasic.Randomize(125959)
        lblnExisteNum = True
        ' Using disposes the cryptographic generator when the loop ends.
        Using Rnd As RandomNumberGenerator = RandomNumberGenerator.Create()
            Do While lblnExisteNum
                ' The result is stored in a Single, which holds six-digit integers exactly.
                lfltValDiscrepancia = NextRandomInRange(Rnd, 100000, 999999)
                ' Text containing "E" would be exponent notation and is retried; six-digit values
                ' print as plain digits, so the loop ends on its first pass.
                If InStr(1, lfltValDiscrepancia.ToString.Trim, "E", vbBinaryCompare) > 0 Then
                    lblnExisteNum = True
                Else
                    lblnExisteNum = False
                    Exit Do
                End If
            Loop
        End Using
        Dim lStrValDiscrepancia As String = lfltValDiscrepancia.ToString.Trim
        lvarValue = PADL(lStrValDiscrepancia.Trim, "0", fsrLen)
        fSearchRandom = lvarValue
    End Function
    ''' <summary>
    ''' Returns a uniform random Integer from minValue up to, but not including, maxValue, using
    ''' rejection sampling over 4-byte values.
    ''' </summary>
    Private Function NextRandomInRange(ByVal rng As RandomNumberGenerator, ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
        ' maxValue below minValue makes CUInt throw on the negative difference; equal values give
        ' a range of 0 and a division by zero at the Mod.
        Dim range As UInteger = CUInt(maxValue - minValue)
        ' limit is the largest multiple of range that fits in a UInteger; rejecting values at or
        ' above it gives each remainder the same chance. For a range of 899999, only the top few
        ' values are rejected.
        Dim limit As UInteger = UInteger.MaxValue - (UInteger.MaxValue Mod range)
        Dim buffer(3) As Byte
        Dim value As UInteger
        Do
            rng.GetBytes(buffer)
            value = BitConverter.ToUInt32(buffer, 0)
        Loop While value >= limit
        ' value Mod range is below range, so the sum stays between minValue and maxValue - 1.
        Return CInt(minValue + CInt(value Mod range))
    End Function
    ''' <summary>
    ''' Left-pads the trimmed text with the trimmed fill string until it reaches LONGITUD
    ''' characters, upper-casing both; for example, PADL("1a3", "0", 6) returns "0001A3". Longer
    ''' text is not cut, and with no declared return type the result is an Object.
    ''' </summary>
    Public Function PADL(ByVal BUSQUEDA1 As String, ByVal RELLENO As String, ByVal LONGITUD As Integer)
        Dim I As Integer
        Dim cad As String = ""

        ' The loop runs LONGITUD - length times, adding the whole fill string each time, so a fill
        ' of more than one character makes the result longer than LONGITUD, and an empty fill adds
        ' nothing.
        For I = Len(BUSQUEDA1.Trim) + 1 To LONGITUD
            cad = cad + UCase(RELLENO.Trim)
        Next
        BUSQUEDA1 = cad.Trim + UCase(BUSQUEDA1.Trim)
        Return BUSQUEDA1
    End Function
End Module
