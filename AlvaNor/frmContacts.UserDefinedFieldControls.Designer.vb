Partial Class frmContacts
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents txtPaymentAdvanced As System.Windows.Forms.TextBox
    Friend WithEvents txtQuotasArrears As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtPaymentArrears As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtPromissoryQuota As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalDebt As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents txtUserDefined9 As System.Windows.Forms.TextBox
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents txtUserDefined12 As System.Windows.Forms.TextBox
    Friend WithEvents txtUserDefined11 As System.Windows.Forms.TextBox
    Friend WithEvents txtUserDefined10 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUserDefined8 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents txtUserDefined7 As System.Windows.Forms.TextBox
    Friend WithEvents txtUserDefined6 As System.Windows.Forms.TextBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents txtUserDefined3 As System.Windows.Forms.TextBox
    Friend WithEvents txtUserDefined5 As System.Windows.Forms.TextBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents txtUserDefined2 As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents txtUserDefined4 As System.Windows.Forms.TextBox
    Friend WithEvents txtUserDefined1 As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents txtNotaVoz As System.Windows.Forms.TextBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents chkEnabledClientPreferedCallTime As System.Windows.Forms.CheckBox
    Friend WithEvents txtProfessionClient As System.Windows.Forms.TextBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents cmbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblAddPicture As System.Windows.Forms.Label
End Class
