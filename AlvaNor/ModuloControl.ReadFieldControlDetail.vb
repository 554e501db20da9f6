' Reads the value of one Windows Forms control for a requested table and field. Each control's Tag
' carries a type letter in its first character, an S in its third, and a TABLE@FIELD key from its
' eleventh character on. The single function branches on the control's runtime class name and
' parses the Tag the same way in each branch. When the table and field match, ignoring case, it
' stores the control's name in the module field m_lvStrNombreControlErrorCtrl and then converts
' the control's text, date or check state. Exceptions inside a branch are shown in a message box;
' anything else is swallowed.
Imports System.Data.SqlClient

Partial Module ModuloControl

#Region "DATA CONTROLS RESOLUTION"


    ''' <summary>
    ''' Returns Object, because no return type is declared. The result is whatever was last assigned
    ''' to the function name before Exit Function, or Nothing. Callers must test for Nothing,
    ''' because an unmatched Tag, an empty text, an unlisted class and a caught exception all end
    ''' the same way. The two name arguments are only read once a Tag passes the first filter. A
    ''' Nothing for either then throws at ToUpper inside the branch's Try, and that error is shown
    ''' as a message box.
    ''' </summary>
    Public Function SetDataControlsCtrlDetails(ByVal sddControlSelected As System.Windows.Forms.Control, ByVal sddNombreTabla As String, ByVal sddNombreCampo As String)
        ' Holds one character of the Tag's tail at a time while the loop searches for the first @
        ' separator.
        Dim lvStrVarTemp1 As Char
        ' Table part of the Tag, built by appending one character per pass. It stops growing at
        ' the first @, or takes the whole tail when the tail has no @.
        Dim lvStrNombreTablaEstractTemp As String
        ' Field part of the Tag. It stays empty when the tail holds no @, so such a Tag only
        ' matches when sddNombreCampo is empty as well.
        Dim lvStrNombreCampoEstractTemp As String
        ' Everything after the tenth character of the Tag. This is the text that the loop splits
        ' into table and field.
        Dim lvStrCampoEstractTemp As String
        ' All three start empty because the table part is built by appending. A leftover value
        ' would prefix every extracted table name and no Tag would match.
        lvStrNombreCampoEstractTemp = ""
        lvStrNombreTablaEstractTemp = ""
        lvStrCampoEstractTemp = ""
        ' This outer Try only sees exceptions raised outside the per-case Try blocks. An example
        ' is the NullReferenceException from GetType when sddControlSelected is Nothing. Its empty
        ' Catch ends the function with Nothing and shows no message.
        Try
            'OBTENEMOS LAS PROPIEDADES DEL CONTROL IDENTIFICADO COMO SELECCIONADO
            Select Case sddControlSelected.GetType.Name.ToUpper
                ' GetType.Name is the short runtime class name, upper-cased. Only a control whose
                ' own class is named TextBox lands here; a subclass with a different name goes to
                ' its own case or to none. In this case the tail is cut from the trimmed Tag,
                ' while the type letter and the S test read the untrimmed Tag. Leading spaces in a
                ' Tag therefore shift the cut away from the positions the filter checked.
                Case "TEXTBOX"
                    ' Conversion failures below, such as CInt on text that is not a number, land
                    ' in this case's Catch. The error is shown there and the function then returns
                    ' Nothing.
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            ' The tail length comes from the trimmed tag, so the cut starts at
                            ' its character 11. For example, a
                            ' 25-character tag whose last 15 characters are CLIENTES@NOMBRE gives
                            ' 25 - 10 = 15, so exactly CLIENTES@NOMBRE is kept. A tag of exactly
                            ' 10 characters never reaches this line. A tag of 11 characters leaves
                            ' a single character for the table part.
                            lvStrCampoEstractTemp = Right(Trim(sddControlSelected.Tag), Len(Trim(sddControlSelected.Tag)) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                ' At the first @, the field part is taken as the tail's last
                                ' Len(tail) - Len(table) characters, which begins at the @ itself.
                                ' For CLIENTES@NOMBRE the table part is CLIENTES, 15 - 8 = 7, and
                                ' the field part is @NOMBRE. A match therefore needs
                                ' sddNombreCampo to carry that leading @. Only the first @ splits
                                ' the tail; any later @ stays inside the field part.
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                ' Runs only for characters before the first @, so the @ never
                                ' enters the table part. When the tail starts with @, the table
                                ' part stays empty and the field part is the whole tail. When
                                ' there is no @, the loop ends with the whole tail as the table
                                ' part.
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            ' Both sides are upper-cased, so clientes and CLIENTES match. VB's And
                            ' evaluates both comparisons every time, with no short-circuit. When
                            ' either comparison fails, control drops to the clearing of the
                            ' temporaries below and the function returns Nothing.
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                'ESTRACTAMOS EL  PRIMER CARACTER DE LA IDENTIFICACION EN EL TAG DEL CONTROL LEIDO.
                                'ESTE INDICA EL TIPO DE DATO PARA LA VALIDACIÓN CORRESPONSIENTE
                                Select Case Left(sddControlSelected.Tag, 1).ToUpper
                                    ' The type letter is the Tag's first character, upper-cased,
                                    ' so d and D behave alike. By this point the control's name is
                                    ' already in m_lvStrNombreControlErrorCtrl, so a conversion
                                    ' that throws below leaves that field naming this control. A
                                    ' letter other than D, I, S or B assigns nothing, and the
                                    ' match returns Nothing.
                                    Case "D"
                                        ' Both branches convert with CDbl. Non-empty text other
                                        ' than 0.00 goes through the first, and exactly 0.00
                                        ' through the second, giving 0. Only empty text leaves the
                                        ' result unassigned, so an empty D box returns Nothing.
                                        ' CDbl follows the current culture's decimal separator.
                                        If sddControlSelected.Text <> "0.00" And sddControlSelected.Text <> "" Then
                                            ' CDbl on text such as 12.50 yields the Double 12.5.
                                            ' Text that is not numeric, like a lone minus sign,
                                            ' throws and is reported by the Catch.
                                            SetDataControlsCtrlDetails = CDbl(sddControlSelected.Text)
                                        ElseIf sddControlSelected.Text = "0.00" Then
                                            SetDataControlsCtrlDetails = CDbl(sddControlSelected.Text)
                                        End If
                                    ' CInt rounds halves to the nearest even number, so 2.5 gives
                                    ' 2 and 3.5 gives 4. Text beyond the Integer range or not
                                    ' numeric throws and is shown by the Catch. Empty text returns
                                    ' Nothing.
                                    Case "I"
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = CInt(sddControlSelected.Text)
                                        End If
                                    ' S has no empty-text guard in this case, so an empty or blank
                                    ' TextBox returns an empty string rather than Nothing.
                                    Case "S"
                                        SetDataControlsCtrlDetails = sddControlSelected.Text.Trim
                                    ' The guard trims the text, but CBool receives the untrimmed
                                    ' text. CBool accepts True or False in any letter case, and
                                    ' numeric text, where 0 gives False and any other number True.
                                    ' Anything else throws and is reported below.
                                    Case "B"
                                        If sddControlSelected.Text.Trim <> "" Then
                                            SetDataControlsCtrlDetails = CBool(sddControlSelected.Text)
                                        End If
                                End Select
                                ' Leaves at once after a match, skipping the clearing of the
                                ' temporaries and all later cases. The value assigned above, or
                                ' Nothing, is returned.
                                Exit Function
                            End If
                        End If
                        ' Reached when the Tag has ten characters or fewer, lacks S as its third
                        ' character, or names another table or field. The temporaries are cleared
                        ' before leaving.
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        ' Exit Try jumps past the Catch to the end of the Select and then of the
                        ' function, so the result is Nothing.
                        Exit Try
                    Catch ex As Exception
                        ' Inside a Catch, Err.Description holds the caught exception's message,
                        ' such as a cast error from CDbl. Nothing is rethrown, and the function
                        ' goes on to return Nothing.
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' Tag parsing is the same as in the TEXTBOX case. The D and S branches below
                ' differ in how they treat zero and empty text.
                Case "MASKEDTEXTBOX"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            ' The length test read the untrimmed Tag. If trimming leaves exactly
                            ' ten characters, Right gets a length of 0 and the tail is empty. If
                            ' it leaves fewer, the length is negative, Right throws, and the Catch
                            ' shows the error.
                            lvStrCampoEstractTemp = Right(Trim(sddControlSelected.Tag), Len(Trim(sddControlSelected.Tag)) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                'ESTRACTAMOS EL  PRIMER CARACTER DE LA IDENTIFICACION EN EL TAG DEL CONTROL LEIDO.
                                'ESTE INDICA EL TIPO DE DATO PARA LA VALIDACIÓN CORRESPONSIENTE
                                Select Case Left(sddControlSelected.Tag, 1).ToUpper
                                    Case "D"
                                        ' Here 0.00 is skipped as well as empty text, so a masked
                                        ' box showing 0.00 returns Nothing instead of 0, unlike
                                        ' the TEXTBOX case. Text with mask placeholders left in it
                                        ' reaches CDbl as is.
                                        If sddControlSelected.Text <> "0.00" And sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = CDbl(sddControlSelected.Text)
                                        End If
                                    Case "I"
                                        ' Empty text returns Nothing. Any other text goes through
                                        ' CInt with the same rounding and failure rules as in the
                                        ' TEXTBOX case.
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = CInt(sddControlSelected.Text)
                                        End If
                                    Case "S"
                                        ' The guard compares the untrimmed text, so an empty box
                                        ' returns Nothing. A box holding only spaces passes the
                                        ' guard and returns an empty string after Trim.
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = sddControlSelected.Text.Trim
                                        End If
                                    Case "B"
                                        If sddControlSelected.Text.Trim <> "" Then
                                            SetDataControlsCtrlDetails = CBool(sddControlSelected.Text)
                                        End If
                                End Select
                                ' A matched masked box always leaves here, even when the branch
                                ' above assigned nothing.
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' This case cuts the tail from the untrimmed Tag. A trailing space in the Tag
                ' stays at the end of the field part, so @NOMBRE followed by a space no longer
                ' equals @NOMBRE.
                Case "COMBOBOX"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            ' The filter guarantees that Len(Tag) is at least 11, and the same
                            ' untrimmed length is used here. The tail is therefore always at least
                            ' one character, and Right cannot get a negative length in this case.
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                'ESTRACTAMOS EL  PRIMER CARACTER DE LA IDENTIFICACION EN EL TAG DEL CONTROL LEIDO.
                                'ESTE INDICA EL TIPO DE DATO PARA LA VALIDACIÓN CORRESPONSIENTE
                                Select Case Left(sddControlSelected.Tag, 1).ToUpper
                                    Case "D"
                                        ' ComboBox text is the edit text or the selected item's
                                        ' display text. Only empty text is skipped, so 0.00
                                        ' returns 0 here.
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = CDbl(sddControlSelected.Text)
                                        End If
                                    Case "I"
                                        ' Returns Nothing for empty text. Otherwise CInt applies,
                                        ' so a list entry such as 7 becomes the Integer 7, and a
                                        ' non-numeric entry throws and is reported.
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = CInt(sddControlSelected.Text)
                                        End If
                                    Case "S"
                                        ' As in the other guarded S branches, only exactly empty
                                        ' text returns Nothing. Spaces pass the guard and trim
                                        ' down to an empty string.
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = sddControlSelected.Text.Trim
                                        End If
                                    Case "B"
                                        If sddControlSelected.Text.Trim <> "" Then
                                            SetDataControlsCtrlDetails = CBool(sddControlSelected.Text)
                                        End If
                                End Select
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' An AxMaskedBox matches this empty case, so the Select ends without reading the
                ' Tag and the function returns Nothing.
                Case "AXMASKEDBOX"

                ' A DataGrid is handled like the case above: it never reaches Tag parsing and
                ' always returns Nothing.
                Case "DATAGRID"

                ' The tail is taken from the untrimmed Tag. The Tag's type letter is never read in
                ' this case; a match always tries to return the picker's Value.
                Case "DATETIMEPICKER"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' Value is a Date, so a matched picker yields a date and never
                                ' Nothing. This holds even when the picker shows a checkbox that
                                ' is cleared. If a control from another namespace shares the class
                                ' name and does not derive from DateTimePicker, the cast throws
                                ' and the Catch reports it.
                                With CType(sddControlSelected, DateTimePicker)
                                    SetDataControlsCtrlDetails = .Value
                                End With
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' A matched CheckBox returns Checked as a Boolean, whatever its type letter. A
                ' three-state box in the indeterminate state reports Checked as True.
                Case "CHECKBOX"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' The name was recorded before this cast, so a failing cast still
                                ' leaves m_lvStrNombreControlErrorCtrl pointing at this control.
                                With CType(sddControlSelected, CheckBox)
                                    SetDataControlsCtrlDetails = .Checked
                                End With

                                Exit Function

                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' A matched RadioButton returns its own Checked state, whatever its type letter.
                ' For buttons whose Tags share one table and field, each call reflects only the
                ' button passed in.
                Case "RADIOBUTTON"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                With CType(sddControlSelected, RadioButton)
                                    SetDataControlsCtrlDetails = .Checked
                                End With

                                Exit Function

                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                Case "TEXTBOXEXT"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(Trim(sddControlSelected.Tag), Len(Trim(sddControlSelected.Tag)) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                'ESTRACTAMOS EL  PRIMER CARACTER DE LA IDENTIFICACION EN EL TAG DEL CONTROL LEIDO.
                                'ESTE INDICA EL TIPO DE DATO PARA LA VALIDACIÓN CORRESPONSIENTE
                                Select Case Left(sddControlSelected.Tag, 1).ToUpper
                                    Case "D"
                                        ' 0.00 and empty text are both skipped, so a zero amount
                                        ' returns Nothing here rather than 0.
                                        If sddControlSelected.Text <> "0.00" And sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = CDbl(sddControlSelected.Text)
                                        End If
                                    Case "I"
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = CDbl(sddControlSelected.Text)
                                        End If
                                    Case "S"
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = sddControlSelected.Text.Trim
                                        End If
                                    Case "B"
                                        If sddControlSelected.Text.Trim <> "" Then
                                            ' Only text that trims to something reaches CBool.
                                            ' True, False or a number convert; any other word
                                            ' throws and is shown by the Catch.
                                            SetDataControlsCtrlDetails = CBool(sddControlSelected.Text)
                                        End If
                                End Select
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                Case "CURRENCYTEXTBOX"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(Trim(sddControlSelected.Tag), Len(Trim(sddControlSelected.Tag)) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                'ESTRACTAMOS EL  PRIMER CARACTER DE LA IDENTIFICACION EN EL TAG DEL CONTROL LEIDO.
                                'ESTE INDICA EL TIPO DE DATO PARA LA VALIDACIÓN CORRESPONSIENTE
                                Select Case Left(sddControlSelected.Tag, 1).ToUpper
                                    Case "D"
                                        ' CDbl reads the text exactly as the control shows it, in
                                        ' the current culture. Text that CDbl cannot parse throws
                                        ' and is reported by the Catch, and the function returns
                                        ' Nothing.
                                        If sddControlSelected.Text <> "0.00" And sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = CDbl(sddControlSelected.Text)
                                        End If
                                    Case "I"
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = CDbl(sddControlSelected.Text)
                                        End If
                                    Case "S"
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = sddControlSelected.Text.Trim
                                        End If
                                    Case "B"
                                        If sddControlSelected.Text.Trim <> "" Then
                                            SetDataControlsCtrlDetails = CBool(sddControlSelected.Text)
                                        End If
                                End Select
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' For this class the value is read through a cast to TextBox. The cast comes after
                ' the name has been recorded, so a class that does not derive from TextBox throws
                ' with m_lvStrNombreControlErrorCtrl already set.
                Case "PERCENTTEXTBOX"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(Trim(sddControlSelected.Tag), Len(Trim(sddControlSelected.Tag)) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                'ESTRACTAMOS EL  PRIMER CARACTER DE LA IDENTIFICACION EN EL TAG DEL CONTROL LEIDO.
                                'ESTE INDICA EL TIPO DE DATO PARA LA VALIDACIÓN CORRESPONSIENTE

                                With CType(sddControlSelected, System.Windows.Forms.TextBox)
                                    ' The type letter is read from the untrimmed Tag, just as in
                                    ' the other cases, even though the tail was trimmed.
                                    Select Case Left(sddControlSelected.Tag, 1).ToUpper
                                        Case "D"
                                            If sddControlSelected.Text <> "0.00" And sddControlSelected.Text <> "" Then
                                            End If
                                        Case "I"
                                            If sddControlSelected.Text <> "0" And sddControlSelected.Text <> "" Then
                                            End If
                                        Case "S"
                                            If sddControlSelected.Text <> "" Then
                                                ' .Text is read through the TextBox cast, which is
                                                ' the same Text as sddControlSelected.Text. Empty
                                                ' text returns Nothing; other text is returned
                                                ' trimmed.
                                                SetDataControlsCtrlDetails = .Text.Trim
                                            End If
                                        Case "B"
                                            If sddControlSelected.Text.Trim <> "" Then
                                                SetDataControlsCtrlDetails = CBool(.Text)
                                            End If
                                    End Select
                                End With
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                Case "MASKEDEDITBOX"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(Trim(sddControlSelected.Tag), Len(Trim(sddControlSelected.Tag)) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                'ESTRACTAMOS EL  PRIMER CARACTER DE LA IDENTIFICACION EN EL TAG DEL CONTROL LEIDO.
                                'ESTE INDICA EL TIPO DE DATO PARA LA VALIDACIÓN CORRESPONSIENTE
                                Select Case Left(sddControlSelected.Tag, 1).ToUpper
                                    Case "D"
                                        ' 0.00 is skipped like empty text, so a zero value returns
                                        ' Nothing. Text still holding mask characters reaches CDbl
                                        ' unchanged and throws if it is not numeric.
                                        If sddControlSelected.Text <> "0.00" And sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = CDbl(sddControlSelected.Text)
                                        End If
                                    Case "I"
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = CDbl(sddControlSelected.Text)
                                        End If
                                    Case "S"
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = sddControlSelected.Text.Trim
                                        End If
                                    Case "B"
                                        If sddControlSelected.Text.Trim <> "" Then
                                            SetDataControlsCtrlDetails = CBool(sddControlSelected.Text)
                                        End If
                                End Select
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' Same conversions as the CURRENCYTEXTBOX case. The tail is cut from the trimmed
                ' Tag, so trailing spaces do not break the field match.
                Case "CURRENCYEDIT"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(Trim(sddControlSelected.Tag), Len(Trim(sddControlSelected.Tag)) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                'ESTRACTAMOS EL  PRIMER CARACTER DE LA IDENTIFICACION EN EL TAG DEL CONTROL LEIDO.
                                'ESTE INDICA EL TIPO DE DATO PARA LA VALIDACIÓN CORRESPONSIENTE
                                Select Case Left(sddControlSelected.Tag, 1).ToUpper
                                    Case "D"
                                        ' A control showing exactly 0.00 returns Nothing. A
                                        ' control showing 0 or 0.0 passes the guard and returns
                                        ' the Double 0.
                                        If sddControlSelected.Text <> "0.00" And sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = CDbl(sddControlSelected.Text)
                                        End If
                                    Case "I"
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = CDbl(sddControlSelected.Text)
                                        End If
                                    Case "S"
                                        If sddControlSelected.Text <> "" Then
                                            SetDataControlsCtrlDetails = sddControlSelected.Text.Trim
                                        End If
                                    Case "B"
                                        If sddControlSelected.Text.Trim <> "" Then
                                            SetDataControlsCtrlDetails = CBool(sddControlSelected.Text)
                                        End If
                                End Select
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try


                ' This case and the next four cut the tail from the untrimmed Tag and cast the
                ' control to ComboBox once a match is found.
                Case "COMBOBOXBASE"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                With CType(sddControlSelected, System.Windows.Forms.ComboBox)

                                    ' This assignment sits inside the With, after the cast to
                                    ' ComboBox. A control that does not derive from ComboBox
                                    ' throws before its name is stored, so
                                    ' m_lvStrNombreControlErrorCtrl keeps whatever it held from an
                                    ' earlier call.
                                    m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                    'ESTRACTAMOS EL  PRIMER CARACTER DE LA IDENTIFICACION EN EL TAG DEL CONTROL LEIDO.
                                    'ESTE INDICA EL TIPO DE DATO PARA LA VALIDACIÓN CORRESPONSIENTE
                                    Select Case Left(sddControlSelected.Tag, 1).ToUpper
                                        Case "D"
                                            ' 0.00 and empty text are skipped, so both return
                                            ' Nothing. Text such as 0.0 or 0,00 does not equal
                                            ' 0.00 and still goes through CDbl.
                                            If sddControlSelected.Text <> "0.00" And sddControlSelected.Text <> "" Then
                                                SetDataControlsCtrlDetails = CDbl(.Text)
                                            End If
                                        Case "I"
                                            ' The text 0 is treated like empty, so a combo showing
                                            ' 0 returns Nothing. 00 or 0.0 pass the guard and CInt
                                            ' turns them into 0.
                                            If sddControlSelected.Text <> "0" And sddControlSelected.Text <> "" Then
                                                SetDataControlsCtrlDetails = CInt(.Text)
                                            End If
                                        Case "S"
                                            If sddControlSelected.Text <> "" Then
                                                ' Empty text returns Nothing. Any other text is
                                                ' returned trimmed through the ComboBox cast.
                                                SetDataControlsCtrlDetails = .Text.Trim
                                            End If
                                        Case "B"
                                            If sddControlSelected.Text.Trim <> "" Then
                                                SetDataControlsCtrlDetails = CBool(.Text)
                                            End If
                                    End Select
                                End With
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' The Tag is parsed and matched like in the COMBOBOXBASE case, then cast to
                ' ComboBox.
                Case "COMBODROPDOWN"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                With CType(sddControlSelected, System.Windows.Forms.ComboBox)

                                    m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                    'ESTRACTAMOS EL  PRIMER CARACTER DE LA IDENTIFICACION EN EL TAG DEL CONTROL LEIDO.
                                    'ESTE INDICA EL TIPO DE DATO PARA LA VALIDACIÓN CORRESPONSIENTE
                                    Select Case Left(sddControlSelected.Tag, 1).ToUpper
                                        ' Every branch in this Select tests the text but assigns
                                        ' nothing. A matched control of this class always returns
                                        ' Nothing, after its name has been recorded.
                                        Case "D"
                                            If sddControlSelected.Text <> "0.00" And sddControlSelected.Text <> "" Then
                                            End If
                                        Case "I"
                                            If sddControlSelected.Text <> "0" And sddControlSelected.Text <> "" Then
                                            End If
                                        Case "S"
                                            If sddControlSelected.Text <> "" Then
                                            End If
                                        Case "B"
                                            If sddControlSelected.Text.Trim <> "" Then
                                            End If
                                    End Select
                                End With
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                Case "COMBOBOXADV"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                With CType(sddControlSelected, System.Windows.Forms.ComboBox)

                                    m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                    'ESTRACTAMOS EL  PRIMER CARACTER DE LA IDENTIFICACION EN EL TAG DEL CONTROL LEIDO.
                                    'ESTE INDICA EL TIPO DE DATO PARA LA VALIDACIÓN CORRESPONSIENTE
                                    Select Case Left(sddControlSelected.Tag, 1).ToUpper
                                        Case "D"
                                            If sddControlSelected.Text <> "0.00" And sddControlSelected.Text <> "" Then
                                                SetDataControlsCtrlDetails = CDbl(.Text)
                                            End If
                                        Case "I"
                                            ' 0 and empty text both return Nothing. A value like
                                            ' 1.5 is rounded by CInt to 2, and 2.5 to 2.
                                            If sddControlSelected.Text <> "0" And sddControlSelected.Text <> "" Then
                                                SetDataControlsCtrlDetails = CInt(.Text)
                                            End If
                                        Case "S"
                                            If sddControlSelected.Text <> "" Then
                                                SetDataControlsCtrlDetails = .Text.Trim
                                            End If
                                        Case "B"
                                            If sddControlSelected.Text.Trim <> "" Then
                                                SetDataControlsCtrlDetails = CBool(.Text)
                                            End If
                                    End Select
                                End With
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' Same parsing, cast and conversions as the COMBOBOXBASE case. A non-numeric
                ' suggestion chosen under a D or I Tag makes the conversion throw, and the Catch
                ' reports it.
                Case "COMBOBOXAUTOCOMPLETE"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                With CType(sddControlSelected, System.Windows.Forms.ComboBox)

                                    m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                    'ESTRACTAMOS EL  PRIMER CARACTER DE LA IDENTIFICACION EN EL TAG DEL CONTROL LEIDO.
                                    'ESTE INDICA EL TIPO DE DATO PARA LA VALIDACIÓN CORRESPONSIENTE
                                    Select Case Left(sddControlSelected.Tag, 1).ToUpper
                                        Case "D"
                                            If sddControlSelected.Text <> "0.00" And sddControlSelected.Text <> "" Then
                                                SetDataControlsCtrlDetails = CDbl(.Text)
                                            End If
                                        Case "I"
                                            If sddControlSelected.Text <> "0" And sddControlSelected.Text <> "" Then
                                                ' A numeric entry such as 42 becomes the Integer 42.
                                                ' An entry that is 0 returns Nothing.
                                                SetDataControlsCtrlDetails = CInt(.Text)
                                            End If
                                        Case "S"
                                            If sddControlSelected.Text <> "" Then
                                                SetDataControlsCtrlDetails = .Text.Trim
                                            End If
                                        Case "B"
                                            If sddControlSelected.Text.Trim <> "" Then
                                                SetDataControlsCtrlDetails = CBool(.Text)
                                            End If
                                    End Select
                                End With
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' Same parsing, cast and conversions as the COMBOBOXBASE case, applied to the text
                ' the ComboBox cast exposes.
                Case "MULTICOLUMNCOMBOBOX"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                With CType(sddControlSelected, System.Windows.Forms.ComboBox)

                                    m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                    'ESTRACTAMOS EL  PRIMER CARACTER DE LA IDENTIFICACION EN EL TAG DEL CONTROL LEIDO.
                                    'ESTE INDICA EL TIPO DE DATO PARA LA VALIDACIÓN CORRESPONSIENTE
                                    Select Case Left(sddControlSelected.Tag, 1).ToUpper
                                        Case "D"
                                            If sddControlSelected.Text <> "0.00" And sddControlSelected.Text <> "" Then
                                                ' CDbl reads the displayed text. 0.00 and empty text
                                                ' return Nothing, and any other non-numeric text
                                                ' throws into the Catch.
                                                SetDataControlsCtrlDetails = CDbl(.Text)
                                            End If
                                        Case "I"
                                            If sddControlSelected.Text <> "0" And sddControlSelected.Text <> "" Then
                                                SetDataControlsCtrlDetails = CInt(.Text)
                                            End If
                                        Case "S"
                                            If sddControlSelected.Text <> "" Then
                                                SetDataControlsCtrlDetails = .Text.Trim
                                            End If
                                        Case "B"
                                            If sddControlSelected.Text.Trim <> "" Then
                                                SetDataControlsCtrlDetails = CBool(.Text)
                                            End If
                                    End Select
                                End With
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' The tail is cut from the untrimmed Tag. A matched control is cast to
                ' DateTimePicker and its Value returned, whatever its type letter.
                Case "DATETIMEPICKERADV"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                With CType(sddControlSelected, System.Windows.Forms.DateTimePicker)

                                    ' The name is stored only after the cast inside the With has
                                    ' succeeded. A failing cast leaves the previous control name
                                    ' in m_lvStrNombreControlErrorCtrl.
                                    m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                    SetDataControlsCtrlDetails = .Value
                                End With
                                Exit Function
                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' Like the CHECKBOX case: a matched control returns Checked as a Boolean, and its
                ' type letter is not read.
                Case "CHECKBOXADV"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                With CType(sddControlSelected, System.Windows.Forms.CheckBox)
                                    ' Checked is True for both the checked and the indeterminate
                                    ' state of a three-state box, so this case cannot tell them
                                    ' apart.
                                    SetDataControlsCtrlDetails = .Checked
                                End With

                                Exit Function

                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' Like the RADIOBUTTON case: a matched control returns its own Checked state,
                ' whatever its type letter.
                Case "RADIOBUTTONADV"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                With CType(sddControlSelected, System.Windows.Forms.RadioButton)
                                    SetDataControlsCtrlDetails = .Checked
                                End With

                                Exit Function

                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' The Tag is trimmed before cutting. The control is then cast to DateTimePicker,
                ' so a class that does not derive from it throws and the Catch shows the error.
                Case "MONTHCALENDARADV"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(Trim(sddControlSelected.Tag), Len(Trim(sddControlSelected.Tag)) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.

                                With CType(sddControlSelected, System.Windows.Forms.DateTimePicker)

                                    ' This line follows the cast, so it only runs for a control
                                    ' the cast accepted. A failed cast leaves the name field
                                    ' unchanged.
                                    m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                    ' Value is a single Date, so a matched control returns one
                                    ' date and never Nothing.
                                    SetDataControlsCtrlDetails = .Value
                                End With

                                Exit Function

                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' A matched control is cast to ComboBox and its Text is returned as a plain
                ' string, untrimmed. The type letter is not read, and an empty selection returns
                ' an empty string rather than Nothing.
                Case "FONTCOMBOBOX"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(Trim(sddControlSelected.Tag), Len(Trim(sddControlSelected.Tag)) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.

                                With CType(sddControlSelected, System.Windows.Forms.ComboBox)

                                    m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                    SetDataControlsCtrlDetails = .Text
                                End With

                                Exit Function

                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' A matched control is cast to ListBox and its Text is returned. For a ListBox
                ' that is the selected item's text, or an empty string when nothing is selected.
                ' The type letter is ignored.
                Case "FONTLISTBOX"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(Trim(sddControlSelected.Tag), Len(Trim(sddControlSelected.Tag)) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.

                                With CType(sddControlSelected, System.Windows.Forms.ListBox)

                                    m_lvStrNombreControlErrorCtrl = sddControlSelected.Name
                                    SetDataControlsCtrlDetails = .Text
                                End With

                                Exit Function

                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' The tail is cut from the untrimmed Tag, as in the untrimmed cases above.
                Case "TRACKBAREX"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                ' This With block is empty, so a matched control of this class
                                ' returns Nothing. The cast still runs after the name was
                                ' recorded, and it throws for a class that does not derive from
                                ' TextBox; the Catch reports that error.
                                With CType(sddControlSelected, System.Windows.Forms.TextBox)
                                End With

                                Exit Function

                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' A matched control is cast to TextBox and its Text is returned untrimmed as a
                ' string. The type letter is not read, so a D or I Tag still yields text, not a
                ' number.
                Case "DOMAINUPDOWNEXT"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                With CType(sddControlSelected, System.Windows.Forms.TextBox)
                                    ' An empty Text returns an empty string, not Nothing, because
                                    ' this branch has no guard.
                                    SetDataControlsCtrlDetails = .Text
                                End With

                                Exit Function

                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' Like the TRACKBAREX case: the name is recorded and the control is cast to
                ' TextBox, but nothing is assigned, so a match returns Nothing. A class that does
                ' not derive from TextBox throws into the Catch.
                Case "COLORUICONTROL"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                With CType(sddControlSelected, System.Windows.Forms.TextBox)
                                End With

                                Exit Function

                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' A matched control is cast to TextBox and its raw Text is returned without
                ' conversion or trimming, whatever its type letter.
                Case "GRIDAWARETEXTBOX"
                    Try
                        '**************** PRIMER FILTRO DE SELECCION *****************
                        If Len(sddControlSelected.Tag) > 10 And (Mid(sddControlSelected.Tag, 3, 1) = "S") Then
                            lvStrCampoEstractTemp = Right(sddControlSelected.Tag, Len(sddControlSelected.Tag) - 10)

                            'EXTRAEMOS EL NOMBRE DE LA TABLA UTILIZADA EN LA RUTINA

                            For Each lvStrVarTemp1 In lvStrCampoEstractTemp
                                If CStr(lvStrVarTemp1) = "@" Then
                                    lvStrNombreCampoEstractTemp = Right(lvStrCampoEstractTemp, Len(lvStrCampoEstractTemp) - Len(lvStrNombreTablaEstractTemp))
                                    Exit For
                                End If
                                lvStrNombreTablaEstractTemp = lvStrNombreTablaEstractTemp & lvStrVarTemp1
                            Next
                            If lvStrNombreTablaEstractTemp.ToUpper = sddNombreTabla.ToUpper And lvStrNombreCampoEstractTemp.ToUpper = sddNombreCampo.ToUpper Then
                                'De esta manera el error solo muestra una vez el tipo de dato, no importa cuales controles contenga los datos.
                                m_lvStrNombreControlErrorCtrl = sddControlSelected.Name

                                With CType(sddControlSelected, System.Windows.Forms.TextBox)
                                    ' Because no conversion happens, a numeric field comes back as
                                    ' a String such as 12.50. Any conversion is left to the
                                    ' caller.
                                    SetDataControlsCtrlDetails = .Text
                                End With

                                Exit Function

                            End If
                        End If
                        lvStrNombreCampoEstractTemp = ""
                        lvStrNombreTablaEstractTemp = ""
                        Exit Try
                    Catch ex As Exception
                        MsgBox(Err.Description)
                        Exit Try
                    End Try
                ' Buttons match an empty case, so like any class not listed above they return
                ' Nothing without their Tag being read.
                Case "BUTTON"

            End Select
        Catch
        End Try

    End Function

#End Region

End Module
