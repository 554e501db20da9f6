' Searches a form's control tree for the first control that yields a key value and returns that
' value. AsignarKeyTabla walks the form's controls in collection order, to a fixed depth and only
' through container types it names (expanders, expander lists, tab controls, tab pages, group
' boxes and panels). For each input-type control it calls SetKeyTableCtrlDetail with the caller's
' key type. A result of "-1" means "not this control, keep looking". Any other result ends the
' walk at once. If nothing matches, or an exception interrupts the walk, the caller gets Nothing.
Partial Module ModuloControl

    ''' <summary>
    ''' Returns the first value from SetKeyTableCtrlDetail whose trimmed text is not "-1", or
    ''' Nothing when no control answers or an error occurs. bcStrTipoKey is passed through unchanged
    ''' to every SetKeyTableCtrlDetail call, so this method only decides which controls are asked
    ''' and in what order. The walk is depth-first. Each container's children are finished before
    ''' its next sibling is looked at, so an earlier control in Controls order wins over a later one
    ''' at any depth. For example, if Controls(0) is a Panel whose TextBox answers "-1" and whose
    ''' ComboBox answers "5", the result is "5" and Controls(1) is never visited.
    ''' </summary>
    Public Function AsignarKeyTabla(ByVal lcwFormulario As Form, ByVal bcStrTipoKey As String) As String
        Dim KeyId As String
        Dim i, j, k2, k3, k4, k5 As Integer
        Dim lcStrCodigo As String = ""
        Dim lcStrValida As String = ""
        Dim lcStrCodigo2 As String
        lcStrCodigo2 = ""

        Try
            ' The count is read once, so the loop bounds assume the form's collection does not
            ' change during the search; a form with no controls skips straight to returning
            ' Nothing.
            i = lcwFormulario.Controls.Count

            If i > 0 Then

                For j = 0 To i - 1

                    ' Matching is on the exact runtime class name, upper-cased, not on
                    ' inheritance, so a subclass of TextBox or Panel with a different class name
                    ' falls into Case Else and is ignored along with all of its children.
                    Select Case lcwFormulario.Controls(j).GetType().Name.ToUpper

                        ' These nine type names are the controls that can answer; every nested
                        ' level below repeats this same list, so adding a type means adding it to
                        ' each occurrence or it will only be found at some depths.
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                            KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j), bcStrTipoKey)
                            ' Only the exact text "-1", after trimming spaces, means keep
                            ' searching. Any other value, even a blank one or Nothing (which Trim
                            ' turns into an empty string), is returned immediately and stops the
                            ' search.
                            If Trim(KeyId) = "-1" Then

                            Else
                                Return KeyId
                            End If

                        ' Inside an expander, direct children are asked, and child expanders and
                        ' expander lists are opened one more level; deeper containers such as a
                        ' GroupBox or Panel inside an expander are not entered.
                        Case "XPANDER"

                            For k2 = 0 To lcwFormulario.Controls(j).Controls.Count - 1
                                Select Case lcwFormulario.Controls(j).Controls(k2).GetType().Name.ToUpper
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2), bcStrTipoKey)
                                        If Trim(KeyId) = "-1" Then

                                        Else
                                            Return KeyId
                                        End If
                                    Case "XPANDER"
                                        For k3 = 0 To lcwFormulario.Controls(j).Controls(k2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(j).Controls(k2).Controls(k3).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2).Controls(k3), bcStrTipoKey)
                                                    If Trim(KeyId) = "-1" Then

                                                    Else
                                                        Return KeyId
                                                    End If
                                            End Select

                                        Next
                                    ' An expander list's children are scanned. Answering controls
                                    ' are asked directly, and an expander inside the list is
                                    ' opened one further level, making this the deepest path
                                    ' walked: form, expander, expander list, expander, control.
                                    Case "XPANDERLIST"
                                        For k4 = 0 To lcwFormulario.Controls(j).Controls(k2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(j).Controls(k2).Controls(k4).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2).Controls(k4), bcStrTipoKey)
                                                    If Trim(KeyId) = "-1" Then

                                                    Else
                                                        Return KeyId
                                                    End If
                                                ' Controls inside this innermost expander are asked,
                                                ' but any container found here is not opened
                                                ' further.
                                                Case "XPANDER"
                                                    For k5 = 0 To lcwFormulario.Controls(j).Controls(k2).Controls(k4).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(j).Controls(k2).Controls(k4).Controls(k5).GetType().Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2).Controls(k4).Controls(k5), bcStrTipoKey)
                                                                If Trim(KeyId) = "-1" Then

                                                                Else
                                                                    Return KeyId
                                                                End If
                                                        End Select
                                                    Next
                                            End Select
                                        Next
                                End Select

                            Next

                        ' Only TabPage children of a TabControl are opened. Anything else placed
                        ' directly in the TabControl's collection is skipped.
                        Case "TABCONTROL"

                            For k2 = 0 To lcwFormulario.Controls(j).Controls.Count - 1
                                Select Case lcwFormulario.Controls(j).Controls(k2).GetType().Name.ToUpper
                                    Case "TABPAGE"

                                        ' Every tab page is visited, not just the selected one, in
                                        ' the order of the TabControl's collection.
                                        For k3 = 0 To lcwFormulario.Controls(j).Controls(k2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(j).Controls(k2).Controls(k3).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2).Controls(k3), bcStrTipoKey)
                                                    If Trim(KeyId) = "-1" Then

                                                    Else
                                                        Return KeyId
                                                    End If

                                                ' A GroupBox on a tab page is opened one level only.
                                                ' A Panel on a tab page, or a container nested
                                                ' inside this GroupBox, is not searched.
                                                Case "GROUPBOX"

                                                    For k4 = 0 To lcwFormulario.Controls(j).Controls(k2).Controls(k3).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(j).Controls(k2).Controls(k3).Controls(k4).GetType().Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2).Controls(k3).Controls(k4), bcStrTipoKey)
                                                                If Trim(KeyId) = "-1" Then

                                                                Else
                                                                    Return KeyId
                                                                End If
                                                        End Select
                                                    Next

                                            End Select
                                        Next

                                End Select
                            Next


                        ' A top-level GroupBox accepts answering controls directly, plus one level
                        ' of TabControl-to-TabPage, Panel or GroupBox beneath it; expanders inside
                        ' a GroupBox are not opened.
                        Case "GROUPBOX"

                            For k2 = 0 To lcwFormulario.Controls(j).Controls.Count - 1
                                Select Case lcwFormulario.Controls(j).Controls(k2).GetType().Name.ToUpper
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2), bcStrTipoKey)
                                        If Trim(KeyId) = "-1" Then

                                        Else
                                            Return KeyId
                                        End If
                                    ' Same TabControl handling as at the top level, one layer
                                    ' deeper: only TabPage children are opened, and only their
                                    ' direct answering controls are asked, with no GroupBox step
                                    ' here.
                                    Case "TABCONTROL"
                                        For k3 = 0 To lcwFormulario.Controls(j).Controls(k2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(j).Controls(k2).Controls(k3).GetType().Name.ToUpper
                                                Case "TABPAGE"
                                                    For k4 = 0 To lcwFormulario.Controls(j).Controls(k2).Controls(k3).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(j).Controls(k2).Controls(k3).Controls(k4).GetType().Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2).Controls(k3).Controls(k4), bcStrTipoKey)
                                                                If Trim(KeyId) = "-1" Then

                                                                Else
                                                                    Return KeyId
                                                                End If
                                                        End Select
                                                    Next
                                            End Select
                                        Next
                                    ' A Panel inside a GroupBox is opened one level, and
                                    ' containers inside it are not.
                                    Case "PANEL"
                                        For k3 = 0 To lcwFormulario.Controls(j).Controls(k2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(j).Controls(k2).Controls(k3).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2).Controls(k3), bcStrTipoKey)
                                                    If Trim(KeyId) = "-1" Then

                                                    Else
                                                        Return KeyId
                                                    End If
                                            End Select
                                        Next

                                    ' A GroupBox nested in a GroupBox is opened one level only.
                                    Case "GROUPBOX"
                                        For k3 = 0 To lcwFormulario.Controls(j).Controls(k2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(j).Controls(k2).Controls(k3).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2).Controls(k3), bcStrTipoKey)
                                                    If Trim(KeyId) = "-1" Then

                                                    Else
                                                        Return KeyId
                                                    End If
                                            End Select
                                        Next

                                End Select
                            Next
                        ' A top-level Panel is handled exactly like a top-level GroupBox, with the
                        ' same three nested container cases, so a change to one branch usually
                        ' needs the same change in the other.
                        Case "PANEL"
                            For k2 = 0 To lcwFormulario.Controls(j).Controls.Count - 1
                                Select Case lcwFormulario.Controls(j).Controls(k2).GetType().Name.ToUpper
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2), bcStrTipoKey)
                                        If Trim(KeyId) = "-1" Then

                                        Else
                                            Return KeyId
                                        End If
                                    ' TabControl inside a Panel follows the same TabPage-only
                                    ' rule, with pages searched for direct answering controls
                                    ' only.
                                    Case "TABCONTROL"
                                        For k3 = 0 To lcwFormulario.Controls(j).Controls(k2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(j).Controls(k2).Controls(k3).GetType().Name.ToUpper
                                                Case "TABPAGE"
                                                    For k4 = 0 To lcwFormulario.Controls(j).Controls(k2).Controls(k3).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(j).Controls(k2).Controls(k3).Controls(k4).GetType().Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2).Controls(k3).Controls(k4), bcStrTipoKey)
                                                                If Trim(KeyId) = "-1" Then

                                                                Else
                                                                    Return KeyId
                                                                End If
                                                        End Select
                                                    Next
                                            End Select
                                        Next

                                    ' A Panel nested in a Panel is opened one level, and its own
                                    ' containers are skipped.
                                    Case "PANEL"
                                        For k3 = 0 To lcwFormulario.Controls(j).Controls(k2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(j).Controls(k2).Controls(k3).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2).Controls(k3), bcStrTipoKey)
                                                    If Trim(KeyId) = "-1" Then

                                                    Else
                                                        Return KeyId
                                                    End If
                                            End Select
                                        Next

                                    ' A GroupBox inside a Panel is searched for direct answering
                                    ' controls only.
                                    Case "GROUPBOX"
                                        For k3 = 0 To lcwFormulario.Controls(j).Controls(k2).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(j).Controls(k2).Controls(k3).GetType().Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    KeyId = SetKeyTableCtrlDetail(lcwFormulario.Controls(j).Controls(k2).Controls(k3), bcStrTipoKey)
                                                    If Trim(KeyId) = "-1" Then

                                                    Else
                                                        Return KeyId
                                                    End If
                                            End Select
                                        Next

                                End Select
                            Next
                        ' Labels and any container type not named above are skipped together with
                        ' everything inside them, so a control placed in such a container can
                        ' never supply the key.
                        Case Else

                    End Select

                Next j
            End If

        Catch EX As Exception
            ' The error is shown to the user and not rethrown. Execution then falls through to
            ' Return Nothing, so callers see the same result for a failure as for "no control
            ' answered" and cannot tell the two apart.
            MessageBox.Show("Error buscando el campo " & EX.Message)
        End Try

        ' Reached only when every visited control answered "-1", when no answering control was
        ' visited at all, or after the Catch above.
        Return Nothing
    End Function
End Module
