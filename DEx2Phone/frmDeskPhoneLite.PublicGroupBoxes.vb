' Declares two public group box fields whose events Handles clauses can bind.
Partial Class frmDeskPhoneLite
    Inherits System.Windows.Forms.Form

    Public WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Public WithEvents GroupBox5 As System.Windows.Forms.GroupBox
End Class
