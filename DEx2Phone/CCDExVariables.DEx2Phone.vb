''' <summary>
''' The rest of CCDExVariables (AlvaNor) that the desk phone uses: the remote-command flags that
''' TimerRefreshAux polls, the incoming-call flags of the web dialog and the SIP fail-over account.
''' </summary>
Partial Module CCDExVariables
    Public m_gvboolEnabledShowTrnasferCallScreenLog As Boolean
    ''' <summary>
    ''' An Integer, not a Boolean, so enabling is tested by value; it starts at 0.
    ''' </summary>
    Public m_gvintEnabledRegisterFailOver As Integer
    ''' <summary>
    ''' Starts as "" rather than Nothing, so Trim and comparisons work before an account is chosen.
    ''' </summary>
    Public m_gvstrSipServerAccountSelectedBackupFailOver As String = ""
    Public m_gvboolEnabledUpdatedAgentStatusLiveMonitoring As Boolean
    ''' <summary>Assigned CStr(False) and compared with "Yes", so it is a String.</summary>
    Public m_gvboolEnabledUpdatedAgentIdleStatusLiveMonitoring As String = ""
    Public gvstrGralUserLoggedInEnployeeGroupMonitoring As String = ""

    'Remote commands (TimerRefreshAux)
    Public vboolPDIncomingcallWebBrowserLoadDialogBox As Boolean
    Public vboolPDIncomingcallAcceptedWebBrowserLoadDialogBox As Boolean
    Public vstrPDIncomingcallCallerIdWebBrowserLoadDialogBox As String = ""
    Public vintPDStatuscallActivatedWebBrowserLoadDialogBox As Integer
    ''' <summary>
    ''' BnForwardTo_Click and btnRestartQOff_Click copy the agent's offline-queue state here each
    ''' time it changes.
    ''' </summary>
    Public vboolPDAgentPausedQueueWebBrowserLoadDialogBox As Boolean
    Public vboolExitAuxPhoneRemoteFromDialogBox As Boolean
    Public vboolPDDialcallNumberFromWebBrowserLoadDialogBox As Boolean
    ''' <summary>
    ''' DialFromWebBrowser trims this, then resets it to "", so each number is dialed once; the ""
    ''' start keeps that Trim valid.
    ''' </summary>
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
    ''' Held as an Integer despite its prefix, so it can carry more than two values.
    ''' </summary>
    Public vgboolPDTransferToRemoteTypeFromWebBrowserLoadDialogBox As Integer
    Public vgstrPDNumberToTransferFromWebBrowserLoadDialogBox As String = ""
    Public vboolPDSetDialPadRemoteFromWebBrowserLoadDialogBox As Boolean
    ''' <summary>
    ''' Like the other String fields here, it starts as "", so reading it needs no Nothing check.
    ''' </summary>
    Public vstrPDNumberToSetDialPadRemoteFromWebBrowserLoadDialogBox As String = ""
End Module
