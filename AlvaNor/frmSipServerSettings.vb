' Declares the controls and form-level state of a Windows Forms dialog and releases its components
' when the form is disposed. The constructor builds the designer controls, and those controls are
' declared WithEvents so event handlers can attach to them through Handles clauses. Alongside them
' sit public holder controls for exchanging values with other forms, parallel four-slot arrays of
' query and grid metadata, and Boolean flags that start False.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSipServerSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field is Nothing until
    ''' it creates and assigns them; code placed before it that touches a control would throw
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose (disposing True), and
            ' only if the components container was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form still frees its window handle and child controls
            ' even if disposing a component throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means that assigning a new control to one of these fields detaches handlers from
    ''' the old instance and attaches them to the new one; Friend exposes the controls to other code
    ''' in the same assembly.
    ''' </summary>
    Friend WithEvents txtCallRecordPath As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseGeneralSipProxy As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckRegisterToProxy As System.Windows.Forms.CheckBox
    Friend WithEvents txtEditOutBoundProxy As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtEditSIPProxy As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkAnswerMachineOn As System.Windows.Forms.CheckBox
    Friend WithEvents chkHangupOnDisconnect As System.Windows.Forms.CheckBox
    Friend WithEvents txtTotalLines As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTotalRingsToHangupOutb As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkEnabledHangupByRings As System.Windows.Forms.CheckBox
    Friend WithEvents chkPbxEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNewDialPlan As System.Windows.Forms.Button
    Friend WithEvents btnEditDialPlan As System.Windows.Forms.Button
    Friend WithEvents txtDialPlan As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSetSipDefault As System.Windows.Forms.Button
    Friend WithEvents txtSipAccount As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDomainBackup As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents chkUseGeneralDisplayName As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseGeneralSipInfo As System.Windows.Forms.CheckBox
    Friend WithEvents txtAuthenticateID As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtEditDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtEditLoginPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtEditLoginId As System.Windows.Forms.TextBox
    Friend WithEvents chkCheckMicBoost As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckAGC As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckEchoCancel As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCheckG711U As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckG711A As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckiLBC As System.Windows.Forms.CheckBox
    Friend WithEvents chkCheckGSM610 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkShowIncCallsPopupIfBusy As System.Windows.Forms.CheckBox
    Friend WithEvents optDisalowMultipleCallsActions3 As System.Windows.Forms.RadioButton
    Friend WithEvents txtForwardOnBusyAgentsTo As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents optDisalowMultipleCallsActions2 As System.Windows.Forms.RadioButton
    Friend WithEvents optDisalowMultipleCallsActions As System.Windows.Forms.RadioButton
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkDisalowMultipleCallsInbound As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnabledFailOver As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' As a WithEvents field, the timer's Tick can be wired through a Handles clause.
    ''' </summary>
    Friend WithEvents TimerRefresh As System.Windows.Forms.Timer
    Friend WithEvents txtDomainName As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtSipPort As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtRtpPort As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label

#Region "Variables"

    'Varriable to sendSettings to other forms
    Public vCtrlTextBox1 As New TextBox
    Public vCtrlComboBox1 As New ComboBox
    ''' <summary>
    ''' Public and False by default, so outside code can set it before showing the form.
    ''' </summary>
    Public vboolDoNotCauseValidationEditSIPProxy As Boolean = False
    Dim vstrFormToRun As String
    Dim objForm As System.Windows.Forms.Form
    Dim FullTypeName As String
    Dim FormInstanceType As Type
    Dim selectQuery As String
    ''' <summary>
    ''' In VB, (3) is the upper bound, so each of these arrays has four slots, 0 through 3. Slots of
    ''' the same index across the arrays are meant to line up, and every slot is Nothing until
    ''' assigned.
    ''' </summary>
    Dim strTabla(3) As String
    Dim strIndiceTabla(3) As String
    Dim strCamposTabla(3) As String
    Dim strCamposTablaSelect(3) As String
    Dim strTitulosColumnasTabla(3) As String
    Dim strSizeColumnasTabla(3) As String
    Dim strFormatoColumnasTabla(3) As String
    ''' <summary>
    ''' Both flags start False, so any check of them before first assignment takes the False path.
    ''' </summary>
    Dim vboolNewDialPlan As Boolean = False
    Dim vboolCancelingAction As Boolean = False
    Dim vstrTempSelectedSipAccountServer As String = ""
    Dim vboolTempvExecutingChangeInSIPAccount As Boolean = False
    ''' <summary>
    ''' Four slots each (indices 0 to 3), all Nothing until assigned, so code must create a DataSet,
    ''' DataView or DataTable in a slot before using it.
    ''' </summary>
    Public ds(3) As DataSet
    Public dv(3) As DataView
    Public dtb(3) As DataTable
    ''' <summary>
    ''' These hold references to ComboBox instances created elsewhere; declaring the array does not
    ''' create any controls.
    ''' </summary>
    Public varComboIndicesReales(3) As ComboBox
    Public varComboIndicesFieldType(3) As ComboBox
    Public varComboIndicesFieldSize(3) As ComboBox
    Public dsSpSrvr92101 As DataSet
    ''' <summary>
    ''' Declared without New, so it stays Nothing until assigned, and any member access before that
    ''' raises NullReferenceException.
    ''' </summary>
    Dim clctrl As ClassDataControles
    Dim vboolRefreshAfterSipUserEdit As Boolean = False

    ''' <summary>
    ''' Like the holders above, this TextBox is created when the form is constructed, so other forms
    ''' can use it without a Nothing check.
    ''' </summary>
    Public vCtrlTextboxtxtSipAccountDefault As New TextBox

#End Region

End Class
