Imports System.Windows.Forms
Imports System.Reflection
Imports VB = Microsoft.VisualBasic
Partial Module ModuloControl
#Region " Controllo Prima Nota "
    ''' <summary>
    ''' Reads the key coded in the control's Tag for the given key type. Tag layout: characters 1 to
    ''' 10 are a fixed header, character 4 holds the key type, and the key part starts at character
    ''' 11. The result is the text after the first "@" in the key part. There is no As clause, so
    ''' the result is an Object: a String on a match, Nothing otherwise. Example: Tag
    ''' "abcKefghijNAME@COL" with stdTipoKey "K" gives "COL".
    ''' </summary>
    Public Function SetKeyTableCtrlDetail(ByVal stdControlSelected As Control, ByVal stdTipoKey As String)
        ' Holds the key part, which is the Tag text from character 11 on. Depending on the case it
        ' is cut from the trimmed Tag or from the Tag as stored. Only one case of the Select runs
        ' per call, so none of these locals carries a value from one control type into another.
        Dim stdKeyEsatta As String
        ' Receives the first "@" and everything after it. The leading "@" is removed only by the
        ' final Right call that produces stdEsc.
        Dim stdParty1 As String
        ' Accumulates the characters that come before the first "@". Only its length is ever read,
        ' and that length sizes the Right call that fills stdParty1.
        Dim stdParty2 As String
        ' Loop variable for the scans over the key part. For Each over a String hands it one Char
        ' at a time, from left to right.
        Dim stdCharatterValue As Char
        Dim stdEsc As String
        ' stdParty1 must start empty. When the key part has no "@" it stays empty, and the final
        ' length minus 1 becomes -1.
        stdParty1 = ""
        ' Must start empty because the scan appends to it. Leftover text would inflate the prefix
        ' length, so stdParty1 would be cut too short and lose its "@".
        stdParty2 = ""
        stdKeyEsatta = ""
        ' This initial value never reaches the caller. Every Return is preceded by an assignment
        ' to stdEsc, and the paths without a Return yield Nothing rather than stdEsc.
        stdEsc = "-1"
        ' This outer handler only sees errors raised outside the per-type handlers, such as a
        ' Nothing control at GetType. It swallows them, so the function returns Nothing without
        ' any message.
        Try
            ' The match is on the simple type name in upper case. The namespace is ignored, and a
            ' subclass with a different name does not match. Type names not listed here return
            ' Nothing, and so do the listed ones whose case is empty.
            Select Case stdControlSelected.GetType().Name.ToUpper
                ' Three cases compare the key type after Trim: this one, MASKEDTEXTBOX and
                ' COMBOBOX. This one also measures the key and the prefix through String.Trim,
                ' which strips any white space, while the Visual Basic Trim applied to the Tag
                ' strips spaces only.
                Case "TEXTBOX"
                    With stdControlSelected
                        ' An error raised while this Tag is parsed stops here and is reported, so
                        ' it never reaches the silent outer handler.
                        Try
                            ' Len over 10 ensures at least one character after the header. And
                            ' does not short-circuit, so Mid runs even on short tags; Mid with a
                            ' start past the end returns "" rather than failing. Mid yields one
                            ' character, so a stdTipoKey longer than one character after Trim
                            ' never matches. A Nothing stdTipoKey fails at Trim and ends in the
                            ' message below. Case sensitivity follows the project's Option Compare
                            ' setting.
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey.Trim Then
                                ' Dropping 10 characters removes the header. For the 18-character
                                ' example tag, Right(..., 8) gives "NAME@COL".
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                ' Collects the characters before the first "@" into stdParty2,
                                ' which is used only for its length. Only the first "@" splits the
                                ' key, so "A@B@C" gives "B@C".
                                For Each stdCharatterValue In stdKeyEsatta
                                    ' The Char is compared as a one-character String. Because the
                                    ' lengths are trimmed, spaces just before the "@" still line
                                    ' up. Example: key "A @C" gives prefix "A " with trimmed
                                    ' length 1 and key length 4, so stdParty1 is " @C". The
                                    ' following Trim turns that into "@C", and the result is "C".
                                    If stdCharatterValue = "@" Then
                                        ' Key length minus prefix length keeps the "@" and
                                        ' everything after it. Example: 8 - 4 = 4 gives "@COL".
                                        stdParty1 = VB.Right(stdKeyEsatta.Trim, stdKeyEsatta.Trim.Length - stdParty2.Trim.Length)
                                        ' Without this exit, a later "@" would recompute stdParty1
                                        ' from a prefix that has skipped the first "@". For
                                        ' "A@B@C" the prefix would reach "AB", and Right(key, 3)
                                        ' would give "B@C".
                                        Exit For
                                    Else
                                        ' Character-by-character concatenation, so the prefix
                                        ' length equals the count of characters before the "@".
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                ' Strips the leading "@": "@COL" gives "COL", and a key ending in
                                ' "@" gives "". With no "@", stdParty1 is "", the length is -1,
                                ' and Right raises ArgumentException, which the handler below
                                ' reports.
                                stdEsc = VB.Right(stdParty1.Trim, stdParty1.Trim.Length - 1)
                                ' This is the only exit that yields a value for this type; every
                                ' other path reaches the end of the function and returns Nothing.
                                Return stdEsc
                            Else
                                ' A non-matching tag is not an error. Execution leaves the Select
                                ' and the function returns Nothing.
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            ' Inside a Catch block VB loads Err from the caught exception, so this
                            ' shows ex.Message. The dialog is modal, and afterwards the function
                            ' returns Nothing.
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same tag rules as TEXTBOX. The split below uses untrimmed lengths, so spaces
                ' inside the key part count in both the prefix and the key.
                Case "MASKEDTEXTBOX"
                    With stdControlSelected
                        ' A key type of " K " matches a "K" at character 4 here because of the
                        ' Trim. The cases from DATETIMEPICKER on would reject it.
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey.Trim Then
                                ' Leading spaces in the key part stay in both untrimmed lengths,
                                ' so the split still lands on the "@". Example: Tag "abcKefghij
                                ' AB@C" gives key " AB@C" with length 5 and prefix " AB" with
                                ' length 3. Right keeps 2 characters, "@C", and the result is "C".
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        ' Key length minus prefix length keeps the "@" and what
                                        ' follows.
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        ' Leaves stdParty2 holding exactly the text before the
                                        ' first "@".
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                ' A missing "@" makes the length -1 and raises the message below;
                                ' a trailing "@" returns "".
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                ' Select runs at most one case, so this Return ends the call once
                                ' a matching key has been parsed, and no other type is examined.
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            ' After the dialog closes, control passes End Try, End Select and the
                            ' outer Try, and the caller receives Nothing. A parse error and a Tag
                            ' that does not match produce the same return value.
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same tag rules as TEXTBOX, but the key part is cut from the Tag as stored.
                Case "COMBOBOX"
                    ' Only a type whose name is exactly ComboBox lands here. ComboBoxBase,
                    ' ComboBoxAdv and the other listed names each fall into their own case,
                    ' because Select compares whole strings.
                    With stdControlSelected
                        Try
                            ' This is the last case that trims the key type before comparing it
                            ' with character 4.
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey.Trim Then
                                ' No Trim here, so Right takes exactly the characters after
                                ' position 10, and any trailing spaces in the Tag stay in the
                                ' result.
                                stdKeyEsatta = VB.Right(stdControlSelected.Tag, Len(stdControlSelected.Tag) - 10)
                                ' Worked example with trailing spaces: Tag "abcKefghijNAME@COL  "
                                ' has 20 characters and gives the key part "NAME@COL  " of 10
                                ' characters. The prefix has length 4, stdParty1 is "@COL  " and
                                ' the result is "COL  ".
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        ' A key part that starts with "@" has an empty prefix of
                                        ' length 0, so the whole key is kept. "@COL" therefore
                                        ' returns "COL".
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                ' A key part of just "@" gives stdParty1 "@" of length 1, and
                                ' Right with 0 characters returns "". The caller gets an empty
                                ' String, not Nothing.
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                Case "AXMASKEDBOX"
                    With stdControlSelected
                    End With
                Case "DATAGRID"
                    With stdControlSelected
                    End With
                ' From this case on, stdTipoKey is compared as passed, without Trim.
                Case "DATETIMEPICKER"
                    ' Both the key part and its length come from the stored Tag. Character 4 and
                    ' character 11 are therefore counted on the same string, and leading spaces
                    ' shift the header and the key part alike.
                    With stdControlSelected
                        Try
                            ' A key type padded with spaces never equals the single character from
                            ' Mid. A Nothing stdTipoKey compares as "" and never matches, so no
                            ' message appears for it.
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                ' The key part is cut from the untrimmed Tag, as in COMBOBOX.
                                stdKeyEsatta = VB.Right(stdControlSelected.Tag, Len(stdControlSelected.Tag) - 10)
                                ' Only the first "@" is consumed. Example: key part "A@@X" gives
                                ' prefix "A", stdParty1 "@@X" and result "@X".
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                ' As in the cases above, a key part without "@" gives length -1
                                ' and ends in the message.
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as DATETIMEPICKER: untrimmed key type and untrimmed Tag.
                Case "CHECKBOX"
                    ' A Tag of exactly 11 characters passes the length test and leaves a
                    ' one-character key part. If that character is "@" the result is "". Any other
                    ' character has no "@" and ends in the message.
                    With stdControlSelected
                        Try
                            ' An empty stdTipoKey never matches. Whenever the Tag is longer than
                            ' 10 characters, Mid returns exactly one character, and one character
                            ' cannot equal "".
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                ' This cut is the same as Mid(Tag, 11). Example: a 15-character
                                ' Tag keeps its last 5 characters.
                                stdKeyEsatta = VB.Right(stdControlSelected.Tag, Len(stdControlSelected.Tag) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as DATETIMEPICKER: untrimmed key type and untrimmed Tag.
                Case "RADIOBUTTON"
                    With stdControlSelected
                        Try
                            ' The length test is strict. Tag "abcKefghij" has exactly 10
                            ' characters, so it is rejected and the function returns Nothing
                            ' without a message.
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                ' Example: Tag "abcKefghijX@Y" has 13 characters, so Right keeps 3
                                ' of them, "X@Y". The prefix "X" leaves stdParty1 "@Y", and the
                                ' result is "Y".
                                stdKeyEsatta = VB.Right(stdControlSelected.Tag, Len(stdControlSelected.Tag) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' From here on the key part comes from Trim(Tag), but the key type is still
                ' compared untrimmed.
                Case "TEXTBOXEXT"
                    ' Only a type named exactly TextBoxExt lands here. A plain TextBox goes to the
                    ' first case, whose comparison trims the key type.
                    With stdControlSelected
                        Try
                            ' Only an exact single-character stdTipoKey can match character 4.
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                ' Both the count and the characters come from the trimmed Tag.
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                ' Trim removes only the ends of the whole Tag. Spaces inside the
                                ' key part, before or after the "@", are kept. Example: "NAME@
                                ' COL" gives stdParty1 "@ COL" and the result " COL", with a
                                ' leading space.
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                ' Returns the text after the first "@". A missing "@" raises
                                ' ArgumentException, reported below.
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "CURRENCYTEXTBOX"
                    With stdControlSelected
                        Try
                            ' The length test and character 4 are read from the stored Tag, while
                            ' the key part is counted from the trimmed Tag. The two positions
                            ' agree only when the Tag has no leading spaces. With two leading
                            ' spaces, the character tested is the trimmed Tag's second character.
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                ' A stored Tag may pass the length test only because of leading or
                                ' trailing spaces. In that case the trimmed length can be below
                                ' 10, the count becomes negative, and Right raises
                                ' ArgumentException, which the handler below reports.
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "PERCENTTEXTBOX"
                    With stdControlSelected
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "MASKEDEDITBOX"
                    With stdControlSelected
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        ' With the "@" at position p of an n-character key part,
                                        ' stdParty2 ends with p - 1 characters. Taking n - (p - 1)
                                        ' characters from the right then starts exactly at the
                                        ' "@". For "NAME@COL", p is 5 and n is 8, so 4 characters
                                        ' are kept.
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "CURRENCYEDIT"
                    With stdControlSelected
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                ' If trimming leaves exactly 10 characters, the key part is empty.
                                ' The loop does not run, stdParty1 stays "", and the length -1
                                ' ends in the message.
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "COMBOBOXBASE" 'Estremi Repertorio
                    ' The compared name is Type.Name. A generic class carries a backtick and its
                    ' arity in that name, so it never equals any of the listed names.
                    With stdControlSelected
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "COMBODROPDOWN"
                    With stdControlSelected
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                ' The Visual Basic Trim strips spaces but not tabs or line breaks.
                                ' A Tag that ends in a tab keeps the tab, so it appears at the end
                                ' of the result.
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "COMBOBOXADV"
                    With stdControlSelected
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        ' Len returns the plain character count of each String.
                                        ' Example: key part "ID@7" (4 characters) minus prefix
                                        ' "ID" (2) keeps "@7" and returns "7".
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "COMBOBOXAUTOCOMPLETE"
                    With stdControlSelected
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "MULTICOLUMNCOMBOBOX"
                    With stdControlSelected
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT. The name must match in full, so DATETIMEPICKER
                ' above does not catch this type.
                Case "DATETIMEPICKERADV"
                    With stdControlSelected
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT. This is distinct from CHECKBOX because the match
                ' uses the whole type name.
                Case "CHECKBOXADV"
                    With stdControlSelected
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT. This is distinct from RADIOBUTTON because the match
                ' uses the whole type name.
                Case "RADIOBUTTONADV"
                    With stdControlSelected
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "MONTHCALENDARADV"
                    With stdControlSelected
                        Try
                            ' Character 4 is the only header character examined. Characters 1 to 3
                            ' and 5 to 10 are never compared, so any text there passes.
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "FONTCOMBOBOX"
                    With stdControlSelected
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "FONTLISTBOX"
                    With stdControlSelected
                        Try
                            ' The Tag is read afresh on every call and nothing is cached. If the
                            ' Tag changes between calls, the next call returns the new key.
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "TRACKBAREX"
                    With stdControlSelected
                        Try
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "DOMAINUPDOWNEXT"
                    With stdControlSelected
                        Try
                            ' The key type at character 4 lies inside the 10-character header, so
                            ' it is dropped from the key part along with the rest of the header.
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT.
                Case "COLORUICONTROL"
                    With stdControlSelected
                        Try
                            ' Only the Tag is read. The control's value, text and state play no
                            ' part in the result.
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                ' Same handling as TEXTBOXEXT. Any change to the tag layout has to be repeated in
                ' every case above, since each one parses the Tag on its own.
                Case "GRIDAWARETEXTBOX"
                    With stdControlSelected
                        Try
                            ' The caller gets a String only when character 4 matches and the key
                            ' part contains an "@". A result of "" means the "@" is the last
                            ' character of the key part.
                            If Len(stdControlSelected.Tag) > 10 And Mid(stdControlSelected.Tag, 4, 1) = stdTipoKey Then
                                stdKeyEsatta = VB.Right(Trim(stdControlSelected.Tag), Len(Trim(stdControlSelected.Tag)) - 10)
                                For Each stdCharatterValue In stdKeyEsatta
                                    If stdCharatterValue = "@" Then
                                        stdParty1 = VB.Right(stdKeyEsatta, Len(stdKeyEsatta) - Len(stdParty2))
                                        Exit For
                                    Else
                                        stdParty2 = stdParty2 & stdCharatterValue
                                    End If
                                Next
                                stdEsc = VB.Right(stdParty1, Len(stdParty1) - 1)
                                Return stdEsc
                            Else
                                stdParty1 = ""
                                stdParty2 = ""
                            End If
                        Catch ex As Exception
                            MsgBox(Err.Description)
                        End Try
                    End With
                Case "BUTTON"
                    With stdControlSelected
                    End With
            End Select
        Catch e As Exception
        End Try
    End Function


#End Region

End Module
