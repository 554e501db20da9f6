Partial Module ModuloControl

#Region "Limpiar Controles Campos Detail"

    ''' <summary>
    ''' Resets one bound field to its empty default when the control's Tag names the given table and
    ''' column. Returns True only when a value was assigned; otherwise it returns Nothing, including
    ''' for unlisted control types, for a Tag that doesn't match and after an error. The Tag layout
    ''' read here is: a first character choosing the default ("D" or "I"), a 7th character that must
    ''' be "S", then from the 11th character on "table@column".
    ''' </summary>
    Public Function ClearControlsFieldsCtrlDetail(ByVal cfdControlSelected As System.Windows.Forms.Control, ByVal cfdNombreTabla As String, ByVal cfdNombreCampo As String)

        ' Receives the column part of the Tag, the text after the first "@".
        Dim iData As String = ""
        ' Collects the table part one character at a time. It must be empty when the scan starts,
        ' because the column's length is worked out from how many characters it holds.
        Dim aCharacterData As String = ""
        ' Holds the Tag from its 11th character on, the "table@column" part.
        Dim iEsBD As String = ""
        ' Holds each character of iEsBD in turn during the scan that splits the table name from
        ' the column name.
        Dim aLetra As Char
        ' Catches whatever the inner Try blocks don't, such as a Nothing control, whose GetType
        ' call throws before any Case is chosen. This Catch is empty, so nothing is shown and the
        ' function ends at Return Nothing.
        Try
            ' Dispatch is on the runtime class name, upper-cased, so only these exact names match.
            ' A class derived from TextBox under another name reaches no case and gets Nothing
            ' back.
            Select Case (cfdControlSelected.GetType.Name.ToUpper)
                ' A matching text box returns True from inside this Case. Every other outcome
                ' leaves the Case and reaches the final Return Nothing.
                Case "TEXTBOX"
                    ' Each Case has its own Try, so a parsing or comparison error shows a message
                    ' box, while errors outside the cases stay silent.
                    Try
                        ' Both sides of this And are always evaluated. Mid returns an empty string
                        ' when the Tag is shorter than 7 characters, so a short Tag fails the test
                        ' instead of throwing.
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            ' Drops the first 10 characters. For example, a 22-character Tag
                            ' leaves 12, such as "VENTAS@TOTAL".
                            iEsBD = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            ' The scan stops at the first "@", so any later "@" stays in the
                            ' column name. With no "@" at all, the whole remainder becomes the
                            ' table name and the column stays empty, so only an empty column
                            ' argument can match.
                            For Each aLetra In iEsBD
                                ' At this point aCharacterData holds exactly the characters
                                ' already passed. Its length plus one is therefore the position of
                                ' this "@" within iEsBD.
                                If aLetra = "@" Then
                                    ' The column is what follows the "@". For "VENTAS@TOTAL": 12 -
                                    ' (6 + 1) = 5, and Right gives "TOTAL".
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    ' Stops before the "@" is appended, so aCharacterData keeps
                                    ' just the table name.
                                    Exit For
                                End If
                                ' Runs only for characters before the first "@". With no "@" at
                                ' all, it ends up holding all of iEsBD.
                                aCharacterData = aCharacterData & aLetra
                            Next
                            ' Table and column are compared without regard to case. A Nothing
                            ' table or column argument throws here and is reported by the Catch
                            ' below.
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then
                                ' The Tag's first character picks the blank value: "D" gives
                                ' "0.00", "I" gives "0", and anything else gives an empty string.
                                If Left(cfdControlSelected.Tag, 1).ToUpper = "D" Then
                                    ' A fixed literal that is not formatted by the current
                                    ' culture.
                                    cfdControlSelected.Text = "0.00"
                                ElseIf Left(cfdControlSelected.Tag, 1).ToUpper = "I" Then
                                    ' An "I" in the first position gives an integer zero with no
                                    ' decimals. The test is upper-cased, so a lower-case "i" works
                                    ' the same way.
                                    cfdControlSelected.Text = "0"
                                Else
                                    ' Covers every other first character, including a leading
                                    ' space, so such Tags clear to blank text.
                                    cfdControlSelected.Text = ""
                                End If
                                ' Refresh repaints at once rather than waiting for the next paint
                                ' message, so the cleared value shows even while the caller keeps
                                ' working.
                                cfdControlSelected.Refresh()
                                ' The function declares no return type, so it returns Object. This
                                ' path hands back a boxed True, while every other path gives
                                ' Nothing rather than False.
                                Dim bResult As Boolean = True
                                iData = ""
                                aCharacterData = ""
                                ' Returns on the first match. This function clears at most one
                                ' control per call.
                                Return (bResult)
                            Else
                                ' A Tag naming another field clears the buffers and leaves the
                                ' Case. The control keeps its text and the caller gets Nothing.
                                iData = ""
                                aCharacterData = ""
                            End If
                        End If
                    Catch ex As Exception
                        ' The error is shown with Err.Description, which the Catch fills in.
                        ' Execution then continues past End Select, so the caller gets Nothing.
                        MsgBox(Err.Description)
                    End Try
                ' Uses the same Tag parsing and defaults as TEXTBOX.
                Case "MASKEDTEXTBOX"
                    ' Same structure as the TEXTBOX case. Its own Try keeps an error here from
                    ' reaching the silent outer Catch.
                    Try
                        ' The length test counts the untrimmed Tag, while the cut below works on
                        ' the trimmed Tag, as in the TEXTBOX case.
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            ' For Each over a String yields its characters in order, so the first
                            ' "@" met is the leftmost one.
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    ' Same arithmetic as the TEXTBOX case: the length of iEsBD,
                                    ' minus the table length, minus one for the "@".
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            ' Both comparisons run because And doesn't short-circuit. The column
                            ' must match as well, so the right table with a different column
                            ' fails.
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then
                                If Left(cfdControlSelected.Tag, 1).ToUpper = "D" Then
                                    ' The assigned text passes through the control's Mask, so what
                                    ' is stored depends on that mask.
                                    cfdControlSelected.Text = "0.00"
                                ElseIf Left(cfdControlSelected.Tag, 1).ToUpper = "I" Then
                                    ' Passes through the mask in the same way as the "0.00" above.
                                    cfdControlSelected.Text = "0"
                                Else
                                    ' Used when the Tag's first character is neither "D" nor "I",
                                    ' in either case.
                                    cfdControlSelected.Text = ""
                                End If

                                ' Repaints the masked box at once, as in the TEXTBOX case.
                                cfdControlSelected.Refresh()
                                ' Reached only after one of the three Text assignments above, so
                                ' True means the box has just been given its default.
                                Dim bResult As Boolean = True
                                iData = ""
                                aCharacterData = ""
                                ' Returns before End Select, so no other Case runs for this
                                ' control.
                                Return (bResult)
                            Else
                                ' The Tag passed the format test but named another field, so
                                ' nothing is changed and the caller gets Nothing.
                                iData = ""
                                aCharacterData = ""
                            End If
                        End If
                    Catch ex As Exception
                        ' Shows the error text and falls through to Return Nothing. A caller that
                        ' only tests for True sees a failure and a mismatch alike.
                        MsgBox(Err.Description)
                    End Try
                ' Unlike the text boxes, the Tag is not trimmed here, so trailing spaces become
                ' part of the column name and must also be present in the argument to match.
                Case "COMBOBOX"
                    ' Unlike the text-box cases, the buffer reset sits after End If here, so it
                    ' also runs when the Tag fails the format test.
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            ' Because the raw Tag is longer than 10 characters, the length passed
                            ' to Right is at least 1. The cut keeps everything from the 11th raw
                            ' character on, spaces included.
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            ' Same split as in the text-box cases: the characters up to the first
                            ' "@" form the table, and the rest form the column.
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    ' For a raw remainder "VENTAS@TOTAL  ", 14 - 7 = 7 characters
                                    ' come back as "TOTAL  ", which matches only a column argument
                                    ' with the same two trailing spaces.
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            ' Compared without regard to case, but with any spaces counted.
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then
                                If Left(cfdControlSelected.Tag, 1).ToUpper = "D" Then
                                    cfdControlSelected.Text = "0.00"
                                ElseIf Left(cfdControlSelected.Tag, 1).ToUpper = "I" Then
                                    cfdControlSelected.Text = "0"
                                Else
                                    cfdControlSelected.Text = ""
                                End If
                                ' Runs after the Text assignment, so no list item stays selected
                                ' even when "0" or "0.00" matches an entry.
                                CType(cfdControlSelected, System.Windows.Forms.ComboBox).SelectedIndex = -1
                                ' Repaints after the selection is cleared, so the combo shows its
                                ' final state and not the text set just before.
                                cfdControlSelected.Refresh()
                                ' True is returned only after both the text and the selection have
                                ' been reset.
                                Dim bResult As Boolean = True
                                iData = ""
                                aCharacterData = ""
                                Return (bResult)
                            End If
                        End If
                        ' Reached on a mismatch or on a Tag that fails the format test. The Case
                        ' then ends and the function returns Nothing.
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        ' Any error in this case, such as a Nothing table or column argument
                        ' reaching ToUpper, is shown here and then leads to Return Nothing.
                        MsgBox(Err.Description)
                    End Try
                ' The type is listed but has no statements, so such a control is left unchanged
                ' and the call returns Nothing.
                Case "AXMASKEDBOX"

                ' As with the case above, a grid is never cleared and never yields True.
                Case "DATAGRID"

                ' The Tag's first character is not consulted for date pickers.
                Case "DATETIMEPICKER"
                    ' Parsing here works on the raw, untrimmed Tag, as in COMBOBOX.
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            ' A match needs both table and column equal, ignoring case. The Tag's
                            ' "D" or "I" marker plays no part for this control.
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then
                                ' The control's own ResetText decides the resulting date. No "0"
                                ' text is assigned here.
                                CType(cfdControlSelected, System.Windows.Forms.DateTimePicker).ResetText()
                                ' Redraws after ResetText so the reset value shows at once.
                                cfdControlSelected.Refresh()
                                ' True here means ResetText was called. It doesn't mean the picker
                                ' holds any particular date.
                                Dim bResult As Boolean = True
                                iData = ""
                                aCharacterData = ""
                                Return (bResult)
                            End If
                        End If
                        ' A mismatch and a format failure both reach this reset and then Return
                        ' Nothing.
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        ' A control from another namespace whose class is also named
                        ' DateTimePicker fails the CType cast above, and that error is shown here.
                        MsgBox(Err.Description)
                    End Try
                ' The Tag's first character is ignored. Clearing always means unchecked.
                Case "CHECKBOX"
                    ' Same raw-Tag parsing as COMBOBOX. On a match only the Checked state is
                    ' touched.
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then
                                ' Setting Checked to False also sets CheckState to Unchecked, so a
                                ' three-state box leaves the indeterminate state too.
                                CType(cfdControlSelected, System.Windows.Forms.CheckBox).Checked = False
                                cfdControlSelected.Refresh()
                                Dim bResult As Boolean = True
                                iData = ""
                                aCharacterData = ""
                                ' Returns True even when the box was already unchecked, because
                                ' the old state is never tested.
                                Return (bResult)
                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        ' A class named CheckBox that isn't the Windows Forms CheckBox fails the
                        ' cast, and its error is shown here.
                        MsgBox(Err.Description)
                    End Try
                ' The Tag's first character is ignored. Unchecking this button does not check
                ' another one in its group, so the whole group can end up with no selection.
                Case "RADIOBUTTON"
                    ' Same raw-Tag parsing and format test as the CHECKBOX case.
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then
                                ' Raises CheckedChanged only if the button was checked before this
                                ' assignment.
                                CType(cfdControlSelected, System.Windows.Forms.RadioButton).Checked = False
                                cfdControlSelected.Refresh()
                                Dim bResult As Boolean = True
                                iData = ""
                                aCharacterData = ""
                                ' True is returned whether or not the button had been checked.
                                Return (bResult)
                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        ' Shows the error text, including a failed cast, then falls through to
                        ' Return Nothing.
                        MsgBox(Err.Description)
                    End Try
                ' Matched by class name only. It gets the same defaults as TEXTBOX.
                Case "TEXTBOXEXT"
                    ' Like TEXTBOX and unlike the combo and picker cases, this case trims the Tag
                    ' before cutting off the first 10 characters.
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then
                                ' Same "D", "I" or other choice as TEXTBOX, read from the first
                                ' character of the untrimmed Tag.
                                If Left(cfdControlSelected.Tag, 1).ToUpper = "D" Then
                                    cfdControlSelected.Text = "0.00"
                                ElseIf Left(cfdControlSelected.Tag, 1).ToUpper = "I" Then
                                    cfdControlSelected.Text = "0"
                                Else
                                    cfdControlSelected.Text = ""
                                End If

                                ' Repaints immediately, as in the TEXTBOX case.
                                cfdControlSelected.Refresh()
                                Dim bResult As Boolean = True
                                iData = ""
                                aCharacterData = ""
                                ' The only exit that returns True for this type.
                                Return (bResult)
                            Else
                                iData = ""
                                aCharacterData = ""
                            End If
                        End If
                    Catch ex As Exception
                        ' Errors here end in the same Nothing result as a mismatch.
                        MsgBox(Err.Description)
                    End Try
                ' This type and the three after it are always blanked to an empty string, even
                ' when the Tag starts with "D" or "I".
                Case "CURRENCYTEXTBOX"
                    ' Same trimmed parsing and format test as TEXTBOX.
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then
                                ' Blank text whatever the Tag's first character is. "0.00" is
                                ' never written for this type.
                                cfdControlSelected.Text = ""
                                cfdControlSelected.Refresh()
                                Dim bResult As Boolean = True
                                iData = ""
                                aCharacterData = ""
                                ' True once the text has been blanked and repainted.
                                Return (bResult)
                            Else
                                iData = ""
                                aCharacterData = ""
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Identical to CURRENCYTEXTBOX: trimmed parsing, then blank text on a match.
                Case "PERCENTTEXTBOX"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then
                                ' Blank text regardless of any "D" or "I" marker.
                                cfdControlSelected.Text = ""
                                cfdControlSelected.Refresh()
                                Dim bResult As Boolean = True
                                iData = ""
                                aCharacterData = ""
                                Return (bResult)
                            Else
                                iData = ""
                                aCharacterData = ""
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Same path again, chosen by the class name MaskedEditBox alone.
                Case "MASKEDEDITBOX"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then
                                ' Set through the Control-typed reference. An override of Text in
                                ' the control's own class still takes effect.
                                cfdControlSelected.Text = ""
                                cfdControlSelected.Refresh()
                                Dim bResult As Boolean = True
                                iData = ""
                                aCharacterData = ""
                                Return (bResult)
                            Else
                                iData = ""
                                aCharacterData = ""
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Same trimmed parsing and blank-text result as the three cases above.
                Case "CURRENCYEDIT"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then
                                ' Text is cleared even for a Tag marked "D", so no zero amount is
                                ' left in the box.
                                cfdControlSelected.Text = ""
                                cfdControlSelected.Refresh()
                                Dim bResult As Boolean = True
                                iData = ""
                                aCharacterData = ""
                                Return (bResult)
                            Else
                                iData = ""
                                aCharacterData = ""
                            End If
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' The Tag is parsed and compared, but the match branch is empty. A match and a
                ' mismatch both leave the control unchanged and return Nothing.
                Case "COMBOBOXBASE"
                    Try
                        ' A Nothing table or column argument still throws at the comparison and
                        ' shows a message, even though this type is never cleared.
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Same as COMBOBOXBASE. The parse and compare run, but nothing is changed and the
                ' result is Nothing.
                Case "COMBODROPDOWN"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    ' For a raw remainder "TABLA@", 6 - (5 + 1) = 0, so the column
                                    ' comes back empty and matches only an empty column argument.
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Same parse-and-compare with no effect on the control. Only a thrown error makes
                ' any visible difference, through the message box.
                Case "COMBOBOXADV"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Same outcome as the combo cases above: the control is untouched and Nothing is
                ' returned.
                Case "COMBOBOXAUTOCOMPLETE"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Parsed like the other raw-Tag cases, and the control is never cleared.
                Case "MULTICOLUMNCOMBOBOX"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    ' Only the first "@" splits, so a remainder "T@C@D" gives
                                    ' table "T" and column "C@D", since 5 - (1 + 1) = 3.
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Same no-op handling. The picker keeps its value whether or not the Tag matches.
                Case "DATETIMEPICKERADV"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    ' A remainder starting with "@", such as "@COL", gives an
                                    ' empty table and 4 - (0 + 1) = 3 characters, "COL", for the
                                    ' column. It then matches only an empty table argument.
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' The check box keeps its state, since the match branch below is empty.
                Case "CHECKBOXADV"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' The radio button keeps its state, and the call returns Nothing.
                Case "RADIOBUTTONADV"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Parsed and compared, with no change made on a match.
                Case "MONTHCALENDARADV"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Same empty handling as the other combo-style cases.
                Case "FONTCOMBOBOX"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Same empty handling. The list box keeps its items and selection.
                Case "FONTLISTBOX"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Parsed and compared, with the control left as it is.
                Case "TRACKBAREX"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Same no-op path ending at Return Nothing.
                Case "DOMAINUPDOWNEXT"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Same no-op path. Only errors produce a visible effect, through the message box.
                Case "COLORUICONTROL"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Uses the raw Tag like the combo cases. A match changes nothing.
                Case "GRIDAWARETEXTBOX"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            iEsBD = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each aLetra In iEsBD
                                If aLetra = "@" Then
                                    iData = Right(iEsBD, Len(iEsBD) - (Len(aCharacterData) + 1))
                                    Exit For
                                End If
                                aCharacterData = aCharacterData & aLetra
                            Next
                            If (aCharacterData.ToUpper = cfdNombreTabla.ToUpper And iData.ToUpper = cfdNombreCampo.ToUpper) Then

                            End If
                        End If
                        iData = ""
                        aCharacterData = ""
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Listed with no statements, so a button is never changed and the call returns
                ' Nothing.
                Case "BUTTON"
            End Select
        Catch ex As Exception
        End Try
        ' Covers no match, no handled type and every error path. Callers testing for True treat
        ' all of these alike.
        Return Nothing
    End Function

#End Region

End Module
