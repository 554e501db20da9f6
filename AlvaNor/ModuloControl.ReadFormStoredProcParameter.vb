' Searches a Windows Forms form for the first control of certain input types for which
' SetDataControlsSPCtrlDetails returns a value. Each such control is handed the same table name,
' field name and stored-procedure name. AssignControlDataStoreProc walks the form's Controls tree
' depth-first in collection order. It identifies controls by their uppercased runtime class name
' and goes down only through fixed chains of Xpander, XpanderList, TabControl, TabPage, GroupBox
' and Panel containers. The first non-Nothing result ends the walk and becomes the return value.
' Exceptions are shown in a message box and then rethrown.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Module ModuloControl
#Region "Stored Procedures"
    ''' <summary>
    ''' Returns the first non-Nothing object that SetDataControlsSPCtrlDetails yields for a visited
    ''' control, or Nothing when no visited control yields one. The three strings go unchanged to
    ''' every call. Only bcStrNombreCampo is used by this method itself, in the Catch message.
    ''' Because the return type is Object and the callee decides what a result is, the meaning of
    ''' the value comes entirely from SetDataControlsSPCtrlDetails.
    ''' </summary>
    Public Function AssignControlDataStoreProc(ByVal lcwFormulario As Form, ByVal bcStrNombreTabla As String, _
                    ByVal bcStrNombreCampo As String, _
                    ByVal bcStrStoreProc As String) As Object
        ' Holds the latest callee result. It starts as Nothing, so the assignment after the walk
        ' returns Nothing when no control is visited at all, for example on a form whose Controls
        ' collection is empty.
        Dim lobjReturn As Object = Nothing
        ' Several loop counters serve at more than one depth. lintFor_TABPag indexes the children
        ' of GroupBox and Panel containers as well as tab pages, and lintFor_XPA also indexes the
        ' children of an Xpander that sits on a tab page. Along any single nesting path, each
        ' level uses a different counter, so no inner loop overwrites the index of a loop around
        ' it. The reuse happens only between sibling Case branches.
        Dim lintCuentaControles As Integer
        Dim lintFor_i As Integer
        Dim lintFor_XPA As Integer
        Dim lintFor_TABPag As Integer
        Dim lintFor_GroupBox As Integer
        Dim lintFor_XpanderLista As Integer
        Dim lintFor_XPANDER As Integer
        Dim lintFor_GroupBoxCtrl As Integer
        Dim oStrCtrlReturn As String
        ' Receives the uppercased class name of the control being classified and is overwritten at
        ' every level. Each Select Case reads it right after it is set, before any deeper loop
        ' replaces it with a child's name.
        Dim lvStrControl As String
        Dim lvStrNombreControl As String = String.Empty
        ' Receives a copy of the module-level m_lvStrNombreControlErrorCtrl after each callee
        ' call, so it holds that field's value as it stood after the most recent candidate
        ' control.
        Dim lvStrNombreControlError As String
        Dim llvStr As String = String.Empty

        oStrCtrlReturn = String.Empty

        ' The Try covers the whole walk, so an exception at any depth ends the search through the
        ' Catch below. For example, if a collection shrinks while its loop runs, the Controls
        ' index throws out of range and lands there.
        Try
            'Recorre los Controles del Formulario
            lintCuentaControles = lcwFormulario.Controls.Count
            ' The count is read once. With zero controls the walk is skipped and the method falls
            ' through to return Nothing. Every For loop below also fixes its upper bound when it
            ' starts, and a count of zero gives a bound of -1, so an empty container's loop body
            ' never runs.
            If lintCuentaControles > 0 Then
                ' Top-level controls are visited in Controls index order, and each container's
                ' reachable descendants are all tried before the next top-level control. Example:
                ' index 0 is a Panel holding a TextBox, and index 1 is a TextBox on the form. The
                ' Panel's TextBox is offered to SetDataControlsSPCtrlDetails first. The form-level
                ' TextBox is offered only if that first call returns Nothing.
                For lintFor_i = 0 To lintCuentaControles - 1
                    ' Matching uses the exact runtime class name, uppercased, so the letter case
                    ' of the name does not matter but the name itself does. A class named
                    ' MyTextBox that derives from TextBox becomes MYTEXTBOX and is not treated as
                    ' a text box.
                    lvStrControl = lcwFormulario.Controls(lintFor_i).[GetType]().Name.ToUpper
                    ' There is no Case Else at any level. A control of any other type, such as a
                    ' Label or a SplitContainer, is ignored together with everything it contains.
                    Select Case lvStrControl
                        ' The same nine class names mark a candidate at every depth. Buttons,
                        ' check boxes and radio buttons are offered to
                        ' SetDataControlsSPCtrlDetails exactly like text boxes; how each type is
                        ' treated is decided by that callee, not here.
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                    "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                            'Asigna Datos al Control actual
                            'Detalle del Control
                            lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i), _
                                            bcStrNombreTabla, bcStrNombreCampo, _
                                            bcStrStoreProc)
                            ' The module field is read only after the call has returned, so the
                            ' copy shows whatever value the field holds at that moment. It is
                            ' refreshed at every candidate and replaces the value from the
                            ' previous control.
                            lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                            ' The empty Then branch with an Else makes this a not-Nothing test.
                            ' Nothing lets the loop move on to the next control. Any other object,
                            ' even a boxed False or zero, counts as a result and stops the search.
                            If lobjReturn Is Nothing Then
                            Else
                                ' Assigning to the function name sets the return value, and Exit
                                ' Function leaves at once. No later control, at this level or any
                                ' outer level, is passed to SetDataControlsSPCtrlDetails. The
                                ' empty Finally block still runs on this exit.
                                AssignControlDataStoreProc = lobjReturn
                                Exit Function
                            End If


                        ' A form-level Xpander is opened one level down. Its direct candidates are
                        ' tried, and child Xpander or XpanderList controls are opened further. A
                        ' GroupBox, Panel or TabControl inside it is not entered.
                        Case "XPANDER"
                            ' Aqui vamos a detectar si en el Control Xpander hay algun TextBox
                            For lintFor_XPA = 0 To lcwFormulario.Controls(lintFor_i).Controls.Count - 1
                                ' The whole chain from lcwFormulario is indexed again on every
                                ' access instead of being held in a variable. Each reference
                                ' therefore depends on lintFor_i and lintFor_XPA still pointing at
                                ' the same controls while the loops run.
                                lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_XPA).[GetType]().Name.ToUpper
                                Select Case lvStrControl
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                    "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                        'Asigna Datos al Control actual
                                        'Detalle del Control
                                        lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i).Controls(lintFor_XPA), _
                                                bcStrNombreTabla, bcStrNombreCampo, _
                                                bcStrStoreProc)
                                        ' A result here returns before the remaining children of
                                        ' this Xpander and before any later top-level control are
                                        ' tried.
                                        lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                        If lobjReturn Is Nothing Then
                                        Else
                                            AssignControlDataStoreProc = lobjReturn
                                            Exit Function
                                        End If

                                    ' An Xpander inside a form-level Xpander is searched only for
                                    ' its direct candidates. Any container inside it, including a
                                    ' further Xpander, is not entered.
                                    Case "XPANDER"
                                        ' Aqui vamos a detectar si en el Control Xpander hay algun TextBox

                                        For lintFor_XpanderLista = 0 To lcwFormulario.Controls(lintFor_i).Controls(lintFor_XPA). _
                                                    Controls.Count - 1
                                            lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_XPA). _
                                                        Controls(lintFor_XpanderLista).[GetType]().Name.ToUpper
                                            Select Case lvStrControl
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    'Asigna Datos al Control actual
                                                    'Detalle del Control
                                                    lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                                Controls(lintFor_XPA).Controls(lintFor_XpanderLista), _
                                                        bcStrNombreTabla, bcStrNombreCampo, _
                                                        bcStrStoreProc)
                                                    ' A hit in this nested Xpander still ends the whole
                                                    ' search, not only the loop over this Xpander's
                                                    ' children.
                                                    lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                    If lobjReturn Is Nothing Then
                                                    Else
                                                        AssignControlDataStoreProc = lobjReturn
                                                        Exit Function
                                                    End If

                                            End Select
                                        Next
                                    ' An XpanderList inside a form-level Xpander is searched for
                                    ' direct candidates and for Xpander children, which are opened
                                    ' one more level. This gives the deepest path on the
                                    ' form-level Xpander side: form, Xpander, XpanderList,
                                    ' Xpander, candidate.
                                    Case "XPANDERLIST"
                                        ' Aqui vamos a detectar si en el Control Xpander hay algun TextBox

                                        For lintFor_XpanderLista = 0 To lcwFormulario.Controls(lintFor_i).Controls(lintFor_XPA). _
                                                    Controls.Count - 1
                                            lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_XPA). _
                                                        Controls(lintFor_XpanderLista).[GetType]().Name.ToUpper
                                            Select Case lvStrControl
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    'Asigna Datos al Control actual
                                                    'Detalle del Control
                                                    lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_XPA).Controls(lintFor_XpanderLista), _
                                                            bcStrNombreTabla, bcStrNombreCampo, _
                                                            bcStrStoreProc)
                                                    ' As at every level, a candidate in the XpanderList
                                                    ' is checked before any Xpander that comes after it
                                                    ' in the list's collection. An Xpander that comes
                                                    ' earlier in the list is searched first.
                                                    lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                    If lobjReturn Is Nothing Then
                                                    Else
                                                        AssignControlDataStoreProc = lobjReturn
                                                        Exit Function
                                                    End If

                                                Case "XPANDER"
                                                    ' Item(lintFor_XPA) is the collection's default
                                                    ' indexer, so it reaches the same child as
                                                    ' Controls(lintFor_XPA) on the other lines. The
                                                    ' bound therefore counts the children of the Xpander
                                                    ' found inside the XpanderList.
                                                    For lintFor_XPANDER = 0 To lcwFormulario.Controls(lintFor_i).Controls. _
                                                                    Item(lintFor_XPA).Controls(lintFor_XpanderLista). _
                                                                    Controls.Count - 1
                                                        'Deteccion de Datos en los Controles XPANDER
                                                        lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_XPA). _
                                                                    Controls(lintFor_XpanderLista). _
                                                                    Controls(lintFor_XPANDER).[GetType]().Name.ToUpper
                                                        ' Only candidate types are handled at this depth, so
                                                        ' any container found here is not entered.
                                                        Select Case lvStrControl
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                            "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                                lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                                                Controls(lintFor_XPA).Controls(lintFor_XpanderLista). _
                                                                                Controls(lintFor_XPANDER), _
                                                                                bcStrNombreTabla, bcStrNombreCampo, _
                                                                                bcStrStoreProc)
                                                                ' A result from this deepest Xpander-side position
                                                                ' is returned the same way as from the top level.
                                                                ' The caller cannot tell from the return value how
                                                                ' deep the control was.
                                                                lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                                If lobjReturn Is Nothing Then
                                                                Else
                                                                    AssignControlDataStoreProc = lobjReturn
                                                                    Exit Function
                                                                End If

                                                        End Select

                                                    Next
                                            End Select
                                        Next
                                End Select
                            Next
                        ' A TabControl is opened only through children whose class name is exactly
                        ' TabPage. Anything else found directly in its Controls collection is
                        ' skipped.
                        Case "TABCONTROL"
                            For lintFor_TABPag = 0 To lcwFormulario.Controls(lintFor_i).Controls.Count - 1
                                lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_TABPag).[GetType]().Name.ToUpper
                                Select Case lvStrControl
                                    Case "TABPAGE"
                                        ' Every page is searched, whether or not it is the
                                        ' selected tab, because the walk uses the Controls
                                        ' collection rather than what is shown on screen. Pages
                                        ' are tried in collection order, and all of page 0 comes
                                        ' before page 1.
                                        For lintFor_GroupBox = 0 To lcwFormulario.Controls(lintFor_i).Controls(lintFor_TABPag).Controls.Count - 1
                                            lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_TABPag). _
                                                        Controls(lintFor_GroupBox).[GetType]().Name.ToUpper
                                            ' A tab page's children are handled in three ways:
                                            ' candidates directly, a GroupBox one level down, and
                                            ' an Xpander whose contents are searched up to three
                                            ' levels further. A Panel or TabControl placed on a
                                            ' tab page is not entered.
                                            Select Case lvStrControl
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    'Asigna Datos al Control actual
                                                    'Detalle del Control
                                                    lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                            Controls(lintFor_TABPag).Controls(lintFor_GroupBox), _
                                                            bcStrNombreTabla, bcStrNombreCampo, _
                                                            bcStrStoreProc)
                                                    ' A hit on a tab page returns before the remaining
                                                    ' pages of this TabControl and any later top-level
                                                    ' control are visited.
                                                    lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                    If lobjReturn Is Nothing Then
                                                    Else
                                                        AssignControlDataStoreProc = lobjReturn
                                                        Exit Function
                                                    End If

                                                ' A GroupBox on a tab page is searched only for
                                                ' direct candidates. A container inside it is not
                                                ' entered.
                                                Case "GROUPBOX"
                                                    For lintFor_GroupBoxCtrl = 0 To lcwFormulario.Controls(lintFor_i). _
                                                        Controls(lintFor_TABPag). _
                                                        Controls(lintFor_GroupBox).Controls.Count - 1
                                                        lvStrControl = lcwFormulario.Controls(lintFor_i). _
                                                            Controls(lintFor_TABPag). _
                                                            Controls(lintFor_GroupBox). _
                                                            Controls(lintFor_GroupBoxCtrl).[GetType]().Name.ToUpper
                                                        Select Case lvStrControl
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                            "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                                lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_TABPag).Controls(lintFor_GroupBox). _
                                                                    Controls(lintFor_GroupBoxCtrl), _
                                                                    bcStrNombreTabla, bcStrNombreCampo, _
                                                                    bcStrStoreProc)
                                                                ' Controls in this GroupBox are tried in their own
                                                                ' collection order before the tab page's later
                                                                ' children.
                                                                lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                                If lobjReturn Is Nothing Then
                                                                Else
                                                                    AssignControlDataStoreProc = lobjReturn
                                                                    Exit Function
                                                                End If

                                                        End Select
                                                    Next
                                                ' In this branch lintFor_XPA indexes the children of
                                                ' the tab-page Xpander. It cannot collide with the
                                                ' form-level Xpander loop, because that loop belongs
                                                ' to a different Case of the outermost Select.
                                                Case "XPANDER"
                                                    For lintFor_XPA = 0 To lcwFormulario.Controls(lintFor_i). _
                                                            Controls(lintFor_TABPag). _
                                                            Controls(lintFor_GroupBox).Controls.Count - 1
                                                        lvStrControl = lcwFormulario.Controls(lintFor_i). _
                                                            Controls(lintFor_TABPag). _
                                                            Controls(lintFor_GroupBox). _
                                                            Controls(lintFor_XPA).[GetType]().Name.ToUpper
                                                        Select Case lvStrControl
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                            "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                                'Asigna Datos al Control actual
                                                                'Detalle del Control
                                                                lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_TABPag). _
                                                                    Controls(lintFor_GroupBox). _
                                                                    Controls(lintFor_XPA), _
                                                                    bcStrNombreTabla, bcStrNombreCampo, _
                                                                    bcStrStoreProc)
                                                                ' A direct candidate in the tab-page Xpander is
                                                                ' returned without looking at its sibling
                                                                ' XpanderList controls.
                                                                lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                                If lobjReturn Is Nothing Then
                                                                Else
                                                                    AssignControlDataStoreProc = lobjReturn
                                                                    Exit Function
                                                                End If

                                                            ' Here the XpanderList's children are indexed with
                                                            ' lintFor_XPANDER and an Xpander inside the list
                                                            ' with lintFor_XpanderLista. These are the reverse
                                                            ' roles from the form-level Xpander path, but each
                                                            ' level still keeps its own index.
                                                            Case "XPANDERLIST"
                                                                For lintFor_XPANDER = 0 To lcwFormulario.Controls(lintFor_i). _
                                                                                Controls(lintFor_TABPag). _
                                                                                Controls(lintFor_GroupBox). _
                                                                                Controls(lintFor_XPA).Controls.Count - 1
                                                                    'Deteccion de Datos en los Controles XPANDER
                                                                    lvStrControl = lcwFormulario.Controls(lintFor_i). _
                                                                            Controls(lintFor_TABPag). _
                                                                            Controls(lintFor_GroupBox). _
                                                                            Controls(lintFor_XPA). _
                                                                            Controls(lintFor_XPANDER).[GetType]().Name.ToUpper
                                                                    ' The children of the XpanderList are classified as
                                                                    ' either candidates or Xpanders. Any other container
                                                                    ' inside the list is ignored.
                                                                    Select Case lvStrControl
                                                                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                                        "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                                            lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                                                            Controls(lintFor_TABPag). _
                                                                                            Controls(lintFor_GroupBox). _
                                                                                            Controls(lintFor_XPA).Controls(lintFor_XPANDER), _
                                                                                    bcStrNombreTabla, bcStrNombreCampo, _
                                                                                    bcStrStoreProc)
                                                                            ' A candidate directly in the XpanderList is offered
                                                                            ' before any Xpander that follows it in the same
                                                                            ' list.
                                                                            lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                                            If lobjReturn Is Nothing Then
                                                                            Else
                                                                                AssignControlDataStoreProc = lobjReturn
                                                                                Exit Function
                                                                            End If

                                                                        ' This is the deepest candidate position in the
                                                                        ' method, six levels below the form: TabControl,
                                                                        ' TabPage, Xpander, XpanderList, Xpander, candidate.
                                                                        ' Only candidate types are checked at this last
                                                                        ' level.
                                                                        Case "XPANDER"
                                                                            ' Aqui vamos a detectar si en el Control Xpander hay algun TextBox

                                                                            For lintFor_XpanderLista = 0 To lcwFormulario.Controls(lintFor_i). _
                                                                                        Controls(lintFor_TABPag). _
                                                                                        Controls(lintFor_GroupBox). _
                                                                                        Controls(lintFor_XPA). _
                                                                                        Controls(lintFor_XPANDER).Controls.Count - 1
                                                                                lvStrControl = lcwFormulario.Controls(lintFor_i). _
                                                                                            Controls(lintFor_TABPag). _
                                                                                            Controls(lintFor_GroupBox). _
                                                                                            Controls(lintFor_XPA). _
                                                                                            Controls(lintFor_XPANDER). _
                                                                                            Controls(lintFor_XpanderLista).[GetType]().Name.ToUpper
                                                                                Select Case lvStrControl
                                                                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                                                "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                                                        'Asigna Datos al Control actual
                                                                                        'Detalle del Control
                                                                                        lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                                                                        Controls(lintFor_TABPag). _
                                                                                                        Controls(lintFor_GroupBox). _
                                                                                                        Controls(lintFor_XPA). _
                                                                                                        Controls(lintFor_XPANDER). _
                                                                                                        Controls(lintFor_XpanderLista), _
                                                                                                bcStrNombreTabla, bcStrNombreCampo, _
                                                                                                bcStrStoreProc)
                                                                                        ' Even at six levels down, a non-Nothing result
                                                                                        ' leaves the whole method at once, and every
                                                                                        ' enclosing loop is abandoned.
                                                                                        lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                                                        If lobjReturn Is Nothing Then
                                                                                        Else
                                                                                            AssignControlDataStoreProc = lobjReturn
                                                                                            Exit Function
                                                                                        End If

                                                                                End Select
                                                                            Next

                                                                    End Select
                                                                Next
                                                        End Select
                                                    Next
                                            End Select
                                        Next
                                End Select
                            Next
                        ' A form-level GroupBox handles direct candidates plus TabControl, Panel
                        ' and GroupBox children. A child TabControl is opened through its pages,
                        ' and the Panel or GroupBox only for direct candidates. An Xpander inside
                        ' a GroupBox is not recognised here.
                        Case "GROUPBOX"
                            For lintFor_GroupBox = 0 To lcwFormulario.Controls(lintFor_i).Controls.Count - 1
                                lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_GroupBox).[GetType]().Name.ToUpper
                                Select Case lvStrControl
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                    "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                        'Asigna Datos al Control actual
                                        'Detalle del Control
                                        lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                        Controls(lintFor_GroupBox), _
                                                bcStrNombreTabla, bcStrNombreCampo, _
                                                bcStrStoreProc)
                                        ' A direct candidate in the GroupBox is returned before
                                        ' any nested container that follows it in the collection.
                                        lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                        If lobjReturn Is Nothing Then
                                        Else
                                            AssignControlDataStoreProc = lobjReturn
                                            Exit Function
                                        End If
                                    ' Here lintFor_TABPag indexes the GroupBox's children while it
                                    ' is classified as a TabControl. The tab pages themselves are
                                    ' then indexed with lintFor_TABPag at the next Select, and
                                    ' their controls with lintFor_GroupBoxCtrl.
                                    Case "TABCONTROL"
                                        For lintFor_TABPag = 0 To lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_GroupBox). _
                                                                    Controls.Count - 1
                                            lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_GroupBox). _
                                                                    Controls(lintFor_TABPag).[GetType]().Name.ToUpper
                                            Select Case lvStrControl
                                                Case "TABPAGE"
                                                    For lintFor_GroupBoxCtrl = 0 To lcwFormulario.Controls(lintFor_i). _
                                                                            Controls(lintFor_GroupBox). _
                                                                            Controls(lintFor_TABPag).Controls.Count - 1
                                                        lvStrControl = lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_GroupBox). _
                                                                    Controls(lintFor_TABPag). _
                                                                    Controls(lintFor_GroupBoxCtrl).[GetType]().Name.ToUpper
                                                        ' Controls on a tab page inside a GroupBox are
                                                        ' checked only as candidates. A GroupBox or Xpander
                                                        ' placed on such a page is skipped, unlike on a tab
                                                        ' page at form level.
                                                        Select Case lvStrControl
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                            "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                                'Asigna Datos al Control actual
                                                                'Detalle del Control
                                                                lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                                                Controls(lintFor_GroupBox).Controls(lintFor_TABPag). _
                                                                                Controls(lintFor_GroupBoxCtrl), _
                                                                        bcStrNombreTabla, bcStrNombreCampo, _
                                                                        bcStrStoreProc)
                                                                ' A result here stops the walk before the later
                                                                ' pages of this TabControl and the rest of the
                                                                ' GroupBox.
                                                                lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                                If lobjReturn Is Nothing Then
                                                                Else
                                                                    AssignControlDataStoreProc = lobjReturn
                                                                    Exit Function
                                                                End If

                                                        End Select
                                                    Next
                                            End Select

                                        Next
                                    ' A Panel inside a GroupBox is searched for direct candidates
                                    ' only. lintFor_TABPag serves as the Panel's child index,
                                    ' since this branch opens no tab control.
                                    Case "PANEL"
                                        For lintFor_TABPag = 0 To lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_GroupBox). _
                                                                    Controls.Count - 1
                                            lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_GroupBox). _
                                                                    Controls(lintFor_TABPag).[GetType]().Name.ToUpper
                                            Select Case lvStrControl
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                        "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    'Asigna Datos al Control actual
                                                    'Detalle del Control
                                                    lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_GroupBox).Controls(lintFor_TABPag), _
                                                            bcStrNombreTabla, bcStrNombreCampo, _
                                                            bcStrStoreProc)
                                                    ' A hit in the nested Panel returns before the
                                                    ' GroupBox's later children are examined.
                                                    lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                    If lobjReturn Is Nothing Then
                                                    Else
                                                        AssignControlDataStoreProc = lobjReturn
                                                        Exit Function
                                                    End If

                                            End Select
                                        Next
                                    ' A GroupBox nested in a GroupBox gets the same single-level
                                    ' search as the Panel case above; containers inside it are not
                                    ' entered.
                                    Case "GROUPBOX"
                                        For lintFor_TABPag = 0 To lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_GroupBox). _
                                                                    Controls.Count - 1
                                            lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_GroupBox). _
                                                                    Controls(lintFor_TABPag).[GetType]().Name.ToUpper
                                            Select Case lvStrControl
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                        "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    'Asigna Datos al Control actual
                                                    'Detalle del Control
                                                    lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_GroupBox).Controls(lintFor_TABPag), _
                                                            bcStrNombreTabla, bcStrNombreCampo, _
                                                            bcStrStoreProc)
                                                    ' A result from the inner GroupBox also ends the
                                                    ' outer loops, including the form-level walk.
                                                    lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                    If lobjReturn Is Nothing Then
                                                    Else
                                                        AssignControlDataStoreProc = lobjReturn
                                                        Exit Function
                                                    End If

                                            End Select
                                        Next
                                End Select
                            Next
                        ' A form-level Panel gets the same handling as a form-level GroupBox:
                        ' direct candidates, the pages of a child TabControl, and direct
                        ' candidates of a child Panel or GroupBox. The two branches must change
                        ' together, or a control moved from a GroupBox into a Panel may no longer
                        ' be reached.
                        Case "PANEL"
                            For lintFor_GroupBox = 0 To lcwFormulario.Controls(lintFor_i).Controls.Count - 1
                                lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_GroupBox).[GetType]().Name.ToUpper
                                Select Case lvStrControl
                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                    "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                        'Asigna Datos al Control actual
                                        'Detalle del Control
                                        lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                            Controls(lintFor_GroupBox), _
                                                bcStrNombreTabla, bcStrNombreCampo, _
                                                bcStrStoreProc)
                                        ' A direct candidate in the Panel is tried before any
                                        ' nested container placed after it.
                                        lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                        If lobjReturn Is Nothing Then
                                        Else
                                            AssignControlDataStoreProc = lobjReturn
                                            Exit Function
                                        End If
                                    ' A TabControl inside a Panel is opened only through its
                                    ' TabPage children. The controls on those pages are searched
                                    ' as candidates only.
                                    Case "TABCONTROL"
                                        For lintFor_TABPag = 0 To lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_GroupBox). _
                                                                    Controls.Count - 1
                                            lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_GroupBox). _
                                                                    Controls(lintFor_TABPag).[GetType]().Name.ToUpper
                                            Select Case lvStrControl
                                                Case "TABPAGE"
                                                    For lintFor_GroupBoxCtrl = 0 To lcwFormulario.Controls(lintFor_i). _
                                                                            Controls(lintFor_GroupBox). _
                                                                            Controls(lintFor_TABPag).Controls.Count - 1
                                                        lvStrControl = lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_GroupBox). _
                                                                    Controls(lintFor_TABPag). _
                                                                    Controls(lintFor_GroupBoxCtrl).[GetType]().Name.ToUpper
                                                        Select Case lvStrControl
                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                            "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                                'Asigna Datos al Control actual
                                                                'Detalle del Control
                                                                lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                                                Controls(lintFor_GroupBox).Controls(lintFor_TABPag). _
                                                                                Controls(lintFor_GroupBoxCtrl), _
                                                                        bcStrNombreTabla, bcStrNombreCampo, _
                                                                        bcStrStoreProc)
                                                                ' A hit on a page of this nested TabControl returns
                                                                ' before its later pages and the Panel's remaining
                                                                ' children.
                                                                lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                                If lobjReturn Is Nothing Then
                                                                Else
                                                                    AssignControlDataStoreProc = lobjReturn
                                                                    Exit Function
                                                                End If

                                                        End Select
                                                    Next
                                            End Select

                                        Next
                                    ' A Panel inside a Panel is searched one level deep; its own
                                    ' containers are not entered.
                                    Case "PANEL"
                                        For lintFor_TABPag = 0 To lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_GroupBox). _
                                                                    Controls.Count - 1
                                            lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_GroupBox). _
                                                                    Controls(lintFor_TABPag).[GetType]().Name.ToUpper
                                            Select Case lvStrControl
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                        "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    'Asigna Datos al Control actual
                                                    'Detalle del Control
                                                    lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_GroupBox).Controls(lintFor_TABPag), _
                                                            bcStrNombreTabla, bcStrNombreCampo, _
                                                            bcStrStoreProc)
                                                    ' As in the other branches, a non-Nothing result
                                                    ' here makes the method return at once.
                                                    lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                    If lobjReturn Is Nothing Then
                                                    Else
                                                        AssignControlDataStoreProc = lobjReturn
                                                        Exit Function
                                                    End If

                                            End Select
                                        Next
                                    ' A GroupBox inside a Panel is searched for direct candidates
                                    ' only.
                                    Case "GROUPBOX"
                                        For lintFor_TABPag = 0 To lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_GroupBox). _
                                                                    Controls.Count - 1
                                            lvStrControl = lcwFormulario.Controls(lintFor_i).Controls(lintFor_GroupBox). _
                                                                    Controls(lintFor_TABPag).[GetType]().Name.ToUpper
                                            Select Case lvStrControl
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                        "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    'Asigna Datos al Control actual
                                                    'Detalle del Control
                                                    lobjReturn = SetDataControlsSPCtrlDetails(lcwFormulario.Controls(lintFor_i). _
                                                                    Controls(lintFor_GroupBox).Controls(lintFor_TABPag), _
                                                            bcStrNombreTabla, bcStrNombreCampo, _
                                                            bcStrStoreProc)
                                                    ' This is the last search point of the walk. After
                                                    ' it the loops advance to the next child or next
                                                    ' top-level control, or finish and return Nothing.
                                                    lvStrNombreControlError = m_lvStrNombreControlErrorCtrl
                                                    If lobjReturn Is Nothing Then
                                                    Else
                                                        AssignControlDataStoreProc = lobjReturn
                                                        Exit Function
                                                    End If

                                            End Select
                                        Next
                                End Select
                            Next
                    End Select
                Next
            End If

        Catch EX As Exception
            ' Any exception from walking the controls or from SetDataControlsSPCtrlDetails is
            ' shown here and then rethrown to the caller. The search stops at that point, so later
            ' controls are not tried. A Nothing lcwFormulario also ends here, through the Controls
            ' access. The text
            ' joins the uppercased field name and EX.Message with no separator between them. For
            ' example, field "codigo" with message "Timeout expired." shows "Error buscando el
            ' campo CODIGOTimeout expired.". If bcStrNombreCampo is Nothing, ToUpper throws inside
            ' this handler, and that NullReferenceException is not caught here and reaches the
            ' caller.
            MessageBox.Show("Error buscando el campo " & bcStrNombreCampo.ToUpper & EX.Message)
            ' Throw with no operand rethrows the caught exception with its original stack trace.
            ' Because MessageBox.Show is modal, the caller receives the exception only after the
            ' message box has been closed.
            Throw
        Finally

        End Try

        ' Reached only when the walk ends with no control returning a value.
        ' lobjReturn is Nothing here, because every non-Nothing result leaves
        ' through Exit Function straight after being stored. The caller gets Nothing only for "no
        ' control reported a result"; a failure caught above is rethrown instead.
        AssignControlDataStoreProc = lobjReturn
    End Function

#End Region

End Module
