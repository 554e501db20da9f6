Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Resources
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Partial Module ModuloControl

#Region "FUNCION RECURSIVA PARA EXTRAER CONTROLES Y HACER LA LLAMADA A LA FUNCION RECURSIVA FILLCONTROLSCTRLDETAILS()"
    ''' <summary>
    ''' Depth-first walk over every child control, in Controls order. It returns the first
    ''' non-Nothing value and skips the rest. It returns Nothing if no control yields a value or if
    ''' any exception is raised during the walk.
    ''' </summary>
    Public Function fnFillControlsRecursive(ByRef lcwControlSel As System.Windows.Forms.Control, ByVal bcStrNombreTabla As String, ByVal bcStrNombreCampo As String, ByVal bcStrValorCampo As Object) As Object
        Dim lclValorFillControlsCtrlDetails As Object
        Dim li_i, li_NumControles As Integer
        Dim lclNombreUltimoControlRealErrror As String = ""
        Dim lclFlagErrorControl As Boolean = False
        Try
            li_NumControles = lcwControlSel.Controls.Count
            If li_NumControles > 0 Then
                For li_i = 0 To lcwControlSel.Controls.Count - 1
                    ' Matching uses the runtime type's short name, upper-cased. A subclass with a
                    ' different type name falls to Case Else and is searched for children instead
                    ' of being filled.
                    Select Case lcwControlSel.Controls.Item(li_i).GetType.Name.ToUpper.Trim
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON", "LABEL"
                            'AQUI SERIAN TODOS LOS CONTROLES CON EL QUE QUIERO TRABAJAR Y COMPROBAR DOS COSAS:
                            'SI ES DE DATOS (TEXTBOX, DATEBOX, MASKEDBOX, ETC)
                            'DE SER UN CONTROL QUE NO ES DE DATOS YO NI LO PASO POR LE METODO YA QUE SI YO LO PASO EL METODO 
                            'FILLCONTROLSCTRLDETAIL() NO ME DEVOLVERA UN VALOR NOTHING COMO YO QUIERO PARA SEGUIR AVANZANDO EN LA 
                            'RECURSIVIDAD E IR REVISANDO TODOS LOS CONTROLES HIJOS QUE ESTAN INCLUIDOS EN UN CONTROL PADRE COMO EN
                            'UNA PESTAÑA DE UN TABCONTROL EN CADA UNO DE LAS PAGINAS DE UN CONTROL DE PAGINADO O EN LAS SUBPANTALLAS
                            'QUE ESTAN CARGADAS EN UN CONTROL DE PANTALLA DE DATOS.
                            lclValorFillControlsCtrlDetails = FillControlsCtrlDetails(lcwControlSel.Controls.Item(li_i), bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)
                            lclNombreUltimoControlRealErrror = m_lvStrNombreControlErrorCtrl
                            'Status de salida.
                            If lclValorFillControlsCtrlDetails IsNot Nothing Then
                                lclFlagErrorControl = True
                                Return lclValorFillControlsCtrlDetails
                            End If
                        Case Else
                            ' Containers such as panels and tab pages are searched the same way. A
                            ' child with no controls returns Nothing, so the loop moves on to its
                            ' next sibling.
                            lclValorFillControlsCtrlDetails = fnFillControlsRecursive(lcwControlSel.Controls.Item(li_i), bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)
                            If lclValorFillControlsCtrlDetails IsNot Nothing Then
                                lclFlagErrorControl = True
                                Return lclValorFillControlsCtrlDetails
                            End If
                    End Select
                Next li_i
            Else
                Return Nothing
            End If

        Catch e As Exception
        End Try
        'Status de salida.
        Return Nothing
    End Function
#End Region

End Module
