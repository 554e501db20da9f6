''' <summary>
''' The rest of CCDExVariables (AlvaNor) that only the agent desktop uses: settings read from
''' CCDEx.ini and ccdex.ini, the SIP fail-over account, and the remote-command flags that
''' TimerRefresh polls.
''' </summary>
Partial Module CCDExVariables
    ''' <summary>
    ''' Every Boolean field in this module starts False, and every numeric field starts at 0, until
    ''' other code assigns it. A setting that is never loaded therefore stays off or zero.
    ''' </summary>
    Public m_vboolInitParameterVariableUpdateCustomerAddress As Boolean
    Public m_vboolInitParameterVariableNavigateCustomerAddress As Boolean
    Public m_vboolInitParameterVariableNavigateDeliveryZoneAddress As Boolean
    Public m_vboolInitParameterVariableEnabledQueueLogin As Boolean
    Public m_vboolInitParameterVariableNavigateLocationAddress As Boolean
    Public m_vboolInitParameterVariableNavigateLocationCustomerDisplayAddress As Boolean
    Public m_gvBoolAlohaPOSSyreRioOnlineInterface As Boolean
    Public m_gvBoolAlohaPOSSyreRioOnlineInterfaceSendByWebservices As Boolean
    ''' <summary>
    ''' The String fields here are initialised to "" rather than left as Nothing, so they can be
    ''' compared or concatenated before any value is loaded.
    ''' </summary>
    Public m_gvstrAlohaPOSSyreRioOnlineInterfaceUrlWebServices As String = ""
    Public m_gvstrAlohaPOSSyreRioOnlineInterfaceXmlPath As String = ""
    Public m_gvstrAlohaPOSSyreRioOnlineInterfaceWsOrderPath As String = ""
    Public m_gvboolEnabledUpdatedAgentStatusLiveMonitoring As Boolean
    ''' <summary>Assigned CStr(False) and compared with "Yes", so it is a String.</summary>
    Public m_gvboolEnabledUpdatedAgentIdleStatusLiveMonitoring As String = ""
    ''' <summary>
    ''' These two counters are Long, so each starts at 0 and can hold values beyond the Integer
    ''' range.
    ''' </summary>
    Public m_gvlngTimerCounterToKeepAlive As Long
    Public m_gvlngTimerCounterToExpireRegister As Long
    Public m_gvintAcdNumberofUservalidtologin As Integer
    Public m_gvboolEnabledShowTrnasferCallScreenLog As Boolean
    ''' <summary>
    ''' Despite its Enabled name this field is an Integer, not a Boolean, so it holds a number
    ''' starting at 0.
    ''' </summary>
    Public m_gvintEnabledRegisterFailOver As Integer
    Public m_gvstrSipServerAccountSelectedBackupFailOver As String = ""
    Public gvstrGralUserLoggedInEnployeeGroupMonitoring As String = ""
    Public vlngCustomerNoTORBEBEX As Long

    'Remote commands (TimerRefresh)
    Public vboolPDIncomingcallWebBrowserLoadDialogBox As Boolean
    Public vboolPDIncomingcallAcceptedWebBrowserLoadDialogBox As Boolean
    Public vstrPDIncomingcallCallerIdWebBrowserLoadDialogBox As String = ""
    ''' <summary>
    ''' This status is an Integer starting at 0, unlike the Boolean flags around it.
    ''' </summary>
    Public vintPDStatuscallActivatedWebBrowserLoadDialogBox As Integer
    Public vboolPDDialingcallWebBrowserLoadDialogBox As Boolean
    Public vboolPDAgentPausedQueueWebBrowserLoadDialogBox As Boolean
    Public vboolExitAuxPhoneRemoteFromDialogBox As Boolean
    Public vboolPDDialcallNumberFromWebBrowserLoadDialogBox As Boolean
    Public vstrPDDialcallNumberToDialFromWebBrowserLoadDialogBox As String = ""
    Public vboolPDHangupCallFromWebBrowserLoadDialogBox As Boolean
    Public vboolPDRestartPausedFromWebBrowserLoadDialogBox As Boolean
    Public vboolPDRestartBreakFromWebBrowserLoadDialogBox As Boolean
    Public vboolPDRestartWrapUpFromWebBrowserLoadDialogBox As Boolean
    Public vboolPDGoOnlineFromWebBrowserLoadDialogBox As Boolean
    Public vboolPDHoldLineRemoteFromWebBrowserLoadDialogBox As Boolean
    Public vboolPDPausedRemoteFromWebBrowserLoadDialogBox As Boolean
    Public vboolPDRestartRemoteFromWebBrowserLoadDialogBox As Boolean
    Public vboolPDExitProgramRemoteFromWebBrowserLoadDialogBox As Boolean
    Public vgboolPDTransferToRemoteConsultFromWebBrowserLoadDialogBox As Boolean
    Public vgboolPDTransferToRemoteCompletedFromWebBrowserLoadDialogBox As Boolean
    ''' <summary>
    ''' Despite its vgbool prefix this field is declared Integer, so it holds a number starting at
    ''' 0.
    ''' </summary>
    Public vgboolPDTransferToRemoteTypeFromWebBrowserLoadDialogBox As Integer
    Public vgstrPDNumberToTransferFromWebBrowserLoadDialogBox As String = ""
    Public vboolPDSetDialPadRemoteFromWebBrowserLoadDialogBox As Boolean
    Public vstrPDNumberToSetDialPadRemoteFromWebBrowserLoadDialogBox As String = ""
End Module
