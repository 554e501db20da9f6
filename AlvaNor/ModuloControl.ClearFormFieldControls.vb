' Walks a form's control tree to fixed depths and passes each control whose class name is in a
' fixed list of input types to ClearControlsFieldsCtrlDetail, along with the table name and field
' name it was given. The list covers text boxes, masked boxes, combo boxes, grids, date pickers,
' check boxes, radio buttons and buttons. Containers are entered only along hard-coded paths:
' XPANDER, TABCONTROL, GROUPBOX and PANEL at form level, each allowing its own fixed set of child
' containers. How deep a control can sit and still be reached therefore depends on which
' containers wrap it. The first exception ends the whole walk and is shown in a message box.
Imports System.Data.SqlClient

Imports System.Security.Cryptography


Partial Module ModuloControl


    ''' <summary>
    ''' Controls are matched by GetType().Name in upper case, which is the exact class name, so a
    ''' control whose class derives from TextBox but has another name is not recognised. The table
    ''' and field names are never examined here; they are only forwarded to
    ''' ClearControlsFieldsCtrlDetail and used in the error message.
    ''' </summary>
    Public Sub LimpiarControlesCampo( _
    ByVal lcwFormulario As Form, _
    ByVal bcStrNombreTabla As String, ByVal bcStrNombreCampo As String)

        Dim bcIntCantidadControles, _
        bcIntSinUso As Integer
        ' Each nesting level has its own loop counter. A counter is reused only in branches that
        ' never run inside one another. For example, bcIntFor2 indexes the children of a top-level
        ' GROUPBOX or PANEL, and also the children of a group box on a tab page.
        Dim bcIntFor1, _
        bcIntFor2, _
        bcIntFor3, _
        bcIntFor4, _
        bcIntFor5, _
        bcIntFor6, _
        bcIntFor7, _
        bcIntFor8, _
        bcIntFor9, _
        bcIntFor10, _
        bcIntFor11, _
        bcIntFor12, _
        bcIntFor13 As Integer

        bcIntFor1 = 0 : bcIntFor2 = 0 : bcIntFor3 = 0 : bcIntFor4 = 0 : bcIntFor5 = 0 : bcIntFor6 = 0
        bcIntFor7 = 0 : bcIntFor8 = 0 : bcIntFor9 = 0 : bcIntFor10 = 0 : bcIntFor11 = 0 : bcIntFor12 = 0 : bcIntFor13 = 0

        Dim bcStrDescripCampo,
            bcStrTipoControlSeleccionado As String

        bcStrDescripCampo = ""
        bcStrTipoControlSeleccionado = ""

        ' One Try covers the whole walk. If any call fails, the remaining controls are not
        ' visited, while controls already handed on stay as they were left.
        Try

            ' Only the form's direct children are counted here. Each deeper loop reads Count from
            ' its own container when that loop starts, because a VB For evaluates its upper bound
            ' once.
            bcIntCantidadControles = lcwFormulario.Controls.Count
            ' A form with no controls falls straight through, with no call and no message.
            If bcIntCantidadControles > 0 Then
                For bcIntFor1 = 0 To bcIntCantidadControles - 1
                    ' Any type name not listed in this Select, such as a Label or a ListBox, is
                    ' skipped together with everything inside it.
                    Select Case lcwFormulario.Controls.Item(bcIntFor1).GetType().Name.ToUpper
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                        "CHECKBOX", "RADIOBUTTON", "BUTTON"
                            ' A leaf control sitting directly on the form is handed on at depth
                            ' one.
                            ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1), bcStrNombreTabla, bcStrNombreCampo)

                        ' Inside an XPANDER, leaf controls are handed on. A nested XPANDER is
                        ' opened one more level, and an XPANDERLIST is opened one level plus any
                        ' XPANDER inside it.
                        Case "XPANDER"
                            For bcIntFor4 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Count - 1
                                Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor4).GetType().Name.ToUpper
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                    "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls(bcIntFor4), bcStrNombreTabla, bcStrNombreCampo)

                                    ' This reaches Form > XPANDER > XPANDER > TextBox. Containers
                                    ' found at this third level are not entered.
                                    Case "XPANDER"
                                        For bcIntFor8 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor4).Controls.Count - 1
                                            Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor4).Controls.Item(bcIntFor8).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                                "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor4).Controls(bcIntFor8), bcStrNombreTabla, bcStrNombreCampo)
                                            End Select
                                        Next
                                    ' XPANDERLIST is recognised only inside an XPANDER. An
                                    ' XPANDERLIST placed directly on the form matches no case at
                                    ' the top level and is skipped.
                                    Case "XPANDERLIST"
                                        For bcIntFor6 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor4).Controls.Count - 1
                                            Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor4).Controls.Item(bcIntFor6).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                                "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor4).Controls(bcIntFor6), bcStrNombreTabla, bcStrNombreCampo)
                                                ' This is the deepest path the method follows: Form
                                                ' > XPANDER > XPANDERLIST > XPANDER > TextBox, four
                                                ' levels below the form.
                                                Case "XPANDER"
                                                    For bcIntFor10 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor4).Controls.Item(bcIntFor6).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor4).Controls.Item(bcIntFor6).Controls.Item(bcIntFor10).GetType().Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                                            "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor4).Controls.Item(bcIntFor6).Controls.Item(bcIntFor10), bcStrNombreTabla, bcStrNombreCampo)
                                                        End Select
                                                    Next
                                            End Select
                                        Next

                                End Select
                            Next

                        ' Under a tab control only TABPAGE children are entered. Any other child
                        ' type is ignored.
                        Case "TABCONTROL"
                            For bcIntFor3 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Count - 1
                                Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor3).GetType().Name.ToUpper
                                    Case "TABPAGE"
                                        ' Each tab page is scanned whether or not it is the
                                        ' selected tab, so controls on hidden pages are handed on
                                        ' too.
                                        For bcIntFor5 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor3).Controls.Count - 1
                                            Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor3).Controls.Item(bcIntFor5).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                                "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor3).Controls(bcIntFor5), bcStrNombreTabla, bcStrNombreCampo)

                                                ' A group box on a tab page is opened one more
                                                ' level, so Form > TabControl > TabPage > GroupBox >
                                                ' TextBox is reached. PANEL is not listed at this
                                                ' level, so a text box inside a panel on a tab page
                                                ' is never visited.
                                                Case "GROUPBOX"
                                                    For bcIntFor2 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor3).Controls.Item(bcIntFor5).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor3).Controls.Item(bcIntFor5).Controls.Item(bcIntFor2).GetType().Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                                            "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor3).Controls.Item(bcIntFor5).Controls(bcIntFor2), bcStrNombreTabla, bcStrNombreCampo)
                                                        End Select
                                                    Next

                                            End Select
                                        Next
                                End Select
                            Next

                        ' A group box at form level may contain leaf controls, a tab control, a
                        ' panel or another group box. Each of these containers is opened one level
                        ' more.
                        Case "GROUPBOX"
                            For bcIntFor2 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Count - 1
                                Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).GetType().Name.ToUpper
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                    "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls(bcIntFor2), bcStrNombreTabla, bcStrNombreCampo)

                                    ' Tab pages reached through a group box are scanned for leaf
                                    ' controls only. A group box on such a page is not entered,
                                    ' unlike the form-level tab control branch above.
                                    Case "TABCONTROL"
                                        For bcIntFor3 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Item(bcIntFor3).GetType().Name.ToUpper
                                                Case "TABPAGE"
                                                    For bcIntFor5 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Item(bcIntFor3).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Item(bcIntFor3).Controls.Item(bcIntFor5).GetType().Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                                            "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Item(bcIntFor3).Controls(bcIntFor5), bcStrNombreTabla, bcStrNombreCampo)
                                                        End Select
                                                    Next
                                            End Select
                                        Next

                                    ' A panel inside a group box is searched for leaf controls
                                    ' only. Containers inside it are ignored.
                                    Case "PANEL"
                                        For bcIntFor3 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Item(bcIntFor3).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                                "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls(bcIntFor3), bcStrNombreTabla, bcStrNombreCampo)
                                            End Select
                                        Next
                                    ' This reaches Form > GroupBox > GroupBox > TextBox. A third
                                    ' group box nested inside is not opened.
                                    Case "GROUPBOX"
                                        For bcIntFor3 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Item(bcIntFor3).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                                "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls(bcIntFor3), bcStrNombreTabla, bcStrNombreCampo)
                                            End Select
                                        Next

                                End Select
                            Next

                        ' A panel at form level follows the same rules as the form-level group box
                        ' branch: leaf controls, then one more level into a tab control, panel or
                        ' group box.
                        Case "PANEL"
                            For bcIntFor2 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Count - 1
                                Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).GetType().Name.ToUpper
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                    "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls(bcIntFor2), bcStrNombreTabla, bcStrNombreCampo)

                                    ' Form > Panel > TabControl > TabPage > TextBox is reached
                                    ' here. As in the group-box branch, containers on these tab
                                    ' pages are not entered.
                                    Case "TABCONTROL"
                                        For bcIntFor3 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Item(bcIntFor3).GetType().Name.ToUpper
                                                Case "TABPAGE"
                                                    For bcIntFor5 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Item(bcIntFor3).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Item(bcIntFor3).Controls.Item(bcIntFor5).GetType().Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                                            "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Item(bcIntFor3).Controls(bcIntFor5), bcStrNombreTabla, bcStrNombreCampo)
                                                        End Select
                                                    Next
                                            End Select
                                        Next

                                    ' Form > Panel > Panel > TextBox is reached. A panel inside
                                    ' that one is skipped.
                                    Case "PANEL"
                                        For bcIntFor3 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Item(bcIntFor3).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                                "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls(bcIntFor3), bcStrNombreTabla, bcStrNombreCampo)
                                            End Select
                                        Next

                                    ' Form > Panel > GroupBox > TextBox is reached. Only leaf
                                    ' controls of the inner group box are handed on.
                                    Case "GROUPBOX"
                                        For bcIntFor3 = 0 To lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls.Item(bcIntFor3).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", _
                                                "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    ClearControlsFieldsCtrlDetail(lcwFormulario.Controls.Item(bcIntFor1).Controls.Item(bcIntFor2).Controls(bcIntFor3), bcStrNombreTabla, bcStrNombreCampo)
                                            End Select
                                        Next

                                End Select
                            Next
                    End Select
                Next
            End If
        Catch exr As Exception
            ' The upper-cased field name is joined directly to the exception text. For field
            ' "cedula" and the message "Index was out of range.", the user sees "Error buscando el
            ' campo CEDULAIndex was out of range.". The exception is not rethrown, so the caller
            ' cannot tell whether the walk finished.
            MessageBox.Show("Error buscando el campo " & bcStrNombreCampo.ToUpper & exr.Message)

        End Try

    End Sub

End Module
