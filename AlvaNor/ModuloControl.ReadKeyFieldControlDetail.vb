Partial Module ModuloControl

    ' Busca en el tag del control la tabla y el campo indicados y, si coinciden,
    ' regresa el valor del control convertido segun el tipo indicado en el tag.

    Function SetDataControlsKeyCtrlDetail(ByVal scdControlSelected As Control, _
        ByVal bcStrNombreTabla As String, ByVal scdNombreCampo As String, _
        ByVal scdTipoKeyTablas As String, ByVal scdTipoKeyCampos As String) As Object
        ' Returns the typed value of scdControlSelected when its Tag names bcStrNombreTabla and
        ' scdNombreCampo and its key letter equals one of the two key types; every other path
        ' returns Nothing. A failed conversion inside a branch shows a message box and also ends
        ' in Nothing. An error outside the branches, such as a Nothing control reaching GetType,
        ' is swallowed without a message.
        Dim pstrTextoOriginal As String = ""
        Dim pstrTag As String = ""
        Dim pstrTextoOriginalInver As String = ""
        Dim pobjCheckBox As System.Windows.Forms.CheckBox
        Dim pobjDateTimerPicker As System.Windows.Forms.DateTimePicker
        Dim pobjRadioButton As System.Windows.Forms.RadioButton

        ' Stays Nothing on every path that does not match. It also stays Nothing when a matching
        ' text control is empty, so callers have to read Nothing as "no value", not as an error.
        Dim pdtbObjPadre As Object = Nothing
        ' Tomamos el valor de la propiedad tag del control, y comparamos con el name
        ' para ver si el control debe ser tomado en cuenta (si es texto por ejemplo)

        Try
            ' Dispatch is on the exact runtime class name, upper-cased and without namespace. A
            ' subclass with any other class name matches no case and yields Nothing, even when it
            ' derives from a listed control.
            Select Case scdControlSelected.GetType().Name.ToUpper
                Case "TEXTBOX"
                    Try
                        ' Tag layout by position: character 1 is the value type (D, I, S or B),
                        ' character 3 must be "S", character 4 is the key type, and everything
                        ' after character 10 is "Table@Field". For example
                        ' "S_SK000000CLIENTES@CLAVE" passes this test when either key type
                        ' argument is "K". Len of a Nothing Tag is 0, so untagged controls are
                        ' skipped. And does not short-circuit, so the Mid calls still run on short
                        ' tags; Mid returns an empty string when the start lies past the end, so a
                        ' short tag fails the test instead of throwing.
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            ' The count and the cut both use the trimmed Tag, so the cut falls
                            ' after character 10 of it. For "S_SK000000CLIENTES@CLAVE"
                            ' (24 characters) it keeps the last 14: "CLIENTES@CLAVE".
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            For Each uc As Char In pstrTextoOriginal
                                ' Everything before the first "@" becomes the table name. The
                                ' field is the rest of the string counted from the "@" itself, so
                                ' "CLIENTES@CLAVE" gives table "CLIENTES" and field "@CLAVE", and
                                ' the caller's field name must include the leading "@". A second
                                ' "@" stays inside the field. With no "@" at all, the whole
                                ' remainder becomes the table and the field stays "", which
                                ' matches only an empty field name.
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next

                            ' si pertenece entonces comparamos el nombre de la tabla
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then

                                '  verificamos el typo 
                                ' y extraemos la varible
                                Select Case Left(scdControlSelected.Tag, 1).ToUpper()
                                    ' The table and field comparison above ignores case. The type
                                    ' letter is upper-cased too, so "d" and "D" behave alike. Any
                                    ' letter other than D, I, S or B leaves the result Nothing.
                                    Case "D" ' si es de tipo dobule
                                        ' Text that is exactly "0.00" is treated like empty text
                                        ' and gives Nothing, but "0", "0.0" or "0.000" convert to
                                        ' 0. CDbl parses with the current culture, so under en-US
                                        ' "1,234.50" gives 1234.5. Text that does not parse
                                        ' throws, shows the message box and returns Nothing.
                                        If scdControlSelected.Text <> "0.00" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    ' CDbl is used here as well, so an integer field comes back as
                                    ' a Double ("12" gives 12.0) and "0" gives 0. The combo
                                    ' branches below return an Integer instead.
                                    Case "I" ' si es integer
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    ' Returned exactly as typed, surrounding spaces included; the
                                    ' combo branches trim.
                                    Case "S" ' si es string
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = scdControlSelected.Text.ToString()
                                        End If
                                    ' CBool accepts "True" or "False" in any case and numeric
                                    ' text, where "0" is False and any other number is True. Any
                                    ' other text throws, shows the message box and returns
                                    ' Nothing.
                                    Case "B" ' si es boolean
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CBool(scdControlSelected.Text) ' nadamas va a generar un valor
                                        End If
                                End Select
                                Return pdtbObjPadre()

                            End If
                        End If

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        ' Inside a Catch, Err holds the caught exception, so the user sees its
                        ' message. The result is assigned only after a successful conversion, so
                        ' the function then returns Nothing.
                        MsgBox(Err.Description)
                    End Try

                ' Same tag handling and conversions as TEXTBOX. Text here follows the control's
                ' TextMaskFormat, which includes literal characters by default, so mask literals
                ' reach CDbl and CBool as part of the value.
                Case "MASKEDTEXTBOX"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next

                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                ' si pertenece extrae la variable
                                Select Case Left(scdControlSelected.Tag, 1).ToUpper()
                                    Case "D" ' si es de tipo dobule
                                        If scdControlSelected.Text <> "0.00" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    Case "I" ' si es integer
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    Case "S" ' si es string
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = scdControlSelected.Text.ToString()
                                        End If
                                    Case "B" ' si es boolean
                                        ' The raw text comes back as a String, not a Boolean, and
                                        ' empty text returns "" instead of Nothing.
                                        pdtbObjPadre = scdControlSelected.Text
                                End Select
                                Return pdtbObjPadre()
                            End If
                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Unlike TEXTBOX, Right is applied to the untrimmed Tag, so trailing spaces in the
                ' Tag end up in the field name and prevent a match.
                Case "COMBOBOX"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(scdControlSelected.Tag, Len(scdControlSelected.Tag) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                ' si pertenece extrae la variable
                                Select Case Left(scdControlSelected.Tag, 1).ToUpper()
                                    Case "D" ' si es de tipo dobule
                                        ' There is no "0.00" check in this branch, so "0.00"
                                        ' converts to 0 instead of giving Nothing.
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    Case "I" ' si es integer
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    Case "S" ' si es string
                                        If scdControlSelected.Text <> "" Then
                                            ' Trimmed, so " ABC " is returned as "ABC".
                                            pdtbObjPadre = scdControlSelected.Text.Trim()
                                        End If
                                    Case "B" ' si es boolean
                                        ' As in MASKEDTEXTBOX, the text comes back as a String and
                                        ' empty text gives "".
                                        pdtbObjPadre = scdControlSelected.Text
                                End Select
                                Return pdtbObjPadre()
                            End If
                        End If

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Visual Basic cases do not fall through. AXMASKEDBOX and DATAGRID therefore run
                ' nothing and return Nothing, as BUTTON does, and do not share the DATETIMEPICKER
                ' code below.
                Case "AXMASKEDBOX"
                Case "DATAGRID"
                ' The type letter in the Tag is ignored here. A match always returns Value as a
                ' Date and never Nothing, even when the picker's check box is unchecked, because
                ' Value keeps a date in that state.
                Case "DATETIMEPICKER"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(scdControlSelected.Tag, Len(scdControlSelected.Tag) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next

                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                ' si pertenece extrae la variable
                                pobjDateTimerPicker = CType(scdControlSelected, System.Windows.Forms.DateTimePicker)

                                ' Value is read only after the table and field match, so a picker
                                ' belonging to another field is never read.
                                pdtbObjPadre = pobjDateTimerPicker.Value()

                                Return pdtbObjPadre
                            End If
                        End If

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' The type letter is ignored and Checked comes back as a Boolean. Checked is True
                ' for the Indeterminate state as well as Checked, so a three-state box cannot
                ' return a third value.
                Case "CHECKBOX"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(scdControlSelected.Tag, Len(scdControlSelected.Tag) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            '    compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                '    si pertenece extrae la variable
                                pobjCheckBox = CType(scdControlSelected, System.Windows.Forms.CheckBox)
                                pdtbObjPadre = pobjCheckBox.Checked

                                Return pdtbObjPadre()
                            End If
                        End If

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' The type letter is ignored; a match returns Checked as a Boolean and never
                ' Nothing.
                Case "RADIOBUTTON"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(scdControlSelected.Tag, Len(scdControlSelected.Tag) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                ' si pertenece extrae la variable
                                pobjRadioButton = CType(scdControlSelected, System.Windows.Forms.RadioButton)
                                pdtbObjPadre = pobjRadioButton.Checked

                                Return pdtbObjPadre()
                            End If

                        End If

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Selected by class name, then handled exactly like TEXTBOX, including the "0.00"
                ' rule for D and CDbl for I.
                Case "TEXTBOXEXT"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            ' si pertenece entonces compara los nombres de las tablas
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                ' si pertenece extrae la variable
                                ' verificamos el tipo 
                                ' y extraemos la varible
                                Select Case Left(scdControlSelected.Tag, 1).ToUpper()
                                    Case "D" ' si es de tipo dobule
                                        If scdControlSelected.Text <> "0.00" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    Case "I" ' si es integer
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    Case "S" ' si es string
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = scdControlSelected.Text.ToString()
                                        End If
                                    Case "B" ' si es boolean
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CBool(scdControlSelected.Text) ' nadamas va a generar un valor
                                        End If
                                End Select
                                Return pdtbObjPadre()

                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Handled exactly like TEXTBOX. Whatever text the control shows is what CDbl
                ' receives, parsed with the current culture.
                Case "CURRENCYTEXTBOX"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            ' si pertenece entonces compara los nombres de las tablas
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then

                                ' verificamos el tipo 
                                ' y extraemos la varible
                                Select Case Left(scdControlSelected.Tag, 1).ToUpper()
                                    Case "D" ' si es de tipo dobule
                                        If scdControlSelected.Text <> "0.00" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    Case "I" ' si es integer
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    Case "S" ' si es string
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = scdControlSelected.Text.ToString()
                                        End If
                                    Case "B" ' si es boolean
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CBool(scdControlSelected.Text) ' nadamas va a generar un valor
                                        End If
                                End Select
                                Return pdtbObjPadre()

                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' On a match this branch casts the control to TextBox, so it must derive from
                ' TextBox; otherwise the cast throws and the message box appears.
                Case "PERCENTTEXTBOX"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            ' si pertenece entonces compara los nombres de las tablas
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                ' si pertenece extrae la variable
                                ' verificamos el tipo 
                                ' y extraemos la varible
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name
                                Dim txtMasked As System.Windows.Forms.TextBox
                                txtMasked = CType(scdControlSelected, System.Windows.Forms.TextBox)
                                Select Case Left(scdControlSelected.Tag, 1).ToUpper()
                                    Case "D" ' si es de tipo dobule
                                        If scdControlSelected.Text <> "0.00" And scdControlSelected.Text <> "" Then
                                        End If
                                    Case "I" ' si es integer
                                        If scdControlSelected.Text <> "0" And scdControlSelected.Text <> "" Then
                                        End If
                                    Case "S" ' si es string
                                        If scdControlSelected.Text <> "" Then
                                            ' Trimmed before returning, unlike the TEXTBOX string
                                            ' branch.
                                            pdtbObjPadre = txtMasked.Text.Trim
                                        End If
                                    Case "B" ' si es boolean
                                        ' Blank text, spaces included, gives Nothing here because
                                        ' the test trims before comparing.
                                        If scdControlSelected.Text.Trim() <> "" Then
                                            pdtbObjPadre = CBool(txtMasked.Text)
                                        End If

                                End Select
                                Return pdtbObjPadre
                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Handled exactly like TEXTBOX, except that B goes through CBool with no extra
                ' comment on the result.
                Case "MASKEDEDITBOX"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then

                                ' si pertenece extrae la variable
                                Select Case Left(scdControlSelected.Tag, 1).ToUpper()
                                    Case "D" ' si es de tipo dobule
                                        If scdControlSelected.Text <> "0.00" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    Case "I" ' si es integer
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    Case "S" ' si es string
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = scdControlSelected.Text.ToString()
                                        End If
                                    Case "B" ' si es boolean
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CBool(scdControlSelected.Text)
                                        End If
                                End Select
                                Return pdtbObjPadre()

                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try


                ' Handled exactly like TEXTBOX; D skips only the literal text "0.00".
                Case "CURRENCYEDIT"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                ' si pertenece extrae la variable
                                Select Case Left(scdControlSelected.Tag, 1).ToUpper()
                                    Case "D" ' si es de tipo dobule
                                        If scdControlSelected.Text <> "0.00" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    Case "I" ' si es integer
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(scdControlSelected.Text)
                                        End If
                                    Case "S" ' si es string
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = scdControlSelected.Text.ToString()
                                        End If
                                    Case "B" ' si es boolean
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CBool(scdControlSelected.Text)
                                        End If
                                End Select
                                Return pdtbObjPadre()

                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Combo-style controls are cast to ComboBox after a match, so the class must
                ' derive from ComboBox or the cast throws into the message box.
                Case "COMBOBOXBASE"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then

                                ' si pertenece extrae la variable
                                Dim cboBox As System.Windows.Forms.ComboBox
                                cboBox = CType(scdControlSelected, System.Windows.Forms.ComboBox)
                                ' Stores the matched control's name before any conversion, so
                                ' after a failed conversion it still names this control. The
                                ' TEXTBOX, MASKEDTEXTBOX, COMBOBOX, DATETIMEPICKER, CHECKBOX,
                                ' RADIOBUTTON, TEXTBOXEXT, CURRENCYTEXTBOX, MASKEDEDITBOX and
                                ' CURRENCYEDIT branches never assign it, so after those it holds
                                ' whatever an earlier call left there.
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name
                                Select Case Left(scdControlSelected.Tag, 1).ToUpper()
                                    Case "D" ' si es de tipo dobule
                                        ' "0.00" gives Nothing, as in TEXTBOX; "0" still converts
                                        ' to 0.0.
                                        If scdControlSelected.Text <> "0.00" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(cboBox.Text)
                                        End If
                                    Case "I" ' si es integer
                                        ' Here "0" gives Nothing. CInt rounds halves to the even
                                        ' integer, so "2.5" gives 2 and "3.5" gives 4. Text
                                        ' outside the Int32 range throws OverflowException, which
                                        ' ends in the message box and Nothing.
                                        If scdControlSelected.Text <> "0" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CInt(cboBox.Text)
                                        End If
                                    Case "S" ' si es string
                                        If scdControlSelected.Text <> "" Then
                                            ' Trimmed, like the COMBOBOX string branch.
                                            pdtbObjPadre = cboBox.Text.Trim
                                        End If
                                    Case "B" ' si es boolean
                                        ' Blank text made only of spaces gives Nothing, because
                                        ' the test trims before comparing.
                                        If scdControlSelected.Text.Trim() <> "" Then
                                            pdtbObjPadre = CBool(cboBox.Text)
                                        End If
                                End Select
                                Return pdtbObjPadre

                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "COMBODROPDOWN"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next

                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then

                                ' si pertenece extrae la variable
                                Dim cboBox As System.Windows.Forms.ComboBox
                                ' The cast runs on every match, so a control not derived from
                                ' ComboBox throws here before the type letter is looked at.
                                cboBox = CType(scdControlSelected, System.Windows.Forms.ComboBox)
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name

                                Select Case Left(scdControlSelected.Tag, 1).ToUpper()
                                    Case "D" ' si es de tipo dobule
                                        If scdControlSelected.Text <> "0.00" And scdControlSelected.Text <> "" Then
                                        End If
                                    Case "I" ' si es integer
                                        If scdControlSelected.Text <> "0" And scdControlSelected.Text <> "" Then
                                        End If

                                    Case "S" ' si es string
                                        If scdControlSelected.Text <> "" Then
                                        End If
                                    Case "B" ' si es boolean
                                        If scdControlSelected.Text.Trim() <> "" Then
                                        End If
                                End Select
                                Return pdtbObjPadre
                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "COMBOBOXADV"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next

                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then

                                ' si pertenece extrae la variable
                                Dim cboBox As System.Windows.Forms.ComboBox
                                cboBox = CType(scdControlSelected, System.Windows.Forms.ComboBox)
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name

                                Select Case Left(scdControlSelected.Tag, 1).ToUpper()
                                    Case "D" ' si es de tipo dobule
                                        If scdControlSelected.Text <> "0.00" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(cboBox.Text)
                                        End If
                                    Case "I" ' si es integer
                                        If scdControlSelected.Text <> "0" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CInt(cboBox.Text)
                                        End If
                                    Case "S" ' si es string
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = cboBox.Text.Trim
                                        End If
                                    Case "B" ' si es boolean
                                        If scdControlSelected.Text.Trim() <> "" Then
                                            pdtbObjPadre = CBool(cboBox.Text)
                                        End If
                                End Select
                                Return pdtbObjPadre
                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Same tag handling, cast and conversions as COMBOBOXBASE.
                Case "COMBOBOXAUTOCOMPLETE"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next

                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then

                                ' si pertenece extrae la variable
                                Dim cboBox As System.Windows.Forms.ComboBox
                                cboBox = CType(scdControlSelected, System.Windows.Forms.ComboBox)
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name

                                Select Case Left(scdControlSelected.Tag, 1).ToUpper()
                                    Case "D" ' si es de tipo dobule
                                        If scdControlSelected.Text <> "0.00" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(cboBox.Text)
                                        End If
                                    Case "I" ' si es integer
                                        If scdControlSelected.Text <> "0" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CInt(cboBox.Text)
                                        End If
                                    Case "S" ' si es string
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = cboBox.Text.Trim
                                        End If
                                    Case "B" ' si es boolean
                                        If scdControlSelected.Text.Trim() <> "" Then
                                            pdtbObjPadre = CBool(cboBox.Text)
                                        End If
                                End Select
                                Return pdtbObjPadre
                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Same tag handling, cast and conversions as COMBOBOXBASE. Text is whatever the
                ' combo displays, not a value from another column.
                Case "MULTICOLUMNCOMBOBOX"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next

                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then

                                ' si pertenece extrae la variable
                                Dim cboBox As System.Windows.Forms.ComboBox
                                cboBox = CType(scdControlSelected, System.Windows.Forms.ComboBox)
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name

                                Select Case Left(scdControlSelected.Tag, 1).ToUpper()
                                    Case "D" ' si es de tipo dobule
                                        If scdControlSelected.Text <> "0.00" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CDbl(cboBox.Text)
                                        End If
                                    Case "I" ' si es integer
                                        If scdControlSelected.Text <> "0" And scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = CInt(cboBox.Text)
                                        End If
                                    Case "S" ' si es string
                                        If scdControlSelected.Text <> "" Then
                                            pdtbObjPadre = cboBox.Text.Trim
                                        End If
                                    Case "B" ' si es boolean
                                        If scdControlSelected.Text.Trim() <> "" Then
                                            pdtbObjPadre = CBool(cboBox.Text)
                                        End If
                                End Select
                                Return pdtbObjPadre
                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Same as DATETIMEPICKER: the type letter is ignored and a match always returns
                ' Value as a Date. The only difference is that the control name is recorded first.
                Case "DATETIMEPICKERADV"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next

                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                ' si pertenece extrae la variable
                                pobjDateTimerPicker = CType(scdControlSelected, System.Windows.Forms.DateTimePicker)
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name
                                pdtbObjPadre = pobjDateTimerPicker.Value()
                                Return pdtbObjPadre
                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' The type letter is ignored. Checked comes back as a Boolean, and a match never
                ' returns Nothing.
                Case "CHECKBOXADV"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name
                                ' si pertenece extrae la variable
                                pobjCheckBox = CType(scdControlSelected, System.Windows.Forms.CheckBox)
                                pdtbObjPadre = pobjCheckBox.Checked()
                                Return pdtbObjPadre
                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' The type letter is ignored. Checked comes back as a Boolean, and a match never
                ' returns Nothing.
                Case "RADIOBUTTONADV"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name
                                ' si pertenece extrae la variable
                                pobjRadioButton = CType(scdControlSelected, System.Windows.Forms.RadioButton)
                                pdtbObjPadre = pobjRadioButton.Checked()
                                Return pdtbObjPadre
                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' The value is read through a DateTimePicker cast, so the control must derive from
                ' DateTimePicker; any other base makes the cast throw into the message box.
                Case "MONTHCALENDARADV"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next

                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then

                                ' si pertenece extrae la variable
                                Dim monCal As System.Windows.Forms.DateTimePicker
                                monCal = CType(scdControlSelected, System.Windows.Forms.DateTimePicker)
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name

                                ' Value is a Date, so on a match this branch never returns
                                ' Nothing.
                                pdtbObjPadre = monCal.Value()
                                Return pdtbObjPadre
                            End If

                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' The type letter is ignored. The control's Text comes back as a String, so an
                ' empty selection returns "" and never Nothing.
                Case "FONTCOMBOBOX"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                Dim fontCombo As System.Windows.Forms.ComboBox
                                fontCombo = CType(scdControlSelected, System.Windows.Forms.ComboBox)
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name
                                pdtbObjPadre = fontCombo.Text
                                Return pdtbObjPadre
                            End If
                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' The type letter is ignored. ListBox.Text is the text of the selected item, and
                ' it is "" when nothing is selected.
                Case "FONTLISTBOX"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                Dim fontCombo As System.Windows.Forms.ListBox
                                fontCombo = CType(scdControlSelected, System.Windows.Forms.ListBox)
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name
                                ' Never Nothing on a match; an empty selection returns "".
                                pdtbObjPadre = fontCombo.Text
                                Return pdtbObjPadre
                            End If
                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try


                Case "TRACKBAREX"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name
                                Dim txtTrackBarValor As System.Windows.Forms.TextBox
                                txtTrackBarValor = CType(scdControlSelected, System.Windows.Forms.TextBox)
                                Return pdtbObjPadre
                            End If
                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' The control is cast to TextBox, so it must derive from TextBox. The type letter
                ' is ignored and Text comes back untrimmed, with "" for an empty box.
                Case "DOMAINUPDOWNEXT"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next

                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name
                                Dim txtDomainUpDownExt As System.Windows.Forms.TextBox
                                txtDomainUpDownExt = CType(scdControlSelected, System.Windows.Forms.TextBox)
                                pdtbObjPadre = txtDomainUpDownExt.Text
                                Return pdtbObjPadre
                            End If
                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "COLORUICONTROL"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name
                                Dim txtColorUIControl As System.Windows.Forms.TextBox
                                txtColorUIControl = CType(scdControlSelected, System.Windows.Forms.TextBox)
                                Return pdtbObjPadre
                            End If
                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try


                ' The control is cast to TextBox and its Text comes back untrimmed regardless of
                ' the type letter, so an empty box returns "", not Nothing.
                Case "GRIDAWARETEXTBOX"
                    Try
                        If Len(scdControlSelected.Tag) > 10 And Mid(scdControlSelected.Tag, 3, 1) = "S" _
                         And (Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyCampos Or Mid(scdControlSelected.Tag, 4, 1) = scdTipoKeyTablas) Then
                            pstrTextoOriginal = Microsoft.VisualBasic.Right(Trim(scdControlSelected.Tag), Len(Trim(scdControlSelected.Tag)) - 10)
                            ' invertimos el tag quitando los paids de la variable y deja la tabla en pstrTextoOriginalInver al cicerrarse el tag
                            ' para encontrar el nombre del campo y el de la tabla
                            For Each uc As Char In pstrTextoOriginal
                                If uc = "@" Then
                                    pstrTag = Microsoft.VisualBasic.Right(pstrTextoOriginal, Len(pstrTextoOriginal) - Len(pstrTextoOriginalInver))
                                    Exit For
                                Else
                                    pstrTextoOriginalInver = pstrTextoOriginalInver + uc
                                End If
                            Next
                            'compara los nombres de las tablas para ver las Key
                            If pstrTextoOriginalInver.ToUpper = bcStrNombreTabla.ToUpper And pstrTag.ToUpper = scdNombreCampo.ToUpper Then
                                m_lvStrNombreControlErrorCtrl = scdControlSelected.Name
                                Dim txtGridAwareTextBox As System.Windows.Forms.TextBox
                                txtGridAwareTextBox = CType(scdControlSelected, System.Windows.Forms.TextBox)
                                pdtbObjPadre = txtGridAwareTextBox.Text()
                                Return pdtbObjPadre
                            End If
                        End If ''''''  fin del 10

                        'limpiamos el tag
                        pstrTag = ""
                        pstrTextoOriginalInver = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "BUTTON"
            End Select
        Catch ex As Exception
        End Try

        ' Reached only when no branch returned. Every branch that assigns a value returns right
        ' after, so the result here is always Nothing.
        Return pdtbObjPadre
    End Function
End Module
