' Checks whether a form's input controls are ready by walking its control tree to a fixed depth
' and stopping at the first control that fails. Each input-type control found is passed to
' CheckIfControlReadyCtrlDetail. The string that call returns is kept in A, and the pass or fail
' result is read from the module field m_lvboolControlReady straight after the call. Containers
' are recognised only by their runtime type name, and only certain nestings of them are entered.
' When a control fails, a critical message box names it using A and the function returns False.
Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo
Partial Module ModuloControl
    ''' <summary>
    ''' Returns True when no checked control fails, and False at the first failure after showing the
    ''' message. Controls are visited in the order of each Controls collection, so the reported
    ''' control is the first failing one in that order, not necessarily the first one on screen.
    ''' </summary>
    Public Function ControlesReady(ByVal wformulario As Form) As Boolean
        ' wcolumna is the index into the form's top-level controls and wfila is how many there
        ' are.
        Dim wfila, wcolumna As Integer
        ' y, i, h and p index the second, third, fourth and fifth levels of nesting. y, i and h
        ' are reused across branches, but each loop resets its own index, so no value carries over
        ' between branches.
        Dim y, i, h, p As Integer
        ' A receives the string returned by every check call, so after an early exit it holds the
        ' result for the control that failed. That string is the only control identification that
        ' reaches the message.
        Dim A As String = ""
        wfila = wformulario.Controls.Count
        ' The result starts as True, so a form with no controls, or with only unrecognised
        ' controls, passes and shows no message.
        ControlesReady = True
        If wfila > 0 Then
            For wcolumna = 0 To wfila - 1
                ' Dispatch is on GetType.Name, upper-cased, so the match ignores case but depends
                ' on the exact class name. A subclass such as a custom text box with its own class
                ' name matches none of these cases and is skipped unless its name is added to the
                ' lists.
                Select Case wformulario.Controls(wcolumna).GetType.Name.ToUpper
                    ' This list of leaf types is repeated at every level. A type added here and
                    ' not at the other levels is checked only when it sits directly on the form.
                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                         "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                        ' The call must come before reading m_lvboolControlReady on the same line,
                        ' because the result is taken from that field rather than from the call's
                        ' return value.
                        A = CheckIfControlReadyCtrlDetail(wformulario.Controls(wcolumna)) : ControlesReady = m_lvboolControlReady
                        ' At the top level Exit For is enough to stop, because the loop end falls
                        ' through to FinRevision. The inner levels use GoTo to leave several loops
                        ' at once.
                        If Not ControlesReady Then Exit For
                    ' An Xpander on the form is entered one level. Its leaves are checked, and
                    ' nested Xpander and XpanderList children get one further level each.
                    Case "XPANDER"
                        For y = 0 To wformulario.Controls(wcolumna).Controls.Count - 1
                            Select Case wformulario.Controls(wcolumna).Controls(y).GetType.Name.ToUpper
                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                     "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                    A = CheckIfControlReadyCtrlDetail(wformulario.Controls(wcolumna).Controls(y)) : ControlesReady = m_lvboolControlReady
                                    If Not ControlesReady Then GoTo FinRevision
                                ' Xpander inside Xpander: only its direct leaf children are
                                ' checked. A container found at this depth is not entered.
                                Case "XPANDER"
                                    For i = 0 To wformulario.Controls(wcolumna).Controls(y).Controls.Count - 1
                                        Select Case wformulario.Controls(wcolumna).Controls(y).Controls(i).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                 "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                A = CheckIfControlReadyCtrlDetail(wformulario.Controls(wcolumna). _
                                                Controls(y).Controls(i)) : ControlesReady = m_lvboolControlReady
                                                If Not ControlesReady Then GoTo FinRevision
                                        End Select
                                    Next i
                                ' An XpanderList inside an Xpander is the deepest path. Its leaves
                                ' are checked, and an Xpander inside it is opened once more (index
                                ' p), reaching form → Xpander → XpanderList → Xpander → leaf.
                                Case "XPANDERLIST"
                                    For h = 0 To wformulario.Controls(wcolumna).Controls(y).Controls.Count - 1
                                        Select Case wformulario.Controls(wcolumna).Controls(y).Controls(h).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                 "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                A = CheckIfControlReadyCtrlDetail(wformulario. _
                                                Controls(wcolumna).Controls(y).Controls(h)) : ControlesReady = m_lvboolControlReady
                                                If Not ControlesReady Then GoTo FinRevision
                                            Case "XPANDER"
                                                For p = 0 To wformulario.Controls(wcolumna). _
                                                Controls(y).Controls(h).Controls.Count - 1
                                                    Select Case wformulario.Controls(wcolumna).Controls(y).Controls(h).Controls(p).GetType.Name.ToUpper
                                                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                             "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                            A = CheckIfControlReadyCtrlDetail(wformulario. _
                                                            Controls(wcolumna).Controls(y).Controls(h).Controls(p)) : ControlesReady = m_lvboolControlReady
                                                            If Not ControlesReady Then GoTo FinRevision
                                                    End Select
                                                Next p
                                        End Select
                                    Next h
                            End Select
                        Next y
                    ' A TabControl on the form is entered only through its TabPage children.
                    ' Inside each page, leaves and GroupBox contents are checked, but a Panel or
                    ' TabControl inside a page is not entered.
                    Case "TABCONTROL"
                        For y = 0 To wformulario.Controls(wcolumna).Controls.Count - 1
                            Select Case wformulario.Controls(wcolumna).Controls(y).GetType.Name.ToUpper
                                Case "TABPAGE"
                                    For i = 0 To wformulario.Controls(wcolumna).Controls(y).Controls.Count - 1
                                        Select Case wformulario.Controls(wcolumna).Controls(y).Controls(i).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                 "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                A = CheckIfControlReadyCtrlDetail(wformulario.Controls(wcolumna). _
                                                Controls(y).Controls(i)) : ControlesReady = m_lvboolControlReady
                                                If Not ControlesReady Then GoTo FinRevision
                                            ' A GroupBox inside a tab page contributes only its
                                            ' direct leaves. Deeper containers inside it are
                                            ' skipped.
                                            Case "GROUPBOX"
                                                For h = 0 To wformulario.Controls(wcolumna).Controls(y).Controls(i). _
                                                            Controls.Count - 1
                                                    Select Case wformulario.Controls(wcolumna).Controls(y).Controls(i). _
                                                                Controls(h).GetType.Name.ToUpper
                                                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                             "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                            A = CheckIfControlReadyCtrlDetail(wformulario. _
                                                                Controls(wcolumna).Controls(y). _
                                                                Controls(i).Controls(h)) : ControlesReady = m_lvboolControlReady
                                                            If Not ControlesReady Then GoTo FinRevision
                                                    End Select
                                                Next h
                                        End Select
                                    Next i
                            End Select
                        Next y
                    ' The GroupBox and Panel branches handle the same child kinds: leaves, a
                    ' TabControl with its pages, a Panel, or a GroupBox. Each of those nested
                    ' containers is opened exactly one more level.
                    Case "GROUPBOX"
                        For y = 0 To wformulario.Controls(wcolumna).Controls.Count - 1
                            Select Case wformulario.Controls(wcolumna).Controls(y).GetType.Name.ToUpper
                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                     "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                    A = CheckIfControlReadyCtrlDetail(wformulario.Controls(wcolumna).Controls(y)) : ControlesReady = m_lvboolControlReady
                                    If Not ControlesReady Then GoTo FinRevision
                                Case "TABCONTROL"
                                    For i = 0 To wformulario.Controls(wcolumna).Controls(y).Controls.Count - 1
                                        Select Case wformulario.Controls(wcolumna).Controls(y).Controls(i).GetType.Name.ToUpper
                                            Case "TABPAGE"
                                                ' Example: a form holding a GroupBox, then a
                                                ' TabControl, then a TabPage with a TextBox. The
                                                ' TextBox is reached as
                                                ' Controls(wcolumna).Controls(y).Controls(i).Controls(h),
                                                ' with the four cases GROUPBOX, TABCONTROL, TABPAGE
                                                ' and TEXTBOX matched in turn.
                                                For h = 0 To wformulario.Controls(wcolumna).Controls(y).Controls(i).Controls.Count - 1
                                                    Select Case wformulario.Controls(wcolumna).Controls(y).Controls(i).Controls(h).GetType.Name.ToUpper
                                                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                             "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                            A = CheckIfControlReadyCtrlDetail(wformulario.Controls(wcolumna). _
                                                            Controls(y).Controls(i).Controls(h)) : ControlesReady = m_lvboolControlReady
                                                            If Not ControlesReady Then GoTo FinRevision
                                                    End Select
                                                Next h
                                        End Select
                                    Next i
                                ' A Panel inside a GroupBox is opened one level, and only its leaf
                                ' children are checked.
                                Case "PANEL"
                                    For i = 0 To wformulario.Controls(wcolumna).Controls(y).Controls.Count - 1
                                        Select Case wformulario.Controls(wcolumna).Controls(y).Controls(i).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                 "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                A = CheckIfControlReadyCtrlDetail(wformulario.Controls(wcolumna). _
                                                Controls(y).Controls(i)) : ControlesReady = m_lvboolControlReady
                                                If Not ControlesReady Then GoTo FinRevision
                                        End Select
                                    Next i
                                ' A GroupBox nested in a GroupBox is opened one level only. A
                                ' container inside it is not searched.
                                Case "GROUPBOX"
                                    For i = 0 To wformulario.Controls(wcolumna).Controls(y).Controls.Count - 1
                                        Select Case wformulario.Controls(wcolumna).Controls(y).Controls(i).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                 "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                A = CheckIfControlReadyCtrlDetail(wformulario.Controls(wcolumna). _
                                                Controls(y).Controls(i)) : ControlesReady = m_lvboolControlReady
                                                If Not ControlesReady Then GoTo FinRevision
                                        End Select
                                    Next i
                            End Select
                        Next y
                    ' This is the same traversal as the GroupBox branch, applied to a Panel
                    ' sitting directly on the form. A change to one of these two branches usually
                    ' needs the same change in the other.
                    Case "PANEL"
                        For y = 0 To wformulario.Controls(wcolumna).Controls.Count - 1
                            Select Case wformulario.Controls(wcolumna).Controls(y).GetType.Name.ToUpper
                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                     "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                    A = CheckIfControlReadyCtrlDetail(wformulario.Controls(wcolumna).Controls(y)) : ControlesReady = m_lvboolControlReady
                                    If Not ControlesReady Then GoTo FinRevision
                                ' A TabControl inside a Panel is searched page by page. Only the
                                ' leaves directly on each TabPage are checked.
                                Case "TABCONTROL"
                                    For i = 0 To wformulario.Controls(wcolumna).Controls(y).Controls.Count - 1
                                        Select Case wformulario.Controls(wcolumna).Controls(y).Controls(i).GetType.Name.ToUpper
                                            Case "TABPAGE"
                                                For h = 0 To wformulario.Controls(wcolumna).Controls(y).Controls(i).Controls.Count - 1
                                                    Select Case wformulario.Controls(wcolumna).Controls(y).Controls(i).Controls(h).GetType.Name.ToUpper
                                                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                             "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                            A = CheckIfControlReadyCtrlDetail(wformulario.Controls(wcolumna). _
                                                            Controls(y).Controls(i).Controls(h)) : ControlesReady = m_lvboolControlReady
                                                            If Not ControlesReady Then GoTo FinRevision
                                                    End Select
                                                Next h
                                        End Select
                                    Next i
                                ' A Panel inside a Panel is opened one level. Its leaf children
                                ' are checked and any containers inside it are skipped.
                                Case "PANEL"
                                    For i = 0 To wformulario.Controls(wcolumna).Controls(y).Controls.Count - 1
                                        Select Case wformulario.Controls(wcolumna).Controls(y).Controls(i).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                 "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                A = CheckIfControlReadyCtrlDetail(wformulario.Controls(wcolumna). _
                                                Controls(y).Controls(i)) : ControlesReady = m_lvboolControlReady
                                                If Not ControlesReady Then GoTo FinRevision
                                        End Select
                                    Next i
                                ' A GroupBox inside a Panel is opened one level. Its leaf children
                                ' are checked and any containers inside it are skipped.
                                Case "GROUPBOX"
                                    For i = 0 To wformulario.Controls(wcolumna).Controls(y).Controls.Count - 1
                                        Select Case wformulario.Controls(wcolumna).Controls(y).Controls(i).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                 "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                A = CheckIfControlReadyCtrlDetail(wformulario.Controls(wcolumna). _
                                                Controls(y).Controls(i)) : ControlesReady = m_lvboolControlReady
                                                If Not ControlesReady Then GoTo FinRevision
                                        End Select
                                    Next i
                            End Select
                        Next y
                End Select
            Next wcolumna
        End If
' Every early exit, whether Exit For or GoTo, lands here, and so does a normal finish of the outer
' loop. The message below therefore runs exactly once, and only on failure.
FinRevision:
        If Not ControlesReady Then
            ' The text is built from A with its surrounding spaces trimmed, so whatever the check
            ' call returned for the failing control is shown to the user as its name.
            MsgBox("El control : " & A.Trim & " requiere de algun valor para terminar la operación. Por favor Revise.", MsgBoxStyle.Critical)
        End If
    End Function

End Module
