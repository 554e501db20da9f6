Partial Class frmUserManager
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbUserGroup As System.Windows.Forms.ComboBox
    Friend WithEvents lblGrouping As System.Windows.Forms.Label
    Friend WithEvents btnNewQueue1 As System.Windows.Forms.Button
    Friend WithEvents btnDelQueue1 As System.Windows.Forms.Button
    Friend WithEvents grdDisplayAgentGroups As System.Windows.Forms.DataGridView
    Friend WithEvents grbSubMenuOpt As System.Windows.Forms.GroupBox
    Friend WithEvents grbMenuOpt As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRemoveAllProgramOptions As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveProgramOptions As System.Windows.Forms.Button
    Friend WithEvents cmdAddAllProgramOptions As System.Windows.Forms.Button
    Friend WithEvents cmdAddProgramOptions As System.Windows.Forms.Button
    Friend WithEvents lstSelectedDisplayProgramOptions As System.Windows.Forms.ListBox
    Friend WithEvents lstDisplayProgramOptions As System.Windows.Forms.ListBox
    Friend WithEvents cmdRemoveAllMenuOptions As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveMenuOptions As System.Windows.Forms.Button
    Friend WithEvents cmdAddAllMenuOptions As System.Windows.Forms.Button
    Friend WithEvents cmdAddMenuOptions As System.Windows.Forms.Button
    Friend WithEvents lstSelectedDisplayMenuOptions As System.Windows.Forms.ListBox
    Friend WithEvents lstDisplayMenuOptions As System.Windows.Forms.ListBox
    Friend WithEvents lstSelectedKeyOptMenuOptions As System.Windows.Forms.ListBox
    Friend WithEvents lstKeyOptMenuOptions As System.Windows.Forms.ListBox
    Friend WithEvents lstSelectedKeyOptProgramOptions As System.Windows.Forms.ListBox
    Friend WithEvents lstKeyOptProgramOptions As System.Windows.Forms.ListBox
    Friend WithEvents txtSelectedKeyOptProgramOptions As System.Windows.Forms.TextBox
    Friend WithEvents txtSelectedDisplayProgramOptions As System.Windows.Forms.TextBox
    Friend WithEvents txtSelectedKeyOptMenuOptions As System.Windows.Forms.TextBox
    Friend WithEvents txtSelectedDisplayMenuOptions As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtFullName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtIdEmployee As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtContactPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMobilephone As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmbCabinas As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
