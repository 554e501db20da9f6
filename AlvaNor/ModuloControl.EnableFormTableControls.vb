' Walks a Windows Forms form's control tree to a fixed depth and passes each recognised input or
' button control to SetControlsTableCtrlDetail, together with the same boolean flag and table
' name. A control is matched by the short name of its runtime class, upper-cased, so only classes
' whose own name is in the listed set are handled, and subclasses with other names are passed
' over. Containers (XPANDER, XPANDERLIST, TABCONTROL, TABPAGE, GROUPBOX, PANEL) are entered only
' along specific nesting paths, written out as nested loops rather than by recursion. A leaf
' deeper than those paths, or under a container in an unlisted position, is never reached.
' Controls are visited depth first in collection order, and any exception ends the whole walk with
' a message box.
Imports System.Data.OleDb

Imports System.Drawing.Printing
Imports System.Windows.Forms
Partial Module ModuloControl

    ''' <summary>
    ''' BAccion and bcStrNombreTabla are never inspected here. Every matched control receives both
    ''' unchanged, so the effect of one call is the same flag and table applied to every reachable
    ''' leaf control.
    ''' </summary>
    Public Sub SetearControlesTabla(ByVal BAccion As Boolean, ByVal lcwFormulario As Form, ByVal bcStrNombreTabla As String)
        Dim lnCantidadLineas As Integer
        Dim lnI As Integer
        Dim lnJ As Integer
        Dim lnL As Integer
        Dim lnN As Integer
        Dim lnC As Integer
        Dim lnK As Integer
        Dim lnM As Integer
        ' lcStr is overwritten with each control's name just before that control's type is tested,
        ' at every nesting level. When an exception occurs it therefore names the control being
        ' handled, or the last one whose name was read, and it is used only in the error message.
        Dim lnRue, lcStr As String
        Dim lcStrAux As String = ""
        Dim llcStrSqlParam As String = ""
        Dim LcStrUltControl As String = ""
        Dim lnCount As Integer = 0
        Dim lnCount1 As Integer = 0
        lnN = 0
        lnL = 0
        lnJ = 0
        lnK = 0
        lnM = 0
        lnC = 0
        Try
            ' The count is read once. A VB For loop also fixes its upper bound when it starts, so
            ' a control added to the form during the walk is not visited at this level.
            lnCantidadLineas = lcwFormulario.Controls.Count()
            ' A form with no controls makes no calls and shows no message.
            If lnCantidadLineas > 0 Then
                For lnI = 0 To lnCantidadLineas - 1
                    lcStr = lcwFormulario.Controls(lnI).Name

                    ' GetType().Name is the class name without its namespace, and ToUpper makes
                    ' the comparison case-insensitive. For example, a System.Windows.Forms.TextBox
                    ' yields "TEXTBOX", while a class derived from TextBox with a different name
                    ' matches no case and is skipped.
                    Select Case lcwFormulario.Controls(lnI).GetType().Name.ToUpper()

                        ' This list of leaf types is repeated at every nesting level below, so a
                        ' new control type has to be added to each copy to be handled everywhere.
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                            SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI), BAccion, bcStrNombreTabla)

                        ' Inside a top-level XPANDER, direct leaf children are handled, along with
                        ' two deeper paths. The longest path is XPANDER, then XPANDERLIST, then
                        ' XPANDER, then a leaf, which is four levels below the form.
                        Case "XPANDER"
                            For lnJ = 0 To lcwFormulario.Controls(lnI).Controls.Count() - 1
                                lcStr = lcwFormulario.Controls(lnI).Controls(lnJ).Name
                                Select Case lcwFormulario.Controls(lnI).Controls(lnJ).GetType().Name.ToUpper()

                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnJ), BAccion, bcStrNombreTabla)

                                    ' A nested XPANDER is searched for leaf controls only, and any
                                    ' container inside it is not entered.
                                    Case "XPANDER"
                                        For lnK = 0 To lcwFormulario.Controls(lnI).Controls(lnJ).Controls.Count() - 1
                                            lcStr = lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnK).Name
                                            Select Case lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnK).GetType().Name.ToUpper()
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnK), BAccion, bcStrNombreTabla)
                                            End Select
                                        Next lnK

                                    ' XPANDERLIST is recognised only as a child of a top-level
                                    ' XPANDER. An XPANDERLIST placed directly on the form, or in a
                                    ' panel or group box, matches no case and its contents are
                                    ' skipped.
                                    Case "XPANDERLIST"
                                        For lnL = 0 To lcwFormulario.Controls(lnI).Controls(lnJ).Controls.Count() - 1
                                            lcStr = lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnL).Name
                                            Select Case lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnL).GetType().Name.ToUpper()

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnL), BAccion, bcStrNombreTabla)

                                                ' An XPANDER inside the XPANDERLIST is the deepest
                                                ' level of this branch, and only its direct leaf
                                                ' children are passed on.
                                                Case "XPANDER"
                                                    For lnM = 0 To lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnL).Controls.Count() - 1
                                                        lcStr = lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnL).Controls(lnM).Name
                                                        Select Case lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnL).Controls(lnM).GetType().Name.ToUpper()

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnL).Controls(lnM), BAccion, bcStrNombreTabla)

                                                        End Select
                                                    Next lnM
                                            End Select
                                        Next lnL
                                End Select
                            Next lnJ

                        ' Only TABPAGE children of the tab control are entered, and other child
                        ' types are ignored. From each page the path reaches leaves directly or
                        ' one GroupBox deep.
                        Case "TABCONTROL"
                            For lnJ = 0 To lcwFormulario.Controls(lnI).Controls.Count() - 1
                                lcStr = lcwFormulario.Controls(lnI).Controls(lnJ).Name
                                Select Case lcwFormulario.Controls(lnI).Controls(lnJ).GetType().Name.ToUpper()

                                    ' Each tab page is searched whether or not it is the selected
                                    ' page, so controls on hidden tabs receive the same call.
                                    Case "TABPAGE"
                                        For lnK = 0 To lcwFormulario.Controls(lnI).Controls(lnJ).Controls.Count() - 1
                                            lcStr = lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnK).Name
                                            Select Case lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnK).GetType().Name.ToUpper()


                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnK), BAccion, bcStrNombreTabla)

                                                ' A GroupBox on a tab page is searched for its
                                                ' direct leaf children only. A Panel or a further
                                                ' GroupBox inside it is not entered.
                                                Case "GROUPBOX"
                                                    For lnL = 0 To lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnK).Controls.Count() - 1
                                                        lcStr = lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnK).Controls(lnL).Name
                                                        Select Case lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnK).Controls(lnL).GetType().Name.ToUpper()

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnJ).Controls(lnK).Controls(lnL), BAccion, bcStrNombreTabla)

                                                        End Select
                                                    Next lnL
                                            End Select
                                        Next lnK
                                End Select
                            Next lnJ

                        ' A top-level GROUPBOX handles its direct leaves and enters three
                        ' container kinds one level further. For example, a GroupBox holding a
                        ' Panel that holds a TextBox is reached this way: lnI hits GROUPBOX, lnL
                        ' hits PANEL, lnK hits TEXTBOX, and the call is made.
                        Case "GROUPBOX"
                            For lnL = 0 To lcwFormulario.Controls(lnI).Controls.Count() - 1
                                lcStr = lcwFormulario.Controls(lnI).Controls(lnL).Name
                                Select Case lcwFormulario.Controls(lnI).Controls(lnL).GetType().Name.ToUpper()

                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnL), BAccion, bcStrNombreTabla)

                                    ' Under a GroupBox, a TabControl's pages are searched for leaf
                                    ' controls only. Unlike the top-level TABCONTROL branch, a
                                    ' GroupBox on one of these tab pages is not entered.
                                    Case "TABCONTROL"
                                        For lnJ = 0 To lcwFormulario.Controls(lnI).Controls(lnL).Controls.Count() - 1
                                            lcStr = lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnJ).Name
                                            Select Case lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnJ).GetType().Name.ToUpper()

                                                Case "TABPAGE"
                                                    For lnK = 0 To lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnJ).Controls.Count() - 1
                                                        lcStr = lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnJ).Controls(lnK).Name
                                                        Select Case lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnJ).Controls(lnK).GetType().Name.ToUpper()

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnJ).Controls(lnK), BAccion, bcStrNombreTabla)

                                                        End Select
                                                    Next lnK
                                            End Select
                                        Next lnJ

                                    ' A Panel inside the GroupBox is searched one level deep, for
                                    ' leaves only.
                                    Case "PANEL"
                                        For lnK = 0 To lcwFormulario.Controls(lnI).Controls(lnL).Controls.Count() - 1
                                            lcStr = lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnK).Name
                                            Select Case lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnK).GetType().Name.ToUpper()

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnK), BAccion, bcStrNombreTabla)

                                            End Select
                                        Next lnK

                                    ' A GroupBox nested in a GroupBox is also searched one level
                                    ' deep. A third nested container would not be reached.
                                    Case "GROUPBOX"
                                        For lnK = 0 To lcwFormulario.Controls(lnI).Controls(lnL).Controls.Count() - 1
                                            lcStr = lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnK).Name
                                            Select Case lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnK).GetType().Name.ToUpper()

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnK), BAccion, bcStrNombreTabla)

                                            End Select
                                        Next lnK
                                End Select
                            Next lnL

                        ' The PANEL branch has the same shape as the GROUPBOX branch above. For
                        ' example, with Panel, then Panel, then GroupBox, then TextBox, the inner
                        ' PANEL loop tests only leaf types, so the GroupBox matches nothing and
                        ' the TextBox is never passed on.
                        Case "PANEL"
                            For lnL = 0 To lcwFormulario.Controls(lnI).Controls.Count() - 1
                                lcStr = lcwFormulario.Controls(lnI).Controls(lnL).Name
                                Select Case lcwFormulario.Controls(lnI).Controls(lnL).GetType().Name.ToUpper()

                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnL), BAccion, bcStrNombreTabla)


                                    ' TabControl inside a top-level Panel: only TABPAGE children
                                    ' are entered, and only their direct leaf controls are
                                    ' handled.
                                    Case "TABCONTROL"
                                        For lnJ = 0 To lcwFormulario.Controls(lnI).Controls(lnL).Controls.Count() - 1
                                            lcStr = lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnJ).Name
                                            Select Case lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnJ).GetType().Name.ToUpper()

                                                Case "TABPAGE"
                                                    For lnK = 0 To lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnJ).Controls.Count() - 1
                                                        lcStr = lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnJ).Controls(lnK).Name
                                                        Select Case lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnJ).Controls(lnK).GetType().Name.ToUpper()

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnJ).Controls(lnK), BAccion, bcStrNombreTabla)

                                                        End Select
                                                    Next lnK
                                            End Select
                                        Next lnJ

                                    ' A Panel inside a Panel is searched one level deep, for
                                    ' leaves only.
                                    Case "PANEL"
                                        For lnK = 0 To lcwFormulario.Controls(lnI).Controls(lnL).Controls.Count() - 1
                                            lcStr = lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnK).Name
                                            Select Case lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnK).GetType().Name.ToUpper()

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnK), BAccion, bcStrNombreTabla)

                                            End Select
                                        Next lnK

                                    ' A GroupBox inside a Panel is searched one level deep, for
                                    ' leaves only.
                                    Case "GROUPBOX"
                                        For lnK = 0 To lcwFormulario.Controls(lnI).Controls(lnL).Controls.Count() - 1
                                            lcStr = lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnK).Name
                                            Select Case lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnK).GetType().Name.ToUpper()

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsTableCtrlDetail(lcwFormulario.Controls(lnI).Controls(lnL).Controls(lnK), BAccion, bcStrNombreTabla)

                                            End Select
                                        Next lnK
                                End Select
                            Next lnL
                    End Select
                Next lnI
            End If
        Catch ex As Exception
            ' One Try covers the whole walk. Any failure, including one raised inside
            ' SetControlsTableCtrlDetail, stops processing of every remaining control, while
            ' controls already handled keep what was done to them. Nothing is rethrown, so the
            ' caller sees a normal return.
            MessageBox.Show("Error seteando los controles por tablas " & lcStr & " control antes de error   " & ex.Message)
        End Try
    End Sub

End Module
