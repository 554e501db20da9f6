''' <summary>
''' One station's SIP login (dtLgnVopHstNm), found by the host name in Tag ("" = new). Save writes
''' it and sets vboolRetorningRefreshAfterSipUserEdit, which the opening form's timer watches.
''' </summary>
Public Class frmSipUserDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' mColumns and mTitles are paired by index, and the loop below gives each column a label and a
    ''' text box named "txt" plus the column. Example: index 2 gives "txtpwd", with its top at 10 +
    ''' 2 * 28 = 66.
    ''' </summary>
    Private ReadOnly mColumns() As String = {"hstnm", "lgusr", "pwd", "lgauth", "vopdom", "vopsppxy", "vopspopxy", "accnm", "dplynm", "spprt", "rptprt"}
    Private ReadOnly mTitles() As String = {"Host name", "User Id", "Password", "Auth Id", "Domain", "Proxy", "Outbound Proxy", "Server Account", "Display", "SIP Port", "RPT Port"}
    Friend WithEvents txtHostName As TextBox
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnCancel As New Button
    Dim dsLgnVopHstNm As New DataSet

    Public Sub New()
        Me.Text = "SIP user"
        Me.ClientSize = New Size(330, 360)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        For i As Integer = 0 To mColumns.Length - 1
            Dim lLabel As New Label
            lLabel.SetBounds(10, 12 + i * 28, 100, 20)
            lLabel.Text = mTitles(i)
            Dim lText As New TextBox
            lText.Name = "txt" & mColumns(i)
            lText.SetBounds(115, 10 + i * 28, 205, 20)
            ' The host-name box (index 0) gets a different prefix from the other boxes. The part
            ' after "@" names the column.
            lText.Tag = If(i = 0, "SNSPSNSXX", "SNSNSNSXX") & ".dtLgnVopHstNm@" & mColumns(i)
            If i = 0 Then txtHostName = lText
            Me.Controls.Add(lLabel)
            Me.Controls.Add(lText)
        Next
        btnSave.SetBounds(164, 325, 75, 23)
        btnSave.Text = "Save"
        btnCancel.SetBounds(245, 325, 75, 23)
        btnCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {btnSave, btnCancel})
        Me.CancelButton = btnCancel
    End Sub

    Private Sub frmSipUserDetails_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim clctrl As New ClassDataControles
        ' A missing Tag is treated as blank, so the form opens with empty fields.
        txtHostName.Text = If(Me.Tag Is Nothing, "", Me.Tag.ToString.Trim)
        ' With no host name, nothing is loaded and dsLgnVopHstNm stays empty when Save runs.
        If txtHostName.Text = "" Then Exit Sub
        ' The stored-procedure path runs only when both module flags equal 1. Otherwise the row is
        ' read through OleDb, filtered on hstnm.
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            clctrl.DisplayDataTableSp(Me, "dtLgnVopHstNm", "P", dsLgnVopHstNm, "spGetSQLTablesdtLgnVopHstNm", sqlConncnConCCDEx)
        Else
            clctrl.DisplayDataTableOledb(Me, "dtLgnVopHstNm", "*", "hstnm", txtHostName.Text, OledbConnCCDEx3)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim clctrl As New ClassDataControles
        If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
            ' Save first asks whether the row exists, then calls the update or the insert
            ' procedure. The check and the write use different connections.
            If clctrl.GetIfUpdateOrInsertDataTableSp(Me, "dtLgnVopHstNm", "P", dsLgnVopHstNm, "spGetSQLTablesdtLgnVopHstNm", sqlConncnConCCDEx2) Then
                clctrl.UpdateInsertDataTableSp(Me, "dtLgnVopHstNm", "P", dsLgnVopHstNm, "spUpdateSQLdtLgnVopHstNm", sqlConncnConCCDEx3)
            Else
                clctrl.UpdateInsertDataTableSp(Me, "dtLgnVopHstNm", "P", dsLgnVopHstNm, "spInsertSQLdtLgnVopHstNm", sqlConncnConCCDEx3)
            End If
        ElseIf clctrl.GetIfUpdateOrInsertDataTableOledb("dtLgnVopHstNm", "*", "hstnm", txtHostName.Text.Trim, OledbConnCCDEx1) Then
            clctrl.UpdateDataTableOledb(Me, "dtLgnVopHstNm", "P", dsLgnVopHstNm, OledbConnCCDEx2)
        Else
            clctrl.InsertDataTableOledb(Me, "dtLgnVopHstNm", dsLgnVopHstNm, OledbConnCCDEx2)
        End If
        ' The flag is set after whichever write ran, before the form closes. Cancel closes without
        ' setting it.
        vboolRetorningRefreshAfterSipUserEdit = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
