' Searches a Windows Forms form for input controls and hands each one it reaches, with a table
' name and a field name, to AsignarControlBuscadoCtrlDetail. The walk follows a fixed,
' hand-written nesting of loops rather than recursion. At each level it selects on the upper-cased
' runtime type name, sends the eight listed leaf types to the detail routine, and opens only the
' container types named for that level. After every detail call the module-level
' m_lvStrNombreControlErrorCtrl is copied into a local. Any exception ends the whole walk and is
' reported in a message box.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Module ModuloControl

	''' <summary>
	''' Passes on every reachable leaf control in the order of each Controls collection, with no
	''' early exit, so the detail routine may run many times for one search. With no As clause and
	''' Option Strict Off, the declared return type is Object. Controls nested deeper than the
	''' branches below, or held in a container type that no branch names, are not passed on.
	''' </summary>
	Public Function AsignarControlBuscado(ByVal lcwFormulario As System.Windows.Forms.Form, ByVal bcStrNombreTabla As String, ByVal bcStrNombreCampo As String)
		' Receives the detail routine's result on each call and is overwritten by the next call,
		' so after the walk it holds at most the last call's result.
		Dim lcxtObjeto As Object
		' Read once before the loop. Visual Basic evaluates a For loop's bounds when the loop
		' starts, so every loop here, nested ones included, runs over the count as it stood when
		' that loop began.
		Dim lvIntNumeroControles As Integer
		' One counter per nesting path. Several are shared between arms: the TabControl, TabPage
		' and Panel counters, and also the FC, XP and CMXP counters. Sharing works because the
		' arms that use the same counter are alternatives of one Select Case, so two loops over
		' the same counter are never active at once.
		Dim lvIntControlCntoGroupBox As Integer
		Dim lvIntControlCntoTabControl As Integer
		Dim lvIntControlCntoTabPage As Integer
		Dim lvIntControlCntoPanel As Integer
		Dim lvIntControlCntoGroupBoxCM As Integer
		Dim lvIntControlCntoGroupBoxFC As Integer
		Dim lvIntControlCntoGroupBoxXP As Integer
		Dim lvIntControlCntoTabPageGB As Integer
		Dim lvIntControlCntoTabPageXP As Integer
		Dim lvIntControlCntoPanelXP As Integer
		Dim lvIntControlCntoGroupBoxCMXP As Integer

        ' Overwritten with m_lvStrNombreControlErrorCtrl after each detail call, so only the value
        ' from the last call remains when the walk ends.
        Dim lvStrNombreControl As String
        Dim lvStrNombreAuxControl As String
        Dim lvIntControlCnto As Integer
		Dim lvStrNombreGB As String = ""

        lvStrNombreAuxControl = ""
        ' The whole walk sits inside one Try. An exception raised for any control, including
        ' inside the detail routine, abandons every control not yet visited.
        Try
            lvIntNumeroControles = lcwFormulario.Controls.Count
            ' This guard only skips an empty form. The inner loops need no such guard because For
            ' 0 To -1 runs zero times.
            If lvIntNumeroControles > 0 Then
                For lvIntControlCnto = 0 To lvIntNumeroControles - 1
                    ' Matching uses the exact runtime class name, upper-cased so that letter case
                    ' does not matter. A class derived from TextBox under another name, or any
                    ' unlisted type such as a NumericUpDown, matches no arm. It is skipped
                    ' together with all of its children.
                    Select Case lcwFormulario.Controls(lvIntControlCnto).GetType.Name.ToUpper
                        ' These are the leaf types handed to the detail routine. The same eight
                        ' names are repeated in eighteen Case arms in this function, so adding or
                        ' removing a type means editing every one of them.
                        Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                            ' The control, table name and field name are passed exactly as
                            ' received. The field name is not trimmed or upper-cased before the
                            ' call.
                            lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto), bcStrNombreTabla, bcStrNombreCampo)
                            ' The module field is copied right after the call, so the local holds
                            ' the field's value as it stands once this particular control has been
                            ' handled.
                            lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                        ' A top-level XPANDER is searched for its own leaf children. It is also
                        ' searched for the leaves of a nested XPANDER, and, through a nested
                        ' XPANDERLIST, for leaves and one further XPANDER's leaves.
                        Case "XPANDER"
                            For lvIntControlCntoGroupBoxXP = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls.Count - 1
                                Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBoxXP).GetType.Name.ToUpper
                                    Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBoxXP), bcStrNombreTabla, bcStrNombreCampo)
                                        lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                    ' Inside an XPANDER, a nested XPANDER is searched only for
                                    ' leaf controls. Any container inside it is ignored.
                                    Case "XPANDER"
                                        For lvIntControlCntoGroupBoxCM = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBoxXP).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBoxXP).Controls(lvIntControlCntoGroupBoxCM).GetType.Name.ToUpper
                                                Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBoxXP).Controls(lvIntControlCntoGroupBoxCM), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                            End Select
                                        Next
                                    ' A nested XPANDERLIST may hold leaves directly or XPANDER
                                    ' children whose leaves are searched. This gives the deepest
                                    ' top-level path: form, XPANDER, XPANDERLIST, XPANDER, leaf.
                                    Case "XPANDERLIST"
                                        For lvIntControlCntoPanelXP = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBoxXP).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBoxXP).Controls(lvIntControlCntoPanelXP).GetType.Name.ToUpper
                                                Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBoxXP).Controls(lvIntControlCntoPanelXP), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                                Case "XPANDER"
                                                    For lvIntControlCntoGroupBoxCMXP = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBoxXP).Controls(lvIntControlCntoPanelXP).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBoxXP).Controls(lvIntControlCntoPanelXP).Controls(lvIntControlCntoGroupBoxCMXP).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBoxXP).Controls(lvIntControlCntoPanelXP).Controls(lvIntControlCntoGroupBoxCMXP), bcStrNombreTabla, bcStrNombreCampo)
                                                                lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                                        End Select
                                                    Next lvIntControlCntoGroupBoxCMXP
                                            End Select
                                        Next lvIntControlCntoPanelXP
                                End Select
                            Next lvIntControlCntoGroupBoxXP
                        ' A TabControl's Controls collection is walked, but only children whose
                        ' type name is TABPAGE are opened. Anything else in it is skipped.
                        Case "TABCONTROL"
                            For lvIntControlCntoTabControl = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls.Count - 1
                                Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).GetType.Name.ToUpper
                                    Case "TABPAGE"
                                        ' Inside each tab page, the arms handle leaves, a
                                        ' GroupBox, and an XPANDER that may hold an XPANDERLIST.
                                        ' Example: for form, TabControl, TabPage, GroupBox,
                                        ' TextBox, the TextBox is reached through the GroupBox arm
                                        ' below. A Panel on the tab page matches no arm, so its
                                        ' controls are not searched.
                                        For lvIntControlCntoTabPage = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).GetType.Name.ToUpper
                                                Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                                ' A GroupBox on a tab page is searched for leaf
                                                ' controls only. Containers inside it are not
                                                ' opened.
                                                Case "GROUPBOX"
                                                    For lvIntControlCntoTabPageGB = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).Controls(lvIntControlCntoTabPageGB).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).Controls(lvIntControlCntoTabPageGB), bcStrNombreTabla, bcStrNombreCampo)
                                                                lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                                        End Select
                                                    Next lvIntControlCntoTabPageGB
                                                ' An XPANDER on a tab page may contain leaves or
                                                ' XPANDERLIST children. A second XPANDER placed
                                                ' directly inside it matches no arm here and is not
                                                ' opened.
                                                Case "XPANDER"
                                                    For lvIntControlCntoTabPageXP = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).Controls(lvIntControlCntoTabPageXP).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).Controls(lvIntControlCntoTabPageXP), bcStrNombreTabla, bcStrNombreCampo)
                                                                lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                                            Case "XPANDERLIST"
                                                                ' Reuses the counter from the top-level XPANDER arm.
                                                                ' Both arms are alternatives of the same top-level
                                                                ' Select, so their loops never overlap.
                                                                For lvIntControlCntoGroupBoxXP = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).Controls(lvIntControlCntoTabPageXP).Controls.Count - 1
                                                                    Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).Controls(lvIntControlCntoTabPageXP).Controls(lvIntControlCntoGroupBoxXP).GetType.Name.ToUpper 'lvIntControlCntoTabPageXP ok 27102011
                                                                        Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                            lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).Controls(lvIntControlCntoTabPageXP).Controls(lvIntControlCntoGroupBoxXP), bcStrNombreTabla, bcStrNombreCampo)
                                                                            lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                                                        ' This is the deepest path in the function: form,
                                                                        ' TabControl, TabPage, XPANDER, XPANDERLIST,
                                                                        ' XPANDER, leaf, which is six levels below the form.
                                                                        Case "XPANDER"
                                                                            For lvIntControlCntoGroupBoxCMXP = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).Controls(lvIntControlCntoTabPageXP).Controls(lvIntControlCntoGroupBoxXP).Controls.Count - 1
                                                                                Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).Controls(lvIntControlCntoTabPageXP).Controls(lvIntControlCntoGroupBoxXP).Controls(lvIntControlCntoGroupBoxCMXP).GetType.Name.ToUpper
                                                                                    Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                                        lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).Controls(lvIntControlCntoTabPageXP).Controls(lvIntControlCntoGroupBoxXP).Controls(lvIntControlCntoGroupBoxCMXP), bcStrNombreTabla, bcStrNombreCampo)
                                                                                        lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                                                                End Select
                                                                            Next lvIntControlCntoGroupBoxCMXP

                                                                    End Select
                                                                Next lvIntControlCntoGroupBoxXP

                                                        End Select
                                                    Next lvIntControlCntoTabPageXP
                                            End Select
                                        Next lvIntControlCntoTabPage
                                End Select
                            Next lvIntControlCntoTabControl
                        ' A top-level GroupBox may hold leaves, a TabControl, a Panel or another
                        ' GroupBox. Each nested container is searched only one step further.
                        Case "GROUPBOX"
                            For lvIntControlCntoGroupBox = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls.Count - 1
                                Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBox).GetType.Name.ToUpper
                                    Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBox), bcStrNombreTabla, bcStrNombreCampo)
                                        lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                    ' Tab pages reached through a GroupBox are searched for leaves
                                    ' only, unlike top-level tab pages. Example: for form,
                                    ' GroupBox, TabControl, TabPage, GroupBox, TextBox, the
                                    ' TextBox is not reached, while the same layout without the
                                    ' outer GroupBox does reach it.
                                    Case "TABCONTROL"
                                        For lvIntControlCntoTabControl = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBox).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBox).Controls(lvIntControlCntoTabControl).GetType.Name.ToUpper
                                                Case "TABPAGE"
                                                    For lvIntControlCntoTabPage = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBox).Controls(lvIntControlCntoTabControl).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBox).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBox).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage), bcStrNombreTabla, bcStrNombreCampo)
                                                                lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                                        End Select
                                                    Next lvIntControlCntoTabPage
                                            End Select
                                        Next lvIntControlCntoTabControl
                                    ' A Panel inside a GroupBox is searched for leaf controls
                                    ' only.
                                    Case "PANEL"
                                        For lvIntControlCntoPanel = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBox).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBox).Controls(lvIntControlCntoPanel).GetType.Name.ToUpper
                                                Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBox).Controls(lvIntControlCntoPanel), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                            End Select
                                        Next lvIntControlCntoPanel
                                    ' A GroupBox inside a GroupBox is searched for leaf controls
                                    ' only. Its counter is the FC counter that the Panel arm also
                                    ' uses.
                                    Case "GROUPBOX"
                                        For lvIntControlCntoGroupBoxFC = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBox).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBox).Controls(lvIntControlCntoGroupBoxFC).GetType.Name.ToUpper
                                                Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoGroupBox).Controls(lvIntControlCntoGroupBoxFC), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                            End Select
                                        Next lvIntControlCntoGroupBoxFC
                                End Select
                            Next lvIntControlCntoGroupBox

                        ' A top-level Panel mirrors the GroupBox arm. It handles leaves, a
                        ' TabControl whose pages are searched for leaves, and a nested Panel or
                        ' GroupBox that is searched for leaves.
                        Case "PANEL"
                            For lvIntControlCntoPanel = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls.Count - 1
                                Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoPanel).GetType.Name.ToUpper
                                    Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                        lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoPanel), bcStrNombreTabla, bcStrNombreCampo)
                                        lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                    Case "TABCONTROL"
                                        ' As in the GroupBox arm, a TabControl inside a Panel
                                        ' opens only TABPAGE children, and those pages are
                                        ' searched for leaves only.
                                        For lvIntControlCntoTabControl = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoPanel).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoPanel).Controls(lvIntControlCntoTabControl).GetType.Name.ToUpper
                                                Case "TABPAGE"
                                                    For lvIntControlCntoTabPage = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoPanel).Controls(lvIntControlCntoTabControl).Controls.Count - 1
                                                        Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoPanel).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage).GetType.Name.ToUpper
                                                            Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoPanel).Controls(lvIntControlCntoTabControl).Controls(lvIntControlCntoTabPage), bcStrNombreTabla, bcStrNombreCampo)
                                                                lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                                        End Select
                                                    Next lvIntControlCntoTabPage
                                            End Select
                                        Next lvIntControlCntoTabControl
                                    ' A nested Panel shares the FC counter with the GroupBox arm
                                    ' beside it. Only one of the two arms runs for a given child.
                                    Case "PANEL"
                                        For lvIntControlCntoGroupBoxFC = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoPanel).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoPanel).Controls(lvIntControlCntoGroupBoxFC).GetType.Name.ToUpper
                                                Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoPanel).Controls(lvIntControlCntoGroupBoxFC), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                            End Select
                                        Next lvIntControlCntoGroupBoxFC
                                    ' A GroupBox inside a Panel is searched for leaf controls
                                    ' only. Containers within it are not opened.
                                    Case "GROUPBOX"
                                        For lvIntControlCntoGroupBoxFC = 0 To lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoPanel).Controls.Count - 1
                                            Select Case lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoPanel).Controls(lvIntControlCntoGroupBoxFC).GetType.Name.ToUpper
                                                Case "TEXTBOX", "COMBOBOX", "MASKEDTEXTBOX", "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lcxtObjeto = AsignarControlBuscadoCtrlDetail(lcwFormulario.Controls(lvIntControlCnto).Controls(lvIntControlCntoPanel).Controls(lvIntControlCntoGroupBoxFC), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControl = m_lvStrNombreControlErrorCtrl
                                            End Select
                                        Next lvIntControlCntoGroupBoxFC
                                End Select
                            Next lvIntControlCntoPanel
                    End Select
                Next lvIntControlCnto
            End If
        Catch mvarError As Exception
            ' The field name is upper-cased and the exception text is appended directly after it.
            ' MessageBox.Show is modal, so the function does not reach its Return until the box is
            ' closed.
            MessageBox.Show("Error buscando el campo " & bcStrNombreCampo.ToUpper & mvarError.Message)
        End Try
        ' The only Return gives an empty string. It is reached both after a full walk and after
        ' the error message, so the value does not show whether any control matched.
        Return ("")

    End Function


End Module
