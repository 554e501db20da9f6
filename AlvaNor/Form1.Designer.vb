<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnUserManager = New System.Windows.Forms.Button
        Me.btnContacts = New System.Windows.Forms.Button
        Me.btnCrmCallBack = New System.Windows.Forms.Button
        Me.btnSipServerSettings = New System.Windows.Forms.Button
        Me.btnSipSettingslte = New System.Windows.Forms.Button
        Me.btnMenuCategory = New System.Windows.Forms.Button
        Me.btnMenuOptRest = New System.Windows.Forms.Button
        Me.btnQueueSettings = New System.Windows.Forms.Button
        Me.btnQueueUsers = New System.Windows.Forms.Button
        Me.btnImportList = New System.Windows.Forms.Button
        Me.btnImportDnc = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnUserManager
        '
        Me.btnUserManager.Location = New System.Drawing.Point(12, 12)
        Me.btnUserManager.Name = "btnUserManager"
        Me.btnUserManager.Size = New System.Drawing.Size(268, 24)
        Me.btnUserManager.TabIndex = 0
        Me.btnUserManager.Text = "Users"
        '
        'btnContacts
        '
        Me.btnContacts.Location = New System.Drawing.Point(12, 42)
        Me.btnContacts.Name = "btnContacts"
        Me.btnContacts.Size = New System.Drawing.Size(268, 24)
        Me.btnContacts.TabIndex = 1
        Me.btnContacts.Text = "Contacts"
        '
        'btnCrmCallBack
        '
        Me.btnCrmCallBack.Location = New System.Drawing.Point(12, 72)
        Me.btnCrmCallBack.Name = "btnCrmCallBack"
        Me.btnCrmCallBack.Size = New System.Drawing.Size(268, 24)
        Me.btnCrmCallBack.TabIndex = 2
        Me.btnCrmCallBack.Text = "CRM call-backs"
        '
        'btnSipServerSettings
        '
        Me.btnSipServerSettings.Location = New System.Drawing.Point(12, 102)
        Me.btnSipServerSettings.Name = "btnSipServerSettings"
        Me.btnSipServerSettings.Size = New System.Drawing.Size(268, 24)
        Me.btnSipServerSettings.TabIndex = 3
        Me.btnSipServerSettings.Text = "SIP server settings"
        '
        'btnSipSettingslte
        '
        Me.btnSipSettingslte.Location = New System.Drawing.Point(12, 132)
        Me.btnSipSettingslte.Name = "btnSipSettingslte"
        Me.btnSipSettingslte.Size = New System.Drawing.Size(268, 24)
        Me.btnSipSettingslte.TabIndex = 4
        Me.btnSipSettingslte.Text = "SIP settings"
        '
        'btnMenuCategory
        '
        Me.btnMenuCategory.Location = New System.Drawing.Point(12, 162)
        Me.btnMenuCategory.Name = "btnMenuCategory"
        Me.btnMenuCategory.Size = New System.Drawing.Size(268, 24)
        Me.btnMenuCategory.TabIndex = 5
        Me.btnMenuCategory.Text = "Menu categories"
        '
        'btnMenuOptRest
        '
        Me.btnMenuOptRest.Location = New System.Drawing.Point(12, 192)
        Me.btnMenuOptRest.Name = "btnMenuOptRest"
        Me.btnMenuOptRest.Size = New System.Drawing.Size(268, 24)
        Me.btnMenuOptRest.TabIndex = 6
        Me.btnMenuOptRest.Text = "Menu options"
        '
        'btnQueueSettings
        '
        Me.btnQueueSettings.Location = New System.Drawing.Point(12, 222)
        Me.btnQueueSettings.Name = "btnQueueSettings"
        Me.btnQueueSettings.Size = New System.Drawing.Size(268, 24)
        Me.btnQueueSettings.TabIndex = 7
        Me.btnQueueSettings.Text = "Queue settings"
        '
        'btnQueueUsers
        '
        Me.btnQueueUsers.Location = New System.Drawing.Point(12, 252)
        Me.btnQueueUsers.Name = "btnQueueUsers"
        Me.btnQueueUsers.Size = New System.Drawing.Size(268, 24)
        Me.btnQueueUsers.TabIndex = 8
        Me.btnQueueUsers.Text = "Queue users"
        '
        'btnImportList
        '
        Me.btnImportList.Location = New System.Drawing.Point(12, 282)
        Me.btnImportList.Name = "btnImportList"
        Me.btnImportList.Size = New System.Drawing.Size(268, 24)
        Me.btnImportList.TabIndex = 9
        Me.btnImportList.Text = "Import list"
        '
        'btnImportDnc
        '
        Me.btnImportDnc.Location = New System.Drawing.Point(12, 312)
        Me.btnImportDnc.Name = "btnImportDnc"
        Me.btnImportDnc.Size = New System.Drawing.Size(268, 24)
        Me.btnImportDnc.TabIndex = 10
        Me.btnImportDnc.Text = "Import DNC list"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 348)
        Me.Controls.Add(Me.btnUserManager)
        Me.Controls.Add(Me.btnContacts)
        Me.Controls.Add(Me.btnCrmCallBack)
        Me.Controls.Add(Me.btnSipServerSettings)
        Me.Controls.Add(Me.btnSipSettingslte)
        Me.Controls.Add(Me.btnMenuCategory)
        Me.Controls.Add(Me.btnMenuOptRest)
        Me.Controls.Add(Me.btnQueueSettings)
        Me.Controls.Add(Me.btnQueueUsers)
        Me.Controls.Add(Me.btnImportList)
        Me.Controls.Add(Me.btnImportDnc)
        Me.Name = "Form1"
        Me.Text = "AlvaNor"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnUserManager As System.Windows.Forms.Button
    Friend WithEvents btnContacts As System.Windows.Forms.Button
    Friend WithEvents btnCrmCallBack As System.Windows.Forms.Button
    Friend WithEvents btnSipServerSettings As System.Windows.Forms.Button
    Friend WithEvents btnSipSettingslte As System.Windows.Forms.Button
    Friend WithEvents btnMenuCategory As System.Windows.Forms.Button
    Friend WithEvents btnMenuOptRest As System.Windows.Forms.Button
    Friend WithEvents btnQueueSettings As System.Windows.Forms.Button
    Friend WithEvents btnQueueUsers As System.Windows.Forms.Button
    Friend WithEvents btnImportList As System.Windows.Forms.Button
    Friend WithEvents btnImportDnc As System.Windows.Forms.Button
End Class
