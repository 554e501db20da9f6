Partial Module ModuloControl

    'INICIO|New|TableControl
    'I-V-01
#Region "Seteo de Control"
    ''' <summary>
    ''' Enables or disables a single control based on the table named in its Tag. When the table
    ''' part of the tag equals stdNombreTabla, ignoring case, Enabled is set to stdBAccion.
    ''' Otherwise the control is left as it is. No return type is declared, so the result is an
    ''' Object. It is True from a branch that reaches its Return. It is Nothing when the type is not
    ''' listed, when the tag fails the length test in most branches, or when an error occurs.
    ''' </summary>
    Function SetControlsTableCtrlDetail(ByVal stdControlSelected As Control, _
                                    ByVal stdBAccion As Boolean, _
                                    ByVal stdNombreTabla As String)
        ' An exception not handled inside a branch is swallowed here with no message, and the
        ' function returns Nothing. One example is a Nothing control failing on GetType.
        Try

            ' Dispatch uses the short class name only. A subclass with a name of its own matches
            ' no case and is not touched. Any class carrying a listed name matches, whatever its
            ' namespace.
            Select Case stdControlSelected.GetType().Name.ToUpper
                ' Every branch expects a Tag longer than 10 characters. The first 10 are skipped.
                ' Next comes the table name, then optionally "@" and further text. For example,
                ' "ABCDEFGHIJTABLA1@txtCampo" yields the table "TABLA1".
                Case Is = "TEXTBOX" 'Y
                    ' Errors inside this branch are shown in a message box and the Return below is
                    ' skipped, so the function returns Nothing. A Nothing stdNombreTabla reaching
                    ' ToUpper is one such error.
                    Try
                        ' On each call these four locals start as Nothing, because they are
                        ' declared inside this Try without initial values. The parse below depends
                        ' on stdTagSenti staying Nothing until its first character is appended.
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        ' stdTagLetra is a Char, so the For Each below walks the string one UTF-16
                        ' code unit at a time. A character outside the Basic Multilingual Plane is
                        ' appended as its two halves.
                        Dim stdTagLetra As Char
                        ' stdNameControl receives the text after the first "@". Only the table
                        ' part before the "@" decides whether Enabled changes.
                        Dim stdNameControl As String

                        ' A Nothing or empty tag has length 0, and a tag of exactly 10 characters
                        ' leaves nothing to parse. Both skip the branch, and the function then
                        ' returns Nothing.
                        If Len(stdControlSelected.Tag) > 10 Then
                            ' Keeps all but the first 10 characters. For example, a 25-character
                            ' tag keeps its last 15.
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            ' Collects the characters before the first "@" into stdTagSenti.
                            ' Without an "@", the whole remainder becomes the table name. Any
                            ' later "@" never becomes part of the name.
                            For Each stdTagLetra In stdTag
                                ' The comparison is exact, so only the at sign ends the table
                                ' part. Spaces, dots and any other separators stay in the name.
                                If stdTagLetra = "@" Then
                                    ' For stdTag "TABLA1@txtCampo" (15 characters) and stdTagSenti
                                    ' "TABLA1" (6), the count is 15 - (6 + 1) = 8, and Right$
                                    ' gives "txtCampo". When "@" comes first, Len of the Nothing
                                    ' name is 0, so everything after the "@" is taken.
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    ' Stopping at the first "@" leaves any later ones in
                                    ' stdNameControl. The tag part "T1@a@b" gives the table "T1"
                                    ' and the remainder "a@b".
                                    Exit For
                                Else
                                    ' stdTagSenti starts as Nothing. If "@" is the first character
                                    ' after the prefix, it stays Nothing, the ToUpper call below
                                    ' throws, and the message box is shown.
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            ' Both sides are upper-cased with the current culture before
                            ' comparing. A tag naming another table leaves Enabled untouched; it
                            ' is not set to the opposite value.
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                ' Only the control passed in is changed; its child controls are
                                ' not visited.
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            ' Only the table part of the tag has an effect. Whatever followed the
                            ' "@" is cleared here along with the collected name.
                            stdNameControl = ""
                            stdTagSenti = ""

                            ' True means the tag passed the length test and was parsed. It does
                            ' not mean Enabled was changed or that the table matched.
                            Return True

                        End If

                    Catch ex As Exception
                        ' Inside a Catch block the Err object holds the caught exception, so this
                        ' shows its message.
                        MsgBox(Err.Description)
                    End Try
                ' Same parsing and result rules as the TEXTBOX branch.
                Case Is = "MASKEDTEXTBOX"
                    ' This branch has the same shape as TEXTBOX. Its errors are caught here as
                    ' well, so they never reach this function's outer Try.
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        ' The length test reads the untrimmed tag, but the parse uses the trimmed
                        ' one. For "   ABCDEFGH" (11 characters, three of them leading spaces) the
                        ' test passes and trimming leaves 8 characters. Mid$ from position 11 then
                        ' gives "", the loop never runs and stdTagSenti stays Nothing. The compare
                        ' throws, the message box appears and Nothing is returned.
                        If Len(stdControlSelected.Tag) > 10 Then
                            ' Mid$ does not throw when the start lies past the end of the string.
                            ' It returns an empty string, which is how the short-after-trim case
                            ' above reaches the compare.
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            ' An empty stdTag runs no passes, so stdTagSenti stays Nothing rather
                            ' than becoming an empty string.
                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    ' The & operator treats a Nothing left side as empty, so the
                                    ' first pass turns Nothing into a one-character string.
                                    ' Characters are kept as they are, so a tag part "TABLA 1"
                                    ' matches only a table name with the same inner space.
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            ' Trim removed spaces only at the ends of the whole tag. A space just
                            ' before the "@", as in "TABLA1 @txt", stays in stdTagSenti as "TABLA1
                            ' ", which does not equal "TABLA1".
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                ' No record of the previous state is kept. The control changes
                                ' back only when it is called again with the opposite stdBAccion.
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            ' This Return sits inside the length test, so a short tag in this
                            ' branch yields Nothing, unlike the COMBOBOX branch below.
                            Return True

                        End If

                    Catch ex As Exception
                        ' Errors are handled here and by the function's outer Try. So an exception
                        ' raised while parsing or setting Enabled does not reach
                        ' SetearControlesTabla, which goes on with the next control. Its own Catch
                        ' fires for failures in the walk itself.
                        MsgBox(Err.Description)
                    End Try
                ' Same table-name parsing as TEXTBOX, with two differences noted below.
                Case Is = "COMBOBOX" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        ' Here the tag is measured and cut untrimmed. For "ABCDEFGHIJCLIENTES" (18
                        ' characters), Len - 10 = 8 and Right$ keeps "CLIENTES". The trimmed
                        ' branches give the same result when the tag has no surrounding spaces.
                        If Len(stdControlSelected.Tag) > 10 Then
                            ' The tag is not trimmed here, so leading spaces count toward the 10
                            ' skipped characters.
                            stdTag = Microsoft.VisualBasic.Right$(stdControlSelected.Tag, Len(stdControlSelected.Tag) - 10)

                            ' Trailing spaces survive in this branch. "ABCDEFGHIJTABLA1  " gives
                            ' stdTagSenti "TABLA1  ", which does not equal "TABLA1". The TEXTBOX
                            ' branch would trim them away and match.
                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    ' The arithmetic is the same as in the TEXTBOX branch. Because
                                    ' the text is untrimmed, trailing spaces after the "@" end up
                                    ' in stdNameControl too.
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    ' If everything past the prefix is spaces, this loop builds a
                                    ' name of spaces. That name matches only a stdNombreTabla made
                                    ' of the same number of spaces.
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If
                        End If
                        ' On a skipped parse stdTagSenti may still be Nothing here. Plain
                        ' assignment calls no method on it, so this path raises no exception.
                        stdNameControl = ""
                        stdTagSenti = ""

                        ' This Return sits outside the length test. True comes back even for a
                        ' short or Nothing tag, and also when the table does not match.
                        Return True

                    Catch ex As Exception
                        ' After the message box the Return above is skipped and the function ends
                        ' with Nothing. This branch therefore yields True on every path that does
                        ' not throw.
                        MsgBox(Err.Description)
                    End Try
                ' This type and DATAGRID are recognised but nothing is done. The Select ends and
                ' the function returns Nothing.
                Case Is = "AXMASKEDBOX"
                ' Select Case stops at the first matching Case, so an empty body like this one
                ' ends the dispatch without trying the later cases.
                Case Is = "DATAGRID"
                ' As in COMBOBOX, the tag is untrimmed and True is returned even when the tag
                ' fails the length test.
                Case Is = "DATETIMEPICKER" 'Y
                    ' This branch parses like COMBOBOX, with the tag untrimmed, but sets Enabled
                    ' through a variable typed as the Windows Forms DateTimePicker.
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            ' Leading spaces shift the prefix here. For "  ABCDEFGHIJT1" (14
                            ' characters, two of them leading spaces), Right$ keeps the last 4,
                            ' "IJT1". The table name read is then "IJT1", not "T1".
                            stdTag = Microsoft.VisualBasic.Right$(stdControlSelected.Tag, Len(stdControlSelected.Tag) - 10)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra

                                End If
                            Next
                            ' The conversion happens only after the names match. A class that
                            ' merely shares the name, whose tag names another table, passes
                            ' through without error and still returns True.
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                Dim stdDateTimePicker As DateTimePicker
                                ' The conversion to the Windows Forms DateTimePicker is
                                ' late-bound. A different class that is also named DateTimePicker
                                ' throws InvalidCastException here, which is caught below, and
                                ' Enabled is not set.
                                stdDateTimePicker = stdControlSelected
                                ' stdDateTimePicker and stdControlSelected refer to the same object, so this
                                ' sets the control's own Enabled.
                                stdDateTimePicker.Enabled = stdBAccion
                            End If

                        End If
                        stdNameControl = ""
                        stdTagSenti = ""

                        ' Reached whether or not the tag passed the length test.
                        Return True

                    Catch ex As Exception
                        ' In this branch the caught error may be the InvalidCastException from the
                        ' conversion above. The message is shown and the result is Nothing rather
                        ' than True.
                        MsgBox(Err.Description)
                    End Try
                ' As in COMBOBOX, the tag is untrimmed and True is returned even when the tag
                ' fails the length test.
                Case Is = "CHECKBOX" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        ' Len reports a Nothing Tag as 0, so an untagged check box skips the parse
                        ' entirely. No cast is attempted in that case.
                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Right$(stdControlSelected.Tag, Len(stdControlSelected.Tag) - 10)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra

                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                Dim stdCheckBox As CheckBox
                                ' A class that only shares the name CheckBox throws
                                ' InvalidCastException here, so the Enabled line below is not
                                ' reached.
                                stdCheckBox = stdControlSelected
                                ' Enabled is set through the Control reference. Both variables
                                ' point to one object, so the effect is the same as setting it
                                ' through stdCheckBox.
                                stdControlSelected.Enabled = stdBAccion
                            End If

                        End If
                        stdNameControl = ""
                        stdTagSenti = ""

                        ' Reached whether or not the tag passed the length test.
                        Return True

                    Catch ex As Exception
                        ' The message shows only Err.Description, so a cast failure reports the
                        ' framework's text without naming the control or its tag.
                        MsgBox(Err.Description)
                    End Try
                ' As in COMBOBOX, the tag is untrimmed and True is returned even when the tag
                ' fails the length test.
                Case Is = "RADIOBUTTON" 'Y

                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        ' A tag of exactly 10 characters has Len 10, which is not greater than 10.
                        ' The parse is skipped and the branch goes straight to its Return True.
                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Right$(stdControlSelected.Tag, Len(stdControlSelected.Tag) - 10)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra

                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                Dim stdRadioButton As RadioButton
                                ' A class that only shares the name RadioButton throws
                                ' InvalidCastException here, so the Enabled line below is not
                                ' reached.
                                stdRadioButton = stdControlSelected
                                ' If the parent container is itself disabled, setting Enabled to
                                ' True here still leaves the button unusable. Windows Forms treats
                                ' a child as disabled while its parent is.
                                stdControlSelected.Enabled = stdBAccion
                            End If

                        End If
                        stdNameControl = ""
                        stdTagSenti = ""

                        ' Reached whether or not the tag passed the length test.
                        Return True

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' From here through BUTTON, every branch repeats the TEXTBOX logic. The tag is
                ' trimmed, 10 characters are skipped, the name runs up to the first "@", and True
                ' is returned only when the tag passes the length test.
                Case Is = "TEXTBOXEXT" 'Y
                    ' SetearControlesTabla passes only the nine type names in its Case lists. So
                    ' the branches from here through GRIDAWARETEXTBOX are not reached from that
                    ' walk, only from a direct call with such a control.
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            ' Mid$ counts from 1, so start 11 is the eleventh character. This
                            ' gives the same text as Right$(Tag, Len - 10) in the untrimmed
                            ' branches whenever the tag has no surrounding spaces.
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            ' SetearControlesTabla calls this function as a statement and discards
                            ' the value. The difference between True and Nothing matters only to a
                            ' caller that reads the result.
                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Each branch declares its own stdTag and related locals inside its own Try. The
                ' names repeat across branches without clashing because each set is scoped to its
                ' block.
                Case Is = "CURRENCYTEXTBOX" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            ' With "ABCDEFGHIJTABLA1   ", trimming drops the three trailing spaces
                            ' before the cut and leaves "TABLA1", which matches. The untrimmed
                            ' branches keep those spaces.
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            ' Both sides are upper-cased, so the tag text "tabla1" matches a call
                            ' made with "TABLA1" or "Tabla1".
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' The upper-cased type name must equal "PERCENTTEXTBOX" exactly. A class named
                ' PercentTextBox in any capitalisation lands here, but PercentTextBox2 matches no
                ' case and returns Nothing.
                Case Is = "PERCENTTEXTBOX" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            ' An empty stdNombreTabla matches no control in these branches. After
                            ' the loop, stdTagSenti is either Nothing, which throws at this
                            ' compare, or holds at least one character.
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case Is = "MASKEDEDITBOX" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            ' True is reached only after the parse and compare have run without
                            ' error, whatever their outcome.
                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case Is = "CURRENCYEDIT" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            ' Further "@" parts in a tag do not affect matching. The tag parts
                            ' "PROV@a@b" and "PROV" both give the table "PROV".
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' The names tested in this Select Case are all distinct, so reordering these cases
                ' would not change which branch runs for a given type.
                Case Is = "COMBOBOXBASE" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                ' Handlers attached to the control's EnabledChanged event run
                                ' during this assignment when the value actually changes, so this
                                ' line can set off other code.
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case Is = "COMBODROPDOWN" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' A class named ComboBoxAdv comes here even if it derives from ComboBox. It gets
                ' the trimmed parsing and the inner Return, not the untrimmed COMBOBOX branch.
                Case Is = "COMBOBOXADV" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Dispatch uses the runtime type's own name only. A control that inherits from
                ' ComboBoxAutoComplete under another class name matches no case.
                Case Is = "COMBOBOXAUTOCOMPLETE" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' A MultiColumnComboBox is disabled as one control here. Its columns or child
                ' parts are not visited one by one.
                Case Is = "MULTICOLUMNCOMBOBOX" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Enabled is set through the Control reference with no conversion. Unlike the
                ' DATETIMEPICKER branch, a class that merely shares the name raises no
                ' InvalidCastException here.
                Case Is = "DATETIMEPICKERADV" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Unlike the CHECKBOX branch, this one has no cast and trims the tag. It returns
                ' True only when the tag passes the length test.
                Case Is = "CHECKBOXADV" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Like CHECKBOXADV, this branch has no type conversion, so any class named
                ' RadioButtonAdv has its Enabled set directly when the table matches.
                Case Is = "RADIOBUTTONADV" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' A NavigationView is handled like any single input field. Only its own Enabled
                ' changes, and whatever it hosts is not visited.
                Case Is = "NAVIGATIONVIEW" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' With stdBAccion True, a matching calendar is enabled. With False it is disabled.
                ' A non-matching one keeps its state either way.
                Case Is = "MONTHCALENDARADV" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' The tag prefix is skipped by position, so its content never affects matching.
                ' "XXXXXXXXXXFUENTES" and "0123456789FUENTES" both give "FUENTES".
                Case Is = "FONTCOMBOBOX" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' A Nothing stdNombreTabla throws at this branch's compare after the tag parses.
                ' The message box appears and the result is Nothing.
                Case Is = "FONTLISTBOX" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case Is = "TRACKBAREX" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            ' Trimming runs before the cut here. "  ABCDEFGHIJT1" becomes
                            ' "ABCDEFGHIJT1", Mid$ from 11 gives "T1", and the name read is "T1".
                            ' The untrimmed branches would read "IJT1" from the same tag.
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case Is = "DOMAINUPDOWNEXT" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        ' The length test passes on trailing spaces that the trim then removes.
                        ' "ABCDEFGHIJ" plus four spaces is 14 characters but trims to 10, so Mid$
                        ' gives "" and the compare throws on the Nothing name.
                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' An exception thrown while setting Enabled, for example from an EnabledChanged
                ' handler, is caught by this branch's Catch. The Return True is then skipped.
                Case Is = "COLORUICONTROL" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' The same tag rules apply. A GridAwareTextBox is switched on or off through its
                ' own Enabled only, with no reference to any grid.
                Case Is = "GRIDAWARETEXTBOX" 'Y
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Same rules as TEXTBOX. A button is enabled or disabled like any field when its
                ' tag names the table.
                Case Is = "BUTTON" 'Y
                    ' BUTTON is the last case. Any other type name falls out of the Select, and
                    ' the function ends through the outer Try with Nothing.
                    Try
                        Dim stdTag As String
                        Dim stdTagSenti As String
                        Dim stdTagLetra As Char
                        Dim stdNameControl As String

                        ' For the tag "ABCDEFGHIJPEDIDOS@btnGuardar" the table read is "PEDIDOS".
                        ' A call with "pedidos" and stdBAccion False disables the button, while a
                        ' call naming "CLIENTES" leaves it as it is.
                        If Len(stdControlSelected.Tag) > 10 Then
                            stdTag = Microsoft.VisualBasic.Mid$(Trim(stdControlSelected.Tag), 11)

                            For Each stdTagLetra In stdTag
                                If stdTagLetra = "@" Then
                                    stdNameControl = Microsoft.VisualBasic.Right$(stdTag, Len(stdTag) - (Len(stdTagSenti) + 1))
                                    Exit For
                                Else
                                    stdTagSenti = stdTagSenti & stdTagLetra
                                End If
                            Next
                            If stdTagSenti.ToUpper = stdNombreTabla.ToUpper Then
                                ' A disabled button ignores mouse clicks and keyboard activation
                                ' until it is enabled again, so this line can turn an action on
                                ' the form off.
                                stdControlSelected.Enabled = stdBAccion
                            End If

                            stdNameControl = ""
                            stdTagSenti = ""

                            Return True

                        End If

                    Catch ex As Exception
                        ' After this message box the function ends with Nothing, and
                        ' SetearControlesTabla continues its walk with the next control in order.
                        MsgBox(Err.Description)
                    End Try
            End Select
        Catch ex As Exception
        End Try
    End Function

#End Region
    'FIN  |New|TableControl
End Module
