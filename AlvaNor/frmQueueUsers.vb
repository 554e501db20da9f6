' Declares the window's controls and the state other code works on: menu items, a toolbar, a tree
' view, text boxes, combo boxes and two grids of agent groups with add and remove buttons. The
' constructor runs InitializeComponent to build the controls. Dispose releases the components
' container and then always hands off to the base form. Several groups of fields are arrays
' declared with the same bound, and most object fields start as Nothing until other code assigns
' them.
Imports System.Windows
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmQueueUsers
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets methods attach to their events with Handles clauses, and
    ''' Friend access lets other code in the same assembly reach the controls directly.
    ''' </summary>
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SipAccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tstGeneral As System.Windows.Forms.ToolStrip
    Friend WithEvents tstbNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tstbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tstbExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TreeViewQueue As System.Windows.Forms.TreeView
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSetSipDefault As System.Windows.Forms.Button
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel29 As System.Windows.Forms.Panel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSipServerAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents lblGrouping As System.Windows.Forms.Label
    Friend WithEvents txtDescripcion As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtExtension As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtQueueName As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtQueueRemove As System.Windows.Forms.TextBox
    Friend WithEvents txtQueueAdd As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbIdEmployee As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbEmployeeName As System.Windows.Forms.ComboBox
    Friend WithEvents grbMenuOpt As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRemoveAllAgentGroups As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveAgentGroups As System.Windows.Forms.Button
    Friend WithEvents cmdAddAllAgentGroups As System.Windows.Forms.Button
    Friend WithEvents cmdAddAgentGroups As System.Windows.Forms.Button
    ''' <summary>
    ''' Two grids with the same column layout sit on either side of the add and remove buttons
    ''' declared just above them.
    ''' </summary>
    Friend WithEvents grdDisplayAgentGroups As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grdSelectedDisplayAgentGroups As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Userid As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' These two public controls are created by their field initializers, so they exist as non-null
    ''' instances before the constructor body runs, unlike the WithEvents controls.
    ''' </summary>
    Public vCtrlTextBox1 As New System.Windows.Forms.TextBox
    Public vCtrlComboBox1 As New System.Windows.Forms.ComboBox
    ''' <summary>
    ''' These fields start as Nothing and an empty reference until something assigns them; nothing
    ''' shown here sets them.
    ''' </summary>
    Private vstrFormToRun As String
    Private objForm As System.Windows.Forms.Form
    Private FullTypeName As String
    Private FormInstanceType As Type
    Dim selectQuery As String
    ''' <summary>
    ''' In Visual Basic, an array declared with bound 3 has four elements, indexed 0 to 3. These
    ''' string arrays and the DataSet, DataView, DataTable and ComboBox arrays below all use that
    ''' bound, so any index from 0 to 3 is valid in each of them.
    ''' </summary>
    Dim strTabla(3) As String
    Dim strIndiceTabla(3) As String
    Dim strCamposTabla(3) As String
    Dim strCamposTablaSelect(3) As String
    Dim strTitulosColumnasTabla(3) As String
    Dim strSizeColumnasTabla(3) As String
    Dim strFormatoColumnasTabla(3) As String
    ''' <summary>
    ''' Setting these flags to False is the same as the Boolean default, but it makes the starting
    ''' state explicit.
    ''' </summary>
    Dim vboolNewDialPlan As Boolean = False
    Dim vboolCancelingAction As Boolean = False
    Dim varstrCampaingDefault As String
    Public vstrAgentQueueDs As String
    Public vstrGroupExtension As String
    Public vstrLogonQueue As String
    Public vstrLogoffQueue As String
    Dim vstrTagProfileSelected As String
    Public vstrTagProfileString As String
    Public vboolPageScheduleChange As Boolean
    Public vboolUpdateRemoving As Boolean

    ''' <summary>
    ''' Every element of these arrays starts as Nothing, so code must store an object in a slot
    ''' before it reads that slot's members.
    ''' </summary>
    Public ds(3) As DataSet
    Public dv(3) As DataView
    Public dtb(3) As DataTable
    ''' <summary>
    ''' Unlike vCtrlComboBox1, these arrays hold no ComboBox instances until they are filled.
    ''' </summary>
    Public varComboIndicesReales(3) As System.Windows.Forms.ComboBox
    Public varComboIndicesFieldType(3) As System.Windows.Forms.ComboBox
    Public varComboIndicesFieldSize(3) As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' This DataSet stays Nothing until it is assigned elsewhere.
    ''' </summary>
    Public dsAcAGrp55106 As DataSet
    ''' <summary>
    ''' This field starts as Nothing, and the shown code never creates a ClassDataControles
    ''' instance.
    ''' </summary>
    Dim clctrl As ClassDataControles

    ''' <summary>
    ''' InitializeComponent must run before any WithEvents control is used, because those fields are
    ''' Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base Dispose run even if disposing the components container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose call, when disposing is True,
            ' not during finalization. The Nothing check covers a form whose container was never
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form.Dispose releases the window and its child controls, so it has to run
            ' on every call.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
