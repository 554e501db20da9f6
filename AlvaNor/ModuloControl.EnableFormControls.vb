' Walks a Windows Forms form's control tree to a fixed depth and hands each control of a
' recognised input type, together with one Boolean flag, to SetearControlesCtrlDetail. At every
' level a control is matched by its uppercased short runtime type name. TextBox, MaskedTextBox,
' ComboBox, DataGrid, CheckBox, DateTimePicker, RadioButton, Button and AxMaskedBox are the
' leaves. Xpander, XpanderList, TabControl, TabPage, GroupBox and Panel act only as containers,
' and only along the nesting paths written out below. The routine keeps no state of its own, and
' any effect on a control comes from what SetearControlesCtrlDetail does with the flag.
Partial Module ModuloControl


    ''' <summary>
    ''' The flag is passed unchanged to every visited leaf, so all matched controls on the form
    ''' receive the same value. The form's Controls collection is read at once, so the form argument
    ''' must not be Nothing. A control is reached only if its chain of containers is one of the
    ''' hard-coded paths, at most four levels below the form. For example, a TextBox in a Panel on a
    ''' TabPage of a form-level TabControl is never passed on, because a TabPage only opens
    ''' GroupBoxes.
    ''' </summary>
    Public Sub SetearControles(ByVal BAccion As Boolean, ByVal wformulario As System.Windows.Forms.Form)

        ' Each index serves one nesting depth. j, k and l are reused by the TabControl, GroupBox
        ' and Panel branches, but only one branch runs for a given i, and each For loop resets its
        ' index on entry.
        Dim i, j, k, l, m, n, o, cont As Integer

        ' Only the form's direct children are counted here. With zero controls the guard skips
        ' everything and no call is made.
        cont = wformulario.Controls.Count

        If cont > 0 Then
            ' In Visual Basic the For bound is evaluated once when the loop starts, and the same
            ' holds for every nested loop below.
            For i = 0 To cont - 1

                ' GetType.Name is the class's own name without its namespace. A class derived from
                ' TextBox under another name, or a DataGridView, matches no Case and is silently
                ' ignored. ToUpper makes the comparison with the uppercase literals independent of
                ' the name's casing.
                Select Case wformulario.Controls.Item(i).GetType.Name.ToUpper


                    ' Leaves found directly on the form go straight to the detail routine, and
                    ' their own child controls are not examined.
                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"
                        SetearControlesCtrlDetail(wformulario.Controls(i), BAccion)
                    ' An XpanderList placed directly on the form matches this Case, but its branch
                    ' is empty, so nothing inside it is visited. Its children are searched only
                    ' when it sits inside an Xpander.
                    Case "XPANDERLIST"
                    ' An Xpander on the form opens up to three further levels: its own leaves, the
                    ' leaves of an Xpander nested in it, and the leaves of an XpanderList, either
                    ' directly or one Xpander further down.
                    Case "XPANDER"
                        For j = 0 To wformulario.Controls.Item(i).Controls.Count() - 1
                            Select Case wformulario.Controls.Item(i).Controls.Item(j).GetType.Name.ToUpper

                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"
                                    SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j), BAccion)
                                ' A second-level Xpander is searched for leaves only. Any
                                ' container inside it, including another Xpander, is skipped.
                                Case "XPANDER"
                                    For m = 0 To wformulario.Controls.Item(i).Controls.Item(j).Controls.Count() - 1

                                        Select Case wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(m).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                                SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(m), BAccion)
                                        End Select
                                    Next
                                ' This branch holds the deepest path in the method: form, Xpander,
                                ' XpanderList, Xpander, leaf.
                                Case "XPANDERLIST"
                                    For n = 0 To wformulario.Controls.Item(i).Controls.Item(j).Controls.Count() - 1

                                        Select Case wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(n).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                                SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(n), BAccion)
                                            ' At this fourth level only leaves are forwarded, and
                                            ' nothing nested inside them is examined.
                                            Case "XPANDER"
                                                For o = 0 To wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(n).Controls.Count() - 1
                                                    Select Case wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(n).Controls.Item(o).GetType.Name.ToUpper

                                                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"
                                                            SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(n).Controls.Item(o), BAccion)

                                                    End Select
                                                Next

                                        End Select
                                    Next
                            End Select
                        Next
                    ' For a TabControl only children whose type name is TabPage are examined. Any
                    ' other direct child of the TabControl is ignored.
                    Case "TABCONTROL"
                        For j = 0 To wformulario.Controls.Item(i).Controls.Count() - 1

                            Select Case wformulario.Controls.Item(i).Controls.Item(j).GetType.Name.ToUpper

                                ' On each TabPage, leaves are forwarded directly and a GroupBox is
                                ' opened one level further. For example, two pages, each holding
                                ' one Button and a GroupBox with three TextBoxes, produce 2 × (1 +
                                ' 3) = 8 calls.
                                Case "TABPAGE"
                                    For k = 0 To wformulario.Controls.Item(i).Controls.Item(j).Controls.Count() - 1

                                        Select Case wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"
                                                SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k), BAccion)
                                            ' Only leaves inside this GroupBox are forwarded, so a
                                            ' Panel or second GroupBox within it is not entered.
                                            Case "GROUPBOX"
                                                For l = 0 To wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).Controls.Count() - 1
                                                    Select Case wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).Controls.Item(l).GetType.Name.ToUpper

                                                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"
                                                            SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).Controls.Item(l), BAccion)

                                                    End Select
                                                Next
                                        End Select
                                    Next
                            End Select
                        Next
                    ' A GroupBox on the form searches one more level inside three kinds of
                    ' container: a TabControl, a Panel and a nested GroupBox. Each of these yields
                    ' only leaves.
                    Case "GROUPBOX"
                        For j = 0 To wformulario.Controls.Item(i).Controls.Count() - 1

                            Select Case wformulario.Controls.Item(i).Controls.Item(j).GetType.Name.ToUpper

                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"
                                    SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j), BAccion)
                                ' Pages of a TabControl inside a GroupBox are searched for leaves
                                ' only. A form-level TabControl's pages also open a GroupBox, but
                                ' these pages do not.
                                Case "TABCONTROL"
                                    For k = 0 To wformulario.Controls.Item(i).Controls.Item(j).Controls.Count() - 1

                                        Select Case wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).GetType.Name.ToUpper
                                            Case "TABPAGE"
                                                For l = 0 To wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).Controls.Count() - 1
                                                    Select Case wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).Controls.Item(l).GetType.Name.ToUpper
                                                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"
                                                            SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).Controls.Item(l), BAccion)

                                                    End Select
                                                Next
                                        End Select
                                    Next

                                ' A Panel inside a GroupBox contributes only its direct leaves.
                                Case "PANEL"
                                    For k = 0 To wformulario.Controls.Item(i).Controls.Item(j).Controls.Count() - 1

                                        Select Case wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"
                                                SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k), BAccion)

                                        End Select
                                    Next

                                ' A GroupBox nested in a GroupBox contributes only its direct
                                ' leaves, so a third GroupBox level would be skipped.
                                Case "GROUPBOX"
                                    For k = 0 To wformulario.Controls.Item(i).Controls.Item(j).Controls.Count() - 1

                                        Select Case wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"
                                                SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k), BAccion)

                                        End Select
                                    Next

                            End Select
                        Next

                    ' A Panel on the form is handled exactly like the GroupBox branch: its leaves,
                    ' its TabControl pages, and a nested Panel or GroupBox, each searched for
                    ' leaves only.
                    Case "PANEL"
                        For j = 0 To wformulario.Controls.Item(i).Controls.Count() - 1

                            Select Case wformulario.Controls.Item(i).Controls.Item(j).GetType.Name.ToUpper

                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"
                                    SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j), BAccion)
                                ' As in the GroupBox branch, the pages of this TabControl yield
                                ' only their direct leaves, and a GroupBox on such a page is not
                                ' opened.
                                Case "TABCONTROL"
                                    For k = 0 To wformulario.Controls.Item(i).Controls.Item(j).Controls.Count() - 1

                                        Select Case wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).GetType.Name.ToUpper
                                            Case "TABPAGE"
                                                For l = 0 To wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).Controls.Count() - 1
                                                    Select Case wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).Controls.Item(l).GetType.Name.ToUpper
                                                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"
                                                            SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).Controls.Item(l), BAccion)
                                                    End Select
                                                Next

                                        End Select
                                    Next
                                ' A Panel inside a Panel is searched one level deep, so a Panel
                                ' three levels down would contribute nothing.
                                Case "PANEL"
                                    For k = 0 To wformulario.Controls.Item(i).Controls.Item(j).Controls.Count() - 1

                                        Select Case wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"
                                                SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k), BAccion)
                                        End Select
                                    Next
                                ' A GroupBox inside a Panel contributes only its direct leaves.
                                ' This is the last container case, so any other child type of a
                                ' form-level Panel falls through unvisited.
                                Case "GROUPBOX"
                                    For k = 0 To wformulario.Controls.Item(i).Controls.Item(j).Controls.Count() - 1

                                        Select Case wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k).GetType.Name.ToUpper
                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "DATAGRID", "CHECKBOX", "DATETIMEPICKER", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"
                                                SetearControlesCtrlDetail(wformulario.Controls.Item(i).Controls.Item(j).Controls.Item(k), BAccion)
                                        End Select
                                    Next
                            End Select
                        Next
                End Select


            Next
        End If


    End Sub

End Module
