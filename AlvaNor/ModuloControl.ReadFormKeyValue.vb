' Searches a form's control tree for the first control whose key value, as computed by
' SetValueKeyTableCtrlDetail for the requested key type, is anything other than "-1", and returns
' that value. The walk is depth-first in each Controls collection's index order and uses a fixed
' number of nested loops rather than recursion, so only set container paths are reached. A control
' is recognised by its exact runtime type name in upper case. The first non-"-1" result stops the
' whole search. When nothing matches or an exception occurs, the function returns Nothing.
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Module ModuloControl

    ''' <summary>
    ''' Visits the form's leaf controls in order and returns the first value from
    ''' SetValueKeyTableCtrlDetail that does not trim to "-1"; that string acts as the "no value
    ''' here" sentinel. The container paths reached are: XPANDER, then XPANDER or XPANDERLIST, then
    ''' XPANDER; TABCONTROL, then TABPAGE, then GROUPBOX; GROUPBOX, then TABCONTROL/TABPAGE or
    ''' PANEL; PANEL, then TABCONTROL/TABPAGE, PANEL or GROUPBOX. Controls sitting below or beside
    ''' these paths are never passed to the detail function. For example, a form holding
    ''' GroupBox[TextBox giving "-1", ComboBox giving "CLI"] followed by a TextBox returns "CLI",
    ''' and the last TextBox is never asked.
    ''' </summary>
    Function AsignarValorKeyTabla(ByVal lcwFormulario As System.Windows.Forms.Form, ByVal bcStrTipoKey As String) As String
        ' Holds each detail result. It is only read after being assigned in the same branch, so it
        ' never carries a value from an earlier control into a later test.
        Dim lcStrRes As String
        Dim lnCtrl As Integer
        Dim lnSubCtrl As Integer
        Dim lnSubGrupo As Integer
        Dim lnSubTab As Integer
        Dim lnSubPanel As Integer
        Dim lnXPander As Integer
        Dim lnSubXPander As Integer
        Dim lnSubXPanderList As Integer
        Dim lnSub As Integer

        Dim lcStrCorr As String = ""
        Dim lcStrVal As String = ""
        Dim lcStrCad As String = ""

        Try

            ' Only the form's direct children are counted here. Every deeper level reads its own
            ' Count in the loop header, and VB evaluates that bound once when the loop starts.
            lnCtrl = lcwFormulario.Controls.Count


            ' With zero controls no branch runs, and execution falls through to the final Return
            ' Nothing.
            If lnCtrl > 0 Then
                For lnPos = 0 To lnCtrl - 1

                    ' The match is on GetType().Name, the short class name, upper-cased. A control
                    ' whose class is derived and has its own name (for example DataGridView, which
                    ' upper-cases to DATAGRIDVIEW rather than DATAGRID) falls into no Case and is
                    ' skipped, along with any children it has.
                    Select Case lcwFormulario.Controls.Item(lnPos).GetType().Name.ToUpper()

                        ' These nine type names are the leaf controls handed to the detail
                        ' function. The same list is repeated at every nesting level, so adding a
                        ' control type means editing every copy.
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                            ' If this call returns Nothing, the Trim on the next line raises a
                            ' NullReferenceException. The Catch block then shows a message and the
                            ' function returns Nothing, so no later control is examined.
                            lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos), bcStrTipoKey)

                            ' The comparison trims first, so " -1 " also counts as the sentinel.
                            ' An empty string is not "-1", so it is returned and ends the search.
                            If lcStrRes.Trim() = "-1" Then
                            Else
                                Return lcStrRes
                            End If

                            '[xpander]
                        Case "XPANDER"

                            ' Looks at the XPANDER's direct children. Depending on their type
                            ' names, it either sends them to the detail function or goes one or
                            ' two levels further down.
                            For lnSubXPander = 0 To lcwFormulario.Controls(lnPos).Controls.Count - 1
                                Select Case lcwFormulario.Controls(lnPos).Controls(lnSubXPander).GetType().Name.ToUpper()

                                    ' Leaf controls placed directly inside the top-level XPANDER.
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubXPander), bcStrTipoKey)

                                        If lcStrRes.Trim() = "-1" Then
                                        Else
                                            Return lcStrRes
                                        End If

                                        '[xpander]
                                    Case "XPANDER"
                                        ' This handles an XPANDER nested inside an XPANDER. Only
                                        ' its direct leaf children are examined, so containers
                                        ' placed inside it are not entered.
                                        For lnSub = 0 To lcwFormulario.Controls(lnPos).Controls(lnSubXPander).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lnPos).Controls(lnSubXPander).Controls(lnSub).GetType().Name.ToUpper()

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubXPander).Controls(lnSub), bcStrTipoKey)

                                                    ' Same sentinel test as the other branches, written
                                                    ' as <> instead of an empty Then. The result is
                                                    ' identical.
                                                    If lcStrRes.Trim() <> "-1" Then
                                                        Return lcStrRes
                                                    End If

                                            End Select
                                        Next
                                    ' XPANDERLIST is only recognised as a child of a top-level
                                    ' XPANDER. An XPANDERLIST placed directly on the form matches
                                    ' no Case at the top level.
                                    Case "XPANDERLIST"
                                        ' Walks the XPANDERLIST's children. Leaf controls are sent
                                        ' straight to the detail function, and an XPANDER child
                                        ' gets one further level of leaf checks.
                                        For lnSubXPanderList = 0 To lcwFormulario.Controls(lnPos).Controls(lnSubXPander).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lnPos).Controls(lnSubXPander).Controls(lnSubXPanderList).GetType().Name.ToUpper()

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubXPander).Controls(lnSubXPanderList), bcStrTipoKey)

                                                    If lcStrRes.Trim() = "-1" Then
                                                    Else
                                                        Return lcStrRes
                                                    End If

                                                    '[xpander]
                                                Case "XPANDER"
                                                    ' This is the deepest path, four levels: XPANDER,
                                                    ' then XPANDERLIST, then XPANDER, then the leaf
                                                    ' control.
                                                    For lnSub = 0 To lcwFormulario.Controls(lnPos).Controls(lnSubXPander).Controls(lnSubXPanderList).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(lnPos).Controls(lnSubXPander).Controls(lnSubXPanderList).Controls(lnSub).GetType().Name.ToUpper()

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubXPander).Controls(lnSubXPanderList).Controls(lnSub), bcStrTipoKey)

                                                                If lcStrRes.Trim() <> "-1" Then
                                                                    Return lcStrRes
                                                                End If

                                                        End Select
                                                    Next

                                            End Select
                                        Next

                                End Select
                            Next
                            '[tabcontrol]
                        Case "TABCONTROL"
                            ' Only children whose type name is TABPAGE are entered. Other children
                            ' of the TabControl match no Case and are ignored.
                            For lnSubCtrl = 0 To lcwFormulario.Controls(lnPos).Controls.Count - 1
                                Select Case lcwFormulario.Controls(lnPos).Controls(lnSubCtrl).GetType().Name.ToUpper()
                                    '[tabpage]
                                    Case "TABPAGE"
                                        ' Pages are scanned in collection order, and each page's
                                        ' controls are scanned fully before the next page.
                                        ' Visibility and the selected tab do not affect the order.
                                        For lnSub = 0 To lcwFormulario.Controls(lnPos).Controls(lnSubCtrl).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lnPos).Controls(lnSubCtrl).Controls(lnSub).GetType().Name.ToUpper()

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubCtrl).Controls(lnSub), bcStrTipoKey)

                                                    If lcStrRes.Trim() = "-1" Then
                                                    Else
                                                        Return lcStrRes
                                                    End If
                                                    '[groupbox]
                                                Case "GROUPBOX"
                                                    ' A GROUPBOX on a tab page is searched one level
                                                    ' deep, for leaf controls only.
                                                    For lnSubGrupo = 0 To lcwFormulario.Controls(lnPos).Controls(lnSubCtrl).Controls(lnSub).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(lnPos).Controls(lnSubCtrl).Controls(lnSub).Controls(lnSubGrupo).GetType().Name.ToUpper()

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubCtrl).Controls(lnSub).Controls(lnSubGrupo), bcStrTipoKey)

                                                                If lcStrRes.Trim() <> "-1" Then
                                                                    Return lcStrRes
                                                                End If

                                                        End Select
                                                    Next
                                            End Select
                                        Next
                                End Select
                            Next
                            'groupbox
                        Case "GROUPBOX"
                            ' This is a GROUPBOX placed directly on the form. Its children can be
                            ' leaf controls, a TABCONTROL, or a PANEL.
                            For lnSubGrupo = 0 To lcwFormulario.Controls(lnPos).Controls.Count - 1
                                Select Case lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).GetType().Name.ToUpper()

                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubGrupo), bcStrTipoKey)

                                        If lcStrRes.Trim() = "-1" Then
                                        Else
                                            Return lcStrRes
                                        End If

                                        '[tabcontrol]
                                    Case "TABCONTROL"

                                        ' A tab control inside the group box is entered only
                                        ' through its TABPAGE children, and each page is checked
                                        ' for leaf controls only.
                                        For lnSubTab = 0 To lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls(lnSubTab).GetType().Name.ToUpper()
                                                '[tabpage]
                                                Case "TABPAGE"
                                                    For lnSub = 0 To lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls(lnSubTab).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls(lnSubTab).Controls(lnSub).GetType().Name.ToUpper()

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubGrupo).Controls(lnSubTab).Controls(lnSub), bcStrTipoKey)

                                                                If lcStrRes.Trim() = "-1" Then
                                                                Else
                                                                    Return lcStrRes
                                                                End If

                                                        End Select
                                                    Next
                                            End Select
                                        Next
                                        '[PANEL]
                                    Case "PANEL"
                                        ' The panel's own children are scanned for leaf controls.
                                        ' A second "PANEL" Case follows in this Select, but a
                                        ' Select Case runs only the first Case that matches.
                                        For lnSubPanel = 0 To lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls(lnSubPanel).GetType().Name.ToUpper()

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubGrupo).Controls(lnSubPanel), bcStrTipoKey)

                                                    If lcStrRes.Trim() = "-1" Then
                                                    Else
                                                        Return lcStrRes

                                                    End If

                                            End Select
                                        Next

                                        '[PANEL]
                                    Case "PANEL"
                                        For lnSubPanel = 0 To lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls(lnSubPanel).GetType().Name.ToUpper()

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubGrupo).Controls(lnSubPanel), bcStrTipoKey)

                                                    If lcStrRes.Trim() = "-1" Then
                                                    Else
                                                        Return lcStrRes

                                                    End If

                                            End Select
                                        Next
                                End Select
                            Next


                            'panel
                        Case "PANEL"


                            ' This is a PANEL placed directly on the form. It accepts leaf
                            ' controls, a TABCONTROL, a nested PANEL, or a GROUPBOX, each searched
                            ' to the depth shown below.
                            For lnSubGrupo = 0 To lcwFormulario.Controls(lnPos).Controls.Count - 1
                                Select Case lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).GetType().Name.ToUpper()

                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubGrupo), bcStrTipoKey)

                                        If lcStrRes.Trim() = "-1" Then
                                        Else
                                            Return lcStrRes
                                        End If

                                        '[tabcontrol]
                                    Case "TABCONTROL"

                                        ' A tab control inside the panel: each TABPAGE is checked
                                        ' for leaf controls only.
                                        For lnSubTab = 0 To lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls(lnSubTab).GetType().Name.ToUpper()
                                                '[tabpage]
                                                Case "TABPAGE"
                                                    For lnSub = 0 To lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls(lnSubTab).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls(lnSubTab).Controls(lnSub).GetType().Name.ToUpper()

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubGrupo).Controls(lnSubTab).Controls(lnSub), bcStrTipoKey)

                                                                If lcStrRes.Trim() = "-1" Then
                                                                Else
                                                                    Return lcStrRes
                                                                End If

                                                        End Select
                                                    Next
                                            End Select
                                        Next

                                        '[PANEL]
                                    Case "PANEL"
                                        ' A panel nested inside the top-level panel is checked for
                                        ' leaf controls only.
                                        For lnSubPanel = 0 To lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls(lnSubPanel).GetType().Name.ToUpper()

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubGrupo).Controls(lnSubPanel), bcStrTipoKey)

                                                    If lcStrRes.Trim() = "-1" Then
                                                    Else
                                                        Return lcStrRes

                                                    End If

                                            End Select
                                        Next

                                        '[groupbox]
                                    Case "GROUPBOX"
                                        ' A group box inside the top-level panel is checked for
                                        ' leaf controls only.
                                        For lnSubCtrl = 0 To lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lnPos).Controls(lnSubGrupo).Controls(lnSubCtrl).GetType().Name.ToUpper()

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcStrRes = SetValueKeyTableCtrlDetail(lcwFormulario.Controls.Item(lnPos).Controls(lnSubGrupo).Controls(lnSubCtrl), bcStrTipoKey)

                                                    If lcStrRes.Trim() = "-1" Then
                                                    Else
                                                        Return lcStrRes
                                                    End If

                                            End Select
                                        Next


                                End Select
                            Next
                    End Select

                Next
            End If

        Catch ex As Exception
            ' The text of any exception raised during the walk is shown to the user, including an
            ' exception from the detail function or from a Trim on Nothing. The search is then
            ' abandoned.
            MessageBox.Show("Error buscando el campo " + ex.Message)
        End Try
        ' This line is reached both when no control produced a value other than "-1" and after an
        ' exception. The caller receives Nothing in both cases and cannot tell them apart.
        Return Nothing
    End Function

End Module
