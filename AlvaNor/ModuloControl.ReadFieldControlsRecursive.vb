' Walks a control's child tree depth-first and hands each child whose runtime class name is in a
' fixed list, with the table and field names, to SetDataControlsCtrlDetails. Any other child is
' treated as a container and searched recursively. The first non-Nothing result stops the walk and
' is passed back up. Any exception yields Nothing.
Option Explicit On

Module ModuloControl

    ''' <summary>
    ''' Module-wide field, read back into a local after each SetDataControlsCtrlDetails call.
    ''' </summary>
    Public m_lvStrNombreControlErrorCtrl As String

    '===========================================================================================================================
    Public Function fnAssignDataControlRecursive(ByRef lcwControlSel As Windows.Forms.Control, _
                                                ByVal bcStrNombreTabla As String, ByVal bcStrNombreCampo As String) As Object
        Dim intCondiciones, intFor1, intFor2, intFor3 As Integer
        Dim binExisteError As Boolean = False
        Dim strNombreControlError = ""
        Dim strTipoControl As String
        Dim objResultado
        Try
            ' Only direct children are counted here; deeper ones are reached through the recursive
            ' call.
            intCondiciones = lcwControlSel.Controls.Count

            If intCondiciones > 0 Then
                For intFor1 = 0 To lcwControlSel.Controls.Count - 1
                    ' The test uses the exact class name, so a subclass such as MyTextBox gives
                    ' MYTEXTBOX, fails every test and is searched as a container.
                    strTipoControl = lcwControlSel.Controls(intFor1).GetType.Name.ToUpper().Trim()
                    If strTipoControl = "TEXTBOX" OrElse _
                        strTipoControl = "MASKEDTEXTBOX" OrElse _
                        strTipoControl = "COMBOBOX" OrElse _
                        strTipoControl = "AXMASKEDBOX" OrElse _
                        strTipoControl = "DATAGRID" OrElse _
                        strTipoControl = "DATETIMEPICKER" OrElse _
                        strTipoControl = "CHECKBOX" OrElse _
                        strTipoControl = "RADIOBUTTON" OrElse _
                        strTipoControl = "BUTTON" OrElse _
                        strTipoControl = "LABEL" Then

                        objResultado = SetDataControlsCtrlDetails(lcwControlSel.Controls(intFor1), bcStrNombreTabla, bcStrNombreCampo)
                        strNombreControlError = m_lvStrNombreControlErrorCtrl
                        If objResultado IsNot Nothing Then
                            binExisteError = True
                            Return objResultado
                        End If

                    Else
                        ' For example, Form to GroupBox to TextBox: the GroupBox is recursed into
                        ' and its TextBox is matched.
                        objResultado = fnAssignDataControlRecursive(lcwControlSel.Controls(intFor1), bcStrNombreTabla, bcStrNombreCampo)
                        If objResultado IsNot Nothing Then
                            binExisteError = True
                            Return objResultado
                        End If

                    End If
                Next

            Else

                Return Nothing

            End If


        Catch ex As Exception
            ' Exceptions from any depth are swallowed and reported like "no result".
            Return Nothing

        End Try

        ' Reached when every child was visited without a non-Nothing result.
        Return Nothing
    End Function
    '===========================================================================================================================
End Module
