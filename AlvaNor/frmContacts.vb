' Declares the fields behind a Windows Forms contacts screen: the menu, the toolbar, tabbed groups
' of text boxes, combo boxes, date pickers and check boxes, plus dialogs, a picture box and a
' timer. The designer-generated partial class holds only these declarations, so the layout and the
' event handling live in the other parts of the same class. Besides the controls, a few plain
' fields keep state across calls: query text, a public DataSet, a helper object and values that
' are typed as a form and as a runtime Type. Reference fields start as Nothing, so anything that
' reads them must run after they are assigned.
Imports System.Array
Imports Microsoft.VisualBasic.ControlChars
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmContacts
  Inherits System.Windows.Forms.Form

  'Requerido por el Diseñador de Windows Forms
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' WithEvents lets any method in the class attach to a control's events with a Handles clause,
  ''' and assigning a new instance to one of these fields moves those handlers to the new object;
  ''' Friend makes every control reachable from other code in the same assembly.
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
  Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents txtIdentificationPs As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
  Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
  Friend WithEvents txtMotherPs As System.Windows.Forms.TextBox
  Friend WithEvents Label33 As System.Windows.Forms.Label
  Friend WithEvents txtFatherPs As System.Windows.Forms.TextBox
  Friend WithEvents Label30 As System.Windows.Forms.Label
  ''' <summary>
  ''' Both file dialogs are components that stay hidden until ShowDialog is called, which blocks
  ''' until the user closes them and returns a DialogResult to check before reading the chosen path.
  ''' </summary>
  Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
  Friend WithEvents txtFemeninePs As System.Windows.Forms.TextBox
  Friend WithEvents Label29 As System.Windows.Forms.Label
  Friend WithEvents txtWifeHusbandPs As System.Windows.Forms.TextBox
  Friend WithEvents Label31 As System.Windows.Forms.Label
  Friend WithEvents txtNamesMasculinePs As System.Windows.Forms.TextBox
  Friend WithEvents txtNamesFemeninePs As System.Windows.Forms.TextBox
  Friend WithEvents Label23 As System.Windows.Forms.Label
  Friend WithEvents txtCustomerPhone As System.Windows.Forms.TextBox
  Friend WithEvents cmbSalutation As System.Windows.Forms.ComboBox
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents txtCustomerName As System.Windows.Forms.TextBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents txtHeight As System.Windows.Forms.TextBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents cmbSexPs As System.Windows.Forms.ComboBox
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents Label10 As System.Windows.Forms.Label
  Friend WithEvents txtWeight As System.Windows.Forms.TextBox
  Friend WithEvents dtpDobPs As System.Windows.Forms.DateTimePicker
  Friend WithEvents Label19 As System.Windows.Forms.Label
  Friend WithEvents dtpDateCustomer As System.Windows.Forms.DateTimePicker
  Friend WithEvents Label11 As System.Windows.Forms.Label
  Friend WithEvents txtSecurityIdPs As System.Windows.Forms.TextBox
  Friend WithEvents Label12 As System.Windows.Forms.Label
  Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
  Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
  Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
  Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
  Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
  Friend WithEvents cmbCountry As System.Windows.Forms.ComboBox
  Friend WithEvents Label13 As System.Windows.Forms.Label
  Friend WithEvents cmbRegion As System.Windows.Forms.ComboBox
  Friend WithEvents Label14 As System.Windows.Forms.Label
  Friend WithEvents txtClientZipCode As System.Windows.Forms.TextBox
  Friend WithEvents Label26 As System.Windows.Forms.Label
  Friend WithEvents txtClientState As System.Windows.Forms.TextBox
  Friend WithEvents Label18 As System.Windows.Forms.Label
  Friend WithEvents txtClientCity As System.Windows.Forms.TextBox
  Friend WithEvents Label17 As System.Windows.Forms.Label
  Friend WithEvents txtAddressClient As System.Windows.Forms.TextBox
  Friend WithEvents Label24 As System.Windows.Forms.Label
  Friend WithEvents txtMasculinePs As System.Windows.Forms.TextBox
  Friend WithEvents Label37 As System.Windows.Forms.Label
  Friend WithEvents chkChildrensPs As System.Windows.Forms.CheckBox
  Friend WithEvents chkMarriedPs As System.Windows.Forms.CheckBox
  Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
  Friend WithEvents txtRelatedPearson As System.Windows.Forms.TextBox
  Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents pictContactImg As System.Windows.Forms.PictureBox
  Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
  Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
  Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
  Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
  Friend WithEvents txtEmail2 As System.Windows.Forms.TextBox
  Friend WithEvents Label28 As System.Windows.Forms.Label
  Friend WithEvents txtEmail As System.Windows.Forms.TextBox
  Friend WithEvents Label16 As System.Windows.Forms.Label
  Friend WithEvents txtFax2 As System.Windows.Forms.TextBox
  Friend WithEvents Label22 As System.Windows.Forms.Label
  Friend WithEvents Label27 As System.Windows.Forms.Label
  Friend WithEvents txtFax1 As System.Windows.Forms.TextBox
  Friend WithEvents txtOtherPhone2 As System.Windows.Forms.TextBox
  Friend WithEvents Label20 As System.Windows.Forms.Label
  Friend WithEvents Label15 As System.Windows.Forms.Label
  Friend WithEvents Label63 As System.Windows.Forms.Label
  Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
  Friend WithEvents btnFind As System.Windows.Forms.Button
  ''' <summary>
  ''' A Windows Forms Timer raises Tick on the UI thread and only while Enabled is True, so its
  ''' handler can touch the controls on this form without marshalling.
  ''' </summary>
  Friend WithEvents TimerQuery As System.Windows.Forms.Timer
  Friend WithEvents txtCustomerPhoto As System.Windows.Forms.TextBox
  Friend WithEvents tstbImport As System.Windows.Forms.ToolStripButton
  Friend WithEvents tstbSeparator6 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

  ''' <summary>
  ''' Dim on a class-level declaration makes a Private field, so these fields have the same access
  ''' as the Private ones next to them and are not visible outside this class.
  ''' </summary>
  Dim vstrFormToRun As String
  Private objForm As System.Windows.Forms.Form
  Private FullTypeName As String
  ''' <summary>
  ''' A Type value can be passed to Activator.CreateInstance to build an object at runtime, and the
  ''' result can then be cast and stored in a Form-typed field such as objForm.
  ''' </summary>
  Private FormInstanceType As Type

  ''' <summary>
  ''' The query text is kept as a field, so a value set in one method is still there for later
  ''' methods until it is overwritten.
  ''' </summary>
  Dim selectQuery As String

  ''' <summary>
  ''' Being Public, this DataSet can be read or replaced by any code that holds a reference to the
  ''' form. It stays Nothing until something assigns it, so reading its Tables before that raises a
  ''' NullReferenceException.
  ''' </summary>
  Public dsCtMstr10101 As DataSet 'Carga CtMstr10101 completo al contact screen

  ''' <summary>
  ''' This field is Nothing until it is assigned, so calling any member on it before then raises a
  ''' NullReferenceException.
  ''' </summary>
  Dim clctrl As ClassDataControles
End Class
