' Runs a contact search over a data grid. Choosing a criterion in cmbSearchBy refills
' cmbSearchParams. Find either passes the parameter to StartQueryContact when the filter box is
' checked, or searches slot 0 of dv and dtb through ClassDataControles.BuscarDataView. Those
' arrays and varComboIndicesReales(0) must be filled before Find runs, and index 0 is the only
' slot used here.
Imports System.Data.OleDb
Imports System.Data.SqlClient

Partial Public Class frmImportDnc
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub


#Region "Variables Definition"


    ''' <summary>
    ''' Each array has an upper bound of 3, so it holds four slots, 0 to 3.
    ''' </summary>
    Public dv(3) As DataView
    Public dtb(3) As DataTable
    Public varComboIndicesReales(3) As ComboBox
    Dim clctrl As ClassDataControles


#End Region

    Friend WithEvents lstSelectedClientFieldsDisplayName As System.Windows.Forms.ListBox
    Friend WithEvents dgrdContact As System.Windows.Forms.DataGrid
    Friend WithEvents chkUseFilter As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoSearch As System.Windows.Forms.CheckBox
    Friend WithEvents cmbSearchParams As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSearchBy As System.Windows.Forms.ComboBox
    Friend WithEvents lstSelectedClientFieldsLenght As System.Windows.Forms.ListBox
    Friend WithEvents lstSelectedClientFieldsRealName As System.Windows.Forms.ListBox


    Private Sub lstSelectedClientFieldsDisplayName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelectedClientFieldsDisplayName.SelectedIndexChanged
        ' The three list boxes are parallel, so one index names the same field in each, and they
        ' must hold the same items in the same order.
        Me.lstSelectedClientFieldsRealName.SelectedIndex = Me.lstSelectedClientFieldsDisplayName.SelectedIndex
        Me.lstSelectedClientFieldsLenght.SelectedIndex = Me.lstSelectedClientFieldsDisplayName.SelectedIndex
    End Sub

    Private Sub cmbSearchBy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSearchBy.SelectedIndexChanged

        Dim cltrl As New ClassDataControles

        cmbSearchParams.Items.Clear()
        ' "ALL" is re-added first on every change, so it is always item 0.
        cmbSearchParams.Items.Add("ALL")
        Dim varTextSeleccionado As String = cmbSearchBy.Text.Trim.ToLower

        ' Only "state" loads more values, with case and surrounding spaces ignored, so any other
        ' criterion leaves just "ALL".
        If varTextSeleccionado = "state" Then
            ' The stored-procedure call is used only when both global flags equal 1; otherwise the
            ' OleDb query runs.
            If m_gvintWorkingStoreProc_SQLServer_Enabled = 1 And m_gvintWorkingDatabaseType_SQLServer_Access = 1 Then
                cltrl.FillComboSqlSp(Me.cmbSearchParams, "st", "", 2, "dtAcStLs55108", sqlConncnConCCDEx, 0)
            Else
                cltrl.FillComboSqlOledb(Me.cmbSearchParams, "st", "select * from dtAcStLs55108", 1, OledbConnCCDEx3, 0)
            End If
        End If

    End Sub 'cmbSearchBy_SelectedIndexChanged()



    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click


        If Me.cmbSearchBy.Text = "" Then
            MsgBox("Must to select the criteria.", MsgBoxStyle.Critical)
            Exit Sub
        End If


        ' Without the filter an empty parameter stops the search, but with the filter an empty
        ' text is passed on.
        If Not Me.chkUseFilter.Checked Then
            If Me.cmbSearchParams.Text = "" Then
                MsgBox("Must to select the correct parameter", MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If

        If Me.chkUseFilter.Checked Then
            ' The selected index is copied across, so cmbSearchBy and the real-index combo must
            ' list their fields in the same order.
            Me.varComboIndicesReales(0).SelectedIndex = Me.cmbSearchBy.SelectedIndex
            Me.StartQueryContact(Me.cmbSearchParams.Text.Trim)
            Exit Sub
        End If

        Try
            If Me.cmbSearchParams.Text <> "" Then
                Me.varComboIndicesReales(0).SelectedIndex = Me.cmbSearchBy.SelectedIndex

                Me.clctrl = New ClassDataControles
                ' The real-index combo's text, trimmed and upper-cased, names the column to
                ' search.
                Dim intFlagFound As Boolean = Me.clctrl.BuscarDataView(Me.varComboIndicesReales(0).Text.Trim.ToUpper, Me.cmbSearchParams.Text, Me.dv(0), Me.dtb(0), Me.dgrdContact)

                If Not intFlagFound Then
                    If Not Me.chkAutoSearch.Checked Then
                        MsgBox("Record not found.")
                    End If
                Else
                    If Not Me.chkAutoSearch.CheckState = CheckState.Checked Then Me.dgrdContact.Focus()
                End If


            Else
                Exit Sub

            End If

            ' This runs whether or not a match was found, and it adds the text without checking
            ' for an existing entry.
            Me.cmbSearchParams.Items.Add(Me.cmbSearchParams.Text.ToUpper.Trim)
        Catch ex As FormatException
        Catch ex As Exception
            ' A FormatException is dropped silently, while other errors are appended to
            ' Logfile.txt in the current directory.
            Call UpdateLog("Error 3901000 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        End Try


    End Sub 'btnFind_Click()


    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Me.StartQueryContact("")
    End Sub 'btnRefresh_Click()

End Class
