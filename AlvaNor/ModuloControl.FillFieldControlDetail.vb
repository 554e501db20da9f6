' Fills one Windows Forms control with a value for a given table and field, using a binding string
' kept in the control's Tag. The single function switches on the control's runtime type name. For
' each listed type it checks that the tag is longer than ten characters with an 'S' as its fifth
' character, drops the first ten characters, and splits the rest at the first '@' into a table
' name and a field name. When both names match the requested ones, ignoring case, the value is
' written in the way that suits the control (text, combo selection, date or check state) and the
' function returns True; every other path ends by returning Nothing. Errors inside a type's branch
' are shown in a message box and the call still finishes, while errors before a branch is chosen
' show a fixed message.
Partial Module ModuloControl

#Region "Función que puebla los punteros de acuerdo al contenido"

    ''' <summary>
    ''' The function has no As clause, so it returns Object: True once a matching control has been
    ''' handled, otherwise Nothing from the final line. Because fcdValorCampo is Object, assignments
    ''' such as Text = fcdValorCampo depend on late-bound conversion of whatever type the caller
    ''' passes. Each call handles exactly one control. The table and field arguments are compared
    ''' case-insensitively against the names read from that control's tag.
    ''' </summary>
    Public Function FillControlsCtrlDetails(ByVal fcdControlSelected As Control, ByVal fcdNombreTabla As String, ByVal fcdNombreCampo As String, ByVal fcdValorCampo As Object) 'fcdValorCampo As Tipo del objeto y (por ahora) de la columna en SQL de la tabla clase

        'Toma el control seleccionado y revisa su contenido tag, extrae los datos y va recorriendo la
        'cadena. Se detiene en el caracter arroba(@) y obtiene el nombre de la tabla.

        'Posteriormente va recorriendo la seccion restante de la cadena para obtener el campo ligado
        'con el control. En caso de coincidir los datos de la tabla y el campo, toma el valore de la tabla
        'y lo inserta en el control, refrescandolo (modifica el tipo de valor y el valor)

        Dim fcdCadenaRetrieveData, fcdCadenaNombreTabla, fcdCadenaNombreCampo As String, fcdHayCoincidencia As Object 'Cadena resultante (vacia o con el nombre del campo), en la que se va a albergar el contenido del control
        ' A new helper instance is created on every call, whatever the control type; only the
        ' COMBOBOX branch uses it, to look up the list position of the incoming value.
        Dim fcdClase As New ClassDataControles
        ' Holds the combo position that is found or created. A value of -1 means no item, and
        ' assigning -1 to SelectedIndex leaves the combo with nothing selected.
        Dim fcdIndiceCombo As Integer

        ' This outer handler only sees exceptions raised outside the per-type Try blocks, chiefly
        ' the exception from calling GetType on a control passed as Nothing.
        Try

            ' Dispatch uses the exact runtime class name in upper case, not inheritance. A class
            ' derived from TextBox under another name matches only if that name is listed;
            ' otherwise it reaches Return Nothing untouched. Example: a MaskedTextBox yields
            ' "MASKEDTEXTBOX" and goes to that case, not to "TEXTBOX".
            Select Case fcdControlSelected.GetType.Name.ToUpper
                ' Plain text boxes take the value as text and may then be formatted, depending on
                ' the first character of the tag.
                Case "TEXTBOX"
                    Try
                        ' Every branch starts with this gate: the tag must be longer than ten
                        ' characters and have 'S' as its fifth character, otherwise the control is
                        ' skipped and the call returns Nothing. And does not short-circuit, so
                        ' Mid$ runs even for short tags and then simply yields an empty string. A
                        ' tag of Nothing has length 0 and fails the test.
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            ' Trims the tag before dropping its first ten characters, so spaces
                            ' around the tag do not move the payload. Example: a ten-character
                            ' prefix with 'S' fifth, followed by "Clientes@Nombre", leaves
                            ' "Clientes@Nombre", which is 15 characters.
                            fcdCadenaRetrieveData = Right(Trim(fcdControlSelected.Tag), Len(Trim(fcdControlSelected.Tag)) - 10) 'Elimina 10 caracteres
                            ' The table name is built one character at a time until the first '@'.
                            ' These variables start as Nothing on each call, and concatenating a
                            ' character onto Nothing gives the same result as concatenating it
                            ' onto an empty string.
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    ' The field name is everything after the table name and its
                                    ' '@'. Continuing the example: 15 minus (8 + 1) gives 6, so
                                    ' Right returns "Nombre". Only the first '@' splits the
                                    ' payload; any later '@' stays inside the field name.
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    ' The '@' itself is never appended, because the other branch
                                    ' exits the loop first, so the table name never contains it.
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' Both names must match, ignoring case. If the payload has no '@', the
                            ' field name is still Nothing and calling ToUpper on it raises an
                            ' exception, which this branch's Catch shows. The same happens with
                            ' the table name when '@' is the payload's first character.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                                'Inserta el valor en el control
                                fcdControlSelected.Text = fcdValorCampo
                                ' A tag whose first character is 'D' or 'd' sends the control
                                ' through FormatoValorTextBox. That call comes after the
                                ' assignment, so it finds the control already holding the new
                                ' value.
                                If Left(fcdControlSelected.Tag, 1).ToUpper() = "D" Then
                                    'Formatea el valor con respecto a la medición predefinida
                                    FormatoValorTextBox(fcdControlSelected)
                                End If
                                ' Refresh invalidates and repaints at once, so the new value
                                ' appears before control returns to the message loop.
                                fcdControlSelected.Refresh()
                                ' True is boxed into the Object result, which lets the caller tell
                                ' a filled control from the Nothing that every non-matching path
                                ' returns.
                                fcdHayCoincidencia = True
                                ' The names are reset before leaving so the branch ends in the
                                ' same state as the mismatch path.
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            Else 'No hubo coincidencia en uno o ambos datos
                                ' On a mismatch the names are cleared and the Select ends, so
                                ' execution falls through to Return Nothing.
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                            End If
                        End If
                    Catch ex As Exception
                        ' Err.Description holds the message of the exception just caught. Once the
                        ' box is closed, execution continues after End Select and the call returns
                        ' Nothing, so the failure is reported both to the user and through the
                        ' result.
                        MsgBox(Err.Description)
                    End Try

                ' Labels are filled exactly like text boxes, including the 'D' formatting rule,
                ' because only their Text property is used.
                Case "LABEL"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(Trim(fcdControlSelected.Tag), Len(Trim(fcdControlSelected.Tag)) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' Same case-insensitive test as the TEXTBOX branch, applied here to
                            ' the names read from the label's tag.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then 'Inserta el valor en el control
                                ' Label.Text takes the late-bound value just as TextBox.Text does,
                                ' for example a number becomes its string form.
                                fcdControlSelected.Text = fcdValorCampo
                                If Left(fcdControlSelected.Tag, 1).ToUpper() = "D" Then
                                    'Formatea el valor con respecto a la medición predefinida
                                    FormatoValorTextBox(fcdControlSelected)
                                End If
                                ' The label is repainted before the match is reported.
                                fcdControlSelected.Refresh()
                                fcdHayCoincidencia = True
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            Else 'No hubo coincidencia en uno o ambos datos
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                            End If
                        End If
                    Catch ex As Exception
                        ' Errors from parsing or assigning the label's value are shown here and
                        ' the call returns Nothing.
                        MsgBox(Err.Description)
                    End Try

                ' Masked text boxes follow the text path. The value is written to Text and the 'D'
                ' rule applies, as in the TEXTBOX branch.
                Case "MASKEDTEXTBOX"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(Trim(fcdControlSelected.Tag), Len(Trim(fcdControlSelected.Tag)) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' Match test for the masked text box, using the names read from its
                            ' tag.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then 'Inserta el valor en el control
                                ' The value's string form goes straight into Text.
                                fcdControlSelected.Text = fcdValorCampo
                                If Left(fcdControlSelected.Tag, 1).ToUpper() = "D" Then
                                    'Formatea el valor con respecto a la medición predefinida
                                    FormatoValorTextBox(fcdControlSelected)
                                End If
                                fcdControlSelected.Refresh()
                                fcdHayCoincidencia = True
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            Else 'No hubo coincidencia en uno o ambos datos
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                            End If
                        End If
                    Catch ex As Exception
                        ' A conversion or formatting failure in the masked box ends up here.
                        MsgBox(Err.Description)
                    End Try

                ' Combo boxes are filled by item rather than by text: the value is looked up in
                ' the list, appended when missing, then selected.
                Case "COMBOBOX"
                    Try
                        ' A typed reference is needed to reach Items and SelectedIndex, which the
                        ' general Control type does not expose.
                        Dim fcbControlCombo As ComboBox

                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            ' Unlike the text branches, this one cuts ten characters from the
                            ' untrimmed tag. Spaces around the tag are therefore kept: trailing
                            ' spaces stay in the field name and make the name comparison fail.
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    ' The field name is split off here exactly as in the text
                                    ' branches, by the table name's length plus one.
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                                'Utiliza el objeto Combobox (dentro del control) para buscar el indice por el valor Obtenido de la tabla, y seleccionarlo
                                fcbControlCombo = fcdControlSelected

                                ' Preset to -1 so the variable holds "not found" before the
                                ' lookup; the lookup result then replaces it.
                                fcdIndiceCombo = -1
                                ' Asks the helper for the value's position in this combo. The code
                                ' below treats -1 as "not in the list".
                                fcdIndiceCombo = fcdClase.BuscarIndiceCombo(fcbControlCombo, fcdValorCampo)
                                'Agrega el valor a la lista, en caso de no existir
                                If fcdIndiceCombo = -1 And Not String.IsNullOrEmpty(fcdValorCampo.ToString()) And Not fcdValorCampo.ToString().Trim.ToLower = "null" Then
                                    ' Items.Add returns the index of the new item, so a value just
                                    ' appended becomes the selected one. Nothing is added when the
                                    ' value's text is empty or reads "null" in any letter case or
                                    ' padding, for example " NULL "; the index then stays -1.
                                    fcdIndiceCombo = fcbControlCombo.Items.Add(fcdValorCampo)
                                End If
                                ' An index of -1 leaves the combo with no selection, which is how
                                ' an empty or "null" value clears it.
                                fcbControlCombo.SelectedIndex = fcdIndiceCombo 'posiciona el objeto en el resultado del indice
                                fcdControlSelected.Refresh()
                                ' Returns True even when nothing ended up selected, because the
                                ' match on table and field is what the result reports.
                                fcdHayCoincidencia = True
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            End If
                        End If
                        ' Reached when the gate fails or the names do not match; the Select then
                        ' ends and the call returns Nothing.
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        ' Errors from the lookup, from Items.Add or from setting SelectedIndex are
                        ' shown here.
                        MsgBox(Err.Description)
                    End Try

                ' Date pickers receive the value through Value rather than Text.
                Case "DATETIMEPICKER"
                    Try
                        ' A typed reference is needed to reach Value, which the general Control
                        ' type lacks.
                        Dim fdtCtrlFechaBorde As DateTimePicker

                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            ' Like the combo branch, this one cuts the untrimmed tag, so
                            ' surrounding spaces are not removed.
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' Match test for the date picker, using the names read from its tag.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then 'Inserta el valor en el control
                                fdtCtrlFechaBorde = fcdControlSelected
                                ' The Object is converted to Date by late binding. A value that
                                ' does not convert, or a date outside the picker's MinDate to
                                ' MaxDate range, raises an exception that this branch's Catch
                                ' shows.
                                fdtCtrlFechaBorde.Value = fcdValorCampo
                                ' This branch sets no match flag and does not return, so even
                                ' after the date is applied the call finishes with Return Nothing.
                                fdtCtrlFechaBorde.Refresh()
                            End If
                        End If
                        ' Runs on every path through this branch that raised no error, matched or
                        ' not.
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' DATAGRID has no statements, so such a control is left unchanged and the call
                ' returns Nothing.
                Case "DATAGRID"

                ' Check boxes turn the value into one of two check states. Indeterminate is never
                ' set here.
                Case "CHECKBOX"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            ' Like the other non-text branches, this one cuts the untrimmed tag.
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                                'Inserta el valor en el control
                                Dim fckControlCheckBox As CheckBox
                                ' The cast gives access to CheckState, which the general Control
                                ' type lacks.
                                fckControlCheckBox = fcdControlSelected

                                ' Late-bound comparison with True: a value equal to True checks
                                ' the box, and any other value, including False, unchecks it.
                                If fcdValorCampo = True Then
                                    fckControlCheckBox.CheckState = CheckState.Checked
                                Else
                                    fckControlCheckBox.CheckState = CheckState.Unchecked
                                End If
                                ' The box is repainted before the match is reported.
                                fcdControlSelected.Refresh()
                                fcdHayCoincidencia = True
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            End If
                        End If
                        ' Clears the names on the paths that did not return, then the call ends
                        ' with Nothing.
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Radio buttons follow the same rule as check boxes, through Checked.
                Case "RADIOBUTTON"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                                'Inserta el valor en el control
                                Dim frbControlRadio As RadioButton
                                ' The cast gives access to Checked on the radio button.
                                frbControlRadio = fcdControlSelected

                                ' Setting Checked to True on a radio button with AutoCheck on also
                                ' clears the other radio buttons in the same container, so filling
                                ' one can change its siblings.
                                If fcdValorCampo = True Then
                                    frbControlRadio.Checked = True
                                Else
                                    frbControlRadio.Checked = False
                                End If
                                ' The radio button is repainted before the match is reported.
                                fcdControlSelected.Refresh()
                                fcdHayCoincidencia = True
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            End If
                        End If
                        ' Clears the names on the paths that did not return.
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try


                ' TEXTBOXEXT is handled exactly like TEXTBOX, including the trimming and the 'D'
                ' formatting rule.
                Case "TEXTBOXEXT"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            ' The trimmed form is used here, as in the other text branches.
                            fcdCadenaRetrieveData = Right(Trim(fcdControlSelected.Tag), Len(Trim(fcdControlSelected.Tag)) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then 'Inserta el valor en el control
                                ' The value goes into Text before any formatting is applied.
                                fcdControlSelected.Text = fcdValorCampo
                                If Left(fcdControlSelected.Tag, 1).ToUpper() = "D" Then
                                    'Formatea el valor con respecto a la medición predefinida
                                    FormatoValorTextBox(fcdControlSelected)
                                End If
                                fcdControlSelected.Refresh()
                                fcdHayCoincidencia = True
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            Else 'No hubo coincidencia en uno o ambos datos
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Currency boxes get the value in Text with no 'D' formatting step, whatever the
                ' tag's first character.
                Case "CURRENCYTEXTBOX"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(Trim(fcdControlSelected.Tag), Len(Trim(fcdControlSelected.Tag)) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then 'Inserta el valor en el control
                                ' The converted text is assigned as is.
                                fcdControlSelected.Text = fcdValorCampo
                                fcdControlSelected.Refresh()
                                fcdHayCoincidencia = True
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            Else 'No hubo coincidencia en uno o ambos datos
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Percent boxes are filled like the currency boxes: plain Text assignment, no
                ' formatting call.
                Case "PERCENTTEXTBOX"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(Trim(fcdControlSelected.Tag), Len(Trim(fcdControlSelected.Tag)) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then 'Inserta el valor en el control
                                ' The value's string form is written as is.
                                fcdControlSelected.Text = fcdValorCampo
                                fcdControlSelected.Refresh()
                                fcdHayCoincidencia = True
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            Else 'No hubo coincidencia en uno o ambos datos
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' MASKEDEDITBOX also takes the value through Text, with no formatting step.
                Case "MASKEDEDITBOX"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(Trim(fcdControlSelected.Tag), Len(Trim(fcdControlSelected.Tag)) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then 'Inserta el valor en el control
                                ' Direct Text assignment for this control type.
                                fcdControlSelected.Text = fcdValorCampo
                                fcdControlSelected.Refresh()
                                fcdHayCoincidencia = True
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            Else 'No hubo coincidencia en uno o ambos datos
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' CURRENCYEDIT is filled the same way as CURRENCYTEXTBOX.
                Case "CURRENCYEDIT"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(Trim(fcdControlSelected.Tag), Len(Trim(fcdControlSelected.Tag)) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then 'Inserta el valor en el control
                                ' The value's string form goes into Text.
                                fcdControlSelected.Text = fcdValorCampo
                                fcdControlSelected.Refresh()
                                fcdHayCoincidencia = True
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            Else 'No hubo coincidencia en uno o ambos datos
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)

                    End Try

                ' This and the following combo variants read and compare the tag, but their match
                ' blocks are empty. A matching control is not changed and the call returns
                ' Nothing.
                Case "COMBOBOXBASE"
                    Try
                        Dim fcbControlCombo As ComboBox

                        ' The gate is the same as in the COMBOBOX branch, and the untrimmed tag is
                        ' cut here too.
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' A successful match leads to the same ending as a mismatch.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' COMBODROPDOWN behaves like COMBOBOXBASE: the tag is read, and the control keeps
                ' its current state.
                Case "COMBODROPDOWN"
                    Try
                        Dim fcbControlCombo As ComboBox

                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' Whether the names match or not, the call returns Nothing.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' COMBOBOXADV reads its tag but applies no value.
                Case "COMBOBOXADV"
                    Try
                        Dim fcbControlCombo As ComboBox

                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' The match result has no effect.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' COMBOBOXAUTOCOMPLETE reads its tag but applies no value.
                Case "COMBOBOXAUTOCOMPLETE"
                    Try
                        Dim fcbControlCombo As ComboBox

                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' Whether the names match or not, the control is left alone.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)

                    End Try

                ' MULTICOLUMNCOMBOBOX reads its tag but applies no value.
                Case "MULTICOLUMNCOMBOBOX"
                    Try
                        Dim fcbControlCombo As ComboBox

                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' The match result has no effect on the control.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' DATETIMEPICKERADV reads its tag like DATETIMEPICKER, but a match assigns no
                ' date.
                Case "DATETIMEPICKERADV"
                    Try
                        Dim fdtCtrlFechaBorde As DateTimePicker

                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' Whether the names match or not, the call returns Nothing.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' CHECKBOXADV reads its tag, but a match writes no check state.
                Case "CHECKBOXADV"
                    Try

                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' The control's check state stays as it was.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                                Dim fckControlCheckBox As CheckBox
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' RADIOBUTTONADV reads its tag, but a match writes nothing to the control.
                Case "RADIOBUTTONADV"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' Checked stays as it was, so sibling radio buttons are not affected
                            ' either.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                                Dim frbControlRadio As RadioButton
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try


                ' The tag is still read, but a match changes nothing and the call returns Nothing.
                Case "MONTHCALENDARADV"
                    'No almacena información para registrar

                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' The match result has no effect.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Font combo and list boxes return True after a repaint but receive no value. The
                ' caller learns that the binding matched, while the control keeps its current
                ' selection.
                Case "FONTCOMBOBOX"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' On a match the control is only repainted before True is returned.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                                fcdControlSelected.Refresh()
                                fcdHayCoincidencia = True
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' FONTLISTBOX behaves like FONTCOMBOBOX: a match yields True, and the value is
                ' ignored.
                Case "FONTLISTBOX"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' On a match the control is only repainted before True is returned.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                                fcdControlSelected.Refresh()
                                fcdHayCoincidencia = True
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' TRACKBAREX reads its tag, but a match sets no position.
                Case "TRACKBAREX"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' Whether the names match or not, the call returns Nothing.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' DOMAINUPDOWNEXT trims its tag like the text branches and writes the value to
                ' Text.
                Case "DOMAINUPDOWNEXT"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(Trim(fcdControlSelected.Tag), Len(Trim(fcdControlSelected.Tag)) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' On a match the value's string form becomes the displayed text.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then 'Inserta el valor en el control
                                fcdControlSelected.Text = fcdValorCampo
                                fcdControlSelected.Refresh()
                                fcdHayCoincidencia = True
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                                Return fcdHayCoincidencia
                            Else 'No hubo coincidencia en uno o ambos datos
                                fcdCadenaNombreCampo = ""
                                fcdCadenaNombreTabla = ""
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' COLORUICONTROL reads its tag, but a match applies no value.
                Case "COLORUICONTROL"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' The match result has no effect.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' GRIDAWARETEXTBOX reads its tag, but unlike the text branches it does not trim it
                ' and applies no value on a match.
                Case "GRIDAWARETEXTBOX"
                    Try
                        If Len(fcdControlSelected.Tag) > 10 And Mid$(fcdControlSelected.Tag, 5, 1) = "S" Then
                            fcdCadenaRetrieveData = Right(fcdControlSelected.Tag, Len(fcdControlSelected.Tag) - 10) 'Elimina 10 caracteres
                            For Each caracter As Char In fcdCadenaRetrieveData
                                If caracter = "@" Then
                                    fcdCadenaNombreCampo = Right(fcdCadenaRetrieveData, Len(fcdCadenaRetrieveData) - (Len(fcdCadenaNombreTabla) + 1))
                                    Exit For
                                Else
                                    fcdCadenaNombreTabla = fcdCadenaNombreTabla + caracter
                                End If
                            Next
                            ' Whether the names match or not, the call returns Nothing.
                            If (fcdCadenaNombreTabla.ToUpper = fcdNombreTabla.ToUpper) And (fcdCadenaNombreCampo.ToUpper = fcdNombreCampo.ToUpper) Then
                            End If
                        End If
                        fcdCadenaNombreCampo = ""
                        fcdCadenaNombreTabla = ""

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' BUTTON has no statements, so buttons are never filled and the call returns
                ' Nothing.
                Case "BUTTON"
            End Select


        Catch ex As Exception
            ' Shows a fixed text instead of the exception's message, then execution reaches Return
            ' Nothing.
            MessageBox.Show("Evaluating controls")
        End Try
        ' Shared exit for every path that did not return True: unlisted types, tags that fail the
        ' gate, name mismatches, branches that apply nothing, and errors already shown.
        Return Nothing
    End Function

#End Region


End Module
