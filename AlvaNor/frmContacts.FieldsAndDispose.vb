' Keeps the contacts form's shared state (per-table names, fields, column titles, sizes and
' formats, data sets, views and tables, and add or cancel flags) plus its construction and
' disposal.
Imports System.Data.Odbc
Imports System.Data.OleDb

Partial Public Class frmContacts
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Public vCtrlTextBox1 As New TextBox
    Public vCtrlComboBox1 As New ComboBox
    ''' <summary>
    ''' An upper bound of 3 gives each array four slots, indices 0 to 3.
    ''' </summary>
    Dim strTabla(3), strIndiceTabla(3), strCamposTabla(3), _
    strCamposTablaSelect(3), strTitulosColumnasTabla(3), _
    strSizeColumnasTabla(3), strFormatoColumnasTabla(3) As String

    Dim vboolNewDialPlan As Boolean = False
    Dim vboolCancelingAction As Boolean = False

    Dim vstrHostNameQuery As String = ""

    Public ds(3) As DataSet
    Public dv(3) As DataView
    Public dtb(3) As DataTable

    Public varComboIndicesReales(3), _
    varComboIndicesFieldType(3), varComboIndicesFieldSize(3) As ComboBox

    Dim vboolAddingContact As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Running in Finally makes the base form dispose even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
