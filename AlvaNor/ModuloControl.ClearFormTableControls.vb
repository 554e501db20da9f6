' Walks a Windows Forms form's control tree to a fixed depth and hands every control whose class
' name is one of nine input or button types to ClearControlsTableCtrlDetail, passing along the
' caller's table name unchanged. Containers are recognised only by class name: XPANDER and
' XPANDERLIST, TABCONTROL with its TABPAGE children, GROUPBOX and PANEL, and each one opens only
' the child kinds listed for its level. A control nested deeper than those paths, or inside a
' container that its path does not list, is never visited. The walk runs depth first in
' control-collection order and stops at the first exception, which is shown in a message box and
' then raised again to the caller.
Partial Module ModuloControl
#Region "clear controls table"

    ''' <summary>
    ''' Takes the form to walk and a table name. The name is never read here, only forwarded to
    ''' every ClearControlsTableCtrlDetail call, so any matching against it happens in that method.
    ''' If the form is Nothing, reading its Controls collection throws, and that exception goes
    ''' through the catch below like any other.
    ''' </summary>
    Public Sub LimpiarControlesTabla(ByVal lcwFormulario As Form, ByVal bcStrNombreTabla As String)
        Dim bcIntCantidadTextbox, bcIntCantidadMaskedTextbox As Integer
        Dim bcIntCantidadCombobox, bcIntCantidadAxMaskedbox As Integer
        Dim bcIntCantidadDatagrid, bcIntCantidadDateTimePicker As Integer
        Dim bcIntCantidadCheckBox, bcIntCantidadRadioButton As Integer
        Dim bcIntCantidadButton, bcIntCantidadForm, bcIntControles, bcIntOJ As Integer

        Dim bcIntX, bcIntY, bcIntZ, bcIntTabTabf As Integer
        Dim bcIntForm, bcIntTextDetail As Integer

        Dim bcstrNombreTipo, bcstrMensE, bcstrValorP, bcstrValorB As String

        ' These three indexes, with bcIntForm, are what the catch message reports. The GROUPBOX,
        ' PANEL and TABCONTROL paths reuse them at different depths, so the meaning of a reported
        ' value depends on which path was being walked.
        Dim bcIntControlesOFormularios, bcIntControlesOFormulariosGrupos As Integer
        Dim bcIntControlesOFormulariosGruposTabs As Integer
        Dim bcIntControlesOFormulariosGruposTabsPag As Integer



        Dim bcintstoper As Integer = 0


        Dim bcUnoMsgBox As String = ""

        Dim bcir, bcit, bcif As Integer

        bcIntX = 0
        bcIntTextDetail = 0
        bcIntY = 0
        bcIntZ = 0
        bcIntOJ = 0

        Dim bcstrMsgToAplication_OK As String
        Dim bcstrMsgToAplicationError As String
        Dim bcstrMsgToAplication As String

        bcstrMsgToAplication_OK = ""
        bcstrMsgToAplicationError = ""
        bcstrMsgToAplication = ""

        Try

            ' The count is read once here, and as a VB For bound the loop end below is fixed at
            ' that value; each child collection is counted again when its own loop starts.
            bcIntCantidadForm = lcwFormulario.Controls.Count

            ' A form with no controls skips the whole walk and returns without calling anything.
            If bcIntCantidadForm > 0 Then

                ' Controls are visited in Controls collection order, and each subtree is finished
                ' before the next top-level control is looked at.
                For bcIntForm = 0 To bcIntCantidadForm - 1

                    ' GetType().Name is the short class name without namespace, so a standard
                    ' TextBox gives "TEXTBOX", and ToUpper lets the tests below use upper-case
                    ' literals. A class derived from one of these types has its own name and
                    ' matches none of them, so it is skipped unless that name is listed.
                    bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).GetType().Name.ToUpper

                    ' The same nine names are tested at every level: TEXTBOX, MASKEDTEXTBOX,
                    ' COMBOBOX, AXMASKEDBOX, DATAGRID, DATETIMEPICKER, CHECKBOX, RADIOBUTTON and
                    ' BUTTON. Any other name that is not one of the container names handled below,
                    ' such as LABEL, falls through every branch and that control is left as it is.
                    If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                        OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                        OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                        OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                        OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                        ' Leaf controls are handed to ClearControlsTableCtrlDetail as soon as they
                        ' are found, with the caller's table name. No result is used, so only an
                        ' exception thrown from that call stops the walk.
                        ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm), bcStrNombreTabla)

                    ElseIf bcstrNombreTipo = ("XPANDER") Then
                        '1ER PANEL
                        For bcIntControlesOFormularios = 0 To lcwFormulario.Controls(bcIntForm).Controls.Count - 1

                            ' Writing the child's type into the same variable does not disturb the
                            ' outer branch, because the outer If chain had already chosen XPANDER
                            ' before this loop began and is not evaluated again for this control.
                            bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormularios).GetType().Name.ToUpper

                            If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormularios), bcStrNombreTabla)

                            ElseIf bcstrNombreTipo = ("XPANDER") Then

                                ' An XPANDER inside an XPANDER opens one level only. Its leaf
                                ' children are handed over, any container among them is ignored,
                                ' and bcIntOJ is not part of the catch message.
                                For bcIntOJ = 0 To lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormularios).Controls.Count - 1
                                    bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormularios).Controls(bcIntOJ).GetType().Name.ToUpper

                                    If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                        OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                        OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                        OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                        OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                        ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormularios).Controls(bcIntOJ), bcStrNombreTabla)

                                    End If

                                Next

                            ElseIf bcstrNombreTipo = ("XPANDERLIST") Then

                                ' An XPANDERLIST inside an XPANDER accepts leaf children and
                                ' XPANDER children. For a top-level XPANDER holding an XPANDERLIST
                                ' that holds an XPANDER with a TextBox, the TextBox is reached as
                                ' Controls(i).Controls(j).Controls(k).Controls(m), which is the
                                ' deepest reach on this path.
                                For bcIntControles = 0 To lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormularios).Controls.Count - 1
                                    bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormularios).Controls(bcIntControles).GetType().Name.ToUpper

                                    If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                        OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                        OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                        OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                        OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                        ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormularios).Controls(bcIntControles), bcStrNombreTabla)

                                    ElseIf bcstrNombreTipo = ("XPANDER") Then

                                        ' Only the leaf children of this innermost XPANDER are
                                        ' handled, and nothing below it is opened.
                                        For bcIntTabTabf = 0 To lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormularios) _
                                            .Controls(bcIntControles).Controls.Count - 1
                                            bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormularios) _
                                            .Controls(bcIntControles).Controls(bcIntTabTabf).GetType().Name.ToUpper

                                            If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                                OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                                OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                                OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                                OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                                ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm) _
                                                    .Controls(bcIntControlesOFormularios).Controls(bcIntControles).Controls(bcIntTabTabf), bcStrNombreTabla)

                                            End If

                                        Next

                                    End If

                                Next

                            End If

                        Next

                    ElseIf bcstrNombreTipo = ("TABCONTROL") Then
                        'tabcontrol
                        For bcIntControlesOFormulariosGruposTabs = 0 To lcwFormulario.Controls(bcIntForm).Controls.Count - 1 'tab
                            ' Under a top-level TABCONTROL only TABPAGE children are opened, and
                            ' any other child type found here is skipped.
                            bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGruposTabs).GetType().Name.ToUpper

                            ' The test is on class name, so a page class deriving from TabPage
                            ' under its own name is skipped along with everything on it.
                            If bcstrNombreTipo = ("TABPAGE") Then
                                ' Every page is walked, and the code never checks which page is
                                ' selected or whether a control is visible, so controls on hidden
                                ' tabs are handed over too.
                                For bcIntControlesOFormulariosGruposTabsPag = 0 To lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGruposTabs).Controls.Count - 1
                                    bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGruposTabs).Controls(bcIntControlesOFormulariosGruposTabsPag).GetType().Name.ToUpper

                                    If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                        OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                        OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                        OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                        OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                        ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGruposTabs).Controls(bcIntControlesOFormulariosGruposTabsPag), bcStrNombreTabla)

                                    ElseIf bcstrNombreTipo = ("GROUPBOX") Then

                                        ' A GROUPBOX on a tab page opens one level only. For a
                                        ' TabControl at form index 0 whose first page holds a
                                        ' GroupBox at index 1 with a TextBox at index 0, the
                                        ' TextBox is reached as
                                        ' Controls(0).Controls(0).Controls(1).Controls(0) and
                                        ' handed over below. A PANEL on a tab page is not opened,
                                        ' so its contents are left untouched.
                                        For bcIntControlesOFormulariosGrupos = 0 To lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGruposTabs).Controls(bcIntControlesOFormulariosGruposTabsPag).Controls.Count - 1
                                            bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGruposTabs).Controls(bcIntControlesOFormulariosGruposTabsPag).Controls(bcIntControlesOFormulariosGrupos).GetType().Name.ToUpper

                                            If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                                OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                                OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                                OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                                OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                                ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGruposTabs).Controls(bcIntControlesOFormulariosGruposTabsPag).Controls(bcIntControlesOFormulariosGrupos), bcStrNombreTabla)
                                            End If

                                        Next

                                    End If

                                Next
                            End If

                        Next

                    ElseIf bcstrNombreTipo = ("GROUPBOX") Then
                        'grupo
                        For bcIntControlesOFormulariosGrupos = 0 To lcwFormulario.Controls(bcIntForm).Controls.Count - 1
                            ' A top-level GROUPBOX uses bcIntControlesOFormulariosGrupos for its
                            ' child index, so the indgrp value in the catch message is the
                            ' position inside this group box.
                            bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).GetType().Name.ToUpper

                            If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos), bcStrNombreTabla)

                            ElseIf bcstrNombreTipo = ("TABCONTROL") Then

                                ' A TABCONTROL inside a group box is walked like the top-level
                                ' one, except that only leaf controls on its pages are handed
                                ' over; group boxes or panels on those pages are not opened.
                                For bcIntControlesOFormulariosGruposTabs = 0 To lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls.Count - 1 'tab
                                    bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs).GetType().Name.ToUpper

                                    If bcstrNombreTipo = ("TABPAGE") Then
                                        For bcIntControlesOFormulariosGruposTabsPag = 0 To lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs).Controls.Count - 1
                                            bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs).Controls(bcIntControlesOFormulariosGruposTabsPag).GetType().Name.ToUpper

                                            If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                                OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                                OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                                OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                                OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                                ' This leaf sits three containers below the group
                                                ' box (tab control, then page), and that is the
                                                ' deepest level this path reaches.
                                                ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs).Controls(bcIntControlesOFormulariosGruposTabsPag), bcStrNombreTabla)
                                            End If

                                        Next
                                    End If

                                Next ' tab

                            ElseIf bcstrNombreTipo = ("PANEL") Then

                                ' A PANEL inside a group box opens one level only. It reuses the
                                ' tab index variable, so a failure here reports the panel's child
                                ' index as tbc, while tbp keeps whatever value an earlier tab walk
                                ' left.
                                For bcIntControlesOFormulariosGruposTabs = 0 To lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls.Count - 1
                                    bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs).GetType().Name.ToUpper

                                    If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                        OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                        OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                        OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                        OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                        ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs), bcStrNombreTabla)

                                    End If

                                Next

                            ElseIf bcstrNombreTipo = ("GROUPBOX") Then

                                ' A GROUPBOX inside a group box also opens one level, using the
                                ' same index variable as the PANEL branch above it.
                                For bcIntControlesOFormulariosGruposTabs = 0 To lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls.Count - 1
                                    bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs).GetType().Name.ToUpper

                                    If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                        OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                        OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                        OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                        OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                        ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs), bcStrNombreTabla)

                                    End If

                                Next

                            End If

                        Next

                    ElseIf bcstrNombreTipo = ("PANEL") Then

                        ' A top-level PANEL is handled exactly like a top-level GROUPBOX: leaf
                        ' children are handled directly, and TABCONTROL, PANEL and GROUPBOX
                        ' children are each opened one further level. A change to one of these two
                        ' branches usually has to be copied to the other.
                        For bcIntControlesOFormulariosGrupos = 0 To lcwFormulario.Controls(bcIntForm).Controls.Count - 1
                            bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).GetType().Name.ToUpper

                            If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos), bcStrNombreTabla)

                            ElseIf bcstrNombreTipo = ("TABCONTROL") Then

                                ' This is the same tab walk as under a group box. The page index
                                ' is bcIntControlesOFormulariosGruposTabsPag, which the catch
                                ' reports as tbp.
                                For bcIntControlesOFormulariosGruposTabs = 0 To lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls.Count - 1 'tab
                                    bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs).GetType().Name.ToUpper

                                    If bcstrNombreTipo = ("TABPAGE") Then
                                        For bcIntControlesOFormulariosGruposTabsPag = 0 To lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs).Controls.Count - 1
                                            bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs).Controls(bcIntControlesOFormulariosGruposTabsPag).GetType().Name.ToUpper

                                            If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                                OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                                OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                                OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                                OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                                ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs).Controls(bcIntControlesOFormulariosGruposTabsPag), bcStrNombreTabla)
                                            End If

                                        Next
                                    End If

                                Next ' tab

                            ElseIf bcstrNombreTipo = ("PANEL") Then

                                ' A panel inside a panel gives leaf children only. For a form
                                ' whose PANEL at index 2 holds a PANEL at index 0 containing a
                                ' CheckBox at index 3, the call below receives
                                ' Controls(2).Controls(0).Controls(3), and a failure there would
                                ' report indx 2 indgrp 0 tbc 3.
                                For bcIntControlesOFormulariosGruposTabs = 0 To lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls.Count - 1
                                    bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs).GetType().Name.ToUpper

                                    If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                        OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                        OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                        OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                        OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                        ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs), bcStrNombreTabla)

                                    End If

                                Next

                            ElseIf bcstrNombreTipo = ("GROUPBOX") Then

                                ' A group box inside a panel also gives leaf children only,
                                ' indexed through the same variable as the PANEL case above it.
                                For bcIntControlesOFormulariosGruposTabs = 0 To lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls.Count - 1
                                    bcstrNombreTipo = lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs).GetType().Name.ToUpper

                                    If bcstrNombreTipo = ("TEXTBOX") OrElse bcstrNombreTipo = ("MASKEDTEXTBOX") _
                                        OrElse bcstrNombreTipo = ("COMBOBOX") OrElse bcstrNombreTipo = ("AXMASKEDBOX") _
                                        OrElse bcstrNombreTipo = ("DATAGRID") OrElse bcstrNombreTipo = ("DATETIMEPICKER") _
                                        OrElse bcstrNombreTipo = ("CHECKBOX") OrElse bcstrNombreTipo = ("RADIOBUTTON") _
                                        OrElse bcstrNombreTipo = ("BUTTON") Then 'formulario

                                        ClearControlsTableCtrlDetail(lcwFormulario.Controls(bcIntForm).Controls(bcIntControlesOFormulariosGrupos).Controls(bcIntControlesOFormulariosGruposTabs), bcStrNombreTabla)

                                    End If

                                Next

                            End If

                        Next

                    End If
                Next

            End If


        Catch bcExceptionForm As Exception

            ' Shows the last values the form, group, tab and tab-page indexes held, not
            ' necessarily the control that failed. The indexes used on the XPANDER paths are not
            ' shown. An index never reached in this call stays at 0. For example, a failure at the
            ' third top-level control that is not in a group shows " indx 2 indgrp 0 tbc 0  tbp
            ' 0". The exception text is displayed after the indexes.
            MsgBox(" indx " & bcIntForm & " indgrp " & bcIntControlesOFormulariosGrupos & " tbc " & bcIntControlesOFormulariosGruposTabs & _
                   "  tbp " & bcIntControlesOFormulariosGruposTabsPag & " " & bcExceptionForm.Message)
            ' The exception is raised again after the message box, so the caller can tell that
            ' clearing stopped partway. Controls already handed to ClearControlsTableCtrlDetail
            ' stay cleared.
            Throw

        End Try

    End Sub

#End Region

End Module
