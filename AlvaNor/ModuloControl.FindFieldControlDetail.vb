' Checks whether a single Windows Forms control is bound, through the text in its Tag, to a given
' table and field, and returns that control when it is. One function picks a branch by the
' control's runtime type name. Almost every branch applies the same rule: the tag must be longer
' than ten characters and have "S" as its third character, and everything after the first ten
' characters is read as a "table@field" description. On a match, the control's name is written to
' the module-level field m_lvStrNombreControlErrorCtrl and the control itself is returned;
' otherwise an empty string comes back. Only the control passed in is examined; its child controls
' are never visited, so a caller must walk the control tree itself.
Imports System.Data.OleDb
Imports System.Windows.Forms

Partial Friend Module ModuloControl

#Region "Métodos Extensión Propios"

#Region "Ctrl's"


    ''' <summary>
    ''' Takes the control to test plus the table and field names to look for, and returns Object:
    ''' the same control on a match, or "" otherwise. Both names are compared case-insensitively
    ''' through ToUpper. A miss returns a String, not Nothing, so a caller that tests "Is Nothing"
    ''' would treat every call as a hit; the safe test is TypeOf result Is Control. Errors inside a
    ''' type branch raise a critical message box naming the control and then return "". Errors
    ''' outside those branches are swallowed without any message.
    ''' </summary>
    Public Function AsignarControlBuscadoCtrlDetail(ByVal abcControlSelected As Control, ByVal abcStrNombreTablaSelected As String, ByVal abcStrNombreCampoSelected As String) As Object

        ' Funcion que busca la propiedad Tag de un Texbox, ComboBox, NumericUpDown, etc segun sea el caso.
        ' Cuando encuentra el control cuyo Tag coincide con el buscado Retorna el control.
        Dim lcStrDescripcion As String = ""
        Dim lcStrParametrosTag As String = ""
        ' Collects the characters before the first "@" of the description. Locals start fresh on
        ' each call, so nothing carries over from earlier calls.
        Dim lcStrTablaTxt As String = ""
        ' Receives the rest of the description, starting at the "@". It stays "" when the
        ' description has no "@". In that case the tag can only match a caller who passes "" as
        ' the field name and the whole description as the table name.
        Dim lcStrCampoTxt As String = ""

        ' The empty Catch of this outer Try absorbs errors raised outside the per-branch handlers.
        ' For example, GetType on a Nothing control throws a NullReferenceException. Control then
        ' reaches Return "" with no message box.
        Try
            ' Dispatch uses only the short class name, uppercased, so the namespace plays no part.
            ' Any class named TextBox, whatever library it comes from, takes the TEXTBOX branch. A
            ' subclass with a different name, such as one named MyTextBox, falls to Case Else and
            ' is never matched even when its tag is valid.
            Select Case abcControlSelected.GetType.Name.ToUpper
                Case "TEXTBOX"

                    ' Each branch has its own Try, so a tag that fails to parse or compare shows a
                    ' message for this control only, and the function then returns "".
                    Try

                        ' "And" evaluates both operands, so Mid reads the third character even
                        ' when the tag is ten characters or shorter. A tag of exactly ten
                        ' characters, such as "abSdefghij", is rejected because it would leave no
                        ' description. The "S" is counted from position 1 of the untrimmed tag.
                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            ' The first 10 characters are skipped and the rest is the
                            ' "TABLE@FIELD" description. For example, a 25-character tag
                            ' "abSdefghijCLIENTES@NOMBRE" gives Len - 10 = 15 and the description
                            ' "CLIENTES@NOMBRE". This case trims the description after the
                            ' first 10 characters are skipped.
                            lcStrDescripcion = Trim(Mid(abcControlSelected.Tag, 11))
                            ' Walks the description one character at a time, and only the first
                            ' "@" ends the table part. For example, "T@F@X" gives the table "T"
                            ' and the field "@F@X", so later "@" signs become part of the field.
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    ' Because the table text holds exactly the characters before
                                    ' "@", this Right takes the suffix that starts at the "@"
                                    ' itself. For "CLIENTES@NOMBRE", the length 15 minus the table
                                    ' length 8 gives Right(…, 7) = "@NOMBRE". The field therefore
                                    ' keeps its "@", and the check below matches only when
                                    ' abcStrNombreCampoSelected is also "@NOMBRE" (in any case). A
                                    ' description "@NOMBRE" yields the table "" and the field
                                    ' "@NOMBRE".
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    ' Builds the table name in its original order, one character
                                    ' per pass, until the "@" is reached.
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If

                            Next

                            ' Both sides are uppercased before they are compared, so "clientes"
                            ' matches "CLIENTES". If the table or field argument is Nothing,
                            ' ToUpper throws, the branch Catch shows its message, and the call
                            ' returns "". This branch trims the description, so a tag ending
                            ' "CLIENTES@NOMBRE " still matches "@NOMBRE". The untrimmed branches
                            ' would keep the trailing space and fail.
                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                ' Records the matched control's name in the shared module field
                                ' before returning. A miss never clears the field, so it keeps the
                                ' name from the last successful match of any earlier call.
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                ' Returns the Control instance itself, typed as Object, and leaves
                                ' both the Try and the Select at once.
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        ' MsgBox is modal, so the lookup stops until the user closes the dialog.
                        ' Each failing control produces its own dialog, and then the function
                        ' falls through to Return "".
                        MsgBox("Error, Ctrl : " & abcControlSelected.Name, MsgBoxStyle.Critical)

                    End Try
                    '' Controles datos

                Case "COMBOBOX"
                    ' Same tag rule and parse as the TEXTBOX branch, except that the description
                    ' is not trimmed.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            ' Right(Tag, Len(Tag) - 10) covers the same characters as Mid(Tag, 11)
                            ' but without Trim. For the 26-character tag "abSdefghij
                            ' CLIENTES@NOMBRE", it gives " CLIENTES@NOMBRE", whose table part "
                            ' CLIENTES" (with the space) does not equal "CLIENTES".
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try

                ' First of the branches that trim the whole tag before cutting off the first ten
                ' characters. The same form appears for TEXTBOXEXT, CURRENCYTEXTBOX, CURRENCYEDIT,
                ' PERCENTTEXTBOX and MASKEDEDITBOX.
                Case "MASKEDTEXTBOX"
                    Try

                        ' The length check and the "S" check read the untrimmed tag, while the cut
                        ' on the next line counts from the trimmed tag, so the two can use
                        ' different offsets.
                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            ' Example: the 14-character tag " aSbcdefghiT@F" passes the "S" check,
                            ' and trimming leaves 13 characters, so Right(…, 3) gives "T@F". The
                            ' untrimmed form would give "iT@F". If trimming leaves fewer than ten
                            ' characters, as with "abS" followed by ten spaces (3 - 10 = -7),
                            ' Right is given a negative length and throws, and the Catch below
                            ' reports it.
                            lcStrDescripcion = Right(Trim(abcControlSelected.Tag), Len(Trim(abcControlSelected.Tag)) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        ' Reached on any error in this branch, including the negative-length case
                        ' above.
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try

                ' This branch has no body, so a DataGrid is never matched, whatever its tag, and
                ' the call ends at Return "".
                Case "DATAGRID"



                    '' Datetimepicker
                Case "DATETIMEPICKER"
                    ' DateTimePicker uses the untrimmed description like COMBOBOX. Its message
                    ' wording differs, as in the DATETIMEPICKERADV and MONTHCALENDARADV branches.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        ' Only the wording differs from the other branches; the flow afterwards is
                        ' the same, ending at Return "".
                        MsgBox("Error, Buscando control en " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try

                Case "CHECKBOX"
                    ' CheckBox follows the untrimmed COMBOBOX form, so any spaces inside the tag
                    ' stay in the table and field text.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try

                Case "RADIOBUTTON"
                    ' RadioButton follows the untrimmed form. For "abSdefghijPEDIDOS@ESTADO", the
                    ' table is "PEDIDOS" and the field is "@ESTADO".
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If
                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try

                Case "TEXTBOXEXT"
                    ' Trimmed form, the same as MASKEDTEXTBOX, so leading and trailing spaces
                    ' around the whole tag shift where the ten skipped characters begin.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(Trim(abcControlSelected.Tag), Len(Trim(abcControlSelected.Tag)) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If

                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl : " & abcControlSelected.Name, MsgBoxStyle.Critical)

                    End Try

                Case "CURRENCYTEXTBOX"
                    ' Trimmed form. A tag padded with trailing spaces passes the length check on
                    ' its untrimmed length but can fail the cut once trimmed.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(Trim(abcControlSelected.Tag), Len(Trim(abcControlSelected.Tag)) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If

                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl : " & abcControlSelected.Name, MsgBoxStyle.Critical)

                    End Try

                Case "CURRENCYEDIT"
                    ' Trimmed form, identical to CURRENCYTEXTBOX. The matched control is reported
                    ' through the same module field as every other branch.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(Trim(abcControlSelected.Tag), Len(Trim(abcControlSelected.Tag)) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If

                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl : " & abcControlSelected.Name, MsgBoxStyle.Critical)

                    End Try

                Case "PERCENTTEXTBOX"
                    ' Trimmed form. As in every branch, a description without "@" leaves the field
                    ' "" and matches only a "" field argument.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(Trim(abcControlSelected.Tag), Len(Trim(abcControlSelected.Tag)) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If

                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl : " & abcControlSelected.Name, MsgBoxStyle.Critical)

                    End Try
                Case "MASKEDEDITBOX"
                    ' Trimmed form, identical in rule and result to MASKEDTEXTBOX.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(Trim(abcControlSelected.Tag), Len(Trim(abcControlSelected.Tag)) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If

                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl : " & abcControlSelected.Name, MsgBoxStyle.Critical)

                    End Try


                    '' Combobox base
                Case "COMBOBOXBASE"
                    ' Untrimmed form. The exact uppercase name COMBOBOXBASE is required, so
                    ' classes derived from it under other names are not handled here.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try

                    '' Combodropdown
                Case "COMBODROPDOWN"
                    ' Untrimmed form. Matching is on the first "@" only, with the field keeping
                    ' that "@".
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try

                    '' Combobox adv
                Case "COMBOBOXADV"
                    ' Untrimmed form; the logic is the same as the COMBOBOX branch.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try
                Case "COMBOBOXAUTOCOMPLETE"
                    ' Untrimmed form. If the table argument is Nothing, the ToUpper call below
                    ' throws and this branch's message box appears.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try
                Case "MULTICOLUMNCOMBOBOX"
                    ' Untrimmed form. Only the control itself is tested, not its columns or items.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try

                Case "DATETIMEPICKERADV"
                    ' Untrimmed form, with the "Buscando control en" message wording shared with
                    ' DATETIMEPICKER.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Buscando control en " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try

                Case "CHECKBOXADV"
                    ' Untrimmed form, the same as CHECKBOX.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try

                Case "RADIOBUTTONADV"
                    ' Untrimmed form, the same as RADIOBUTTON.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If
                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try
                    '' Controles contenedores datos
                Case "NAVIGATIONVIEW"
                    ' Untrimmed form. Although this is a container, only its own tag is examined
                    ' and its children are not searched.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try

                Case "MONTHCALENDARADV"
                    ' Untrimmed form, with the "Buscando control en" message wording.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Buscando control en " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try
                    ''Controles de seleccion de fuentes
                Case "FONTCOMBOBOX"
                    ' Untrimmed form. A tag of exactly ten characters is rejected, as in every
                    ' branch.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try
                Case "FONTLISTBOX"
                    ' Untrimmed form; the logic is the same as FONTCOMBOBOX.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try
                Case "TRACKBAREX"
                    ' Untrimmed form. The "S" marker must sit at position 3 of the raw tag.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try
                Case "DOMAINUPDOWNEXT"
                    ' Untrimmed form; there is no difference in parsing from the other combo
                    ' branches.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try
                Case "COLORUICONTROL"
                    ' Untrimmed form. On a match, the name stored in the module field is this
                    ' control's Name property.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try
                Case "GRIDAWARETEXTBOX"
                    ' Untrimmed form and the last branch that parses tags; every later case
                    ' returns "" without looking at the tag.
                    Try

                        If Len(abcControlSelected.Tag) > 10 And Mid(abcControlSelected.Tag, 3, 1) = "S" Then
                            lcStrDescripcion = Right(abcControlSelected.Tag, Len(abcControlSelected.Tag) - 10)
                            For Each lcCharTemporal As Char In lcStrDescripcion
                                If (lcCharTemporal = "@") Then
                                    lcStrCampoTxt = Right(lcStrDescripcion, Len(lcStrDescripcion) - Len(lcStrTablaTxt))
                                    Exit For
                                Else
                                    lcStrTablaTxt = lcStrTablaTxt + lcCharTemporal
                                End If
                            Next

                            If ((lcStrTablaTxt.ToUpper = abcStrNombreTablaSelected.ToUpper) And (lcStrCampoTxt.ToUpper = abcStrNombreCampoSelected.ToUpper)) Then
                                m_lvStrNombreControlErrorCtrl = abcControlSelected.Name
                                Return abcControlSelected
                            End If

                        End If

                        lcStrCampoTxt = ""
                        lcStrTablaTxt = ""

                    Catch ex As Exception
                        MsgBox("Error, Ctrl: " & abcControlSelected.Name, MsgBoxStyle.Critical)
                    End Try

                ' Buttons are listed but have no body, so their tags are never read and the call
                ' returns "".
                Case "BUTTON"


                ' Every type name not listed above, including renamed subclasses of listed types,
                ' ends here and gets "".
                Case Else

            End Select
        Catch

        End Try
        ' This is the single miss value for all paths: no match, an error shown by a branch, an
        ' error swallowed by the outer Catch, or an unlisted type. It is an empty String rather
        ' than Nothing.
        Return ""

    End Function

#End Region

#End Region

End Module
