''' <summary>
''' The two settings of CCDExVariables (AlvaNor) that the call distributor reads and that no shared file
''' declares: the cap on free stations queued per refresh, and the transfer log flag.
''' </summary>
Partial Module CCDExVariables
    Public m_gvintAcdNumberofUservalidtologin As Integer
    Public m_gvboolEnabledShowTrnasferCallScreenLog As Boolean
End Module
