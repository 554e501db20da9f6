' Fills data-entry controls on a Windows Forms form. It walks the form's control tree and hands
' each recognised input control to FillControlsCtrlDetails, together with a table name, a field
' name and a value. Controls are recognised only by their runtime type name in upper case. Because
' of that, the walk follows a fixed set of container shapes (Xpander, XpanderList, TabControl with
' TabPage, GroupBox, Panel) down to a fixed depth instead of recursing. Every matched control
' receives the same three arguments unchanged, and controls are visited depth first in Controls
' collection index order. Anything outside the listed shapes is passed over silently, together
' with all of its children.
Imports System.Windows.Forms

Partial Module ModuloControl

    'Metodo Universal
    'Metodo Universal

    Public Sub LLenarControles(ByVal lcwFormulario As System.Windows.Forms.Form, _
            ByVal bcStrNombreTabla As String, _
            ByVal bcStrNombreCampo As String, ByVal bcStrValorCampo As Object)

        '********************************************************************************************************************
        'Se encarga de recorrer cada control encontrado en el formulario activo, tomando en cuenta en formularios como PRINCIPAL
        'y de PRECARGA
        'Esta baseado en Nombre de Tabla, Nombre de Campo, Valor del Campo con llave LMONMBRE

        'Variables
        Dim w, x, y1, y2, y3, y4, y5, z, za, zb, zc As Integer
        Dim lntFilas As Integer = 0
        Dim lntColumnas As Integer = 0
        Dim lntMonedas As Integer = 0
        Dim lntFilesTDC As Integer = 0
        Dim lntFilesTabPrev As Integer = 0
        Dim lntFilesTDCLog As Integer = 0
        Dim lntFilesCTALog As Integer = 0
        Dim lntFilasTMPorte As Integer = 0
        Dim lntFilasTMCajaBco As Integer = 0
        Dim lntFilasTMRebisa As Integer = 0
        Dim ldbSQL As New ClassDataControles
        Dim lstrNombreVariable As String = ""
        Dim lstrNombreVarFecha As String = ""
        Dim lstrSQL As String = ""

        ' Any exception from the walk or from the filling routine is passed on to the caller. The
        ' first failing control ends the whole pass, so controls after it stay as they were.
        Try

            ' The child count is read once, and Visual Basic evaluates each For loop bound only
            ' when that loop starts. The walk therefore assumes FillControlsCtrlDetails neither
            ' adds nor removes controls in a collection that is being scanned.
            w = lcwFormulario.Controls.Count

            'Inicio del Ciclo
            If w > 0 Then

                ' A form with no child controls skips the loop, so FillControlsCtrlDetails is
                ' never called and the method returns with no effect.
                For x = 0 To w - 1 Step 1

                    ' Dispatch uses GetType().Name, the short class name without namespace,
                    ' upper-cased. A control whose class derives from a listed type but has its
                    ' own class name, such as a custom subclass of TextBox, falls through to Case
                    ' Else and is neither filled nor searched.
                    Select Case lcwFormulario.Controls(x).GetType().Name.ToUpper

                        ' Leaf input types are handed to the filler as they stand, and their own
                        ' child controls are never searched. DATAGRID matches only a class named
                        ' DataGrid; a DataGridView has a different type name and is not matched
                        ' anywhere in this method.
                        Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                        "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                            ' Table, field and value are passed through unchanged, and this method
                            ' compares none of them itself. Whether a given control takes the
                            ' value is therefore decided entirely by FillControlsCtrlDetails.
                            Call FillControlsCtrlDetails(lcwFormulario.Controls(x), _
                            bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)


                        ' An Xpander at form level is searched one level for leaves, one more
                        ' level through a nested Xpander, and through an XpanderList down to the
                        ' Xpanders inside it. The deepest path is Xpander, XpanderList, Xpander,
                        ' leaf, four levels below the form.
                        Case "XPANDER"

                            ' y1 is shared with the TabControl, GroupBox and Panel branches. Only
                            ' one branch runs for each top-level control, so the counters never
                            ' collide.
                            For y1 = 0 To lcwFormulario.Controls(x).Controls.Count - 1 Step 1

                                Select Case lcwFormulario.Controls(x).Controls(y1).GetType().Name.ToUpper

                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                    "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                        Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1), _
                                        bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)

                                    ' A nested Xpander is searched for leaves only; any container
                                    ' it holds, including a further Xpander, is not entered.
                                    Case "XPANDER"

                                        For y2 = 0 To lcwFormulario.Controls(x).Controls(y1).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls(x).Controls(y1).Controls(y2).GetType().Name.ToUpper

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                                "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                                    ' Leaves of a nested Xpander are filled when the
                                                    ' outer loop reaches that Xpander, so they come
                                                    ' after any leaves of the outer Xpander that sit at
                                                    ' lower indexes in its collection.
                                                    Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1).Controls(y2), _
                                                    bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)

                                            End Select

                                        Next y2

                                        'XpanderPanel|| Toda su funcionalidad
                                    Case "XPANDERLIST"

                                        ' Children of an XpanderList are either leaves, which are
                                        ' filled directly, or Xpanders, which are searched one
                                        ' level further. A Panel, GroupBox or TabControl here is
                                        ' skipped.
                                        For y3 = 0 To lcwFormulario.Controls(x).Controls(y1).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls(x).Controls(y1).Controls(y3).GetType().Name.ToUpper

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                                "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                                    Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1).Controls(y3), _
                                                    bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)

                                                Case "XPANDER"

                                                    ' y4 is the deepest index used in the method. A leaf
                                                    ' found here sits four levels below the form, for
                                                    ' example form, Xpander, XpanderList, Xpander,
                                                    ' TextBox.
                                                    For y4 = 0 To lcwFormulario.Controls(x).Controls(y1).Controls(y3).Controls.Count - 1 Step 1

                                                        Select Case lcwFormulario.Controls(x).Controls(y1).Controls(y3).Controls(y4).GetType().Name.ToUpper

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                                            "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                                                Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1).Controls(y3).Controls(y4), _
                                                                bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)

                                                        End Select

                                                    Next y4

                                                    'Fin Xpander
                                            End Select

                                        Next y3
                                End Select

                            Next

                        ' At form level a TabControl is entered only through its TabPage children;
                        ' any other child type falls through without action. On each page, leaves
                        ' are filled and GroupBoxes are searched one level, but a Panel or nested
                        ' TabControl on a page is not entered.
                        Case "TABCONTROL"

                            For y1 = 0 To lcwFormulario.Controls(x).Controls.Count - 1 Step 1

                                Select Case lcwFormulario.Controls(x).Controls(y1).GetType().Name.ToUpper

                                    Case "TABPAGE"

                                        For y2 = 0 To lcwFormulario.Controls(x).Controls(y1).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls(x).Controls(y1).Controls(y2).GetType().Name.ToUpper

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                                "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                                    Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1).Controls(y2), _
                                                    bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)

                                                ' Example: form, TabControl, TabPage, GroupBox,
                                                ' MaskedTextBox reaches the filler with indexes x,
                                                ' y1, y2, y3. The same MaskedTextBox inside a Panel
                                                ' on that page would stop at y2 with no matching
                                                ' case and stay untouched.
                                                Case "GROUPBOX"

                                                    For y3 = 0 To lcwFormulario.Controls(x).Controls(y1).Controls(y2).Controls.Count - 1 Step 1

                                                        Select Case lcwFormulario.Controls(x).Controls(y1).Controls(y2).Controls(y3).GetType().Name.ToUpper

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                                            "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                                                Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1).Controls(y2).Controls(y3), _
                                                                bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)
                                                        End Select

                                                    Next y3
                                            End Select

                                        Next y2
                                End Select

                            Next y1

                        ' A GroupBox at form level has four cases: leaves, a TabControl down to
                        ' its TabPage leaves, and a nested Panel or GroupBox one level down to its
                        ' leaves. A third level of GroupBox or Panel is not searched.
                        Case "GROUPBOX"

                            For y1 = 0 To lcwFormulario.Controls(x).Controls.Count - 1 Step 1

                                Select Case lcwFormulario.Controls(x).Controls(y1).GetType().Name.ToUpper

                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                    "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                        Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1), _
                                        bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)

                                    ' A TabControl inside a GroupBox reaches page leaves only. A
                                    ' GroupBox placed on such a page is not searched, unlike the
                                    ' form-level TabControl case.
                                    Case "TABCONTROL"

                                        For y2 = 0 To lcwFormulario.Controls(x).Controls(y1).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls(x).Controls(y1).Controls(y2).GetType().Name.ToUpper

                                                Case "TABPAGE"

                                                    For y3 = 0 To lcwFormulario.Controls(x).Controls(y1).Controls(y2).Controls.Count - 1 Step 1

                                                        Select Case lcwFormulario.Controls(x).Controls(y1).Controls(y2).Controls(y3).GetType().Name.ToUpper

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                                            "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                                                Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1).Controls(y2).Controls(y3), _
                                                                bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)
                                                        End Select

                                                    Next
                                            End Select

                                        Next y2

                                    ' The nested Panel and GroupBox cases have identical bodies.
                                    ' The leaf type list is repeated in every branch instead of
                                    ' shared, so adding a leaf type means editing each copy or
                                    ' some container paths will miss it.
                                    Case "PANEL"

                                        For y2 = 0 To lcwFormulario.Controls(x).Controls(y1).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls(x).Controls(y1).Controls(y2).GetType().Name.ToUpper

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                                "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                                    Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1).Controls(y2), _
                                                    bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)
                                            End Select

                                        Next y2

                                    ' Only direct leaves of a GroupBox nested in a form-level
                                    ' GroupBox are filled; containers inside it end the walk.
                                    Case "GROUPBOX"

                                        For y2 = 0 To lcwFormulario.Controls(x).Controls(y1).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls(x).Controls(y1).Controls(y2).GetType().Name.ToUpper

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                                "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                                    Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1).Controls(y2), _
                                                    bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)
                                            End Select

                                        Next y2
                                End Select

                            Next y1

                        ' The Panel branch mirrors the GroupBox branch case for case. A control's
                        ' reachability depends on the shape of its container path, not on whether
                        ' the outermost box is a Panel or a GroupBox.
                        Case "PANEL"

                            For y1 = 0 To lcwFormulario.Controls(x).Controls.Count - 1 Step 1

                                Select Case lcwFormulario.Controls(x).Controls(y1).GetType().Name.ToUpper

                                    Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                    "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                        Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1), _
                                        bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)

                                    ' As in the GroupBox branch, only leaves placed directly on
                                    ' each TabPage are reached; a GroupBox or Panel on the page is
                                    ' skipped.
                                    Case "TABCONTROL"

                                        For y2 = 0 To lcwFormulario.Controls(x).Controls(y1).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls(x).Controls(y1).Controls(y2).GetType().Name.ToUpper

                                                Case "TABPAGE"

                                                    For y3 = 0 To lcwFormulario.Controls(x).Controls(y1).Controls(y2).Controls.Count - 1 Step 1

                                                        Select Case lcwFormulario.Controls(x).Controls(y1).Controls(y2).Controls(y3).GetType().Name.ToUpper

                                                            Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                                            "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                                                Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1).Controls(y2).Controls(y3), _
                                                                bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)

                                                        End Select

                                                    Next y3
                                            End Select

                                        Next y2

                                    ' A Panel inside a Panel is searched for leaves only; anything
                                    ' nested deeper in it is not visited.
                                    Case "PANEL"

                                        For y2 = 0 To lcwFormulario.Controls(x).Controls(y1).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls(x).Controls(y1).Controls(y2).GetType().Name.ToUpper

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                                "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                                    Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1).Controls(y2), _
                                                    bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)
                                            End Select

                                        Next y2

                                    ' A GroupBox inside a Panel is handled like a Panel inside a
                                    ' Panel: direct leaves are filled and deeper containers are
                                    ' ignored.
                                    Case "GROUPBOX"

                                        For y2 = 0 To lcwFormulario.Controls(x).Controls(y1).Controls.Count - 1 Step 1

                                            Select Case lcwFormulario.Controls(x).Controls(y1).Controls(y2).GetType().Name.ToUpper

                                                Case "TEXTBOX", "MASKEDTEXTBOX", "COMBOBOX", _
                                                "DATETIMEPICKER", "DATAGRID", "CHECKBOX", "RADIOBUTTON", "BUTTON", "AXMASKEDBOX"

                                                    Call FillControlsCtrlDetails(lcwFormulario.Controls(x).Controls(y1).Controls(y2), _
                                                    bcStrNombreTabla, bcStrNombreCampo, bcStrValorCampo)
                                            End Select

                                        Next y2

                                End Select

                            Next y1

                        ' Any other top-level control, such as a SplitContainer, a UserControl or
                        ' a label, is ignored together with everything it contains.
                        Case Else

                    End Select

                Next x

            End If

        Catch ex As Exception
            ' Throw with no operand rethrows the caught exception with its original stack trace,
            ' so callers see where it was first raised during the walk or filling.
            Throw
        End Try

    End Sub


End Module
