' Reads one WinForms control's value for a stored-procedure parameter, using a code string held in
' the control's Tag. The function first picks a case from the control's runtime class name. It
' then checks the Tag flags and asks FindStoreProcFieldLink whether the Tag's field position is
' linked to sddStoreProc. Next it splits the Tag from position 11 into a table name and an
' '@'-prefixed field part, and compares them with the requested table and field. On a match it
' stores the control's name in the module field m_lvStrNombreControlErrorCtrl before converting,
' then returns the converted text or state; every other path returns Nothing.
Partial Module ModuloControl


#Region " FUNCIONES SET LOOKUP CONTROLES - Version 180214 "


#Region " FUNCIONES SET LOOKUP CONTROLES - Version 180211 "


    Public Function SetDataControlsSPCtrlDetails(ByVal sddControlSelected As Control _
        , ByVal sddNombreTabla As String _
        , ByVal sddNombreCampo As String _
        , ByVal sddStoreProc As String) As Object

        ' Built one character at a time from the Tag content up to, but not including, the first
        ' '@'. When no '@' is present it ends up holding the whole content.
        Dim strTableName As String = ""
        ' Gets the part of the Tag content that begins at the first '@', with the '@' itself kept.
        ' It stays empty when the content has no '@'.
        Dim strFieldValueDetail As String = ""
        ' Holds the Tag from position 11 to the end. That is where the "Table@Field" pair sits,
        ' after the fixed-width flag characters.
        Dim strTagContentNFields As String = ""
        ' Holds the single digit from Tag position 8, so it ranges over 0 to 9. It is -1 when that
        ' character is missing or not numeric, and that value is still passed to
        ' FindStoreProcFieldLink.
        Dim intFieldSPNumPos As Integer

        'inicializamos el vector de los valores de salida 
        Dim arrOutputFieldsValues As Object = Nothing

        'objeto combobox
        Dim objcboCombo As System.Windows.Forms.ComboBox
        Dim objtxtTexto As System.Windows.Forms.TextBox
        Dim objlstLista As System.Windows.Forms.ListBox
        Dim objdtmFechaHora As System.Windows.Forms.DateTimePicker
        Dim objchkCheck As System.Windows.Forms.CheckBox
        Dim objoptOption As System.Windows.Forms.RadioButton

        ' This outer handler sits around the whole dispatch. Each case also has its own Try, so
        ' most conversion errors are reported inside the case and never reach here.
        Try

            'Aqui ya estamos en el control, conocemos su tipo y buscamos la posicion del campo en el vector del SP
            Select Case (sddControlSelected.[GetType]().Name.ToUpper())
                ' The case label is compared with GetType().Name upper-cased, which is the short
                ' class name without namespace. A class derived from TextBox under another name
                ' therefore does not land here but in whichever case matches its own name, or in
                ' Case Else.
                Case "TEXTBOX"
                    'Si es un textbox 

                    Try

                        ' Mid returns an empty string when the Tag is shorter than 8 characters,
                        ' so the IsNullOrEmpty test keeps IsNumeric and CInt off a missing
                        ' character. Because VB's And evaluates both sides, IsNumeric still runs
                        ' on the empty string, which yields False.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            ' Only one character is read, so a Tag can point at positions 0 to 9
                            ' and no higher. A digit "7" gives 7.
                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            ' -1 marks a Tag whose position 8 is not numeric, for example 'N',
                            ' 'X', a letter, or absent. For 'N' and 'X' the lookup test below
                            ' already fails on its own clauses.
                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Reached only when the tag is longer than 10 characters, has 'S' at
                            ' position 3, has neither 'N' nor 'X' at position 8, and
                            ' FindStoreProcFieldLink returned True for this position and
                            ' sddStoreProc. VB's And does not short-circuit, so
                            ' FindStoreProcFieldLink runs on every pass, including with -1 and
                            ' with tags of 10 characters or fewer. Right counts Len(Trim(Tag)) -
                            ' 10 and slices the trimmed tag, so the result is positions 11 onward
                            ' of the trimmed tag. For a 20-character tag with 2 trailing spaces,
                            ' the trimmed tag has 18 characters and the 8 taken are positions 11
                            ' to 18.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            ' Scans the content left to right and splits it at the first '@' only.
                            ' For "T@A@B" the table is "T" and the field part is "@A@B".
                            For Each character As Char In strTagContentNFields
                                ' On the first '@' the rest of the content is taken by length and
                                ' the loop stops. Later '@' characters stay inside the field part.
                                If (character = "@") Then
                                    ' The length passed is content length minus table length, so
                                    ' the '@' is included. For content "CLIENTES@NOMBRE" (15
                                    ' characters) and table "CLIENTES" (8), Right takes 7
                                    ' characters, giving "@NOMBRE". Callers therefore have to pass
                                    ' sddNombreCampo with its leading '@' for the comparison below
                                    ' to succeed.
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    ' Characters before any '@' go into the table name. If the
                                    ' content starts with '@', the table name stays empty and the
                                    ' field part is the whole content.
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Both sides are upper-cased with the current culture, so "clientes"
                            ' matches "CLIENTES". A Tag without '@' leaves the field part empty
                            ' and can only match an empty sddNombreCampo. A Nothing table or field
                            ' argument makes ToUpper throw, which the Catch reports with MsgBox.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' The control's name is recorded before conversion. If CDbl, CInt
                                ' or CBool then throws, the module field still names the control
                                ' whose text could not be converted.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' The first Tag character picks the conversion, in either case.
                                ' Any letter other than D, I, S or B assigns nothing, so the
                                ' function returns Nothing even though the name above was
                                ' recorded.
                                Select Case (Microsoft.VisualBasic.Left(sddControlSelected.Tag, 1).ToUpper())
                                    Case "D"
                                        ' Only the exact text "0.00" and an empty box are treated
                                        ' as no value and give Nothing. "0", "0,00" or " 0.00"
                                        ' still go through CDbl and give 0. CDbl parses with the
                                        ' current culture, so "12.5" gives 12.5 only where '.' is
                                        ' the decimal separator; text it cannot parse throws and
                                        ' is reported by the Catch.
                                        If Not sddControlSelected.Text = "0.00" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(sddControlSelected.Text)
                                    Case "I"
                                        ' Integer-typed fields are still returned as Double here.
                                        ' "42" gives 42.0, and "0" or empty gives Nothing.
                                        If Not sddControlSelected.Text = "0" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(sddControlSelected.Text)
                                    Case "S"
                                        ' The emptiness test looks at the untrimmed text, so a box
                                        ' holding only spaces passes it and returns an empty
                                        ' string rather than Nothing.
                                        If Not sddControlSelected.Text = "" Then arrOutputFieldsValues = sddControlSelected.Text.Trim()
                                    Case "B"
                                        ' Here the test trims, so blank text gives Nothing. CBool
                                        ' accepts "True"/"False" and numbers, so "0" gives False
                                        ' and "5" gives True. Other words throw, and the Catch
                                        ' shows the message.
                                        If Not sddControlSelected.Text.Trim = "" Then arrOutputFieldsValues = CBool(sddControlSelected.Text)
                                End Select

                                ' Leaves the function as soon as the matching control is
                                ' converted. A non-matching control falls out of the Select and
                                ' ends at the final Return with Nothing.
                                Return arrOutputFieldsValues
                            End If

                        End If
                        strFieldValueDetail = ""
                        strTableName = ""
                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try
                    'fin del case TextBox


                Case "MASKEDTEXTBOX"


                    ' Same Tag parsing as the TextBox case, applied to controls whose class name
                    ' is MaskedTextBox.
                    Try

                        ' The position digit is read from the untrimmed Tag, while the table/field
                        ' slice below comes from the trimmed Tag. So leading spaces shift the
                        ' slice but not the flag positions.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trim also strips leading spaces, and Right counts from the end. With
                            ' one leading space, the slice starts at the original character 12
                            ' instead of 11, while positions 3 and 8 above were read at their
                            ' original places.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Matching rule as in the TextBox case: the table must equal
                            ' sddNombreTabla and the '@'-prefixed field part must equal
                            ' sddNombreCampo, ignoring case.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                Select Case (Microsoft.VisualBasic.Left(sddControlSelected.Tag, 1).ToUpper())
                                    Case "D"
                                        ' As for TextBox, only the literal "0.00" and empty text
                                        ' count as no value for D fields.
                                        If Not sddControlSelected.Text = "0.00" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(sddControlSelected.Text)
                                    Case "I"
                                        ' Unlike the TextBox case, "0" is not excluded here. A
                                        ' masked box showing "0" returns 0.0 rather than Nothing,
                                        ' while an empty box returns Nothing.
                                        If Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(sddControlSelected.Text)
                                    Case "S"
                                        If Not sddControlSelected.Text = "" Then arrOutputFieldsValues = sddControlSelected.Text.Trim()
                                    Case "B"
                                        If Not sddControlSelected.Text.Trim = "" Then arrOutputFieldsValues = CBool(sddControlSelected.Text)
                                End Select

                                ' Returns the converted value, or Nothing when the type letter or
                                ' the text left it unassigned.
                                Return arrOutputFieldsValues
                            End If

                        End If
                        strFieldValueDetail = ""
                        strTableName = ""
                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try


                ' Standard ComboBox controls, identified by class name; the value comes from the
                ' box's Text, not from a selected item or bound value.
                Case "COMBOBOX"

                    Try

                        ' Position 8 is read the same way as in every other case, so a ComboBox
                        ' Tag follows the same fixed layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' This slice uses the untrimmed Tag. Trailing spaces therefore stay at
                            ' the end of the field part: "CLIENTES@NOMBRE  " yields "@NOMBRE  ",
                            ' which does not equal "@NOMBRE".
                            strTagContentNFields = Microsoft.VisualBasic.Right(sddControlSelected.Tag, Len((sddControlSelected.Tag)) - 10)

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Because the Tag was not trimmed, any stray space in it takes part in
                            ' this comparison.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                Select Case (Microsoft.VisualBasic.Left(sddControlSelected.Tag, 1).ToUpper())
                                    Case "D"
                                        ' For ComboBox, D fields skip only empty text, so "0.00"
                                        ' converts to 0 instead of returning Nothing.
                                        If Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(sddControlSelected.Text)
                                    Case "I"
                                        If Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(sddControlSelected.Text)
                                    Case "S"
                                        ' The untrimmed Text is tested, so a blank-but-spaced
                                        ' entry returns an empty string.
                                        If Not sddControlSelected.Text = "" Then arrOutputFieldsValues = sddControlSelected.Text.Trim()
                                    Case "B"
                                        ' Whitespace-only text gives Nothing; other text must be
                                        ' something CBool accepts.
                                        If Not sddControlSelected.Text.Trim = "" Then arrOutputFieldsValues = CBool(sddControlSelected.Text)
                                End Select

                                ' Exits with the ComboBox value on a match; otherwise execution
                                ' falls through to the final Return.
                                Return arrOutputFieldsValues

                            End If

                        End If


                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try
                    'fin del case COMBO


                Case "AXMASKEDBOX"
                    'Control cnn soporte DBNull 

                Case "DATAGRID"
                    'controles no manejados por este caso

                Case "DATETIMEPICKER"
                    'Control Fecha ( *Soporte DBNULL*)
                    Try

                        ' DateTimePicker controls use the same Tag layout; the type letter at
                        ' position 1 is not consulted in this case.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Untrimmed slice, as in the ComboBox case, so trailing Tag spaces
                            ' become part of the field name.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(sddControlSelected.Tag, Len((sddControlSelected.Tag)) - 10))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Matching here ignores the type letter completely; a D, S or any
                            ' other first character leads to the same date result.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' CType succeeds because this case is reached only when the
                                ' runtime class name is DateTimePicker.
                                objdtmFechaHora = CType(sddControlSelected, System.Windows.Forms.DateTimePicker)
                                ' Value is a DateTime, so on a match this case never returns
                                ' Nothing; the picker's current date and time is always passed
                                ' back.
                                arrOutputFieldsValues = objdtmFechaHora.Value
                                Return arrOutputFieldsValues

                            End If

                        End If

                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try
                    'fin del case DATETIME

                Case "CHECKBOX"
                    'Control Logico *soporta null
                    Try

                        ' CheckBox controls are matched through the same Tag flags; their value
                        ' comes from Checked, not from Text.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Untrimmed slice, so the Tag must not carry trailing spaces after the
                            ' field name for the match below to succeed.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(sddControlSelected.Tag, Len((sddControlSelected.Tag)) - 10))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' As elsewhere, a successful match needs the '@' prefix in
                            ' sddNombreCampo.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' The class-name check above guarantees this cast holds.
                                objchkCheck = CType(sddControlSelected, System.Windows.Forms.CheckBox)
                                ' Checked is True for both the checked and the indeterminate state
                                ' of a three-state box, so only an unchecked box yields False.
                                If objchkCheck.Checked = True Then

                                    ' Returned as a boxed Boolean True.
                                    arrOutputFieldsValues = True

                                ElseIf objchkCheck.Checked = False Then

                                    ' Checked is a plain Boolean, so this branch covers every
                                    ' remaining state and the result is never Nothing on a match.
                                    arrOutputFieldsValues = False

                                End If

                                ' Returns True or False for the matched check box.
                                Return arrOutputFieldsValues

                            End If

                        End If

                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try
                    'fin del case CHECK

                Case "RADIOBUTTON"
                    'Control logico  *soporta null  -> Grupos 
                    Try

                        ' RadioButton controls are handled the same way as check boxes; each
                        ' button in a group needs its own Tag to be read.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Untrimmed slice; trailing spaces would stop the field name from
                            ' matching.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(sddControlSelected.Tag, Len((sddControlSelected.Tag)) - 10))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Only the button whose Tag names the requested table and field is
                            ' read; other buttons of the same group fall through and give Nothing.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' Safe cast here because the case label matched the RadioButton
                                ' class name.
                                objoptOption = CType(sddControlSelected, System.Windows.Forms.RadioButton)
                                ' A button that is not selected in its group returns False rather
                                ' than Nothing.
                                If objoptOption.Checked = True Then

                                    arrOutputFieldsValues = True

                                ElseIf objoptOption.Checked = False Then

                                    arrOutputFieldsValues = False

                                End If

                                ' Returns the Boolean state of the matched button.
                                Return arrOutputFieldsValues

                            End If

                        End If

                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try

                ' Chosen by the class name TextBoxExt. Conversion rules are the same as for
                ' TextBox, including the "0.00" and "0" exclusions.
                Case "TEXTBOXEXT"
                    'Control extendido de usuario estadar. Permite validar los datos introducidos
                    Try

                        ' Same position-8 digit rule as the other cases.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed slice, so trailing spaces in the Tag do not reach the field
                            ' name here.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Case-insensitive comparison of both the table and the '@'-prefixed
                            ' field part.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                Select Case (Microsoft.VisualBasic.Left(sddControlSelected.Tag, 1).ToUpper())
                                    Case "D"
                                        ' D fields skip "0.00" and empty text; other numeric text
                                        ' is parsed with the current culture.
                                        If Not sddControlSelected.Text = "0.00" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(sddControlSelected.Text)
                                    Case "I"
                                        If Not sddControlSelected.Text = "0" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(sddControlSelected.Text)
                                    Case "S"
                                        If Not sddControlSelected.Text = "" Then arrOutputFieldsValues = sddControlSelected.Text.Trim()
                                    Case "B"
                                        If Not sddControlSelected.Text.Trim = "" Then arrOutputFieldsValues = CBool(sddControlSelected.Text)
                                End Select

                                ' Returns the converted value for the matched TextBoxExt.
                                Return arrOutputFieldsValues

                            End If

                        End If

                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try
                    'fin del case TextBoxExt

                Case "CURRENCYTEXTBOX"
                    'Control extendido de usuario estadar. Permite validar los datos introducidos
                    Try

                        ' Controls named CurrencyTextBox; same Tag rules as the other text-like
                        ' cases.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed slice, so trailing spaces are ignored but leading ones shift
                            ' the start.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Match rule unchanged; the field part must carry its '@'.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                Select Case (Microsoft.VisualBasic.Left(sddControlSelected.Tag, 1).ToUpper())
                                    Case "D"
                                        ' D fields skip "0.00" and empty text.
                                        If Not sddControlSelected.Text = "0.00" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(sddControlSelected.Text)
                                    Case "I"
                                        If Not sddControlSelected.Text = "0" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CInt(sddControlSelected.Text)
                                    Case "S"
                                        ' Text is trimmed only after the emptiness test, so
                                        ' spaces-only text returns "".
                                        If Not sddControlSelected.Text = "" Then arrOutputFieldsValues = sddControlSelected.Text.Trim()
                                    Case "B"
                                        ' Blank text gives Nothing; other text goes through CBool.
                                        If Not sddControlSelected.Text.Trim = "" Then arrOutputFieldsValues = CBool(sddControlSelected.Text)
                                End Select

                                ' Returns the value converted for the CurrencyTextBox.
                                Return arrOutputFieldsValues

                            End If

                        End If
                        strFieldValueDetail = ""
                        strTableName = ""
                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try


                Case "PERCENTTEXTBOX"
                    'controles pendientes de revision

                    Try

                        ' Same digit read from Tag position 8 as in the other cases.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed slice starting after the first ten characters of the trimmed
                            ' Tag.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Matching rule is the same as in the text-like cases.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' The control name is recorded on a match, as in every other case.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                Select Case (Microsoft.VisualBasic.Left(sddControlSelected.Tag, 1).ToUpper())
                                    Case "D"
                                        If Not sddControlSelected.Text = "0.00" And Not sddControlSelected.Text = "" Then
                                        End If
                                    Case "I"
                                        If Not sddControlSelected.Text = "0" And Not sddControlSelected.Text = "" Then
                                        End If
                                    Case "S"
                                        If Not sddControlSelected.Text = "" Then
                                        End If
                                    Case "B"
                                        If Not sddControlSelected.Text.Trim = "" Then
                                        End If
                                End Select

                                Return arrOutputFieldsValues

                            End If

                        End If
                        strFieldValueDetail = ""
                        strTableName = ""
                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try

                Case "MASKEDEDITBOX"
                    Try

                        ' Controls named MaskedEditBox; same Tag layout and conversion rules as
                        ' CurrencyTextBox.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed slice, so trailing spaces in the Tag are dropped before the
                            ' split at '@'.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Both names are upper-cased before comparing, so case in the Tag does
                            ' not matter.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                Select Case (Microsoft.VisualBasic.Left(sddControlSelected.Tag, 1).ToUpper())
                                    Case "D"
                                        ' D fields skip the literal "0.00" and empty text.
                                        If Not sddControlSelected.Text = "0.00" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(sddControlSelected.Text)
                                    Case "I"
                                        If Not sddControlSelected.Text = "0" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CInt(sddControlSelected.Text)
                                    Case "S"
                                        ' Spaces-only text passes the test and returns an empty
                                        ' string.
                                        If Not sddControlSelected.Text = "" Then arrOutputFieldsValues = sddControlSelected.Text.Trim()
                                    Case "B"
                                        ' Blank text gives Nothing.
                                        If Not sddControlSelected.Text.Trim = "" Then arrOutputFieldsValues = CBool(sddControlSelected.Text)
                                End Select

                                ' Returns the value converted for the MaskedEditBox.
                                Return arrOutputFieldsValues

                            End If

                        End If
                        strFieldValueDetail = ""
                        strTableName = ""
                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try

                Case "CURRENCYEDIT"

                    Try

                        ' Controls named CurrencyEdit follow the same Tag layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed slice, as in the other currency and masked cases.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Case-insensitive table and field match.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                Select Case (Microsoft.VisualBasic.Left(sddControlSelected.Tag, 1).ToUpper())
                                    Case "D"
                                        ' "0.00" and empty text give Nothing; "0" still converts
                                        ' to 0.
                                        If Not sddControlSelected.Text = "0.00" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(sddControlSelected.Text)
                                    Case "I"
                                        ' Integer conversion with CInt, so "7.5" gives 8 and "6.5"
                                        ' gives 6.
                                        If Not sddControlSelected.Text = "0" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CInt(sddControlSelected.Text)
                                    Case "S"
                                        ' The trimmed text is returned for S fields.
                                        If Not sddControlSelected.Text = "" Then arrOutputFieldsValues = sddControlSelected.Text.Trim()
                                    Case "B"
                                        ' CBool accepts "True", "False" and numeric text.
                                        If Not sddControlSelected.Text.Trim = "" Then arrOutputFieldsValues = CBool(sddControlSelected.Text)
                                End Select

                                ' Returns the converted value for the CurrencyEdit.
                                Return arrOutputFieldsValues

                            End If

                        End If
                        strFieldValueDetail = ""
                        strTableName = ""
                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try

                Case "COMBOBOXBASE"
                    Try

                        ' Controls named ComboBoxBase read the same Tag position.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed slice, so a trailing space after the field name does not
                            ' stop the match.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Matching rule is the same as in the other cases.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' On a match the control name is recorded here as in the other
                                ' cases.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                Select Case (Microsoft.VisualBasic.Left(sddControlSelected.Tag, 1).ToUpper())
                                    Case "D"
                                        If Not sddControlSelected.Text = "0.00" And Not sddControlSelected.Text = "" Then
                                        End If
                                    Case "I"
                                        If Not sddControlSelected.Text = "0" And Not sddControlSelected.Text = "" Then
                                        End If
                                    Case "S"
                                        If Not sddControlSelected.Text = "" Then
                                        End If
                                    Case "B"
                                        If Not sddControlSelected.Text.Trim = "" Then
                                        End If
                                End Select

                                Return arrOutputFieldsValues

                            End If

                        End If
                        strFieldValueDetail = ""
                        strTableName = ""
                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try


                Case "COMBODROPDOWN"
                    Try

                        ' Controls named ComboDropDown use the same Tag layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed Tag slice from the eleventh character of the trimmed string.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Case-insensitive match on table and '@'-prefixed field.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' Records the control name on a match.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                Select Case (Microsoft.VisualBasic.Left(sddControlSelected.Tag, 1).ToUpper())
                                    Case "D"
                                        If Not sddControlSelected.Text = "0.00" And Not sddControlSelected.Text = "" Then
                                        End If
                                    Case "I"
                                        If Not sddControlSelected.Text = "0" And Not sddControlSelected.Text = "" Then
                                        End If
                                    Case "S"
                                        If Not sddControlSelected.Text = "" Then
                                        End If
                                    Case "B"
                                        If Not sddControlSelected.Text.Trim = "" Then
                                        End If
                                End Select

                                Return arrOutputFieldsValues

                            End If

                        End If
                        strFieldValueDetail = ""
                        strTableName = ""
                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try

                Case "COMBOBOXADV"
                    Try

                        ' Controls named ComboBoxAdv; their text is read through a ComboBox
                        ' reference below.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed slice, so trailing spaces in the Tag are ignored.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Same match rule; the cast below happens only after a match.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' Precondition: the control must derive from ComboBox for this
                                ' CType to succeed. Otherwise InvalidCastException is raised
                                ' before the name is recorded, and the Catch shows it.
                                objcboCombo = CType(sddControlSelected, System.Windows.Forms.ComboBox)

                                ' Recorded after the cast, so a failing cast leaves the previous
                                ' name in this module field.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                Select Case (Microsoft.VisualBasic.Left(sddControlSelected.Tag, 1).ToUpper())
                                    Case "D"
                                        ' The test reads Text through the Control reference and
                                        ' the conversion through the ComboBox reference; both
                                        ' refer to the same object. "0.00" and empty text give
                                        ' Nothing.
                                        If Not sddControlSelected.Text = "0.00" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(objcboCombo.Text)
                                    Case "I"
                                        If Not sddControlSelected.Text = "0" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CInt(objcboCombo.Text)
                                    Case "S"
                                        ' Returns the trimmed ComboBox text for S fields.
                                        If Not sddControlSelected.Text = "" Then arrOutputFieldsValues = objcboCombo.Text.Trim()
                                    Case "B"
                                        ' Blank text gives Nothing; other text goes through CBool.
                                        If Not sddControlSelected.Text.Trim = "" Then arrOutputFieldsValues = CBool(objcboCombo.Text)
                                End Select

                                ' Returns the value converted for the ComboBoxAdv.
                                Return arrOutputFieldsValues

                            End If

                        End If
                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try

                Case "COMBOBOXAUTOCOMPLETE"

                    Try

                        ' Controls named ComboBoxAutoComplete share the ComboBoxAdv handling.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed slice, from the eleventh character of the trimmed Tag.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Table and field must both match, ignoring case.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' Requires the control to derive from ComboBox; otherwise the cast
                                ' throws and the Catch reports it.
                                objcboCombo = CType(sddControlSelected, System.Windows.Forms.ComboBox)

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                Select Case (Microsoft.VisualBasic.Left(sddControlSelected.Tag, 1).ToUpper())
                                    Case "D"
                                        ' "0.00" and empty text give Nothing for D fields.
                                        If Not sddControlSelected.Text = "0.00" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(objcboCombo.Text)
                                    Case "I"
                                        If Not sddControlSelected.Text = "0" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CInt(objcboCombo.Text)
                                    Case "S"
                                        ' The emptiness test is on untrimmed text, so spaces-only
                                        ' text returns "".
                                        If Not sddControlSelected.Text = "" Then arrOutputFieldsValues = objcboCombo.Text.Trim()
                                    Case "B"
                                        ' CBool conversion for B fields, skipped when the text is
                                        ' blank.
                                        If Not sddControlSelected.Text.Trim = "" Then arrOutputFieldsValues = CBool(objcboCombo.Text)
                                End Select

                                ' Returns the value converted for the ComboBoxAutoComplete.
                                Return arrOutputFieldsValues

                            End If

                        End If
                        strFieldValueDetail = ""
                        strTableName = ""
                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try


                Case "MULTICOLUMNCOMBOBOX"

                    Try

                        ' Controls named MultiColumnComboBox use the same Tag layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed slice before splitting at '@'.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Same case-insensitive match.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' Requires a ComboBox-derived control for the cast to succeed.
                                objcboCombo = CType(sddControlSelected, System.Windows.Forms.ComboBox)

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                Select Case (Microsoft.VisualBasic.Left(sddControlSelected.Tag, 1).ToUpper())
                                    Case "D"
                                        ' D fields: "0.00" or empty text gives Nothing.
                                        If Not sddControlSelected.Text = "0.00" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CDbl(objcboCombo.Text)
                                    Case "I"
                                        If Not sddControlSelected.Text = "0" And Not sddControlSelected.Text = "" Then arrOutputFieldsValues = CInt(objcboCombo.Text)
                                    Case "S"
                                        ' S fields return the trimmed display text, not an
                                        ' underlying value member.
                                        If Not sddControlSelected.Text = "" Then arrOutputFieldsValues = objcboCombo.Text.Trim()
                                    Case "B"
                                        ' B fields go through CBool when the text is not blank.
                                        If Not sddControlSelected.Text.Trim = "" Then arrOutputFieldsValues = CBool(objcboCombo.Text)
                                End Select

                                ' Returns the value converted for the MultiColumnComboBox.
                                Return arrOutputFieldsValues

                            End If

                        End If
                        strFieldValueDetail = ""
                        strTableName = ""
                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try


                Case "DATETIMEPICKERADV"

                    Try

                        ' Controls named DateTimePickerAdv use the same Tag layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed slice, from the eleventh character of the trimmed Tag.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Same case-insensitive match rule.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' Requires the control to derive from DateTimePicker; otherwise
                                ' the cast throws and the Catch reports it.
                                objdtmFechaHora = CType(sddControlSelected, System.Windows.Forms.DateTimePicker)

                                ' The name is recorded only after the cast has succeeded.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                Return arrOutputFieldsValues

                            End If

                        End If

                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try

                Case "CHECKBOXADV"

                    Try

                        ' Controls named CheckBoxAdv use the same Tag layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Untrimmed slice, so trailing spaces in the Tag become part of the
                            ' field name.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(sddControlSelected.Tag, Len((sddControlSelected.Tag)) - 10))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Matching needs an exact, case-insensitive equality after the
                            ' untrimmed split.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' Recorded before the cast, so a failed cast still leaves this
                                ' control's name in the module field.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' Precondition: the control must derive from CheckBox; if it does
                                ' not, InvalidCastException goes to the Catch and Nothing is
                                ' returned.
                                objchkCheck = CType(sddControlSelected, System.Windows.Forms.CheckBox)
                                ' Checked is assigned directly, giving True for checked or
                                ' indeterminate and False otherwise; it never yields Nothing.
                                arrOutputFieldsValues = objchkCheck.Checked

                                ' Returns the Boolean state of the CheckBoxAdv.
                                Return arrOutputFieldsValues

                            End If

                        End If

                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try

                Case "RADIOBUTTONADV"
                    Try

                        ' Controls named RadioButtonAdv use the same Tag layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Untrimmed slice, as in the CheckBoxAdv case.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(sddControlSelected.Tag, Len((sddControlSelected.Tag)) - 10))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Same case-insensitive match.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' Recorded before the cast below.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' Requires a RadioButton-derived control; otherwise the cast
                                ' throws and the Catch reports it.
                                objoptOption = CType(sddControlSelected, System.Windows.Forms.RadioButton)
                                ' Returns the button's Checked state directly, so an unselected
                                ' button gives False.
                                arrOutputFieldsValues = objoptOption.Checked

                                ' Returns the Boolean state of the RadioButtonAdv.
                                Return arrOutputFieldsValues

                            End If

                        End If

                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try

                Case "MONTHCALENDARADV"

                    Try

                        ' Controls named MonthCalendarAdv use the same Tag layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed slice before the '@' split.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields

                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Matching rule is the same as in the other cases.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' The value is read through a DateTimePicker reference, so the
                                ' control must derive from DateTimePicker or the cast throws into
                                ' the Catch.
                                objdtmFechaHora = CType(sddControlSelected, System.Windows.Forms.DateTimePicker)

                                ' Recorded only after the cast succeeds.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' The picker's DateTime is returned as-is, with no empty-value
                                ' check, so a match always yields a date when the cast holds.
                                arrOutputFieldsValues = objdtmFechaHora.Value

                                ' Returns the date for the MonthCalendarAdv.
                                Return arrOutputFieldsValues

                            End If

                        End If

                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try


                Case "FONTCOMBOBOX"

                    Try

                        ' Controls named FontComboBox use the same Tag layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed slice before splitting table from field.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Same case-insensitive match.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' Requires a ComboBox-derived control for this cast.
                                objcboCombo = CType(sddControlSelected, System.Windows.Forms.ComboBox)

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' The raw Text is returned with no emptiness or type-letter check,
                                ' so an empty box returns "" rather than Nothing, and surrounding
                                ' spaces are kept.
                                arrOutputFieldsValues = objcboCombo.Text

                                ' Returns the untouched text of the FontComboBox.
                                Return arrOutputFieldsValues

                            End If

                        End If
                        strFieldValueDetail = ""
                        strTableName = ""
                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try

                Case "FONTLISTBOX"
                    Try

                        ' Controls named FontListBox use the same Tag layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Trimmed slice before splitting table from field.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Trim(sddControlSelected.Tag), (Len(Microsoft.VisualBasic.Trim(sddControlSelected.Tag)) - 10)))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Same case-insensitive match.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' Requires a ListBox-derived control for this cast.
                                objlstLista = CType(sddControlSelected, System.Windows.Forms.ListBox)

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' ListBox.Text gives the text of the selected item. With nothing
                                ' selected it is typically "", which is returned as-is rather than
                                ' as Nothing.
                                arrOutputFieldsValues = objlstLista.Text

                                ' Returns the text taken from the FontListBox.
                                Return arrOutputFieldsValues

                            End If

                        End If
                        strFieldValueDetail = ""
                        strTableName = ""
                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try


                Case "TRACKBAREX"

                    Try

                        ' Controls named TrackBarEx use the same Tag layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Untrimmed slice, so trailing spaces in the Tag stop the field from
                            ' matching.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(sddControlSelected.Tag, Len((sddControlSelected.Tag)) - 10))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Same case-insensitive match.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' Recorded before the reflection call, so a failure there still
                                ' leaves this control's name in the field.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' Reads a public property named "Value" by reflection and returns
                                ' it boxed, in whatever type the control declares. If the class
                                ' has no such property, GetProperty returns Nothing and the
                                ' GetValue call throws, which the Catch reports.
                                arrOutputFieldsValues = sddControlSelected.GetType().GetProperty("Value").GetValue(sddControlSelected, Nothing)

                                ' Returns the value read by reflection.
                                Return arrOutputFieldsValues

                            End If

                        End If

                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try

                Case "DOMAINUPDOWNEXT"

                    Try

                        ' Controls named DomainUpDownExt use the same Tag layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Untrimmed slice before the '@' split.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(sddControlSelected.Tag, Len((sddControlSelected.Tag)) - 10))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Same case-insensitive match.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' Precondition: the control must derive from TextBox, otherwise
                                ' InvalidCastException goes to the Catch below.
                                objtxtTexto = CType(sddControlSelected, System.Windows.Forms.TextBox)

                                ' The raw Text is returned without a type-letter conversion or an
                                ' emptiness check, so an empty control gives "".
                                arrOutputFieldsValues = objtxtTexto.Text

                                ' Returns the text of the DomainUpDownExt.
                                Return arrOutputFieldsValues

                            End If

                        End If

                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try


                Case "COLORUICONTROL"

                    'controles pendientes

                    Try

                        ' Controls named ColorUIControl use the same Tag layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Untrimmed slice, as in the other untrimmed cases.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(sddControlSelected.Tag, Len((sddControlSelected.Tag)) - 10))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Same case-insensitive match.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' Recorded before the cast below.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                objtxtTexto = CType(sddControlSelected, System.Windows.Forms.TextBox)

                                Return arrOutputFieldsValues

                            End If

                        End If

                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try


                Case "GRIDAWARETEXTBOX"

                    Try

                        ' Controls named GridAwareTextBox use the same Tag layout.
                        If Not String.IsNullOrEmpty(Mid(sddControlSelected.Tag, 8, 1)) And IsNumeric(Mid(sddControlSelected.Tag, 8, 1)) Then

                            intFieldSPNumPos = CInt(Mid(sddControlSelected.Tag, 8, 1))

                        Else

                            intFieldSPNumPos = -1

                        End If

                        'Comprobamos si es un control lookup
                        If (Len((sddControlSelected.Tag)) > 10) And (Mid(sddControlSelected.Tag, 3, 1)) = "S" And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "N") And (Not (Mid(sddControlSelected.Tag, 8, 1)) = "X") And FindStoreProcFieldLink(intFieldSPNumPos, sddStoreProc) = True Then

                            ' Untrimmed slice, so trailing Tag spaces end up in the field name.
                            strTagContentNFields = (Microsoft.VisualBasic.Right(sddControlSelected.Tag, Len((sddControlSelected.Tag)) - 10))

                            For Each character As Char In strTagContentNFields
                                If (character = "@") Then
                                    strFieldValueDetail = Microsoft.VisualBasic.Right(strTagContentNFields, Len(strTagContentNFields) - Len(strTableName))
                                    Exit For
                                Else
                                    strTableName = strTableName & character

                                End If

                            Next

                            ' Same case-insensitive match rule.
                            If strTableName.ToUpper = sddNombreTabla.ToUpper And strFieldValueDetail.ToUpper = sddNombreCampo.ToUpper Then

                                ' Records the control name before the cast, so a failing cast
                                ' leaves this name behind.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' Requires the control to derive from TextBox for this cast.
                                objtxtTexto = CType(sddControlSelected, System.Windows.Forms.TextBox)
                                ' Raw Text is returned with no conversion, so numeric-looking text
                                ' comes back as a String and an empty box gives "".
                                arrOutputFieldsValues = objtxtTexto.Text

                                ' Returns the text of the GridAwareTextBox.
                                Return arrOutputFieldsValues

                            End If

                        End If

                        strFieldValueDetail = ""
                        strTableName = ""

                    Catch ex As Exception
                        'Control de errores
                        MsgBox(Err.Description)
                    End Try

                ' Buttons and any class name not listed above assign nothing, so these controls
                ' always produce Nothing.
                Case "BUTTON"
                    'controles pendientes de revision

                Case Else
                    'Tipo no soportado

            End Select

        Catch ex As Exception
            'Control de errores
        End Try

        ' Reached for every control that did not match, for handled exceptions, and for an
        ' unhandled class name. Because the variable started as Nothing, the caller gets Nothing
        ' in all these cases.
        Return arrOutputFieldsValues

    End Function


#End Region

#End Region


End Module
