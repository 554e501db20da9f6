' Walks a form's control tree along a fixed set of nesting paths and passes each control whose
' runtime type name is in one list of input types to ClearControlsCtrlDetails. At every level the
' control's GetType.Name, in upper case, is compared with literal strings. A control matches only
' by exact type name, and a container is entered only when its type name appears as a case at that
' particular depth. The form-level branches cover XPANDER, TABCONTROL, GROUPBOX and PANEL, each
' with its own hand-written set of inner containers, and any control outside those paths is passed
' over. An exception stops the walk and is shown in a message box rather than raised to the
' caller.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Security.Cryptography

Partial Module ModuloControl
    ''' <summary>
    ''' Only controls found beneath wformulario are handed on; the form itself never is. Children
    ''' are visited in collection index order, finishing each container's branch before moving to
    ''' the next top-level control.
    ''' </summary>
    Public Sub LimpiarControles(ByVal wformulario As Form)
        ' There is one loop counter per nesting level. xgi, cg and ctc are each reused in more
        ' than one branch, which works because a Select Case runs only one branch for a given
        ' parent, so an inner loop always finishes before its counter is reused elsewhere.
        Dim i, cp, cg, cgi, xgi, cgci, ctc, ctd, ctg, ctgs, cx, ctx As Integer
        Dim ln_ordinal, xtipo, Tabla As String
        Dim lcp As Integer
        Dim Renglon As Integer = 0

        ln_ordinal = ""
        xtipo = ""
        Dim nombredelcontrol As String
        Try
            ' If the form has no child controls, nothing is visited and no message is shown.
            cp = wformulario.Controls.Count
            If cp > 0 Then
                ' For evaluates cp - 1 once at the start, so adding or removing form-level
                ' controls during the walk does not change how many indexes are visited. The Catch
                ' message reports i as the top-level position being handled.
                For i = 0 To cp - 1
                    nombredelcontrol = wformulario.Controls(i).Name
                    ' Matching uses the short type name, not inheritance. A DataGridView gives
                    ' "DATAGRIDVIEW", which is not in the list, so it is skipped. A class derived
                    ' from TextBox under another name is skipped too. ToUpper makes the comparison
                    ' independent of the type name's casing.
                    Select Case wformulario.Controls(i).GetType.Name.ToUpper
                        ' The same nine leaf names are repeated at every depth. A type added to
                        ' only some of these Case lists will be reached only at the levels that
                        ' were edited.
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                            ClearControlsCtrlDetails(wformulario.Controls(i))
                        ' A form-level XPANDER is searched one level down. Inside it, a nested
                        ' XPANDER is searched for leaves only, and an XPANDERLIST is searched for
                        ' leaves and for XPANDERs one level further. The deepest path here is
                        ' form, XPANDER, XPANDERLIST, XPANDER, input.
                        Case "XPANDER"
                            For xgi = 0 To wformulario.Controls(i).Controls.Count - 1
                                nombredelcontrol = wformulario.Controls(i).Controls(xgi).Name
                                Select Case wformulario.Controls(i).Controls(xgi).GetType.Name.ToUpper
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        ClearControlsCtrlDetails(wformulario.Controls(i).Controls(xgi))
                                    ' Only direct leaf children are taken from this inner XPANDER;
                                    ' a container placed inside it is not entered.
                                    Case "XPANDER"
                                        For ctx = 0 To wformulario.Controls(i).Controls(xgi).Controls.Count - 1
                                            nombredelcontrol = wformulario.Controls(i).Controls(xgi).Controls(ctx).Name
                                            Select Case wformulario.Controls(i).Controls(xgi).Controls(ctx).GetType.Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    ClearControlsCtrlDetails(wformulario.Controls(i).Controls(xgi).Controls(ctx))
                                            End Select
                                        Next
                                    ' Under an XPANDERLIST at this depth, group boxes, panels and
                                    ' tab controls are not entered.
                                    Case "XPANDERLIST"
                                        For ctg = 0 To wformulario.Controls(i).Controls(xgi).Controls.Count - 1
                                            nombredelcontrol = wformulario.Controls(i).Controls(xgi).Controls(ctg).Name
                                            Select Case wformulario.Controls(i).Controls(xgi).Controls(ctg).GetType.Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    ClearControlsCtrlDetails(wformulario.Controls(i).Controls(xgi).Controls(ctg))
                                                ' This is the last level on the XPANDER branch, and
                                                ' only leaves are taken here.
                                                Case "XPANDER"
                                                    For ctgs = 0 To wformulario.Controls(i).Controls(xgi).Controls(ctg).Controls.Count - 1
                                                        nombredelcontrol = wformulario.Controls(i).Controls(xgi).Controls(ctg).Controls(ctgs).Name
                                                        Select Case wformulario.Controls(i).Controls(xgi).Controls(ctg).Controls(ctgs).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                ClearControlsCtrlDetails(wformulario.Controls(i).Controls(xgi).Controls(ctg).Controls(ctgs))
                                                        End Select
                                                    Next
                                            End Select
                                        Next
                                End Select
                            Next
                        ' A TABCONTROL's children are followed only when their type name is
                        ' TABPAGE. An input placed directly on the tab control, rather than on a
                        ' page, is not reached by this branch.
                        Case "TABCONTROL"
                            For ctc = 0 To wformulario.Controls(i).Controls.Count - 1
                                nombredelcontrol = wformulario.Controls(i).Controls(ctc).Name
                                Select Case wformulario.Controls(i).Controls(ctc).GetType.Name.ToUpper
                                    ' Inside each page, leaves, GROUPBOXes and XPANDERs are
                                    ' handled. A PANEL or a nested TABCONTROL on a page is not
                                    ' entered.
                                    Case "TABPAGE"
                                        For ctd = 0 To wformulario.Controls(i).Controls(ctc).Controls.Count - 1
                                            nombredelcontrol = wformulario.Controls(i).Controls(ctc).Controls(ctd).Name
                                            Select Case wformulario.Controls(i).Controls(ctc).Controls(ctd).GetType.Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    ClearControlsCtrlDetails(wformulario.Controls(i).Controls(ctc).Controls(ctd))
                                                Case "GROUPBOX"
                                                    ' Worked example: a TextBox in a GroupBox on a tab
                                                    ' page is reached as i→TabControl (TABCONTROL),
                                                    ' ctc→page (TABPAGE), ctd→GroupBox (GROUPBOX),
                                                    ' cg→TextBox ("TEXTBOX"). The same TextBox inside a
                                                    ' Panel on that page is never reached, because the
                                                    ' TABPAGE select has no PANEL case.
                                                    For cg = 0 To wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls.Count - 1
                                                        nombredelcontrol = wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(cg).Name
                                                        Select Case wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(cg).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                ClearControlsCtrlDetails(wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(cg))
                                                        End Select
                                                    Next
                                                ' An XPANDER on a tab page gives leaves directly,
                                                ' and a nested XPANDER is searched one more level
                                                ' for leaves.
                                                Case "XPANDER"
                                                    For xgi = 0 To wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls.Count - 1
                                                        nombredelcontrol = wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).Name
                                                        Select Case wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                ClearControlsCtrlDetails(wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi))
                                                            Case "XPANDER"
                                                                For cgi = 0 To wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).Controls.Count - 1
                                                                    nombredelcontrol = wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).Controls(cgi).Name
                                                                    Select Case wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).Controls(cgi).GetType.Name.ToUpper
                                                                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                            ClearControlsCtrlDetails(wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).Controls(cgi))
                                                                    End Select
                                                                Next
                                                            ' This is the deepest path in the method: form,
                                                            ' TABCONTROL, TABPAGE, XPANDER, XPANDERLIST,
                                                            ' XPANDER, input, which is six container levels
                                                            ' above the input control.
                                                            Case "XPANDERLIST"
                                                                For cgci = 0 To wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).Controls.Count - 1
                                                                    nombredelcontrol = wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).Controls(cgci).Name
                                                                    Select Case wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).Controls(cgci).GetType.Name.ToUpper
                                                                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                            ClearControlsCtrlDetails(wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).Controls(cgci))
                                                                        Case "XPANDER"
                                                                            ' Only leaves are taken at this depth; no container
                                                                            ' below it is entered.
                                                                            For cx = 0 To wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).Controls(cgci).Controls.Count - 1
                                                                                nombredelcontrol = wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).Controls(cgci).Controls(cx).Name
                                                                                Select Case wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).Controls(cgci).Controls(cx).GetType.Name.ToUpper
                                                                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                                        ClearControlsCtrlDetails(wformulario.Controls(i).Controls(ctc).Controls(ctd).Controls(xgi).Controls(cgci).Controls(cx))
                                                                                End Select
                                                                            Next
                                                                    End Select
                                                                Next
                                                        End Select
                                                    Next
                                            End Select
                                        Next
                                End Select
                            Next
                        ' A form-level GROUPBOX is searched for leaves and for tab controls whose
                        ' pages hold leaves directly. Group boxes, panels and XPANDERs inside it
                        ' are not entered.
                        Case "GROUPBOX"
                            For cg = 0 To wformulario.Controls(i).Controls.Count - 1
                                nombredelcontrol = wformulario.Controls(i).Controls(cg).Name
                                Select Case wformulario.Controls(i).Controls(cg).GetType.Name.ToUpper
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        ClearControlsCtrlDetails(wformulario.Controls(i).Controls(cg))
                                    Case "TABCONTROL"
                                        For ctc = 0 To wformulario.Controls(i).Controls(cg).Controls.Count - 1
                                            nombredelcontrol = wformulario.Controls(i).Controls(cg).Controls(ctc).Name
                                            Select Case wformulario.Controls(i).Controls(cg).Controls(ctc).GetType.Name.ToUpper
                                                Case "TABPAGE"
                                                    ' Pages reached through a group box give only their
                                                    ' direct leaf children. A group box or XPANDER on
                                                    ' such a page is not searched, unlike pages of a
                                                    ' form-level tab control.
                                                    For ctd = 0 To wformulario.Controls(i).Controls(cg).Controls(ctc).Controls.Count - 1
                                                        nombredelcontrol = wformulario.Controls(i).Controls(cg).Controls(ctc).Controls(ctd).Name
                                                        Select Case wformulario.Controls(i).Controls(cg).Controls(ctc).Controls(ctd).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                ClearControlsCtrlDetails(wformulario.Controls(i).Controls(cg).Controls(ctc).Controls(ctd))
                                                        End Select
                                                    Next
                                            End Select
                                        Next
                                End Select
                            Next
                        ' A form-level PANEL accepts the widest set of children. A child may be a
                        ' leaf, a TABCONTROL whose pages are searched for leaves, or a PANEL or
                        ' GROUPBOX searched one level for leaves.
                        Case "PANEL"
                            For cg = 0 To wformulario.Controls(i).Controls.Count - 1
                                nombredelcontrol = wformulario.Controls(i).Controls(cg).Name
                                Select Case wformulario.Controls(i).Controls(cg).GetType.Name.ToUpper
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        ClearControlsCtrlDetails(wformulario.Controls(i).Controls(cg))
                                    Case "TABCONTROL"
                                        For ctc = 0 To wformulario.Controls(i).Controls(cg).Controls.Count - 1
                                            nombredelcontrol = wformulario.Controls(i).Controls(cg).Controls(ctc).Name
                                            Select Case wformulario.Controls(i).Controls(cg).Controls(ctc).GetType.Name.ToUpper
                                                Case "TABPAGE"
                                                    ' As under a group box, only direct leaf children of
                                                    ' each page are taken at this depth.
                                                    For ctd = 0 To wformulario.Controls(i).Controls(cg).Controls(ctc).Controls.Count - 1
                                                        nombredelcontrol = wformulario.Controls(i).Controls(cg).Controls(ctc).Controls(ctd).Name
                                                        Select Case wformulario.Controls(i).Controls(cg).Controls(ctc).Controls(ctd).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                ClearControlsCtrlDetails(wformulario.Controls(i).Controls(cg).Controls(ctc).Controls(ctd))
                                                        End Select
                                                    Next
                                            End Select
                                        Next
                                    ' A panel inside a panel is searched one level only, so a
                                    ' third nested panel or any container within it is not
                                    ' entered.
                                    Case "PANEL"
                                        For ctc = 0 To wformulario.Controls(i).Controls(cg).Controls.Count - 1
                                            nombredelcontrol = wformulario.Controls(i).Controls(cg).Controls(ctc).Name
                                            Select Case wformulario.Controls(i).Controls(cg).Controls(ctc).GetType.Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    ClearControlsCtrlDetails(wformulario.Controls(i).Controls(cg).Controls(ctc))
                                            End Select
                                        Next
                                    ' The cg-level child here is a GROUPBOX inside the form-level
                                    ' panel. The ctc loop reads its children, and only leaves are
                                    ' passed on.
                                    Case "GROUPBOX"
                                        For ctc = 0 To wformulario.Controls(i).Controls(cg).Controls.Count - 1
                                            nombredelcontrol = wformulario.Controls(i).Controls(cg).Controls(ctc).Name
                                            Select Case wformulario.Controls(i).Controls(cg).Controls(ctc).GetType.Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    ClearControlsCtrlDetails(wformulario.Controls(i).Controls(cg).Controls(ctc))
                                            End Select
                                        Next
                                End Select
                            Next
                    End Select
                Next
            End If
        Catch ex As Exception
            ' Any exception inside the walk ends up here, so controls after the failing one are
            ' not visited. The message joins the top-level index i, the exception message, its
            ' Source, its full ToString and the name of the method that threw. Nothing is
            ' rethrown, so the caller continues as if the call had returned normally.
            MessageBox.Show(" Error Grave. Llamar a Informatica. " & CStr(i) & "  MENSAGE : " & ex.Message & " " & ex.Source.ToString & " " & ex.ToString & " " & ex.TargetSite.Name)
        End Try
    End Sub

End Module
