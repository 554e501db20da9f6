' Walks a form's control tree along a fixed set of nesting paths and hands every recognised input
' or button control to SetControlsFieldsCtrlDetail, passing the same flag, table name and field
' name each time. A control is recognised by its exact runtime class name in upper case. Only the
' listed leaf types are forwarded, and only the listed container types (XPANDER, XPANDERLIST,
' TABCONTROL, TABPAGE, GROUPBOX, PANEL) are opened, each along a hard-coded path. The walk is
' depth-first in each Controls collection's index order. Any exception stops it and is shown in a
' message box instead of reaching the caller.
Partial Module ModuloControl
    '=========================================================================================================================================
    ' PROCEDIMIENTO   : SetearControlesCampo
    ' DESCRIPCION     : Recorre los controles de un formulario parciales para setear los controles que mantienen la misma
    '                   estructura de datos.
    Public Sub SetearControlesCampo(ByVal BAccion As Boolean, ByVal lcwFormulario As Form, ByVal bcStrNombreTabla As String, ByVal bcStrNombreCampo As String)
        Dim liConfor As Integer
        Dim i, P, Q, x, y, z, w, m, n, L, j, k, h As Integer
        Dim lClstrDatoTbl As String = ""
        Dim lClstrDatoCamp As String = ""
        Dim lcstrDato As String = ""
        'Setear los datos
        n = 0
        m = 0
        h = 0
        j = 0
        k = 0
        z = 0
        L = 0
        '==========================================================================================================================================
        'Recorre los Controles del Formulario
        Try
            ' The top-level count is read once here, and every For below also fixes its upper
            ' bound when its loop starts. The control collections are therefore expected to keep
            ' their size while SetControlsFieldsCtrlDetail runs; a collection that shrinks makes a
            ' later index fail, and the catch then ends the whole walk.
            liConfor = lcwFormulario.Controls.Count
            If liConfor > 0 Then
                For i = 0 To liConfor - 1
                    ' Each control is classified by GetType.Name, which is the exact class name. A
                    ' control whose class derives from TextBox or Panel but has another name
                    ' matches no case here, so it and all of its children are skipped.
                    Select Case lcwFormulario.Controls(i).GetType.Name.ToUpper
                        ' These are the leaf types: the control itself is forwarded and its own
                        ' children are not visited. The same list is repeated at every depth
                        ' below, so adding a type means editing every one of these Case lines.
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                            ' Each forwarded call gets the caller's BAccion, table name and field
                            ' name unchanged. This procedure does not itself check whether a
                            ' control belongs to that table or field.
                            SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                        ' An XPANDER is opened to its direct children. From there only a nested
                        ' XPANDER (one level of leaves) or an XPANDERLIST (leaves, or XPANDERs
                        ' that hold leaves) is searched further, which reaches at most four levels
                        ' below the form.
                        Case "XPANDER"
                            For P = 0 To lcwFormulario.Controls(i).Controls.Count - 1
                                Select Case lcwFormulario.Controls(i).Controls(P).GetType.Name.ToUpper
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(P), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                    Case "XPANDER"
                                        For z = 0 To lcwFormulario.Controls(i).Controls(P).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(i).Controls(P).Controls(z).GetType.Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(P).Controls(z), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                            End Select
                                        Next z
                                    ' Inside an XPANDERLIST, XPANDER children are opened one more
                                    ' level, but no other container type is entered at this depth.
                                    Case "XPANDERLIST"
                                        For Q = 0 To lcwFormulario.Controls(i).Controls(P).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(i).Controls(P).Controls(Q).GetType.Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(P).Controls(Q), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                                Case "XPANDER"
                                                    For j = 0 To lcwFormulario.Controls(i).Controls(P).Controls(Q).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(i).Controls(P).Controls(Q).Controls(j).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(P).Controls(Q).Controls(j), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                                        End Select
                                                    Next j
                                            End Select
                                        Next Q
                                End Select
                            Next P
                        ' A TABCONTROL is entered only through its TABPAGE children. On each page,
                        ' leaves are forwarded and a GROUPBOX is opened one more level, so a Panel
                        ' or a second TabControl placed on a page is not searched.
                        Case "TABCONTROL"
                            For w = 0 To lcwFormulario.Controls(i).Controls.Count - 1
                                Select Case lcwFormulario.Controls(i).Controls(w).GetType.Name.ToUpper
                                    Case "TABPAGE"
                                        For x = 0 To lcwFormulario.Controls(i).Controls(w).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(i).Controls(w).Controls(x).GetType.Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(w).Controls(x), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                                ' Only leaves directly inside this GroupBox are
                                                ' forwarded; any container it holds is not opened.
                                                Case "GROUPBOX"
                                                    For y = 0 To lcwFormulario.Controls(i).Controls(w).Controls(x).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(i).Controls(w).Controls(x).Controls(y).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(w).Controls(x).Controls(y), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                                        End Select
                                                    Next y
                                            End Select
                                        Next x
                                End Select
                            Next w
                        ' A top-level GROUPBOX forwards its leaves, reaches a child TABCONTROL
                        ' through its TABPAGEs, and opens a child PANEL or GROUPBOX exactly one
                        ' level, looking for leaves only. For example, a GroupBox holding a
                        ' TabControl with two TabPages of three TextBoxes each gives six calls,
                        ' made page by page in index order.
                        Case "GROUPBOX"
                            For y = 0 To lcwFormulario.Controls(i).Controls.Count - 1
                                Select Case lcwFormulario.Controls(i).Controls(y).GetType.Name.ToUpper
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(y), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                    ' The enclosing loop already uses y, so this path counts with
                                    ' w and x. Using y here would overwrite the outer position and
                                    ' upset the sibling loop.
                                    Case "TABCONTROL"
                                        For w = 0 To lcwFormulario.Controls(i).Controls(y).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(i).Controls(y).Controls(w).GetType.Name.ToUpper
                                                Case "TABPAGE"
                                                    For x = 0 To lcwFormulario.Controls(i).Controls(y).Controls(w).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(i).Controls(y).Controls(w).Controls(x).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(y).Controls(w).Controls(x), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                                        End Select
                                                    Next x
                                            End Select
                                        Next w
                                    ' Children of a nested PANEL are checked only against the leaf
                                    ' list; a GroupBox or TabControl found there is ignored.
                                    Case "PANEL"
                                        For w = 0 To lcwFormulario.Controls(i).Controls(y).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(i).Controls(y).Controls(w).GetType.Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(y).Controls(w), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                            End Select
                                        Next w
                                    Case "GROUPBOX"
                                        For w = 0 To lcwFormulario.Controls(i).Controls(y).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(i).Controls(y).Controls(w).GetType.Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(y).Controls(w), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                            End Select
                                        Next w
                                End Select
                            Next y
                        ' A top-level PANEL follows the same branching as the GROUPBOX case above,
                        ' with the Panel as the outer container and y, w and x as the counters.
                        Case "PANEL"
                            For y = 0 To lcwFormulario.Controls(i).Controls.Count - 1
                                Select Case lcwFormulario.Controls(i).Controls(y).GetType.Name.ToUpper
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(y), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                    ' Only TABPAGE children of this TabControl are searched, and
                                    ' only for leaves; a GroupBox on one of these pages is not
                                    ' opened, unlike the top-level TABCONTROL path.
                                    Case "TABCONTROL"
                                        For w = 0 To lcwFormulario.Controls(i).Controls(y).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(i).Controls(y).Controls(w).GetType.Name.ToUpper
                                                Case "TABPAGE"
                                                    For x = 0 To lcwFormulario.Controls(i).Controls(y).Controls(w).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(i).Controls(y).Controls(w).Controls(x).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(y).Controls(w).Controls(x), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                                        End Select
                                                    Next x
                                            End Select
                                        Next w
                                    Case "PANEL"
                                        For w = 0 To lcwFormulario.Controls(i).Controls(y).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(i).Controls(y).Controls(w).GetType.Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(y).Controls(w), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                            End Select
                                        Next w
                                    ' A GroupBox inside a Panel is searched one level deep, the
                                    ' same as the Panel-in-GroupBox path above.
                                    Case "GROUPBOX"
                                        For w = 0 To lcwFormulario.Controls(i).Controls(y).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(i).Controls(y).Controls(w).GetType.Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    SetControlsFieldsCtrlDetail(lcwFormulario.Controls(i).Controls(y).Controls(w), BAccion, bcStrNombreTabla, bcStrNombreCampo)
                                            End Select
                                        Next w
                                End Select
                            Next y
                    End Select
                Next i
            End If
        Catch ex As Exception
            ' Any exception from the traversal or from SetControlsFieldsCtrlDetail ends up here,
            ' so controls after the failing one are not processed. The text shows the field name
            ' in upper case followed at once by the exception message.
            MessageBox.Show("Error seteando los controles por tablas " & bcStrNombreCampo.ToUpper & ex.Message)
        End Try
        '==========================================================================================================================================
    End Sub
End Module
