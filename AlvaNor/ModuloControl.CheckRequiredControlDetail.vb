' Decides whether one form control that is marked as required still holds an empty-looking value,
' and reports the answer two ways: through the module-level flag m_lvboolControlReady and through
' the return value. The single function picks a branch by the control's runtime class name and
' reads the required marker from the second character of the control's Tag. It then applies a
' per-type emptiness test: text equal to "", "0" or "0.00", an unchecked check box or radio
' button, or, for date pickers, an unconditional "-1" result. The flag is reset to True on every
' call, so a caller checking several controls must read the flag or the returned name after each
' call, before the next call overwrites it. Errors inside a branch are shown in a message box, and
' the control then counts as ready.
Partial Module ModuloControl

    ''' <summary>
    ''' No As clause is given, so the result is an Object. It is the control's Name when a required
    ''' control is blank, the string "-1" for a required date-picker-style control, and Nothing
    ''' otherwise, which covers optional controls, unmatched types and caught errors.
    ''' </summary>
    Public Function CheckIfControlReadyCtrlDetail(ByVal crdControlSelected As Control)
        'Objetivo: Verifica se o controle está en "branco" e caso positivo muda o condição da variável 'm_lvboolControlReady' para FALSO.
        'Data de Criação: 08/12/2003
        'Data de alteração: 22/12/2003, inserção da informação do nome do controle a ser devolvido como retorno da Função.
        m_lvboolControlReady = True
        ' The flag was set to True just above, outside this Try, so it stays True on every path
        ' that does not set False explicitly. That includes any exception swallowed by the empty
        ' outer Catch, such as a Nothing control failing at GetType.
        Try
            ' GetType.Name is the runtime class name without its namespace, upper-cased so that
            ' matching ignores case. A subclass with its own name, for example a class derived
            ' from TextBox but called NumberBox, matches no Case, and the function returns Nothing
            ' with the flag still True.
            Select Case crdControlSelected.GetType.Name.ToUpper
                Case "TEXTBOX"
                    Try
                        ' Mid takes the second character of the Tag. A Tag of "NS" yields "S" and
                        ' makes the control required, while "S" alone yields "" and "SN" yields
                        ' "N", so both of those count as optional. Every branch below opens with
                        ' this same test.
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            ' All three comparisons are evaluated because Or does not
                            ' short-circuit. Only these exact strings count as blank, so " ",
                            ' "0.0" or "0,00" count as filled.
                            If crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                ' Assigning to the function name sets the result, and Exit
                                ' Function returns it at once. The caller therefore receives the
                                ' name of the first blank control it asked about, never a later
                                ' one.
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        ' Entering a Catch also fills the Err object, so Err.Description shows the
                        ' caught exception's message. After the box is closed, execution leaves
                        ' the Select, and the function returns Nothing with the flag still True.
                        MsgBox(Err.Description)
                    End Try
                ' Uses the same blank test as TEXTBOX, applied to whatever Text the masked box
                ' reports.
                Case "MASKEDTEXTBOX"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            If crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' The test reads Text, not the selected index, so a value typed into the edit
                ' portion counts as filled even when no list item is selected.
                Case "COMBOBOX"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            If crdControlSelected.Text = "" Or crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' These two Case labels have empty bodies, and Select Case in VB never falls
                ' through to the next label. Controls of these types are therefore never checked
                ' and always yield Nothing with the flag True.
                Case "AXMASKEDBOX"
                Case "DATAGRID"
                Case "DATETIMEPICKER"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            Dim ctrldtp As DateTimePicker
                            ctrldtp = CType(crdControlSelected, DateTimePicker)
                            ' A required picker gets no emptiness test. It is painted OrangeRed
                            ' and "-1" is returned while the flag stays True, so a caller can tell
                            ' this result from a blank control only by the return value.
                            crdControlSelected.BackColor = Color.OrangeRed
                            CheckIfControlReadyCtrlDetail = "-1"
                            Exit Function
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "CHECKBOX"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            Dim ctrcb As CheckBox
                            ctrcb = CType(crdControlSelected, CheckBox)
                            ' For a required check box, "filled" means ticked: an unchecked box is
                            ' reported as blank even though unchecked is a valid state.
                            If ctrcb.Checked = False Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "RADIOBUTTON"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            Dim ctrrb As RadioButton
                            ctrrb = CType(crdControlSelected, RadioButton)
                            ' Each radio button is tested on its own. If every button in a group
                            ' is tagged required, each unchecked sibling reports itself blank even
                            ' when another button in the same group is checked.
                            If ctrrb.Checked = False Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' The class name differs, but the test is identical to TEXTBOX and uses only the
                ' Text property every Control has.
                Case "TEXTBOXEXT"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            If crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "CURRENCYTEXTBOX"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            ' "0.00" catches a zero amount written with a dot and two decimals. A
                            ' zero shown with a currency symbol, such as "$0.00", is not matched
                            ' and passes as filled.
                            If crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "PERCENTTEXTBOX"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            ' The same literal list applies here, so a percentage shown as "0.00%"
                            ' or "0 %" is not among the blank strings and passes as filled.
                            If crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "MASKEDEDITBOX"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            If crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "CURRENCYEDIT"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            ' Identical test to the other text-like branches, so the same
                            ' exact-match limits on "", "0" and "0.00" apply.
                            If crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "COMBOBOXBASE"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            ' The comparisons run in a different order from the text branches, but
                            ' the result is the same because Or evaluates all three.
                            If crdControlSelected.Text = "" Or crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "COMBODROPDOWN"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            Dim ctrcomb As ComboBox
                            ' The control is converted to ComboBox before its Text is read. If its
                            ' class does not derive from ComboBox, CType throws, the Catch shows
                            ' the message, and the control counts as ready.
                            ctrcomb = CType(crdControlSelected, ComboBox)
                            If ctrcomb.Text = "" Or ctrcomb.Text = "0.00" Or ctrcomb.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = ctrcomb.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "COMBOBOXADV"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            ' Same Text-based test as COMBOBOX, with the same consequence that
                            ' typed text counts as a value.
                            If crdControlSelected.Text = "" Or crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "COMBOBOXAUTOCOMPLETE"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            If crdControlSelected.Text = "" Or crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "MULTICOLUMNCOMBOBOX"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            If crdControlSelected.Text = "" Or crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "DATETIMEPICKERADV"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            Dim ctrdt As DateTimePicker
                            ctrdt = CType(crdControlSelected, DateTimePicker)
                            ' Returns "-1" like the DATETIMEPICKER branch, but does not repaint
                            ' the control.
                            CheckIfControlReadyCtrlDetail = "-1"
                            Exit Function
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "CHECKBOXADV"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            Dim ctrcbc As CheckBox
                            ctrcbc = CType(crdControlSelected, CheckBox)
                            ' Same rule as CHECKBOX: a required box must be ticked. It is reached
                            ' through a cast to CheckBox, so a cast failure is reported in the
                            ' message box and the control counts as ready.
                            If ctrcbc.Checked = False Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "RADIOBUTTONADV"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            Dim ctrrb As RadioButton
                            ctrrb = CType(crdControlSelected, RadioButton)
                            ' Same per-button rule as RADIOBUTTON, so group siblings are judged
                            ' independently.
                            If ctrrb.Checked = False Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "MONTHCALENDARADV"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            Dim ctrmoc As DateTimePicker
                            ctrmoc = CType(crdControlSelected, DateTimePicker)
                            ' Returns "-1" without repainting, matching DATETIMEPICKERADV.
                            CheckIfControlReadyCtrlDetail = "-1"
                            Exit Function
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "FONTCOMBOBOX"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            ' The combo-style list of "", "0.00" and "0" is applied here too,
                            ' relying only on the control's Text.
                            If crdControlSelected.Text = "" Or crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "FONTLISTBOX"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            ' A list control passes or fails on its Text alone. Whether that Text
                            ' reflects the current selection depends on the control's own class.
                            If crdControlSelected.Text = "" Or crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "TRACKBAREX"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            Dim ctrtb As TextBox
                            ctrtb = CType(crdControlSelected, TextBox)
                            ' No value is examined here. When the Tag marks the control required,
                            ' the flag is set to False and its name is returned whatever its
                            ' state, provided the cast just above succeeds.
                            m_lvboolControlReady = False
                            CheckIfControlReadyCtrlDetail = ctrtb.Name
                            Exit Function
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "DOMAINUPDOWNEXT"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            ' Only "" counts as blank here, so an entry reading "0" or "0.00"
                            ' passes, unlike in the text and combo branches.
                            If crdControlSelected.Text = "" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "COLORUICONTROL"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            ' As in DOMAINUPDOWNEXT, only an empty Text is blank, and any
                            ' non-empty Text counts as a chosen value.
                            If crdControlSelected.Text = "" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "GRIDAWARETEXTBOX"
                    Try
                        If Mid(crdControlSelected.Tag, 2, 1) = "S" Then
                            ' Same three-string test as the other text branches, applied to the
                            ' control's Text.
                            If crdControlSelected.Text = "" Or crdControlSelected.Text = "0.00" Or crdControlSelected.Text = "0" Then
                                m_lvboolControlReady = False
                                CheckIfControlReadyCtrlDetail = crdControlSelected.Name
                                Exit Function
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Empty body: buttons are never checked, and the function returns Nothing with the
                ' flag True.
                Case "BUTTON"

            End Select
        Catch ex As Exception
        End Try
    End Function

End Module
