Partial Module ModuloControl

  ''' <summary>
  ''' Returns the first non-Nothing result and stops the walk; returns the exception when one occurs;
  ''' returns Nothing when every control was emptied or there are no child controls.
  ''' </summary>
  Function fnClearControlsTableFieldsRecursive(ByRef lcwControlSel As Control, _
                                               ByVal bcStrNombreTabla As String, _
                                               ByVal bcStrNombreCampo As String) As Object
    ' ===============================================================================
    ' Función  : Vacía los controles de un formulario o módulo para los campos de
    '            una tabla determinada.
    ' Fecha    : 27/02/2005
    ' Version  : 1.0
    ' ===============================================================================
    Dim lvLngCantControles As Integer
    Dim lvLngIndice As Integer
    Dim lvStrNombreControl As String = ""
    Dim lvBooErrorControl As Boolean = False
    Dim lvResultado As Object

    Try
      lvLngCantControles = lcwControlSel.Controls.Count
      ' Verificar que el número de controles sea mayor que cero
      If lvLngCantControles > 0 Then
        ' Limpiar cada uno de los controles
        For lvLngIndice = 0 To lcwControlSel.Controls.Count - 1
          ' Obtener el tipo del control
          Select Case lcwControlSel.Controls(lvLngIndice).GetType().Name.ToUpper.Trim
            ' Matches the exact runtime type name, so a derived class with its own name falls to
            ' Case Else and is walked as a container.
            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", _
                 "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON", "LABEL"
              lvResultado = ClearControlsFieldsCtrlDetail(lcwControlSel.Controls(lvLngIndice), _
                                                     bcStrNombreTabla, bcStrNombreCampo)
              lvStrNombreControl = m_lvStrNombreControlErrorCtrl
              If lvResultado IsNot Nothing Then
                lvBooErrorControl = True
                Return lvResultado
              End If
            Case Else
              ' Any other control counts as a container; one without children returns Nothing and
              ' the loop continues.
              lvResultado = fnClearControlsTableFieldsRecursive(lcwControlSel.Controls(lvLngIndice), _
                                                           bcStrNombreTabla, bcStrNombreCampo)
              If lvResultado IsNot Nothing Then
                lvBooErrorControl = True
                Return lvResultado
              End If
          End Select
        Next
      Else
        ' No hay controles no se hace nada
        Return Nothing
      End If
    Catch ex As Exception
      ' The caller gets the exception here, so it is not mistaken for a completed walk.
      Return ex
    End Try

    Return Nothing
  End Function

End Module
