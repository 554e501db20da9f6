' Declares the state and designer controls for a user-management form, with fields for
' identification, email, commission, payment, pricing and call-status data. Sets of parallel
' arrays, each with slots 0 through 3, hold table names, index and field lists, column titles,
' sizes and formats, together with matching DataSet, DataView, DataTable and ComboBox slots. The
' constructor builds the designer controls, and Dispose releases the component container before
' handing off to the base form.
Imports System.Data.SqlClient
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUserManager
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' These two controls are created as soon as a form instance is built, because field
    ''' initializers run before the constructor body.
    ''' </summary>
    Public vCtrlTextBox1 As New TextBox
    Public vCtrlComboBox1 As New ComboBox

    Dim vstrFormToRun As String
    Dim objForm As Form
    Dim FullTypeName As String
    Dim FormInstanceType As Type
    Dim selectQuery As String
    ''' <summary>
    ''' In VB an upper bound of 3 gives four elements, indices 0 to 3, so these parallel arrays line
    ''' up one position per table.
    ''' </summary>
    Dim strTabla(3) As String
    Dim strIndiceTabla(3) As String
    Dim strCamposTabla(3) As String
    Dim strCamposTablaSelect(3) As String
    Dim strTitulosColumnasTabla(3) As String
    Dim strSizeColumnasTabla(3) As String
    Dim strFormatoColumnasTabla(3) As String
    ''' <summary>
    ''' Both flags start False on every new instance.
    ''' </summary>
    Dim vboolNewDialPlan As Boolean = False
    Dim vboolCancelingAction As Boolean = False
    Dim varstrCampaingDefault As String
    Public vstrAgentQueueDs As String = ""
    Public vstrGroupExtension As String = ""
    Public vstrLogonQueue As String = ""
    Public vstrLogoffQueue As String = ""

    ''' <summary>
    ''' Keeps its default of Nothing until code assigns it, unlike the public strings above that
    ''' start as empty text.
    ''' </summary>
    Dim vstrTagProfileSelected As String
    Public vstrTagProfileString As String
    Public vboolPageScheduleChange As Boolean
    ''' <summary>
    ''' These arrays share the same 0 to 3 range, but each element stays Nothing until a DataSet,
    ''' view, table or combo is assigned to it.
    ''' </summary>
    Public ds(3) As DataSet
    Public dv(3) As DataView
    Public dtb(3) As DataTable
    Public varComboIndicesReales(3) As ComboBox
    Public varComboIndicesFieldType(3) As ComboBox
    Public varComboIndicesFieldSize(3) As ComboBox

    Public dsAgScty25100 As DataSet
    Private clctrl As ClassDataControles

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents controls below exist before any other
    ''' code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the container
        ' throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True) and only if a
            ' container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, any Handles clause attaches to whatever control is currently assigned to
    ''' the field, and it is rewired if the field is reassigned.
    ''' </summary>
    Friend WithEvents txtIdentification As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtGroupTp As System.Windows.Forms.TextBox
    Friend WithEvents txtSlsmId As System.Windows.Forms.TextBox
    Friend WithEvents txtEnbldQId As System.Windows.Forms.TextBox
    Friend WithEvents txtEnbldQpin As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTppymAm As System.Windows.Forms.CheckBox
    Friend WithEvents txtDispPym As System.Windows.Forms.TextBox
    Friend WithEvents cmbTypeComissionsNo As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCommissionbyPercent As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCommisionByAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents cmbCallStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents chkEnabledDisposition As System.Windows.Forms.CheckBox
    Friend WithEvents optPercentPayment As System.Windows.Forms.RadioButton
    Friend WithEvents optAmountPayment As System.Windows.Forms.RadioButton
    Friend WithEvents cmbTypeComissions As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cmbPayment As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOvertimeprice As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtRegulaPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtNivel As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtsalesmanname As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These grid columns are declared here, but their data binding is set where they are
    ''' configured.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents duration As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents agent As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
