' Searches a Windows Forms form, down to a fixed nesting depth, for the first input control for
' which SetDataControlsCtrlDetails returns a value for the given table and field name, and hands
' that value back. The walk goes through each Controls collection by index and picks each branch
' by the control's upper-cased runtime type name. It opens only Xpander, XpanderList, TabControl,
' TabPage, GroupBox and Panel containers, and only along the paths written out explicitly. After
' each SetDataControlsCtrlDetails call the module field m_lvStrNombreControlErrorCtrl is copied so
' that an error message can show it. The first non-Nothing result ends the search; no match, an
' empty form or an exception all end in Nothing.
Partial Module ModuloControl


    ''****************************************************************************************************
    ''                    Asignadores y preparadores
    ''***************************************************************************************************

    Public Function AsignarDatosControles(ByVal lcwFormulario As System.Windows.Forms.Form, ByVal bcStrNombreTabla As String, ByVal bcStrNombreCampo As String) As Object
        ' Holds the value of m_lvStrNombreControlErrorCtrl as it stood after the last completed
        ' SetDataControlsCtrlDetails call. Only the message in the Catch block reads it, and
        ' before any call it is Nothing, which VB's & operator joins as empty text.
        Dim lvStrNombreControlErrorCtrl As String
        ' One index per nesting level and container kind; each For runs from 0 to Count - 1 of one
        ' Controls collection. Some indexes are reused in branches that are never active at once,
        ' such as lviCntTabControl under the form-level TabControl, GroupBox and Panel Cases.
        Dim lviCantCtrl, lviCnt, lviCntGpBox, lviCntTabControl As Integer
        Dim lviCntPanel As Integer
        Dim lviCntXpander1 As Integer
        Dim lviCntXpander2 As Integer
        Dim lviCntXpanderList1 As Integer
        Dim lviCntXpanderList2 As Integer
        Dim lviCntTabXpander As Integer
        Dim lviCntTabXpanderList As Integer
        Dim lviCntTabXpander2 As Integer

        Dim lviCntTabPage, lviCntTabPageGP, lviCntTabControlPanel As Integer
        Dim lviCntTabControlSoloTab As Integer = 0
        ' Receives each SetDataControlsCtrlDetails result and is declared As Object because that
        ' result goes back to the caller unchanged; Nothing from the call means the control did
        ' not match and the walk goes on.
        Dim lvStrCadena As Object
        Dim lvStrContenido As String
        Dim pcStrNombreBD As String = ""
        Dim pcStrNombreTabla As String = ""
        lvStrContenido = ""
        ' Any exception thrown during the walk, including one from inside
        ' SetDataControlsCtrlDetails, ends the whole search. The Catch shows messages and then
        ' falls through to Return Nothing, so a caller sees the same result for a failure as for a
        ' field that was not found.
        Try
            ' Only the form's direct children are counted here. Deeper levels are reached by the
            ' explicitly nested loops below rather than by recursion, so a control is searched
            ' only if its chain of container type names matches one of the written paths.
            lviCantCtrl = lcwFormulario.Controls.Count

            ' With zero top-level controls nothing is searched and execution goes straight to
            ' Return Nothing.
            If lviCantCtrl > 0 Then
                '                        'Recorremos cada Controles del formulario
                For lviCnt = 0 To lviCantCtrl - 1 Step 1

                    'Verificamos el tipo de Control

                    Select Case lcwFormulario.Controls.Item(lviCnt).GetType.Name.ToUpper

                        ' Type names are compared after ToUpper, so TextBox becomes TEXTBOX.
                        ' GetType.Name carries no namespace, and a control whose class has any
                        ' other name, even a subclass of a listed type, falls through every Case
                        ' and is skipped. The same nine names mark a candidate at every level of
                        ' the walk.
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                        "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"


                            ' Passes the control and the requested table and field names to
                            ' SetDataControlsCtrlDetails, which decides whether this is the wanted
                            ' control and what value to return for it.
                            lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt), bcStrNombreTabla, bcStrNombreCampo)
                            ' Copied right after the call so that, if a later step throws, the
                            ' Catch message shows what the module field held at that point.
                            lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                            ' The first match wins. Controls are tried depth first in Controls
                            ' index order, and once a result is non-Nothing no later sibling or
                            ' container is visited. For example, if form child 0 is a GroupBox
                            ' whose child 1 is a matching TextBox, a matching TextBox at form
                            ' index 3 is never reached.
                            If lvStrCadena IsNot Nothing Then
                                Return lvStrCadena
                            End If

                        ' Inside an Xpander the search tries its direct candidates and opens two
                        ' kinds of child. An Xpander child is searched for its own candidates. An
                        ' XpanderList child is searched for candidates and for one more level of
                        ' Xpander children.
                        Case "XPANDER"


                            ' As usual for a VB For, the end value Count - 1 is evaluated once
                            ' when the loop starts; a container with no children gives an end of
                            ' -1, and the body never runs.
                            For lviCntXpander1 = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Count - 1 Step 1


                                ' A child of this Xpander that is neither a candidate nor an
                                ' Xpander or XpanderList, such as a Panel or GroupBox, is not
                                ' opened, so candidates inside it are never offered to
                                ' SetDataControlsCtrlDetails.
                                Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntXpander1).GetType.Name.ToUpper

                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                    "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                        lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntXpander1), bcStrNombreTabla, bcStrNombreCampo)
                                        lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                        If lvStrCadena IsNot Nothing Then
                                            Return lvStrCadena
                                        End If

                                    ' Only candidates directly inside this nested Xpander are
                                    ' tried; any container inside it is ignored.
                                    Case "XPANDER"
                                        For lviCntXpander2 = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntXpander1).Controls.Count - 1 Step 1


                                            Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntXpander1).Controls.Item(lviCntXpander2).GetType.Name.ToUpper

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntXpander1).Controls.Item(lviCntXpander2), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                    If lvStrCadena IsNot Nothing Then
                                                        Return lvStrCadena
                                                    End If

                                            End Select

                                        Next

                                    ' Inside an XpanderList, candidates are tried directly and
                                    ' only Xpander children are opened one level further.
                                    Case "XPANDERLIST"


                                        For lviCntXpanderList1 = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntXpander1).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntXpander1).Controls.Item(lviCntXpanderList1).GetType.Name.ToUpper

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntXpander1).Controls.Item(lviCntXpanderList1), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                    If lvStrCadena IsNot Nothing Then
                                                        Return lvStrCadena
                                                    End If

                                                ' This is the deepest level on the form-level
                                                ' Xpander path: form, Xpander, XpanderList, Xpander,
                                                ' then a candidate, which is four indexes down from
                                                ' the form.
                                                Case "XPANDER"
                                                    For lviCntXpanderList2 = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntXpander1).Controls.Item(lviCntXpanderList1).Controls.Count - 1 Step 1

                                                        Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntXpander1).Controls.Item(lviCntXpanderList1).Controls.Item(lviCntXpanderList2).GetType.Name.ToUpper

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                            "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                                lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntXpander1).Controls.Item(lviCntXpanderList1).Controls.Item(lviCntXpanderList2), bcStrNombreTabla, bcStrNombreCampo)
                                                                lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                                If lvStrCadena IsNot Nothing Then
                                                                    Return lvStrCadena
                                                                End If

                                                        End Select
                                                    Next
                                            End Select
                                        Next
                                End Select
                            Next

                        ' Only children of the TabControl whose type name is exactly TABPAGE are
                        ' opened. Every page is searched in index order, whatever page is
                        ' currently selected.
                        Case "TABCONTROL"

                            '                                'Recorremos cada Controles del Tabcontrol
                            For lviCntTabControl = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Count - 1 Step 1

                                Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).GetType.Name.ToUpper

                                    ' On each page, candidates are tried directly and GroupBoxes
                                    ' are opened one level. Xpanders are opened along an Xpander
                                    ' and XpanderList path; a Panel placed on a page is not
                                    ' opened.
                                    Case "TABPAGE"

                                        '                                'Buscamos el ultimo Controles TabPage
                                        For lviCntTabControlPanel = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Count - 1 Step 1

                                            ' The order in which a page's children are tried
                                            ' depends only on their index in the page's Controls
                                            ' collection, not on the order of the Cases. A
                                            ' candidate at index 0 is tried before a GroupBox at
                                            ' index 1, whatever their types.
                                            Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).GetType.Name.ToUpper

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                    If lvStrCadena IsNot Nothing Then
                                                        Return lvStrCadena
                                                    End If

                                                ' Only the GroupBox's direct candidates are tried; a
                                                ' Panel or any other container inside it on a tab
                                                ' page is skipped.
                                                Case "GROUPBOX"

                                                    '                                                    'recorremos groupbox
                                                    For lviCntTabPageGP = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).Controls.Count - 1 Step 1

                                                        ' This inner loop reuses lviCntTabPageGP. That does
                                                        ' not clash with the other branches that use it,
                                                        ' because none of them is running while this one is.
                                                        Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).Controls.Item(lviCntTabPageGP).GetType.Name.ToUpper

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                            "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).Controls.Item(lviCntTabPageGP), bcStrNombreTabla, bcStrNombreCampo)
                                                                lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                                If lvStrCadena IsNot Nothing Then
                                                                    Return lvStrCadena
                                                                End If

                                                        End Select
                                                    Next

                                                ' This Xpander path runs two levels below the one at
                                                ' form level and ends at form, TabControl, TabPage,
                                                ' Xpander, XpanderList, Xpander, candidate. Unlike
                                                ' the form-level branch, an Xpander placed directly
                                                ' inside this Xpander is not opened; only
                                                ' XpanderList children are.
                                                Case "XPANDER"

                                                    For lviCntTabXpander = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).Controls.Count - 1 Step 1

                                                        Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).Controls.Item(lviCntTabXpander).GetType.Name.ToUpper

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                            "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).Controls.Item(lviCntTabXpander), bcStrNombreTabla, bcStrNombreCampo)
                                                                lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                                If lvStrCadena IsNot Nothing Then
                                                                    Return lvStrCadena
                                                                End If

                                                            ' Each XpanderList child of the page's Xpander is
                                                            ' searched for direct candidates and for one more
                                                            ' level of Xpander children.
                                                            Case "XPANDERLIST"

                                                                For lviCntTabXpanderList = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).Controls.Item(lviCntTabXpander).Controls.Count - 1 Step 1

                                                                    Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).Controls.Item(lviCntTabXpander).Controls.Item(lviCntTabXpanderList).GetType.Name.ToUpper

                                                                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                                        "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                            lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).Controls.Item(lviCntTabXpander).Controls.Item(lviCntTabXpanderList), bcStrNombreTabla, bcStrNombreCampo)
                                                                            lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                                            If lvStrCadena IsNot Nothing Then
                                                                                Return lvStrCadena
                                                                            End If

                                                                        ' Six indexes deep, this is the deepest position at
                                                                        ' which a control is still tried. For example, form
                                                                        ' child 2 as a TabControl, page 0, Xpander 1,
                                                                        ' XpanderList 0, Xpander 3, TextBox 0 is reached
                                                                        ' here, and nothing nested below that position is.
                                                                        Case "XPANDER"

                                                                            For lviCntTabXpander2 = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).Controls.Item(lviCntTabXpander).Controls.Item(lviCntTabXpanderList).Controls.Count - 1 Step 1

                                                                                Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).Controls.Item(lviCntTabXpander).Controls.Item(lviCntTabXpanderList).Controls.Item(lviCntTabXpander2).GetType.Name.ToUpper

                                                                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                                                    "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                                        lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).Controls.Item(lviCntTabXpander).Controls.Item(lviCntTabXpanderList).Controls.Item(lviCntTabXpander2), bcStrNombreTabla, bcStrNombreCampo)
                                                                                        lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                                                        If lvStrCadena IsNot Nothing Then
                                                                                            Return lvStrCadena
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

                        ' A form-level GroupBox can hold candidates directly, or a TabControl,
                        ' Panel or GroupBox one level down. Each of those is searched only for
                        ' direct candidates; for the TabControl that means the candidates on its
                        ' TabPages.
                        Case "GROUPBOX"

                            'Recorremos cada Controles del grupbox
                            For lviCntGpBox = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Count - 1 Step 1

                                Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntGpBox).GetType.Name.ToUpper

                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                    "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"


                                        lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntGpBox), bcStrNombreTabla, bcStrNombreCampo)
                                        lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                        If lvStrCadena IsNot Nothing Then
                                            Return lvStrCadena
                                        End If

                                    ' Under a GroupBox, a TabControl's pages are searched for
                                    ' direct candidates only. Unlike the form-level TabControl
                                    ' branch, GroupBoxes and Xpanders on those pages are not
                                    ' opened.
                                    Case "TABCONTROL"
                                        'Recorremos cada Controles del Tabmcontrol
                                        For lviCntTabControl = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntGpBox).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntGpBox).Controls.Item(lviCntTabControl).GetType.Name.ToUpper

                                                ' Children of this TabControl with any other type
                                                ' name are passed over.
                                                Case "TABPAGE"
                                                    '                                                'Buscamos el ultimo Controles TabPage
                                                    For lviCntTabPage = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntGpBox).Controls.Item(lviCntTabControl).Controls.Count - 1 Step 1

                                                        Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntGpBox).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabPage).GetType.Name.ToUpper

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                            "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                                lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntGpBox).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabPage), bcStrNombreTabla, bcStrNombreCampo)
                                                                lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                                If lvStrCadena IsNot Nothing Then
                                                                    Return lvStrCadena
                                                                End If

                                                        End Select
                                                    Next
                                            End Select
                                        Next

                                    ' A Panel inside a GroupBox contributes only its direct
                                    ' candidates. Reusing lviCntPanel here does not clash with the
                                    ' form-level Panel branch, because the two are separate Cases
                                    ' of the outermost Select.
                                    Case "PANEL"

                                        '                                        'recorremos panels
                                        For lviCntPanel = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntGpBox).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntGpBox).Controls.Item(lviCntPanel).GetType.Name.ToUpper

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntGpBox).Controls.Item(lviCntPanel), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                    If lvStrCadena IsNot Nothing Then
                                                        Return lvStrCadena
                                                    End If

                                            End Select

                                        Next

                                    ' A GroupBox inside a GroupBox is handled like the Panel
                                    ' above, with one level of direct candidates.
                                    Case "GROUPBOX"
                                        For lviCntTabPageGP = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntGpBox).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntGpBox).Controls.Item(lviCntTabPageGP).GetType.Name.ToUpper

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"
                                                    lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntGpBox).Controls.Item(lviCntTabPageGP), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                    If lvStrCadena IsNot Nothing Then
                                                        Return lvStrCadena
                                                    End If

                                            End Select
                                        Next

                                End Select
                            Next

                        ' A form-level Panel is handled the same way as a form-level GroupBox:
                        ' direct candidates, then TabControl pages, nested Panels and nested
                        ' GroupBoxes, each searched for direct candidates only.
                        Case "PANEL"

                            '                        'Recorremos cada Controles del panel
                            For lviCntPanel = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Count - 1 Step 1


                                Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntPanel).GetType.Name.ToUpper

                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                    "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                        lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntPanel), bcStrNombreTabla, bcStrNombreCampo)
                                        lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                        If lvStrCadena IsNot Nothing Then
                                            Return lvStrCadena
                                        End If

                                    ' As under a GroupBox, only direct candidates on each TabPage
                                    ' are tried here.
                                    Case "TABCONTROL"
                                        '                                        'Recorremos cada Controles del Tabmcontrol
                                        For lviCntTabControl = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntPanel).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntPanel).Controls.Item(lviCntTabControl).GetType.Name.ToUpper
                                                ' Any child of this TabControl that is not a TabPage
                                                ' is skipped.
                                                Case "TABPAGE"
                                                    '                    '                                'Buscamos el ultimo Controles TabPage
                                                    For lviCntTabControlPanel = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntPanel).Controls.Item(lviCntTabControl).Controls.Count - 1 Step 1


                                                        Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntPanel).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel).GetType.Name.ToUpper

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                            "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                                lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntPanel).Controls.Item(lviCntTabControl).Controls.Item(lviCntTabControlPanel), bcStrNombreTabla, bcStrNombreCampo)
                                                                lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                                If lvStrCadena IsNot Nothing Then
                                                                    Return lvStrCadena
                                                                End If
                                                        End Select

                                                    Next

                                            End Select
                                        Next

                                    ' A Panel inside a Panel contributes only its direct
                                    ' candidates, so a candidate inside a third nested Panel is
                                    ' never tried.
                                    Case "PANEL"

                                        '                                        'recorremos panels
                                        For lviCntTabPageGP = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntPanel).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntPanel).Controls.Item(lviCntTabPageGP).GetType.Name.ToUpper
                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntPanel).Controls.Item(lviCntTabPageGP), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                    If lvStrCadena IsNot Nothing Then
                                                        Return lvStrCadena
                                                    End If

                                            End Select

                                        Next

                                    ' This is the same single-level search for a GroupBox inside
                                    ' the Panel. The candidate list and early return are repeated
                                    ' in every Case of this function, so a change to the accepted
                                    ' type names has to be made in each Case to keep all paths
                                    ' matching the same controls.
                                    Case "GROUPBOX"
                                        For lviCntTabPageGP = 0 To lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntPanel).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntPanel).Controls.Item(lviCntTabPageGP).GetType.Name.ToUpper

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", "AXMASKEDBOX", _
                                                "DATAGRID", "DATETIMEPICKER", "CHECKBOX", "RADIOBUTTON", "BUTTON"

                                                    lvStrCadena = SetDataControlsCtrlDetails(lcwFormulario.Controls.Item(lviCnt).Controls.Item(lviCntPanel).Controls.Item(lviCntTabPageGP), bcStrNombreTabla, bcStrNombreCampo)
                                                    lvStrNombreControlErrorCtrl = m_lvStrNombreControlErrorCtrl

                                                    If lvStrCadena IsNot Nothing Then
                                                        Return lvStrCadena
                                                    End If

                                            End Select

                                        Next


                                End Select
                            Next
                    End Select
                Next
            End If

        Catch objError As Exception
            ' Shows the control name captured after the last completed SetDataControlsCtrlDetails
            ' call. If that call itself threw, the value comes from the previous control, not from
            ' the one being processed.
            MsgBox("es aqui 8 " & lvStrNombreControlErrorCtrl)
            ' The second message joins the upper-cased field name and the exception text directly.
            ' Execution then continues past End Try to Return Nothing.
            System.Windows.Forms.MessageBox.Show("Error buscando el campo " & bcStrNombreCampo.ToUpper & objError.Message)
        End Try

        ' Reached when no candidate returned a value, when the form had no controls, or after an
        ' exception was reported; the caller receives Nothing in each of these cases.
        Return Nothing
    End Function
End Module
