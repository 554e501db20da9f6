' Walks a control tree depth-first. Each listed input or display control goes to
' ClearControlsTableCtrlDetail with the trimmed table name, and every other control is searched
' recursively for the controls it holds. Any exception raised during the walk is discarded, and
' Nothing is returned.
Imports System.Data.SqlClient

Partial Module ModuloControl

#Region "Funcion que dada una tabla borra sus controles asociados -> FNBORRARDATOSCONTROLES"
    Function fnClearControlsTableRecursive(ByRef lcwControlSel As Control, ByVal bcStrNombreTabla As String)
        Dim lvintCantidadControles As Integer
        Dim liContador As Integer
        Dim lvstrControlRecorrido As String = ""
        Dim lvblnExisteError As Boolean = False

        Try

            lvintCantidadControles = lcwControlSel.Controls.Count
            If lvintCantidadControles > 0 Then
                ' The count is read again on each pass. A control with no children skips the loop
                ' entirely.
                For liContador = 0 To lcwControlSel.Controls.Count - 1
                    ' Matching uses the upper-cased runtime type name, so a subclass with a
                    ' different name takes the recursive branch.
                    Select Case lcwControlSel.Controls(liContador).GetType.Name.ToUpper.Trim
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON", "LABEL"
                            Dim objResultadoTablaOrigen As Object = ClearControlsTableCtrlDetail(lcwControlSel.Controls(liContador), bcStrNombreTabla.Trim())
                            ' This is overwritten after each call, so it keeps the value left by
                            ' the last listed control.
                            lvstrControlRecorrido = m_lvStrNombreControlErrorCtrl
                            If objResultadoTablaOrigen IsNot Nothing Then
                                lvblnExisteError = True
                            End If

                        Case Else
                            Dim objResultadoControl As Object = fnClearControlsTableRecursive(lcwControlSel.Controls(liContador), bcStrNombreTabla)
                            If objResultadoControl IsNot Nothing Then
                                lvblnExisteError = True
                                ' A non-Nothing result from a child ends the walk at once, and
                                ' later siblings are not visited.
                                Return objResultadoControl
                            End If

                    End Select
                Next
                'FIN DEL LOOP
            Else
                Return Nothing
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function
#End Region

End Module
