''' <summary>
''' The rest of ModuloVariables (AlvaNor) that only the agent desktop uses: open-line count, line
''' selection, registration state, auto re-register settings and the remote line selections.
''' </summary>
Partial Module ModuloVariables
    Public m_gvlngTotalLinesOpenNow As Long
    Public m_gvboolHostAgentRegisteredOnline As Boolean
    Public m_gvintLineOpenDefaulValueSel As Integer
    Public m_gvintEnabledAutoRegister As Integer
    Public m_gvintTimeToAutoRegister As Integer
    Public m_gvintPictLineOpenRemoteSel1 As Integer
    Public m_gvintPictLineOpenRemoteSel2 As Integer
    Public m_gvintPictLineOpenRemoteSel3 As Integer
    Public m_gvintPictLineOpenRemoteSel4 As Integer
    Public m_gvintPictLineOpenRemoteSel5 As Integer
    Public m_gvintPictLineOpenRemoteSel6 As Integer
    Public m_gvintPictLineOpenRemoteSel7 As Integer
    Public m_gvintPictLineOpenRemoteSel8 As Integer
    Public mstrSQLODBCDSNTDE As String = ""
    Public mstrDatabaseUIDTDE As String = ""
    Public mstrDatabasePWDTDE As String = ""
End Module
