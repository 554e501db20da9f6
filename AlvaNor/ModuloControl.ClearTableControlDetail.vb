Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Windows.Forms
Partial Module ModuloControl

    ''' <summary>
    ''' Resets one control when its Tag names the given table, and returns True only then. No return
    ''' type is declared, so with Option Strict Off the result is Object. On every path that does
    ''' not reset a control nothing is assigned, and the caller gets Nothing rather than False.
    ''' Errors inside a recognised case show a message box with the control name. Anything thrown
    ''' outside those inner blocks, such as a Nothing control, is swallowed by the outer Catch
    ''' without a message.
    ''' </summary>
    Public Function ClearControlsTableCtrlDetail(ByVal ctdControlSelected As Control, ByVal ctdNombreTabla As String)
        ' Collects the table name one character at a time. As a local with no initializer, it
        ' starts as Nothing on every call. Nothing & "O" yields "O", so the first append needs no
        ' starting value. It stays Nothing only when the loop appends no character at all.
        Dim AdoNameControl As String
        Dim ctdSQLControl As String = ""
        ' Receives the Tag text after its first 10 characters. That is the table part plus any "@"
        ' detail, and the For Each loop of the chosen case scans it.
        Dim ctdSQLValor As String
        ' Typed Char because For Each over a String yields one Char per pass. Comparing it with
        ' the literal "@" converts the Char to a one-character String before the test.
        Dim i As Char
        ' Receives whatever follows the first "@" in the table part. It keeps Nothing when the
        ' loop meets no "@".
        Dim ctdNameTablaDets As String

        Try

            ' Matching is on the exact runtime type name, upper-cased. A class derived from
            ' TextBox or ComboBox therefore falls into no case unless its own name is listed here.
            ' Unlisted types and the empty cases, such as BUTTON, return Nothing.
            Select Case ctdControlSelected.GetType.Name.ToUpper

                ' GetType.Name is the simple class name, without namespace. This case therefore
                ' takes System.Windows.Forms.TextBox and any class from another library that is
                ' also named TextBox. Only the Text property, which every Control has, is touched
                ' here, so both kinds are handled alike.
                Case "TEXTBOX"

                    ' Any error inside this block shows the message and ends the case, leaving the
                    ' result unassigned. The exception never reaches the caller, so an error and a
                    ' non-matching table look the same from outside except for the message box.
                    Try
                        ' With Option Strict Off, the Object Tag is converted to String at run
                        ' time. An Integer Tag becomes its digits. A Tag object with no string
                        ' conversion throws here and goes straight to the message box, before the
                        ' format test is even evaluated.
                        ctdSQLControl = ctdControlSelected.Tag

                        ' The Tag must be longer than 10 characters and carry "S" at position 7,
                        ' so a tag of exactly 10 characters is skipped. Len of a missing Tag is 0,
                        ' and Mid past the end returns an empty string. Short or absent tags
                        ' therefore fail the test without throwing, even though And evaluates both
                        ' sides.
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ' Everything after the first 10 characters is the table part. With Tag
                            ' "D12345S789Orders@Lines" (22 characters), Mid takes the 12 characters
                            ' from position 11, giving "Orders@Lines".
                            ctdSQLValor = Mid(VB.Trim(ctdControlSelected.Tag), 11)
                            ' Collects characters up to the first "@" as the table name, which is
                            ' "Orders" in the example. Any later "@" stays in the detail part.
                            ' When there is no "@", the whole remainder is taken as the table
                            ' name.
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ' The length passed to Right is never negative, because "@"
                                    ' sits right after the collected characters. In the example,
                                    ' 12 - (6 + 1) = 5 gives "Lines".
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                ' The append comes after the "@" test, so the separator never
                                ' enters the name. With remainder "Orders@Lines", the name grows
                                ' O, Or, Ord and so on to Orders over six passes, and the seventh
                                ' pass meets "@" and leaves the loop.
                                AdoNameControl = AdoNameControl & i

                            Next
                            ' The comparison ignores case because both sides go through ToUpper.
                            ' If the remainder starts with "@", AdoNameControl is still Nothing
                            ' here and ToUpper throws. A Nothing ctdNombreTabla throws as well.
                            ' The Catch below reports either one as a message box.
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                                ' The first Tag character picks the cleared value. "D" in either
                                ' case gives "0.00", "I" gives "0", and anything else gives an
                                ' empty string.
                                If VB.Left(ctdControlSelected.Tag, 1).ToUpper = "D" Then
                                    ' "0.00" is a fixed literal, so the decimal separator is a
                                    ' period whatever culture the machine uses.
                                    ctdControlSelected.Text = "0.00"
                                ElseIf VB.Left(ctdControlSelected.Tag, 1).ToUpper = "I" Then
                                    ctdControlSelected.Text = "0"
                                Else
                                    ctdControlSelected.Text = ""
                                End If

                                ' Refresh repaints the control at once instead of waiting for the
                                ' next paint message, so the cleared value shows before the caller
                                ' moves on.
                                ctdControlSelected.Refresh()
                                ' Assigning to the function name sets the result without leaving.
                                ' True is returned boxed as Object, because the function declares
                                ' no return type.
                                ClearControlsTableCtrlDetail = True
                                ctdNameTablaDets = ""
                                AdoNameControl = ""
                                ' Exit Function leaves straight away, so the clears at the end of
                                ' this If and every later case are skipped. That is why the two
                                ' variables are cleared just above.
                                Exit Function
                            End If
                            ' Reached when the Tag passes the format test but names another table.
                            ' The result stays unassigned, so the caller gets Nothing.
                            ctdNameTablaDets = ""
                            AdoNameControl = ""
                        End If

                    Catch ex As Exception
                        ' The message shows the control name but not the exception text. After it,
                        ' the case ends and the function falls through to return Nothing.
                        MsgBox("Error Iniciando TextBox, " & ctdControlSelected.Name)
                    End Try


                ' The tag is parsed as in the TEXTBOX case. On a match both the text and the
                ' selection are cleared.
                Case "COMBOBOX"

                    Try
                        ' Same format test as the TEXTBOX case, again read from the raw, untrimmed
                        ' Tag.
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ' Unlike the TEXTBOX case, the Tag is not trimmed here, so trailing
                            ' spaces become part of the name. With Tag "I12345S789Orders  ", the
                            ' name is "Orders  ", which never equals "Orders". Because Len(Tag)
                            ' passed the test above, the length given to Right is at least 1 and
                            ' cannot be negative.
                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then
                                If VB.Left(ctdControlSelected.Tag, 1).ToUpper = "D" Then
                                    ctdControlSelected.Text = "0.00"
                                ElseIf VB.Left(ctdControlSelected.Tag, 1).ToUpper = "I" Then
                                    ctdControlSelected.Text = "0"
                                Else
                                    ctdControlSelected.Text = ""
                                End If
                                ' This runs after the Text assignment, so the box ends with
                                ' SelectedIndex -1 even when the default text matched a list item.
                                CType(ctdControlSelected, ComboBox).SelectedIndex = -1
                                ' Refresh comes after both the text change and the selection
                                ' change, so one repaint shows the cleared text and the empty
                                ' selection together.
                                ctdControlSelected.Refresh()
                                ' The result is set only after the CType to ComboBox succeeds. A
                                ' class from another library that is also named ComboBox fails
                                ' that cast. Its text has already been changed, yet the message
                                ' box appears and the result stays Nothing.
                                ClearControlsTableCtrlDetail = True
                                ctdNameTablaDets = ""
                                AdoNameControl = ""
                                Exit Function
                            End If
                        End If
                        ' In this case the clears sit outside the inner If, so they also run when
                        ' the format test fails. In the TEXTBOX case they run only after a parsed
                        ' Tag. Either way the result is left unset.
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        ' The message names the control but not the exception. It reads the same
                        ' for every combo failure, whether the error came from the Tag conversion,
                        ' the comparison or the ComboBox cast.
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try

                ' An empty case never reads the Tag, so no message box can appear for these
                ' controls whatever their Tag holds. The control is left untouched.
                Case "AXMASKEDBOX"

                ' Because the Select has no Case Else, an empty case behaves exactly like a type
                ' that is not listed at all: nothing changes and Nothing is returned.
                Case "DATAGRID"

                ' The picker is changed through CType to DateTimePicker inside the inner Try. A
                ' control of another class that is also named DateTimePicker therefore fails the
                ' cast silently. It gets no message and keeps its value.
                Case "DATETIMEPICKER"
                    ' The type letter in the Tag is not consulted for pickers; a matching picker
                    ' is reset and unchecked whatever its first character.
                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ' The remainder is taken from the untrimmed Tag, as in the COMBOBOX
                            ' case, so trailing spaces in the Tag end up in the name and prevent a
                            ' match.
                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            ' A Tag whose table part starts with "@" leaves the name Nothing. The
                            ' ToUpper call here then throws into the outer Catch below, which does
                            ' show a message, unlike the inner block.
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then
                                ' A failure in ResetText, Refresh or Checked is swallowed here
                                ' with no message. Control then falls through to the end without
                                ' setting the result.
                                Try
                                    ' ResetText restores the Text property to its default instead
                                    ' of assigning any chosen date.
                                    CType(ctdControlSelected, DateTimePicker).ResetText()
                                    ctdControlSelected.Refresh()
                                    ' Unchecking is the last change before the result is set. If
                                    ' it throws, the text has already been reset, yet the inner
                                    ' Catch hides the error and the caller still receives Nothing.
                                    CType(ctdControlSelected, DateTimePicker).Checked = False
                                    ClearControlsTableCtrlDetail = True
                                    ctdNameTablaDets = ""
                                    AdoNameControl = ""
                                    Exit Function

                                Catch ex As Exception
                                    ' Exit Try leaves only the inner block. Execution continues
                                    ' after the two End If lines, where the clears still run
                                    ' before the outer Try ends.
                                    Exit Try
                                End Try
                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        ' This Catch handles only errors in the Tag conversion, parsing or
                        ' comparison. Failures in the picker changes themselves are caught by the
                        ' inner block and never reach it.
                        MsgBox("Error  Iniciando Fecha, " & ctdControlSelected.Name)
                    End Try

                ' Only the checked state is reset; the type letter in the Tag plays no part for
                ' check boxes.
                Case "CHECKBOX"
                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ' The untrimmed remainder is taken, as for combo boxes, so a Tag
                            ' padded with trailing spaces never matches its table.
                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then
                                ' The CType runs inside the case's Try, so a class from another
                                ' library also named CheckBox throws here and shows the message.
                                ' Setting Checked to False sets CheckState to Unchecked, so an
                                ' indeterminate box also ends cleared.
                                CType(ctdControlSelected, CheckBox).Checked = False

                                ctdControlSelected.Refresh()
                                ClearControlsTableCtrlDetail = True
                                ctdNameTablaDets = ""
                                AdoNameControl = ""
                                Exit Function
                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando CheckBox, " & ctdControlSelected.Name)
                    End Try

                ' Setting Checked to False does not check another button, so the group can end
                ' with none selected.
                Case "RADIOBUTTON"
                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ' Parsing matches the CHECKBOX case exactly. Only the cast target and
                            ' the message text differ.
                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then
                                ' As with check boxes, a RadioButton class of another library
                                ' fails this cast and produces the message box. In that case the
                                ' result stays Nothing.
                                CType(ctdControlSelected, RadioButton).Checked = False
                                ctdControlSelected.Refresh()
                                ClearControlsTableCtrlDetail = True
                                ctdNameTablaDets = ""
                                AdoNameControl = ""
                                Exit Function
                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando RadioBotton, " & ctdControlSelected.Name)
                    End Try


                ' This uses the same tag layout and the same "D"/"I" default values as the TEXTBOX
                ' case.
                Case "TEXTBOXEXT"
                    Try
                        ' As in the TEXTBOX case, converting the Tag to String here can throw for
                        ' a Tag with no string form. The message box then appears before any
                        ' parsing.
                        ctdSQLControl = ctdControlSelected.Tag

                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ' The format test reads the untrimmed Tag, but the slice is taken from
                            ' the trimmed one. Tag "D12345S7   " has 11 characters and passes, yet
                            ' it trims to 8, so Mid returns an empty string. The loop then never
                            ' runs and the name stays Nothing, so the comparison throws into the
                            ' message box. The TEXTBOX case behaves the same.
                            ctdSQLValor = Mid(VB.Trim(ctdControlSelected.Tag), 11)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                                If VB.Left(ctdControlSelected.Tag, 1).ToUpper = "D" Then
                                    ctdControlSelected.Text = "0.00"
                                ElseIf VB.Left(ctdControlSelected.Tag, 1).ToUpper = "I" Then
                                    ctdControlSelected.Text = "0"
                                Else
                                    ctdControlSelected.Text = ""
                                End If

                                ctdControlSelected.Refresh()
                                ClearControlsTableCtrlDetail = True
                                ctdNameTablaDets = ""
                                AdoNameControl = ""
                                Exit Function
                            End If
                            ctdNameTablaDets = ""
                            AdoNameControl = ""
                        End If

                    Catch ex As Exception
                        ' The message says TextBox for this class too, so only the control name
                        ' tells the two text box cases apart.
                        MsgBox("Error Iniciando TextBox, " & ctdControlSelected.Name)
                    End Try


                ' Unlike the text box cases, the currency, percent, masked and CURRENCYEDIT cases
                ' always clear to an empty string and ignore the type letter.
                Case "CURRENCYTEXTBOX"
                    Try
                        ctdSQLControl = ctdControlSelected.Tag

                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ' Here both the slice and its length come from the trimmed Tag, while
                            ' the test above uses the raw one. Tag "D12345S78   " has 12
                            ' characters and passes the test, but it trims to 9 characters. Right
                            ' then gets a length of -1 and throws an ArgumentException, which the
                            ' Catch turns into the message box.
                            ctdSQLValor = VB.Right(VB.Trim(ctdControlSelected.Tag), Len(VB.Trim(ctdControlSelected.Tag)) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then
                                ctdControlSelected.Text = ""
                                ctdControlSelected.Refresh()
                                ClearControlsTableCtrlDetail = True
                                ctdNameTablaDets = ""
                                AdoNameControl = ""
                                Exit Function
                            End If
                            ctdNameTablaDets = ""
                            AdoNameControl = ""
                        End If

                    Catch ex As Exception
                        ' The text box message is reused, so a currency control's failure reads
                        ' the same as a plain text box failure apart from the control name.
                        MsgBox("Error Iniciando TextBox, " & ctdControlSelected.Name)
                    End Try

                ' Parses the Tag exactly like the CURRENCYTEXTBOX case, taking the trimmed slice
                ' with Right.
                Case "PERCENTTEXTBOX"
                    Try
                        ctdSQLControl = ctdControlSelected.Tag

                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ' A trimmed Tag of exactly 10 characters gives Right a length of 0 and
                            ' an empty remainder. The loop then never runs and the name stays
                            ' Nothing, so the comparison below throws and the message box appears
                            ' instead of a silent mismatch.
                            ctdSQLValor = VB.Right(VB.Trim(ctdControlSelected.Tag), Len(VB.Trim(ctdControlSelected.Tag)) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then
                                ctdControlSelected.Text = ""
                                ctdControlSelected.Refresh()
                                ClearControlsTableCtrlDetail = True
                                ctdNameTablaDets = ""
                                AdoNameControl = ""
                                Exit Function
                            End If
                            ctdNameTablaDets = ""
                            AdoNameControl = ""
                        End If

                    Catch ex As Exception
                        MsgBox("Error Iniciando TextBox, " & ctdControlSelected.Name)
                    End Try

                ' Only a class whose simple name is exactly MaskedEditBox reaches this case. Any
                ' other masked control falls into no case and is left alone.
                Case "MASKEDEDITBOX"
                    Try
                        ctdSQLControl = ctdControlSelected.Tag

                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ' Same trimmed slice as the currency and percent cases, so the same
                            ' negative-length and empty-remainder failures apply.
                            ctdSQLValor = VB.Right(VB.Trim(ctdControlSelected.Tag), Len(VB.Trim(ctdControlSelected.Tag)) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then
                                ' Text is set to an empty string whatever type letter the Tag
                                ' starts with, and the Refresh then repaints it.
                                ctdControlSelected.Text = ""
                                ctdControlSelected.Refresh()
                                ClearControlsTableCtrlDetail = True
                                ctdNameTablaDets = ""
                                AdoNameControl = ""
                                Exit Function
                            End If
                            ctdNameTablaDets = ""
                            AdoNameControl = ""
                        End If

                    Catch ex As Exception
                        MsgBox("Error Iniciando TextBox, " & ctdControlSelected.Name)
                    End Try

                ' Parses with the trimmed Tag and clears to an empty string, like the currency,
                ' percent and masked cases.
                Case "CURRENCYEDIT"
                    Try
                        ctdSQLControl = ctdControlSelected.Tag

                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(VB.Trim(ctdControlSelected.Tag), Len(VB.Trim(ctdControlSelected.Tag)) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then
                                ctdControlSelected.Text = ""
                                ctdNameTablaDets = ""
                                AdoNameControl = ""
                                ' Here the variables are cleared before Refresh rather than after
                                ' it. The order makes no difference to what the caller sees.
                                ctdControlSelected.Refresh()
                                ClearControlsTableCtrlDetail = True
                                Exit Function
                            End If
                            ctdNameTablaDets = ""
                            AdoNameControl = ""
                        End If
                    Catch ex As Exception
                        MsgBox("Error Iniciando TextBox, " & ctdControlSelected.Name)
                    End Try

                ' The Tag is parsed and compared as for COMBOBOX, but the branch taken on a match
                ' is empty. The control keeps its value and the result stays Nothing. The only
                ' visible effect is the message box when parsing or comparison throws.
                Case "COMBOBOXBASE"

                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ' Untrimmed slice, as in the COMBOBOX case, so a Tag padded with
                            ' trailing spaces yields a padded name.
                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            ' Whether or not the names match, execution continues to the clears
                            ' below and the case ends with no result.
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try

                ' Same parse and empty match branch as COMBOBOXBASE. A well-formed Tag never
                ' changes this control.
                Case "COMBODROPDOWN"

                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try

                ' Handled like COMBOBOXBASE. Only a malformed table part, such as one starting
                ' with "@", produces a visible effect.
                Case "COMBOBOXADV"

                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try

                ' Handled like COMBOBOXBASE: the Tag is parsed and compared, and the control is
                ' never changed.
                Case "COMBOBOXAUTOCOMPLETE"

                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try


                ' Handled like COMBOBOXBASE. Matching and non-matching tables give the same
                ' result, Nothing.
                Case "MULTICOLUMNCOMBOBOX"

                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try

                ' The message in this case says Combo although the class name is a date picker's,
                ' so only the control name identifies which control failed.
                Case "DATETIMEPICKERADV"

                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try

                ' Parsed like the CHECKBOX case, but nothing is unchecked on a match. The message
                ' reuses the check box wording.
                Case "CHECKBOXADV"
                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando CheckBox, " & ctdControlSelected.Name)
                    End Try

                ' Parsed like the RADIOBUTTON case, but the button keeps its state on a match. The
                ' message reuses the radio button wording.
                Case "RADIOBUTTONADV"
                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando RadioBotton, " & ctdControlSelected.Name)
                    End Try

                ' Parse-only like COMBOBOXBASE. A failure is reported with the Combo message
                ' whatever the control is.
                Case "MONTHCALENDARADV"

                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try


                ' Parse-only like COMBOBOXBASE. The control's selection is not touched on a match.
                Case "FONTCOMBOBOX"

                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try

                ' Parse-only like COMBOBOXBASE, with the same Combo message on failure.
                Case "FONTLISTBOX"

                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try

                ' Parse-only like COMBOBOXBASE. The Tag is read, but the control's value is not
                ' changed.
                Case "TRACKBAREX"

                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try

                ' Parse-only like COMBOBOXBASE. The result is Nothing whether or not the table
                ' matches.
                Case "DOMAINUPDOWNEXT"

                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try

                ' Parse-only like COMBOBOXBASE. Only a throwing Tag or comparison has any visible
                ' effect.
                Case "COLORUICONTROL"

                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try

                ' Despite the text box in its class name, this type is handled like the parse-only
                ' combo cases. Its Text is never cleared, and failures use the Combo message.
                Case "GRIDAWARETEXTBOX"

                    Try
                        If Len(ctdControlSelected.Tag) > 10 And Mid(ctdControlSelected.Tag, 7, 1) = "S" Then

                            ctdSQLValor = VB.Right(ctdControlSelected.Tag, Len(ctdControlSelected.Tag) - 10)
                            For Each i In ctdSQLValor

                                If i = "@" Then
                                    ctdNameTablaDets = VB.Right(ctdSQLValor, VB.Len(ctdSQLValor) - (VB.Len(AdoNameControl) + 1))
                                    Exit For
                                End If

                                AdoNameControl = AdoNameControl & i

                            Next
                            If AdoNameControl.ToUpper = ctdNombreTabla.ToUpper Then

                            End If
                        End If
                        ctdNameTablaDets = ""
                        AdoNameControl = ""
                    Catch ex As Exception
                        MsgBox("Error  Iniciando Combo, " & ctdControlSelected.Name)
                    End Try

                ' A button's Tag is never read, so a button that carries the same Tag layout is
                ' skipped without parsing and without any message.
                Case "BUTTON"
            End Select
        Catch ex As Exception

        End Try

    End Function

End Module
