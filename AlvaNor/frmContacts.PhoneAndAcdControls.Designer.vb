Partial Class frmContacts
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtOtherPhone1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCelularPs As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtOfficePhPs As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtBeeperPs As System.Windows.Forms.TextBox
    Friend WithEvents txtResidencialPhPs As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents chkActivateContactThird As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateContactSecond As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateContactFirst As System.Windows.Forms.CheckBox
    Friend WithEvents cmbContactThird As System.Windows.Forms.ComboBox
    Friend WithEvents cmbContactFirst As System.Windows.Forms.ComboBox
    Friend WithEvents cmbContactSecond As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpContactTimeFinPs As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtpContactTimeIniPs As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtExtGrp As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtExtRep As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmbAcdGroup As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAcdAgent As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTotalAmt As System.Windows.Forms.TextBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents txtplus120daysamt As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents txt120daysamt As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents txt90daysAmt As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
End Class
