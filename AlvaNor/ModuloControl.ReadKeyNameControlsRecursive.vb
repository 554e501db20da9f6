' Searches a control tree depth-first, in index order, for the first recognised input or display
' control for which SetKeyTableCtrlDetail returns a non-Nothing result, passing the key type
' through unchanged.
Partial Module ModuloControl

    Public Function fnAssignKeyTableRecursive(ByRef lcwControlSel As Control, ByVal bcStrTipoKey As String)
        Dim IntCantControl As Integer
        Dim i As Integer
        Dim lvStrNombreControl As String
        Dim lbIsValido As Boolean = False
        lvStrNombreControl = ""

        Try
            IntCantControl = lcwControlSel.Controls.Count

            If (IntCantControl > 0) Then
                For i = 0 To lcwControlSel.Controls.Count - 1
                    ' Matching uses the upper-cased runtime type name, so a subclass with its own
                    ' name, for example a derived TextBox, goes to Case Else and is searched as a
                    ' container.
                    Select Case (lcwControlSel.Controls(i).GetType().Name.ToUpper.Trim)
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON", "LABEL"
                            Dim lwStrObj
                            lwStrObj = SetKeyTableCtrlDetail(lcwControlSel.Controls(i), bcStrTipoKey)
                            lvStrNombreControl = m_lvStrNombreControlErrorCtrl

                            If (Not lwStrObj Is Nothing) Then
                                lbIsValido = True
                                Return lwStrObj
                            End If
                        Case Else
                            Dim lwStrObj
                            ' Any other control is searched recursively; one with no children
                            ' returns Nothing at once.
                            lwStrObj = fnAssignKeyTableRecursive(lcwControlSel.Controls(i), bcStrTipoKey)

                            If (Not lwStrObj Is Nothing) Then
                                lbIsValido = True
                                Return lwStrObj
                            End If
                    End Select
                Next
            Else
                Return Nothing
            End If
        Catch ex As Exception
        End Try

        ' Reached when no descendant matched or an exception was swallowed.
        Return Nothing
    End Function

End Module
