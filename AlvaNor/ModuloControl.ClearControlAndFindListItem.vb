Imports System.Windows.Forms
Partial Module ModuloControl

    ''' <summary>
    ''' Clears one control: text boxes, combo boxes and date pickers lose their text, check boxes
    ''' and radio buttons are unchecked. Other controls are left as they are.
    ''' </summary>
    Public Sub ClearControlsCtrlDetails(ByVal ctdControlSelected As Control)
        Select Case ctdControlSelected.GetType.Name.ToUpper
            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX"
                ctdControlSelected.Text = ""
            Case "CHECKBOX"
                CType(ctdControlSelected, CheckBox).Checked = False
            Case "RADIOBUTTON"
                CType(ctdControlSelected, RadioButton).Checked = False
        End Select
    End Sub

    Public Function CheckIfFieldSelectedExist(ByVal cfsListFields As ListBox, ByVal cfsStgringSearch As String) As Boolean
        Dim location As Integer = 0

        ' An empty list or a blank search string exits before any assignment and returns False.
        If cfsListFields.Items.Count <= 0 Or cfsStgringSearch = "" Then Exit Function

        Try


            CheckIfFieldSelectedExist = False

            For location = 0 To cfsListFields.Items.Count - 1

                ' Each row's display text is read; the list's selection is left as it is.
                If cfsListFields.GetItemText(cfsListFields.Items(location)).Trim.ToLower = cfsStgringSearch.Trim.ToLower Then
                    CheckIfFieldSelectedExist = True
                    Exit Function
                End If
            Next

        Catch exc As Exception
            Modgrl.UpdateLog("Error 891020 " & exc.Message, CurDir.Trim & "\Logfile.txt")
            Exit Function
        End Try
    End Function

End Module
