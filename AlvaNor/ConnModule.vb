''' <summary>
''' Data folder and connection settings of the suite, read from CCDEx.ini in the current directory.
''' </summary>
Partial Module ConnModule

    ''' <summary>
    ''' The data folder (CurDir\data\), or "" when it does not exist.
    ''' </summary>
    Public Function vLoadRuta() As String
        If System.IO.Directory.Exists(CurDir() & "\data\") Then
            Return CurDir() & "\data\"
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Reads the database type, the stored-procedure flag and the DSN name, user and password
    ''' from CCDEx.ini and sets the ODBC connection string in gStrConnectionStringDB1.
    ''' </summary>
    Public Sub SetConnectionString()
        Dim objIniFile As New IniFile(CurDir() & "\CCDEx.ini")
        m_gvintWorkingDatabaseType_SQLServer_Access = CInt(objIniFile.GetString("CCDExInit", "databaseconnectiontype", "0"))
        m_gvintWorkingStoreProc_SQLServer_Enabled = CInt(objIniFile.GetString("SQLParameters", "StoredProcedures", "0"))
        m_gvSTRWorkingDatabase_SQLServer_DSNname = objIniFile.GetString("SQLParameters", "DSNName", "")
        m_gvSTRWorkingDatabase_SQLServer_DSNuid = objIniFile.GetString("SQLParameters", "DSNUid", "")
        m_gvSTRWorkingDatabase_SQLServer_DSNpwd = objIniFile.GetString("SQLParameters", "DSNPwd", "")
        gStrConnectionStringDB1 = "DSN=" & m_gvSTRWorkingDatabase_SQLServer_DSNname & ";UID=" & m_gvSTRWorkingDatabase_SQLServer_DSNuid & ";PWD=" & m_gvSTRWorkingDatabase_SQLServer_DSNpwd & ";"
    End Sub

End Module
