''' <summary>
''' Declares a friend-scoped class that defines no members or behaviour here.
''' </summary>
Friend Class frmIncomingCallPopup

End Class
