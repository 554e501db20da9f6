' Checks whether a form's controls are ready, and clears error highlighting, by walking the
' control tree depth-first in index order. A control whose exact type name is in a fixed list is
' treated as a leaf, and any other control is treated as a container and descended into. For each
' leaf, the check passes the control to CheckIfControlReadyCtrlDetail and then reads module-level
' state that call leaves behind. It stops at the first leaf that is not ready and hands that
' result back up through every level. The reset function turns OrangeRed backgrounds back to White
' across the whole tree, and both functions swallow exceptions and return Nothing.
Partial Module ModuloControl


#Region "Funciones para verificar si los controles de un formulario estan ready con recursividad"
    'Inicio
    Function fnCheckIfCtrlReadyRecursive(ByRef lcwControlSel As Control) As Object
        Dim lnNumControls, lnX As Integer
        Dim lvNombreControlError As String = ""
        Dim lvErrorEncontrado As Boolean
        Dim lvStrMensajeError As String = ""
        lvErrorEncontrado = False
        Try
            Dim lvRetCtrl As Object
            ' A control with no children, such as an empty panel, returns Nothing at once and so
            ' counts as passing.
            lnNumControls = lcwControlSel.Controls.Count
            'Recorremos todos los controles para buscar si poseen info en la propiedad 'tag'
            If lnNumControls > 0 Then
                For lnX = 0 To lcwControlSel.Controls.Count - 1
                    'Analizamos cada tipo de control para buscar informacion relacionada con la 
                    'propiedad tag (permite o rechaza linea de detalle)
                    Select Case lcwControlSel.Controls.Item(lnX).GetType.Name.ToUpper.Trim
                        ' Matching is on the uppercased class name, so a subclass with another
                        ' name falls to Case Else and is searched as a container.
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON", "LABEL"
                            lvRetCtrl = CheckIfControlReadyCtrlDetail(lcwControlSel.Controls(lnX))
                            ' The detail call sets m_lvStrNombreControlErrorCtrl and
                            ' m_lvboolControlReady, so both must be read after it and before the
                            ' next leaf overwrites them.
                            lvNombreControlError = m_lvStrNombreControlErrorCtrl
                            ' A result alone is not a failure, and the walk ends only when the
                            ' ready flag is also False.
                            If lvRetCtrl IsNot Nothing And Not m_lvboolControlReady Then
                                lvStrMensajeError = lvRetCtrl.ToString.Trim
                                lvErrorEncontrado = True
                                Return lvRetCtrl
                            End If
                        Case Else
                            ' A failure found deep inside a nested container ends the loop at this
                            ' level too.
                            lvRetCtrl = fnCheckIfCtrlReadyRecursive(lcwControlSel.Controls.Item(lnX))
                            If lvRetCtrl IsNot Nothing Then
                                lvErrorEncontrado = True
                                Return lvRetCtrl
                            End If
                    End Select
                Next
            Else
                Return Nothing
            End If
        Catch ex As Exception
        End Try
        ' Reached when every child passed or an exception was swallowed.
        Return Nothing
    End Function

    'Inicio
    Function fnResetColorCtrlReadyRecursive(ByRef lcwControlSel As Control) As Object
        Dim lnNumControls, lnX As Integer
        Dim lvNombreControlError As String = ""
        Dim lvErrorEncontrado As Boolean
        Dim lvStrMensajeError As String = ""
        lvErrorEncontrado = False
        Try
            Dim lvRetCtrl As Object
            lnNumControls = lcwControlSel.Controls.Count
            'Recorremos todos los controles para buscar si poseen info en la propiedad 'tag'
            If lnNumControls > 0 Then
                For lnX = 0 To lcwControlSel.Controls.Count - 1
                    'Analizamos cada tipo de control para buscar informacion relacionada con la 
                    'propiedad tag (permite o rechaza linea de detalle)
                    Select Case lcwControlSel.Controls.Item(lnX).GetType.Name.ToUpper.Trim
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON", "LABEL"
                            ' Only OrangeRed is reset, so any other custom colour is left as it
                            ' is.
                            If lcwControlSel.Controls.Item(lnX).BackColor = Color.OrangeRed Then
                                lcwControlSel.Controls.Item(lnX).BackColor = Color.White
                                lvRetCtrl = True
                            End If
                            If lvRetCtrl IsNot Nothing Then
                                lvErrorEncontrado = True
                            End If
                        Case Else
                            ' This call returns Nothing on every path, so the Return below is
                            ' never taken and every container gets visited.
                            lvRetCtrl = fnResetColorCtrlReadyRecursive(lcwControlSel.Controls.Item(lnX))
                            If lvRetCtrl IsNot Nothing Then
                                lvErrorEncontrado = True
                                Return lvRetCtrl
                            End If
                    End Select
                Next
            Else
                Return Nothing
            End If
        Catch ex As Exception
        End Try
        ' Returns Nothing even when colours were reset.
        Return Nothing
    End Function
#End Region


End Module
