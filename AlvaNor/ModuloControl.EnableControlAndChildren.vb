' Enables or disables the input controls inside a container by walking its child controls
' recursively. The recursive function checks each child's runtime type name. A fixed set of common
' input types, plus labels, is passed to the per-control helper, and every other child is treated
' as a container and searched in turn. The helper picks the Enabled value by type name: most types
' follow the requested flag directly, while grids and buttons whose Tag is the string "N" get the
' inverse. Both functions swallow exceptions, so callers see no error.
Option Explicit On
Option Strict Off

Partial Module ModuloControl

    ''' <summary>
    ''' Matching uses the exact class name in upper case, so a subclass with a different name, or
    ''' any type not listed, is left unchanged. A scdBAccion of True requests enabled and False
    ''' requests disabled. A boxed True is returned on every path, including after a caught
    ''' exception.
    ''' </summary>
    Public Function SetearControlesCtrlDetail(ByVal scdControlSelected As Control, ByVal scdBAccion As Boolean)
        Try
            ' GetType.Name carries no namespace, so same-named types from different libraries fall
            ' into the same case.
            Select Case scdControlSelected.GetType.Name.ToUpper
                Case "TEXTBOX", "MASKEDTEXTBOX"
                    scdControlSelected.Enabled = scdBAccion
                Case "COMBOBOX"
                    scdControlSelected.Enabled = scdBAccion
                Case "AXMASKEDBOX"
                    scdControlSelected.Enabled = scdBAccion
                Case "DATAGRID"
                    ' The Tag is compared with Equals, so a Tag of any type is accepted. Any Tag
                    ' other than the string "N" follows scdBAccion.
                    If Not "N".Equals(scdControlSelected.Tag) Then
                        scdControlSelected.Enabled = scdBAccion
                    Else
                        ' Tag "N" inverts the request. With scdBAccion True the grid becomes
                        ' disabled, and with False it becomes enabled, so it is always in the
                        ' opposite state from the other fields.
                        If scdBAccion = True Then
                            scdControlSelected.Enabled = False
                        Else
                            scdControlSelected.Enabled = True
                        End If
                    End If
                Case "GRIDGROUPINGCONTROL"
                    If Not "N".Equals(scdControlSelected.Tag) Then
                        scdControlSelected.Enabled = scdBAccion
                    Else
                        If scdBAccion = True Then
                            scdControlSelected.Enabled = False
                        Else
                            scdControlSelected.Enabled = True
                        End If
                    End If
                Case "GRIDCONTROL"
                    If Not "N".Equals(scdControlSelected.Tag) Then
                        scdControlSelected.Enabled = scdBAccion
                    Else
                        If scdBAccion = True Then
                            scdControlSelected.Enabled = False
                        Else
                            scdControlSelected.Enabled = True
                        End If
                    End If
                Case "GRIDLISTCONTROL"
                    If Not "N".Equals(scdControlSelected.Tag) Then
                        scdControlSelected.Enabled = scdBAccion
                    Else
                        If scdBAccion = True Then
                            scdControlSelected.Enabled = False
                        Else
                            scdControlSelected.Enabled = True
                        End If
                    End If
                Case "GRIDDATABOUNDGRID"
                    If Not "N".Equals(scdControlSelected.Tag) Then
                        scdControlSelected.Enabled = scdBAccion
                    Else
                        If scdBAccion = True Then
                            scdControlSelected.Enabled = False
                        Else
                            scdControlSelected.Enabled = True
                        End If
                    End If
                Case "CHECKBOX"
                    scdControlSelected.Enabled = scdBAccion
                Case "DATETIMEPICKER"
                    scdControlSelected.Enabled = scdBAccion
                Case "RADIOBUTTON"
                    scdControlSelected.Enabled = scdBAccion
                Case "TEXTBOXEXT"
                    scdControlSelected.Enabled = scdBAccion
                Case "CURRENCYTEXTBOX"
                    scdControlSelected.Enabled = scdBAccion
                Case "PERCENTTEXTBOX"
                    scdControlSelected.Enabled = scdBAccion
                Case "MASKEDEDITBOX"
                    scdControlSelected.Enabled = scdBAccion
                Case "CURRENCYEDIT"
                    scdControlSelected.Enabled = scdBAccion
                Case "COMBOBOXBASE"
                    scdControlSelected.Enabled = scdBAccion
                Case "COMBODROPDOWN"
                    scdControlSelected.Enabled = scdBAccion
                Case "COMBOBOXADV"
                    scdControlSelected.Enabled = scdBAccion
                Case "COMBOBOXAUTOCOMPLETE"
                    scdControlSelected.Enabled = scdBAccion
                Case "MULTICOLUMNCOMBOBOX"
                    scdControlSelected.Enabled = scdBAccion
                Case "DATETIMEPICKERADV"
                    scdControlSelected.Enabled = scdBAccion
                Case "CHECKBOXADV"
                    scdControlSelected.Enabled = scdBAccion
                Case "RADIOBUTTONADV"
                    scdControlSelected.Enabled = scdBAccion
                Case "NAVIGATIONVIEW"
                    scdControlSelected.Enabled = scdBAccion
                Case "MONTHCALENDARADV"
                    scdControlSelected.Enabled = scdBAccion
                Case "FONTCOMBOBOX"
                    scdControlSelected.Enabled = scdBAccion
                Case "FONTLISTBOX"
                    scdControlSelected.Enabled = scdBAccion
                Case "TRACKBAREX"
                    scdControlSelected.Enabled = scdBAccion
                Case "DOMAINUPDOWNEXT"
                    scdControlSelected.Enabled = scdBAccion
                Case "COLORUICONTROL"
                    scdControlSelected.Enabled = scdBAccion
                Case "GRIDAWARETEXTBOX"
                    scdControlSelected.Enabled = scdBAccion
                Case "BUTTON"
                    ' Buttons use the same Tag "N" inversion as the grids, so a button can be
                    ' active only while the other fields are locked, and the reverse.
                    If Not "N".Equals(scdControlSelected.Tag) Then
                        scdControlSelected.Enabled = scdBAccion
                    Else
                        If scdBAccion = True Then
                            scdControlSelected.Enabled = False
                        Else
                            scdControlSelected.Enabled = True
                        End If
                    End If

                Case "BUTTONADV"
                    If Not "N".Equals(scdControlSelected.Tag) Then
                        scdControlSelected.Enabled = scdBAccion
                    Else
                        If scdBAccion = True Then
                            scdControlSelected.Enabled = False
                        Else
                            scdControlSelected.Enabled = True
                        End If
                    End If


            End Select
        Catch ex As Exception

        End Try

        ' Reached both normally and after any exception inside the Select, because the Catch is
        ' empty.
        Return True
    End Function

    ''' <summary>
    ''' Only the children of lcwControlSel are processed, never lcwControlSel itself. Types outside
    ''' the first case go to the recursive branch, and that includes the grid and advanced types the
    ''' helper knows. Those children are searched for their own children, but their own Enabled
    ''' state is not set here.
    ''' </summary>
    Public Function fnSetEnabledDisableControlsRecursive(ByRef lcwControlSel As Control, ByVal BAccion As Boolean)
        Dim i, lnCantObj As Integer
        Dim lvStrNameControl As String = ""
        Dim lvBValidaNECD As Boolean = False
        Dim lvResultValidacion

        Try
            ' The count is read once to choose between the loop and the early return. The loop
            ' bound reads it again.
            lnCantObj = lcwControlSel.Controls.Count
            If lnCantObj > 0 Then
                For i = 0 To lcwControlSel.Controls.Count - 1
                    ' ToUpper and Trim normalise the name, so the names listed below must be upper
                    ' case to match.
                    Select Case lcwControlSel.Controls(i).GetType.Name.ToUpper.Trim
                        ' Only these types are handed to the helper. The helper has no case for
                        ' LABEL, so a label is neither changed nor searched for children.
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON", "LABEL"
                            ' The helper returns True, which is not Nothing, so lvBValidaNECD is
                            ' set for each matched child. The flag is not read later in this
                            ' function.
                            lvResultValidacion = SetearControlesCtrlDetail(lcwControlSel.Controls(i), BAccion)
                            ' This value is read after each helper call, so lvStrNameControl keeps
                            ' only the value seen after the last matched child.
                            lvStrNameControl = m_lvStrNombreControlErrorCtrl
                            If Not lvResultValidacion Is Nothing Then
                                lvBValidaNECD = True
                            End If
                        Case Else
                            ' Recursion reaches panels, group boxes and other containers at any
                            ' depth. A non-Nothing result from a nested level returns at once and
                            ' skips the remaining siblings.
                            lvResultValidacion = fnSetEnabledDisableControlsRecursive(lcwControlSel.Controls(i), BAccion)
                            If Not lvResultValidacion Is Nothing Then
                                lvBValidaNECD = True
                                Return lvResultValidacion
                            End If
                    End Select
                Next
            Else
                ' A control with no children, including a leaf reached through the recursive
                ' branch, ends here with Nothing.
                Return Nothing
            End If

        Catch ex As Exception

        End Try
        ' An exception anywhere in the loop lands in the empty Catch and ends the walk at this
        ' level, so siblings after the failing child are not processed. Execution then returns
        ' Nothing here.
        Return Nothing
    End Function

End Module
