Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Drawing.Printing
Partial Module ModuloControl

#Region "Set Properties Controls Case"

    ''' <summary>
    ''' Enables or disables the single control passed in when its Tag names the given table and
    ''' column. Child controls are not visited. A qualifying Tag is longer than 10 characters, has
    ''' "S" at position 7, and from position 11 holds "table@column". cfdBAccion is written to
    ''' Enabled only on a match. A tag that does not qualify or does not match leaves Enabled
    ''' unchanged.
    ''' </summary>
    Public Sub SetControlsFieldsCtrlDetail(ByVal cfdControlSelected As Control, ByVal cfdBAccion As Boolean, ByVal cfdNombreTabla As String, ByVal cfdNombreCampo As String)

        ' mloTabla holds the part before the first "@" and mloDato the part after it. Both start
        ' empty so the character-by-character build in each branch starts clean.
        Dim mloDato, mloCampoView, mloTabla As String
        Dim i As Char
        mloDato = ""
        mloTabla = ""
        ' mloCampoView receives the tag with its 10-character prefix removed, and every branch
        ' that reads it assigns it first.
        mloCampoView = ""

        ' These three variables receive the result of a cast in the DATETIMEPICKER, CHECKBOX and
        ' RADIOBUTTON branches. They refer to the same object as cfdControlSelected, so setting
        ' Enabled through either reference changes the same control.
        Dim mcheckBox As CheckBox
        Dim mdateTimePicker As DateTimePicker
        Dim mradioButton As RadioButton

        ' The outer Catch is empty. Any exception not handled inside a branch is dropped without a
        ' message, for example a Nothing cfdControlSelected failing at GetType, and nothing
        ' changes.
        Try
            ' Dispatch uses only the short class name, upper-cased, with no namespace. Any class
            ' from any library with one of these names takes that branch. A subclass with a
            ' different name matches no case and is left unchanged.
            Select Case cfdControlSelected.GetType.Name.ToUpper

                ' Each branch has its own Try. A failure while parsing the tag or comparing names
                ' therefore shows a message box, and is not dropped by the outer empty Catch.
                Case "TEXTBOX"
                    ' A full worked tag: "ABCDEFSXYZITEMS@PRICE" has 21 characters and "S" at
                    ' position 7, so it qualifies, and Right keeps the last 21 - 10 = 11
                    ' characters, "ITEMS@PRICE". Characters 1 to 6 and 8 to 10 are never examined,
                    ' only discarded with the prefix.
                    Try
                        ' And does not short-circuit, so Mid runs even when the tag is 10
                        ' characters or fewer. Mid returns an empty string when the tag is shorter
                        ' than 7 characters, so the test is just False, not an error. Position 7
                        ' is 1-based.
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            ' Removes the fixed 10-character prefix and keeps "table@column".
                            ' Example: a 20-character tag ending in "ORDERS@QTY" gives Len - 10 =
                            ' 10, so mloCampoView = "ORDERS@QTY".
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            ' Characters before the first "@" build the table name one at a time.
                            ' For "ORDERS@QTY", mloTabla is "ORDERS" when the "@" at index 6 is
                            ' reached. This relies on mloTabla starting empty.
                            For Each i In mloCampoView
                                ' Tracing "ITEMS@PRICE": the test is False for I, T, E, M and S,
                                ' which are appended to mloTabla in turn. It is True on the sixth
                                ' character, at index 5.
                                If CStr(i) = "@" Then
                                    ' The column is everything after the first "@". For
                                    ' "ORDERS@QTY" that is Len 10 minus (6 + 1) = 3 characters,
                                    ' giving "QTY". Any later "@" stays in the column, so "A@B@C"
                                    ' gives table "A" and column "B@C". A leading "@" gives an
                                    ' empty table name, which matches only an empty
                                    ' cfdNombreTabla.
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    ' Without this exit, the loop would go on appending "@" and
                                    ' the column characters to mloTabla, and the table comparison
                                    ' would then fail.
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            ' If there is no "@", the loop copies the whole remainder into
                            ' mloTabla and mloDato stays empty, so the tag matches only when
                            ' cfdNombreCampo is empty. Both sides are upper-cased, so the match
                            ' ignores case, following the current culture's rules. If
                            ' cfdNombreTabla or cfdNombreCampo is Nothing, ToUpper throws here,
                            ' the Catch below shows the message, and Enabled is not changed.
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                ' On a non-matching tag nothing is written. For example, a call
                                ' for ITEMS@PRICE with False followed by a call for ITEMS@QTY with
                                ' True leaves the PRICE control disabled.
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            ' Each call declares these locals afresh, so no call sees another
                            ' call's parts. Clearing them here only returns them to the empty
                            ' state the loop expects.
                            mloDato = ""
                            mloTabla = ""
                        End If
                        ' On the normal path, Exit Sub leaves from inside the Try, so End Select
                        ' and the outer empty Catch are not reached. A tag that does not qualify
                        ' also leaves here without any write.
                        Exit Sub
                    Catch ex As Exception
                        ' Visual Basic sets Err from the caught exception, so Err.Description is
                        ' that exception's message. After the message box the routine ends with
                        ' Enabled unchanged, unless the failure came after the assignment.
                        MsgBox(Err.Description)
                    End Try

                ' This branch uses the trimmed parse like TEXTBOX. A tag "ABCDEFSXYZitems@price"
                ' followed by spaces trims to 21 characters, so the trailing blanks never reach
                ' the column name.
                Case "MASKEDTEXTBOX"
                    Try
                        ' An 11-character tag such as "ABCDEFSXYZQ" qualifies and leaves the
                        ' one-character remainder "Q". With no "@", the table is "Q" and the
                        ' column is empty, so it matches only a call with table "Q" and an empty
                        ' column name.
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    ' When the remainder ends in the separator, as in "ITEMS@",
                                    ' the length is 6 - (5 + 1) = 0, and Right returns an empty
                                    ' column name.
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            ' Neither passed name is trimmed before comparing. A caller passing "
                            ' PRICE" with a leading space gets no match against a tag holding
                            ' "PRICE".
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' ComboBox controls go through the untrimmed parse described below. Everything
                ' else about the match works as in the TEXTBOX branch.
                Case "COMBOBOX"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            ' This branch, and the DATETIMEPICKER, CHECKBOX and RADIOBUTTON
                            ' branches, cut the prefix from the tag as it is, without Trim. For a
                            ' tag with no leading or trailing spaces, both forms give the same
                            ' remainder.
                            mloCampoView = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            ' Without Trim, trailing blanks stay in the remainder.
                            ' "ABCDEFSXYZITEMS@PRICE" followed by two spaces gives the column
                            ' "PRICE" plus two spaces, which does not equal "PRICE", so the combo
                            ' box keeps its state.
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            ' And does not short-circuit here either, so both ToUpper calls run
                            ' even when the table names already differ. A Nothing column name
                            ' throws even for a tag that names another table.
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                        End If
                        ' These resets sit outside the If, unlike in the TEXTBOX branch, so they
                        ' run even when the tag does not qualify. The result is the same, because
                        ' the parts are still empty in that case.
                        mloDato = ""
                        mloTabla = ""
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Matching AXMASKEDBOX or DATAGRID does nothing: the Select stops here, and these
                ' controls keep their Enabled state whatever their tag says.
                Case "AXMASKEDBOX"

                Case "DATAGRID"

                ' This branch uses the same untrimmed parse as COMBOBOX. Only the final assignment
                ' goes through a typed reference.
                Case "DATETIMEPICKER"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                ' The cast runs before Enabled is set. A control whose class is
                                ' named DateTimePicker but is not the DateTimePicker type
                                ' referenced here throws InvalidCastException, shows the message
                                ' below and keeps its Enabled state.
                                mdateTimePicker = CType(cfdControlSelected, DateTimePicker)
                                ' mdateTimePicker and cfdControlSelected point at the same
                                ' control, so this has the same effect as setting Enabled on
                                ' cfdControlSelected directly.
                                mdateTimePicker.Enabled = cfdBAccion
                            End If
                        End If
                        mloDato = ""
                        mloTabla = ""
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' This branch also uses the untrimmed parse. A tag whose column part ends in
                ' spaces fails to match here, while the same tag on a TEXTBOX would match.
                Case "CHECKBOX"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                ' The cast works as a type check before Enabled is set. A class
                                ' named CheckBox that is not this CheckBox type throws, shows the
                                ' message below and stays unchanged.
                                mcheckBox = CType(cfdControlSelected, CheckBox)
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                        End If
                        mloDato = ""
                        mloTabla = ""
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Only Enabled is written, so disabling a radio button here leaves its Checked
                ' value as it was.
                Case "RADIOBUTTON"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(cfdControlSelected.Tag, Len(cfdControlSelected.Tag) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                ' As with CheckBox, a class named RadioButton that is not this
                                ' RadioButton type fails the cast, and Enabled is not touched.
                                mradioButton = CType(cfdControlSelected, RadioButton)
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                        End If
                        mloDato = ""
                        mloTabla = ""
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' From this branch to GRIDAWARETEXTBOX, every case repeats the TEXTBOX parse and
                ' match line for line; only the class name differs. A change to the tag layout has
                ' to be made in each branch.
                Case "TEXTBOXEXT"
                    Try
                        ' A tag that fails the position test, such as "ABCDEFXXYZITEMS@PRICE" with
                        ' "X" at position 7, is skipped even though its remainder names the right
                        ' table and column.
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    ' For "ITEMS@PRICE" the loop stops with mloTabla = "ITEMS", so
                                    ' Right takes 11 - (5 + 1) = 5 characters, which gives
                                    ' "PRICE".
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            ' Worked case: a tag holding "items@price" matches a call with "ITEMS"
                            ' and "Price", because both sides are upper-cased first.
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "CURRENCYTEXTBOX"
                    Try
                        ' A tag of exactly 10 characters, such as "ABCDEFSXYZ", fails Len > 10
                        ' even with "S" in place. A qualifying tag therefore always has at least
                        ' one character after the prefix.
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            ' A single call matches exactly one table and column pair. Changing
                            ' several fields takes one call per pair.
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "PERCENTTEXTBOX"
                    Try
                        ' A Tag of Nothing has length 0, so the whole test is False, and the
                        ' routine exits through the Exit Sub below without touching Enabled.
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "MASKEDEDITBOX"
                    Try
                        ' Only the seventh character is tested, so digits or any other characters
                        ' may fill the rest of the prefix. "123456S789ITEMS@PRICE" qualifies just
                        ' as a letter prefix does.
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "CURRENCYEDIT"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            ' Trim runs twice on the same tag, once for the text and once for its
                            ' length. Both calls give the same string, so the cut keeps exactly
                            ' the last Len - 10 characters of the trimmed tag.
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                ' Enabled is set to cfdBAccion itself and not toggled, so two
                                ' calls with the same value leave the control in that state.
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "COMBOBOXBASE"
                    Try
                        ' Unlike the COMBOBOX branch, this branch trims the tag. A control of this
                        ' class whose tag has trailing spaces can still match.
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "COMBODROPDOWN"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            ' Both comparisons are evaluated and combined, so the control changes
                            ' only when both the table and the column match.
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "COMBOBOXADV"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "COMBOBOXAUTOCOMPLETE"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            ' A remainder of only "@" leaves both parts empty. That control then
                            ' changes only when the caller passes two empty names.
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "MULTICOLUMNCOMBOBOX"
                    Try
                        ' The class name and the tag must both pass. A control of this class
                        ' tagged for ITEMS@PRICE is left alone when the call names ITEMS and QTY.
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' This branch writes Enabled directly with no cast, unlike DATETIMEPICKER, so any
                ' class with this short name is accepted.
                Case "DATETIMEPICKERADV"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Unlike the CHECKBOX branch, no cast precedes the assignment here, so any class
                ' named CheckBoxAdv takes this path.
                Case "CHECKBOXADV"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' Like CHECKBOXADV, this branch has no cast, which differs from RADIOBUTTON.
                Case "RADIOBUTTONADV"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "NAVIGATIONVIEW"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "MONTHCALENDARADV"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            ' Right counts from the end of the trimmed tag, so the cut depends
                            ' only on the total length. For example, a 25-character tag keeps its
                            ' last 15 characters.
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "FONTCOMBOBOX"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            ' A short worked case: the remainder "T@X" appends "T", meets "@" at
                            ' index 1, and Right("T@X", 3 - (1 + 1)) gives the column "X".
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "FONTLISTBOX"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "TRACKBAREX"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        ' MsgBox is modal. A caller running this routine over many controls can
                        ' stop once for each tag that fails, until the user closes each box.
                        MsgBox(Err.Description)
                    End Try

                Case "DOMAINUPDOWNEXT"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "COLORUICONTROL"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                Case "GRIDAWARETEXTBOX"
                    Try
                        If Len(cfdControlSelected.Tag) > 10 And Mid(cfdControlSelected.Tag, 7, 1) = "S" Then
                            mloCampoView = Right(Trim(cfdControlSelected.Tag), Len(Trim(cfdControlSelected.Tag)) - 10)
                            For Each i In mloCampoView
                                If CStr(i) = "@" Then
                                    mloDato = Right(mloCampoView, Len(mloCampoView) - (Len(mloTabla) + 1))
                                    Exit For
                                End If
                                mloTabla = mloTabla + i
                            Next
                            If mloTabla.ToUpper = cfdNombreTabla.ToUpper And mloDato.ToUpper = cfdNombreCampo.ToUpper Then
                                ' The written value stays until a later call matches this control.
                                ' Nothing here records the previous state so that it could be
                                ' restored.
                                cfdControlSelected.Enabled = cfdBAccion
                            End If
                            mloDato = ""
                            mloTabla = ""
                        End If
                        ' Select Case runs only the first matching Case. The BUTTON case below is
                        ' reached only for a control whose class name is exactly Button.
                        Exit Sub
                    Catch ex As Exception
                        MsgBox(Err.Description)
                    End Try

                ' A BUTTON is matched but not changed, so buttons are never enabled or disabled by
                ' this routine, even when their tag names the table and column.
                Case "BUTTON"

            End Select

        Catch ex As Exception
        End Try
    End Sub

#End Region

End Module
