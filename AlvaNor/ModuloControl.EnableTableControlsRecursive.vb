Imports System.Data.SqlClient

Partial Module ModuloControl

    ''' <summary>
    ''' Recorre TODOS los controles para habilitar y deshabilitar el TABLE (Nombre de tabla)
    ''' </summary>
    ''' <param name="lcwControlSel">Control actual</param>
    ''' <param name="BAccion">Accion a realizar</param>
    ''' <param name="bcStrNombreTabla">Nombre de la tabla, para obtener el atributo asignado</param>
    ''' <returns>Retorna un objeto con el control que genera el error, y m_lvStrNombreControlErrorCtrl, con el nombre del control</returns>
    Public Function fnSetEnabledDisableControlsTableRecursive(ByRef lcwControlSel As System.Windows.Forms.Control, ByVal BAccion As Boolean, ByVal bcStrNombreTabla As String) As Object
        Dim lntNumeroControlesContenedor As Integer        'almacena el numero de controles dentro del control de trabajo
        Dim lntI As Integer                                'variable para el ciclo FOR
        Dim lvStrNombreControlError As String = ""
        Dim HuboError As Boolean = False
        Dim objResultFncCtrl As Object

        ' Any exception is discarded and the function returns Nothing, as it does after a finished
        ' loop.
        Try
            'obtener el numero de controles
            lntNumeroControlesContenedor = lcwControlSel.Controls.Count

            'validar que este dentro del rango positivo
            If lntNumeroControlesContenedor > 0 Then

                For lntI = 0 To (lcwControlSel.Controls.Count - 1)
                    ' Matches the exact runtime type name, so a control of a derived class falls
                    ' to Case Else and is searched as a container.
                    Select Case lcwControlSel.Controls(lntI).GetType.Name.ToUpper.Trim
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON", "LABEL"
                            objResultFncCtrl = SetControlsTableCtrlDetail(lcwControlSel.Controls(lntI), BAccion, bcStrNombreTabla)
                            ' Copied after every leaf call, so it holds the last leaf's value.
                            lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                            ' A non-Nothing result here sets HuboError but the loop goes on to the
                            ' next control.
                            If objResultFncCtrl IsNot Nothing Then
                                HuboError = True
                            End If
                        Case Else
                            '  Busca los controles que contenga el control actual
                            objResultFncCtrl = fnSetEnabledDisableControlsTableRecursive(lcwControlSel.Controls.Item(lntI), BAccion, bcStrNombreTabla)
                            If objResultFncCtrl IsNot Nothing Then
                                HuboError = True
                                ' The first non-Nothing result from a nested container ends the
                                ' walk; later siblings are left unprocessed.
                                fnSetEnabledDisableControlsTableRecursive = objResultFncCtrl
                                Exit Function
                            End If
                    End Select
                Next

            Else
                ' A control with no children yields Nothing.
                fnSetEnabledDisableControlsTableRecursive = Nothing
                Exit Function
            End If

        Catch ex As Exception
        End Try
    End Function

End Module
