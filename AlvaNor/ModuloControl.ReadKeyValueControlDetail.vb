Partial Module ModuloControl
    'Retorna o valor correspondente a chave do TAG fornecido como parametro, tambem verifica se e chave ou nao
    Public Function SetValueKeyTableCtrlDetail(ByVal skdControlSelected As Control, ByVal skdTipoKey As String) As String
        ' Reads a field's Tag laid out as a 10-character header followed by a detail part. The 4th
        ' header character is the key type, and the detail holds text, an "@", then the value to
        ' return. It returns "-1" whenever the control type, tag length or key type doesn't match,
        ' or when parsing fails.
        Dim wskCodeKey As String = ""
        ' Collects each character of the detail that comes before the first "@". Only its length
        ' is used later. That length is the offset telling Right where the value part starts, and
        ' the text itself is never returned.
        Dim wskValueField As String = ""
        ' Holds the tag without its 10-character header: the key text, the "@" and the value. Each
        ' branch fills it once, and every later step of the parse reads this string instead of the
        ' tag.
        Dim wskTagDetail As String = ""
        ' Sentinel result. Every path that doesn't reach a branch's own Return falls through to
        ' the final Return with this value. That includes unlisted control types, non-matching
        ' tags, a missing "@" and any exception.
        Dim wskValueReturn As String = "-1"
        ' Declared outside the loops, so every For Each below reuses this one variable.
        ' Enumerating a String hands its characters to this Char one at a time, from left to
        ' right.
        Dim wskCharSearch As Char
        ' Each parsing branch below has its own inner Try, so parse errors are reported there.
        ' This outer handler is reached mainly by errors raised while the branch is being chosen.
        Try
            ' Matching uses the runtime class name without its namespace, uppercased. A class
            ' derived from TextBox under another name matches no case and gets "-1". Classes with
            ' equal names in different namespaces share a branch.
            Select Case skdControlSelected.GetType.Name.ToUpper
                ' Tag is read through the Control base class, so every branch works on any control
                ' type without a cast. The class name only decides which branch runs, and so
                ' whether the tag is trimmed before slicing.
                Case "TEXTBOX"
                    ' An exception anywhere in this block skips the rest of the parse and goes to
                    ' the Catch. After the report, control leaves the Select and reaches the final
                    ' Return of the function.
                    Try
                        ' Mid is 1-based, so this compares the 4th tag character with the
                        ' requested key type. skdTipoKey longer than one character can never
                        ' match. A tag of 10 characters or fewer is rejected, because the detail
                        ' part would be empty. "And" does not short-circuit, so Mid runs even on a
                        ' short tag, but the comparison then just fails.
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            ' Drops the 10-character header. The slice length comes from the
                            ' trimmed tag. For example, an 18-character tag keeps its last 8
                            ' characters.
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            ' Walks the detail one character at a time. Characters before the
                            ' first "@" collect in wskCodeKey, so Len(wskCodeKey) ends up equal to
                            ' the number of characters ahead of the "@".
                            For Each wskCharSearch In wskTagDetail
                                ' Only the first "@" ends the scan. Any later "@" stays inside the
                                ' returned value.
                                If wskCharSearch = "@" Then
                                    ' Keeps the text from the "@" to the end. With detail "ab@xyz"
                                    ' (6 characters), wskCodeKey is "ab" (2), and Right takes 6 -
                                    ' 2 = 4 characters, giving "@xyz".
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    ' The "@" itself is never appended to wskCodeKey, because the
                                    ' loop leaves before the append below.
                                    Exit For
                                End If
                                ' Appends the current character only after the "@" test. For
                                ' detail "ab@xyz" this runs for "a" and "b", so wskCodeKey is "ab"
                                ' when the loop exits. If there is no "@", the whole detail ends
                                ' up here and wskValueField stays empty.
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            ' Strips the leading "@": "@xyz" becomes "xyz". If "@" is the last
                            ' character of the tag, the result is an empty string, not "-1". If
                            ' the detail has no "@", wskValueField is still empty, and Right gets
                            ' a length of -1 and raises. The Catch below then shows the message,
                            ' and the function returns "-1".
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            ' Returns straight out of the function. Only this path yields a parsed
                            ' value; the Else path and the Catch both fall through to the final
                            ' Return.
                            Return wskValueReturn
                        Else
                            ' Reached when the tag is 10 characters or fewer or its 4th character
                            ' differs from skdTipoKey. Nothing is returned on this path, so
                            ' control continues past End Select to the final Return.
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        ' Reports the failure in a message box and carries on. The function still
                        ' returns "-1" afterwards, so callers cannot tell a parse error from a
                        ' field that is not a key.
                        MsgBox(Err.Description)
                    End Try
                ' Same parse as the TEXTBOX branch, including trimming the tag before slicing.
                Case "MASKEDTEXTBOX"
                    Try
                        ' The length test and the 4th-character test both read the tag as stored,
                        ' before any Trim. With one leading space, position 4 is the header's 3rd
                        ' character, while the next line slices the trimmed text.
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            ' Trim keeps surrounding spaces out of the detail. Take a 15-character
                            ' tag: a 10-character header, "a@1" and two trailing spaces. Trimmed
                            ' it has 13 characters, Right keeps 13 - 10 = 3 of them ("a@1"), and
                            ' the value returned is "1".
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    ' Len(wskTagDetail) - Len(wskCodeKey) counts the "@" and
                                    ' everything after it. When "@" is the first character of the
                                    ' detail, wskCodeKey is empty, so the whole detail is kept:
                                    ' "@7" stays "@7".
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            ' Subtracting 1 removes exactly the leading "@" kept by the slice, so
                            ' "@7" becomes "7".
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            ' Returning from inside the Try leaves the function at once, with the
                            ' parsed text. The Catch plays no part on this path.
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        ' Inside a Visual Basic Catch block the Err object describes the caught
                        ' exception, so the box shows that exception's message. MsgBox is modal,
                        ' so the caller gets "-1" only after the user closes the box.
                        MsgBox(Err.Description)
                    End Try
                ' Same parse as TEXTBOX, but the tag is sliced without Trim. Leading or trailing
                ' spaces stay in the detail and in the returned value.
                Case "COMBOBOX"
                    Try
                        ' Same header test as the trimmed branches. For this control type, only
                        ' the slicing on the next lines differs.
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            ' No Trim here, so this slice always lines up with the length computed
                            ' from the same string.
                            wskTagDetail = Right(skdControlSelected.Tag, (Len(skdControlSelected.Tag) - 10))
                            ' The slice kept spaces, so the detail is scanned as stored. A detail
                            ' of "a@1" followed by two spaces returns "1" with both trailing
                            ' spaces still attached.
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    ' For detail "a@b@c", wskCodeKey is "a" when the first "@" is
                                    ' met. Right therefore keeps 5 - 1 = 4 characters: "@b@c".
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            ' Continuing that example, dropping the leading "@" from "@b@c" gives
                            ' "b@c", and that is what the function returns.
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            ' The non-key path stores no value. The function goes on past End
                            ' Select and returns the initial "-1".
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        ' Reports the same way as the other branches: the message box comes first,
                        ' then the final Return gives "-1".
                        MsgBox(Err.Description)
                    End Try
                ' VB Select Case does not fall through. AXMASKEDBOX and DATAGRID run no code and
                ' return "-1"; they do not share the CHECKBOX branch below.
                Case "AXMASKEDBOX"
                Case "DATAGRID"
                ' This branch runs only when the uppercased class name is exactly "CHECKBOX". The
                ' two empty Case lines above end before it and never reach this code.
                Case "CHECKBOX"
                    ' Same untrimmed parse as COMBOBOX.
                    Try
                        ' With an 11-character tag the detail is a single character. If that
                        ' character is "@", the value is an empty string. Any other character
                        ' means no "@" is found, so Right raises and "-1" comes back after the
                        ' message box.
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(skdControlSelected.Tag, (Len(skdControlSelected.Tag) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                ' The same key-collecting step as in the other branches. Here the
                                ' characters come from the untrimmed detail, so a leading space
                                ' inside the detail counts toward the offset.
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "RADIOBUTTON"
                    ' Same untrimmed parse as COMBOBOX.
                    Try
                        ' An empty or Nothing skdTipoKey never matches here. On a tag longer than
                        ' 10, Mid returns exactly one character, and Visual Basic string
                        ' comparison never finds that equal to an empty string, so the result is
                        ' "-1".
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            ' Unlike the RADIOBUTTONADV branch further down, this slice keeps the
                            ' tag's spaces. The same tag can therefore return different text for
                            ' these two control types.
                            wskTagDetail = Right(skdControlSelected.Tag, (Len(skdControlSelected.Tag) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            ' Reached only when the tag passed the header test and its detail
                            ' contains an "@". Every other case raises before this line or skips
                            ' it.
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        ' A failed parse in this branch gives the same result as a tag that is not
                        ' a key: a message, then "-1" from the final Return.
                        MsgBox(Err.Description)
                    End Try
                ' From here on, every listed type uses the trimmed parse described in the TEXTBOX
                ' branch, with the same results for a missing or trailing "@".
                Case "TEXTBOXEXT"
                    ' From this branch on, the failures described for the TEXTBOX branch are
                    ' caught by each branch's own Try. The user sees a message before the function
                    ' returns "-1".
                    Try
                        ' The length test counts spaces that Trim removes on the next line. A
                        ' 12-character tag that ends in two spaces passes here if its 4th
                        ' character matches. Its trimmed length is 10, so the slice keeps 0
                        ' characters, the scan finds no "@", and Right raises on a length of -1.
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            ' If trailing spaces bring the trimmed length below 10, Right receives
                            ' a negative length and raises at once. The scan never runs, and the
                            ' Catch reports the error.
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            ' Worked values for this step: detail "k@" returns "", detail "k@v"
                            ' returns "v", and detail "k@v@w" returns "v@w".
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "CURRENCYTEXTBOX"
                    Try
                        ' Only the 4th header character is compared with skdTipoKey. The other
                        ' nine header characters are not checked by this function, so any content
                        ' there is accepted.
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            ' The value is returned as the text written in the tag. No numeric or
                            ' currency conversion takes place, even for this kind of control.
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "PERCENTTEXTBOX"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            ' Trimming happens before the "@" search, so spaces between the header
                            ' and the key text are removed along with the others at the ends of
                            ' the tag.
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            ' The slice already dropped trailing spaces. A tag ending in "@" and
                            ' one space therefore returns an empty string here, not a single
                            ' space.
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "MASKEDEDITBOX"
                    Try
                        ' Same test as every other branch. A tag of exactly 10 characters fails
                        ' it, even when the header matches, because no detail would follow the
                        ' header.
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            ' Interpreting the returned text is left to the caller. This function
                            ' does not compare it with the control's mask or its current contents.
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "CURRENCYEDIT"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            ' The trimmed length is computed twice, once inside Right's argument
                            ' and once for Len. Both use the same Trim of the same tag, so the
                            ' slice length and the string it is taken from agree.
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            ' The loop stops at the first "@", so only the part before it is
                            ' walked character by character. The part after it is taken by the
                            ' single Right call above.
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' "COMBOBOXBASE" is a separate Case from "COMBOBOX" above. This class gets the
                ' trimmed slicing, while a plain ComboBox does not.
                Case "COMBOBOXBASE"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            ' A parsed value, even an empty one, leaves the function here. Callers
                            ' can therefore tell an empty value (the "@" ends the tag) from a
                            ' non-key field, which gives "-1".
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "COMBODROPDOWN"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            ' Same trimmed slice as the TEXTBOX branch. For a tag with no spaces
                            ' at its ends, it gives exactly the same detail as the untrimmed form
                            ' used by COMBOBOX.
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "COMBOBOXADV"
                    Try
                        ' skdTipoKey is compared with a single character, so a key type written as
                        ' two or more characters can never select a field of this class.
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Each call starts with empty local buffers, so nothing from an earlier call or
                ' another branch carries over into this parse.
                Case "COMBOBOXAUTOCOMPLETE"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "MULTICOLUMNCOMBOBOX"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                ' Builds the key part by repeated concatenation from an empty
                                ' string. Its final length is the number of detail characters
                                ' before the "@".
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Even for a date control, the result is a String cut from the tag. Turning it
                ' into a date is left to the caller.
                Case "DATETIMEPICKERADV"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' CHECKBOXADV trims the tag before slicing, unlike the plain CHECKBOX branch
                ' above. Trailing spaces are kept for one class and dropped for the other.
                Case "CHECKBOXADV"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "RADIOBUTTONADV"
                    Try
                        ' Same test as the plain RADIOBUTTON branch. Only the Trim in the next
                        ' line's slicing sets the two apart.
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' The class name must match exactly after uppercasing. A control derived from this
                ' class under another name gets no branch and returns "-1".
                Case "MONTHCALENDARADV"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "FONTCOMBOBOX"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            ' For a 20-character tag with no surrounding spaces, the detail is its
                            ' last 10 characters. The returned value is whatever follows the first
                            ' "@" among them.
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' Reached by a class named FontListBox in any letter case. It parses the same way
                ' as the FONTCOMBOBOX branch just above.
                Case "FONTLISTBOX"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' The returned value is text, not a number, even for this control. A tag detail
                ' such as "k@5" gives the string "5".
                Case "TRACKBAREX"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "DOMAINUPDOWNEXT"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            ' If the detail holds several "@" characters, only the first one
                            ' splits key from value. For "k@a@b" this branch returns "a@b".
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                Case "COLORUICONTROL"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            ' The value comes from the tag alone. The control's current state is
                            ' never read by this function.
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try
                ' The last branch that parses. After its Try, the Select ends with only the empty
                ' BUTTON case below.
                Case "GRIDAWARETEXTBOX"
                    Try
                        If Len(skdControlSelected.Tag) > 10 And Mid(skdControlSelected.Tag, 4, 1) = skdTipoKey Then
                            wskTagDetail = Right(Trim(skdControlSelected.Tag), (Len(Trim(skdControlSelected.Tag)) - 10))
                            For Each wskCharSearch In wskTagDetail
                                If wskCharSearch = "@" Then
                                    wskValueField = Right(wskTagDetail, Len(wskTagDetail) - Len(wskCodeKey))
                                    Exit For
                                End If
                                wskCodeKey = wskCodeKey & wskCharSearch
                            Next
                            wskValueReturn = Right(wskValueField, Len(wskValueField) - 1)
                            Return wskValueReturn
                        Else
                            wskValueField = ""
                            wskCodeKey = ""
                        End If
                    Catch ex As Exception
                        ' After this message the branch ends, the Select is left, and the function
                        ' returns "-1".
                        MsgBox(Err.Description)
                    End Try
                ' Buttons are listed but never parsed, so they always return "-1".
                Case "BUTTON"
            End Select
        Catch ex As Exception

        End Try
        ' Reached for unlisted or empty-branch types, non-matching tags, and caught errors. The
        ' empty outer Catch also swallows failures outside the branches, such as a Nothing control
        ' at GetType, so those return "-1" with no message.
        Return wskValueReturn
    End Function
End Module
