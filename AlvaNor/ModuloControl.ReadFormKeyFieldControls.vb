' Searches a Windows Forms form for the first input control that yields a value for a given table
' and field. It walks the control tree with fixed, hand-written loops instead of recursion. Each
' candidate control is a text box, masked box, combo box, grid, date picker, check box, radio
' button or button. It is handed to SetDataControlsKeyCtrlDetail along with the table name, the
' field name and the two key-type strings, and the first result that is not Nothing ends the
' search and is returned. Containers are entered only along set paths through Xpander,
' XpanderList, TabControl pages, GroupBox and Panel, each to a limited depth, so controls placed
' deeper are not visited. A caught exception is shown in a message box, and the caller then
' receives Nothing.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Partial Module ModuloControl
    ''' <summary>
    ''' Returns the first result that is not Nothing from SetDataControlsKeyCtrlDetail over the
    ''' reachable controls. Controls are visited in the order they sit in each Controls collection,
    ''' depth-first under each top-level control. The result is Nothing when no control yields a
    ''' value, when the form has no controls, or when an exception is caught. The four string
    ''' arguments are passed unchanged to every call; only bcStrNombreCampo is used here directly,
    ''' in the error message.
    ''' </summary>
    Public Function AsignarDatosControlesKey(ByVal lcwFormulario As Windows.Forms.Form, ByVal bcStrNombreTabla As String, ByVal bcStrNombreCampo As String, ByVal bcStrTipoKeyTablas As String, _
     ByVal bcStrTipoKeyCampos As String) As Object
        ' Starts as Nothing and holds a value that is not Nothing only long enough for it to be
        ' returned. So every path that reaches the final Return hands back Nothing.
        Dim value As Object = Nothing

        Dim lciNumeroControles, i, j, k, l, m As Integer

        Dim lciNumeroPaginas As Integer = 0
        Dim lcsNombreControl As String
        Dim operador As String = ""
        Dim oEx As System.Exception
        Dim valorBusqueda As String = ""
        lcsNombreControl = ""

        Try

            ' Only the form's direct children are counted here; nested controls are reached
            ' through the explicit inner loops below.
            lciNumeroControles = lcwFormulario.Controls.Count()

            ' A form with no controls skips the whole search and falls through to return Nothing.
            If lciNumeroControles > 0 Then
                For lciIndice As Integer = 0 To lciNumeroControles - 1
                    ' Dispatch is by the runtime class's simple name, upper-cased so the
                    ' comparison ignores case. A control whose class has any other name matches no
                    ' case and is skipped along with all its children, even if that class derives
                    ' from TextBox or GroupBox.
                    Select Case lcwFormulario.Controls(lciIndice).GetType.Name.ToUpper()

                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                            ' A leaf control at the top level is tested as soon as it is reached.
                            ' Example: with top-level controls TextBox1 then GroupBox1, TextBox1
                            ' is passed to SetDataControlsKeyCtrlDetail before anything inside
                            ' GroupBox1.
                            value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                            ' Returning on the first result that is not Nothing means later
                            ' controls are never passed to SetDataControlsKeyCtrlDetail once a
                            ' match is found. The order of controls in the form therefore decides
                            ' which match wins when several could answer.
                            If Not value Is Nothing Then
                                value = value
                                Return value
                            End If

                            '' TRECER NIVEL DE CONTROLES ---- PARA SUBLISTAS
                        Case "XPANDER"
                            ' A top-level Xpander is searched in three ways: its own input
                            ' controls, the children of a nested Xpander, and the children of a
                            ' nested XpanderList, with one more Xpander level below that.
                            For j = 0 To lcwFormulario.Controls(lciIndice).Controls.Count - 1
                                Select Case lcwFormulario.Controls(lciIndice).Controls(j).GetType.Name.ToUpper()
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID",
                                        "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                        If Not value Is Nothing Then
                                            value = value
                                            Return value
                                        End If
                                    Case "XPANDER"
                                        ' Inside an Xpander that sits in another Xpander, only
                                        ' direct input controls are checked; containers at this
                                        ' level are not entered.
                                        For k = 0 To lcwFormulario.Controls(lciIndice).Controls(j).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lciIndice).Controls(j).Controls(k).GetType.Name.ToUpper()
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID",
                                                    "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j).Controls(k), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                                    If Not value Is Nothing Then
                                                        value = value
                                                        Return value
                                                    End If
                                            End Select
                                        Next
                                            ' CONTROL NUEVO CON 3 NIVELES
                                    Case "XPANDERLIST"
                                        ' XpanderList is recognised only as a child of a top-level
                                        ' Xpander. At the form's top level, or inside a GroupBox
                                        ' or Panel, it matches no case and its children are not
                                        ' searched.
                                        For k = 0 To lcwFormulario.Controls(lciIndice).Controls(j).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lciIndice).Controls(j).Controls(k).GetType.Name.ToUpper()
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID",
                                                    "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j).Controls(k), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                                    If Not value Is Nothing Then
                                                        value = value
                                                        Return value
                                                    End If
                                                Case "XPANDER"
                                                    ' This is the deepest path in the method: form,
                                                    ' Xpander, XpanderList, Xpander, then the input
                                                    ' control, four levels below the form. Example: a
                                                    ' TextBox at that depth is reached as
                                                    ' Controls(lciIndice).Controls(j).Controls(k).Controls(m).
                                                    For m = 0 To lcwFormulario.Controls(lciIndice).Controls(j).Controls(k).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(lciIndice).Controls(j).Controls(k).Controls(m).GetType.Name.ToUpper()
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID",
                                                                "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j).Controls(k).Controls(m), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                                                If Not value Is Nothing Then
                                                                    value = value
                                                                    Return value
                                                                End If
                                                        End Select
                                                    Next
                                                Case "XPANDERLIST"
                                            End Select
                                        Next
                                End Select
                            Next


                        ' A top-level TabControl is searched page by page. Every TabPage in its
                        ' Controls collection is visited, not only the page currently shown, so a
                        ' matching control on a hidden page can still be found.
                        Case "TABCONTROL"
                            '###########################################
                            'NIVEL DOS DE BUSQUEDA, ES DECIR LAS PESTAñAS
                            '###########################################
                            For j = 0 To lcwFormulario.Controls(lciIndice).Controls.Count - 1
                                Select Case lcwFormulario.Controls(lciIndice).Controls(j).GetType.Name.ToUpper()
                                    ' Only TabPage children are entered; any other child type of
                                    ' the TabControl matches no case here.
                                    Case "TABPAGE"

                                        '################################################
                                        'CRITERIOS DE BUSQUEDA DENTRO DE UNA TAB PAGE
                                        '################################################
                                        For l = 0 To lcwFormulario.Controls(lciIndice).Controls(j).Controls.Count - 1
                                            ' On a page of a top-level TabControl, input controls
                                            ' and GroupBoxes are searched. A Panel or a nested
                                            ' TabControl placed directly on the page matches no
                                            ' case and is skipped.
                                            Select Case lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).GetType.Name.ToUpper()
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX",
                                                        "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j).Controls(l), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                                    If Not value Is Nothing Then
                                                        value = value
                                                        Return value
                                                    End If

                                                Case "GROUPBOX"
                                                    ' A GroupBox on a page is searched one level only,
                                                    ' so containers inside it are not entered. Example:
                                                    ' a TextBox inside a Panel inside this GroupBox is
                                                    ' not reached.
                                                    For i = 0 To lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).Controls(i).GetType.Name.ToUpper()
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX",
                                                                        "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).Controls(i), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                                                If Not value Is Nothing Then
                                                                    value = value
                                                                    Return value
                                                                End If
                                                        End Select
                                                    Next
                                            End Select
                                        Next

                                End Select

                            Next
                        ' A top-level GroupBox is searched two ways. Its direct input controls are
                        ' checked. One level down, its TabControl pages, Panels and nested
                        ' GroupBoxes are searched for input controls.
                        Case "GROUPBOX"
                            'GROUPBOX  BUSCA DENTRO DEL GROUPBOX
                            For j = 0 To lcwFormulario.Controls(lciIndice).Controls.Count - 1
                                ' Loop variables j, k, l, m and i are reused by several branches.
                                ' Each branch finishes its loop or returns before another branch
                                ' starts, so no index value carries over between branches.
                                Select Case lcwFormulario.Controls(lciIndice).Controls(j).GetType.Name.ToUpper()

                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID",
                                        "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                        If Not value Is Nothing Then
                                            value = value
                                            Return value
                                        End If

                                    Case "TABCONTROL"
                                        ' Unlike a top-level TabControl, pages of a TabControl
                                        ' inside a GroupBox are scanned only for input controls
                                        ' placed directly on them.
                                        For l = 0 To lcwFormulario.Controls(lciIndice).Controls(j).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).GetType.Name.ToUpper()
                                                Case "TABPAGE"

                                                    ' A GroupBox or Panel sitting on such a page matches
                                                    ' no case here, so its contents are not searched.
                                                    For i = 0 To lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).Controls(i).GetType.Name.ToUpper()

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX",
                                                                        "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).Controls(i), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                                                If Not value Is Nothing Then
                                                                    value = value
                                                                    Return value
                                                                End If

                                                        End Select
                                                    Next
                                            End Select
                                        Next

                                    Case "PANEL"

                                        ' A Panel inside a GroupBox contributes only its direct
                                        ' input controls; anything nested deeper in it is skipped.
                                        For l = 0 To lcwFormulario.Controls(lciIndice).Controls(j).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).GetType.Name.ToUpper()
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX",
                                                       "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j).Controls(l), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                                    If Not value Is Nothing Then
                                                        value = value
                                                        Return value
                                                    End If

                                            End Select
                                        Next

                                    Case "GROUPBOX"
                                        ' A GroupBox nested in a GroupBox is likewise searched one
                                        ' level down, so a third GroupBox inside it would not be
                                        ' entered.
                                        For l = 0 To lcwFormulario.Controls(lciIndice).Controls(j).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).GetType.Name.ToUpper()
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX",
                                                        "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j).Controls(l), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                                    If Not value Is Nothing Then
                                                        value = value
                                                        Return value
                                                    End If


                                            End Select
                                        Next
                                End Select
                            Next
                        ' A top-level Panel gets exactly the same cases as a top-level GroupBox.
                        ' Keeping the two containers searched alike requires changing both
                        ' branches together.
                        Case "PANEL"
                            'PANEL BUSCA DENTRO DEL PANEL
                            For j = 0 To lcwFormulario.Controls(lciIndice).Controls.Count - 1
                                Select Case lcwFormulario.Controls(lciIndice).Controls(j).GetType.Name.ToUpper()

                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID",
                                        "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                        If Not value Is Nothing Then
                                            value = value
                                            Return value
                                        End If

                                    ' Example: Panel1 holding TabControl1 with pages A and B
                                    ' checks A's direct input controls before B's, in page order.
                                    Case "TABCONTROL"
                                        For l = 0 To lcwFormulario.Controls(lciIndice).Controls(j).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).GetType.Name.ToUpper()
                                                Case "TABPAGE"

                                                    For i = 0 To lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).Controls(i).GetType.Name.ToUpper()
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX",
                                                                        "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).Controls(i), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                                                If Not value Is Nothing Then
                                                                    value = value
                                                                    Return value
                                                                End If
                                                        End Select
                                                    Next
                                            End Select
                                        Next

                                    Case "PANEL"
                                        ' Example: Panel1 holding Panel2 holding TextBox3 reaches
                                        ' TextBox3 here as
                                        ' Controls(lciIndice).Controls(j).Controls(l).
                                        For l = 0 To lcwFormulario.Controls(lciIndice).Controls(j).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).GetType.Name.ToUpper()
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX",
                                                       "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j).Controls(l), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                                    If Not value Is Nothing Then
                                                        value = value
                                                        Return value
                                                    End If

                                            End Select
                                        Next
                                    Case "GROUPBOX"
                                        ' Only the direct input controls of a GroupBox inside a
                                        ' top-level Panel are checked at this level.
                                        For l = 0 To lcwFormulario.Controls(lciIndice).Controls(j).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lciIndice).Controls(j).Controls(l).GetType.Name.ToUpper()
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX",
                                                        "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    value = SetDataControlsKeyCtrlDetail(lcwFormulario.Controls(lciIndice).Controls(j).Controls(l), bcStrNombreTabla, bcStrNombreCampo, bcStrTipoKeyTablas, bcStrTipoKeyCampos)
                                                    If Not value Is Nothing Then
                                                        value = value
                                                        Return value
                                                    End If


                                            End Select
                                        Next

                                End Select
                            Next


                    End Select
                Next
            End If

        Catch oEx
            ' The exception message is appended to the upper-cased field name. The search stops at
            ' the control that failed, so later controls are not tried, and execution falls
            ' through to return Nothing.
            MessageBox.Show("Error buscando el campo " & bcStrNombreCampo.ToUpper() & oEx.Message)
        End Try
        ' Reached when every path has been searched without a match, or after a caught error. In
        ' both cases value is still Nothing, because any result that was not Nothing has already
        ' been returned inside the loops.
        Return value
    End Function
End Module
