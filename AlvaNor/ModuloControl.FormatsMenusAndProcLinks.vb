' Provides helpers for Windows Forms screens. Two of them format numeric text in place, and
' several enable or disable toolbar buttons and menu items according to a permission list passed
' as one string. The rest left-pad text, look up stored procedure names in a shared
' two-dimensional array, or pull column lists out of a procedure's source. The enabling helpers
' walk a control collection and set Enabled to True or False on every item they test. Some match
' the list with an InStr substring search, and others look for exact entries in an array built by
' splitting the list on semicolons. SetStoreProcLinks fills the shared array that
' FindStoreProcFieldLink searches.
Imports System.Windows.Forms.ToolBarButton
Imports System.Windows.Forms.ToolBar
Imports System.Windows.Forms.MainMenu
Imports System.Windows.Forms.MenuItem
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient

Partial Module ModuloControl

    ''' <summary>
    ''' Rewrites the text as a number with thousands groups and two decimals, so "1234.5" becomes
    ''' "1,234.50" under a culture with comma groups and a point decimal. The current culture
    ''' decides both symbols.
    ''' </summary>
    Public Sub FormatoValorTextBox(ByVal varTextBox As TextBox)

        If varTextBox.Text = "" Then Exit Sub

        ' CDbl throws InvalidCastException when the text is not a number, so the box must already
        ' hold numeric text.
        varTextBox.Text = String.Format("{0:###,###,##0.00}", CDbl(varTextBox.Text))

        varTextBox.Refresh()

    End Sub

    ''' <summary>
    ''' Uses the same conversion and failure rules as FormatoValorTextBox, applied to the combo
    ''' box's Text.
    ''' </summary>
    Public Sub FormatoValorComboBox(ByVal varComboBox As ComboBox)

        If varComboBox.Text = "" Then Exit Sub

        varComboBox.Text = String.Format("{0:###,###,##0.00}", CDbl(varComboBox.Text))

        varComboBox.Refresh()

    End Sub

    ''' <summary>
    ''' Enables a legacy ToolBar's buttons whose identifier occurs anywhere inside stbpBotones and
    ''' disables the rest. Mode 1 compares button text and mode 2 the image index. Any other mode,
    ''' or an empty list, leaves every button unchanged.
    ''' </summary>
    Public Sub xxSetearToolBarPrincipal(ByVal stbpToolbar As ToolBar, ByVal stbpBotones As String, ByVal stbpComparacion As Integer)
        If Not stbpBotones = "" Then

            Dim I As Integer

            Dim varLimite As Integer = stbpToolbar.Buttons.Count

            If varLimite > 0 Then

                For I = 0 To varLimite - 1

                    If stbpComparacion = 1 Then

                        ' vbTextCompare already ignores case, so upper-casing does not change the
                        ' result. A button with empty text is always found, because InStr returns
                        ' 1 for an empty search string.
                        If InStr(stbpBotones, stbpToolbar.Buttons(I).Text.ToUpper, vbTextCompare) <> 0 Then
                            stbpToolbar.Buttons(I).Enabled = True
                        Else
                            stbpToolbar.Buttons(I).Enabled = False
                        End If

                    ElseIf stbpComparacion = 2 Then

                        ' Matching is a substring search, so with stbpBotones "12" the buttons
                        ' with image index 1, 2 and 12 all count as found.
                        If InStr(stbpBotones, stbpToolbar.Buttons(I).ImageIndex.ToString.Trim, vbTextCompare) <> 0 Then
                            stbpToolbar.Buttons(I).Enabled = True
                        Else
                            stbpToolbar.Buttons(I).Enabled = False
                        End If

                    End If

                Next I

            End If

        End If

    End Sub

    


    ''' <summary>
    ''' Works as the ToolStrip counterpart of xxSetearToolBarPrincipal, with the same substring
    ''' rules. Mode 2 matches each item's Name instead of an image index, so the list must hold
    ''' control names rather than captions.
    ''' </summary>
    Public Sub SetearToolBarPrincipal(ByVal gpxpPanelToolBar As ToolStrip, ByVal stbpBotones As String, ByVal stbpComparacion As Integer)

        If Not stbpBotones = "" Then

            Dim I As Integer

            Dim varLimite As Integer = gpxpPanelToolBar.Items.Count

            If varLimite > 0 Then

                For I = 0 To varLimite - 1

                    If stbpComparacion = 1 Then

                        If InStr(stbpBotones, UCase(gpxpPanelToolBar.Items(I).Text), vbTextCompare) <> 0 Then
                            gpxpPanelToolBar.Items(I).Enabled = True
                        Else
                            gpxpPanelToolBar.Items(I).Enabled = False
                        End If

                    ElseIf stbpComparacion = 2 Then

                        If InStr(stbpBotones, gpxpPanelToolBar.Items(I).Name.ToUpper, vbTextCompare) <> 0 Then
                            gpxpPanelToolBar.Items(I).Enabled = True
                        Else
                            gpxpPanelToolBar.Items(I).Enabled = False
                        End If

                    End If

                Next I

            End If

        End If

    End Sub

    ''' <summary>
    ''' Enables each drop-down entry under the chosen top menu whose upper-cased caption equals one
    ''' list entry exactly, and disables the others. An empty smiMenuTopOptionToSet applies this to
    ''' every top menu that has drop-downs.
    ''' </summary>
    Public Sub SetearToolBarStripItems(ByVal smiMainToolBarStrip As  _
                                       ToolStrip, ByVal smiMenuTopOptionToSet As String, ByVal smiMenuItemsTobeSet As String)

        If smiMenuItemsTobeSet = "" Then Exit Sub

        Dim strMenuItemToBeSet As ToolStripMenuItem

        ' MenuItemsCollection holds at most 101 entries, and a 102nd throws
        ' IndexOutOfRangeException. Unused slots stay Nothing, which no caption matches.
        Dim intLimiteItem As Integer, intMenuCount As Integer,  _
            countItemsSetValues As Integer, String0 As String, _
            CaracterValue As Char, Strginstance As String, _
            MenuItemsCollection(100) As String

        countItemsSetValues = 0

        Strginstance = ""

        ' Appending ";" flushes the last entry in the loop. Entries are trimmed but not
        ' upper-cased, so "SAVE; print" yields "SAVE" and "print", and a caption "Print" (looked
        ' up as "PRINT") is then disabled. A list ending in ";" adds an empty entry, which matches
        ' empty captions.
        String0 = smiMenuItemsTobeSet + ";"

        For Each CaracterValue In String0.Trim

            If CaracterValue.ToString = ";" Then

                MenuItemsCollection(countItemsSetValues) = Strginstance.Trim

                countItemsSetValues = countItemsSetValues + 1

                Strginstance = ""

            Else

                Strginstance = Strginstance + CaracterValue

            End If

        Next

        intMenuCount = smiMainToolBarStrip.Items.Count()

        If intMenuCount > 0 Then

            ' The loop variable is typed ToolStripMenuItem, so any other kind of top-level item in
            ' the strip throws InvalidCastException.
            For Each strMenuItemToBeSet In smiMainToolBarStrip.Items

                intLimiteItem = strMenuItemToBeSet.DropDownItems.Count()

                If intLimiteItem > 0 Then

                    If smiMenuTopOptionToSet.Trim.ToUpper = strMenuItemToBeSet.Text.ToUpper.Trim Or smiMenuTopOptionToSet.Trim.ToUpper = "" Then

                        Dim subMenuItems As ToolStripItem

                        For Each subMenuItems In strMenuItemToBeSet.DropDownItems

                            If Not Array.IndexOf(Of String)(MenuItemsCollection, subMenuItems.Text.ToUpper) = -1 Then

                                subMenuItems.Enabled = True

                            Else

                                subMenuItems.Enabled = False

                            End If

                        Next


                    End If

                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Works as the MenuStrip version of SetearToolBarStripItems, with identical parsing, size
    ''' limit and exact-match rules.
    ''' </summary>
    Public Sub SetearMenuStripItems(ByVal smiMainMenu As _
                                    MenuStrip, ByVal smiMenuTopOptionToSet As String, ByVal smiMenuItemsTobeSet As String)

        If smiMenuItemsTobeSet = "" Then Exit Sub

        Dim strMenuItemToBeSet As ToolStripMenuItem

        Dim intLimiteItem As Integer, intMenuCount As Integer,  _
            countItemsSetValues As Integer, String0 As String, _
            CaracterValue As Char, Strginstance As String, _
            MenuItemsCollection(100) As String

        countItemsSetValues = 0

        Strginstance = ""

        String0 = smiMenuItemsTobeSet + ";"

        For Each CaracterValue In String0.Trim

            If CaracterValue.ToString = ";" Then

                MenuItemsCollection(countItemsSetValues) = Strginstance.Trim

                countItemsSetValues = countItemsSetValues + 1

                Strginstance = ""

            Else

                Strginstance = Strginstance + CaracterValue

            End If

        Next

        intMenuCount = smiMainMenu.Items.Count()

        If intMenuCount > 0 Then

            For Each strMenuItemToBeSet In smiMainMenu.Items

                intLimiteItem = strMenuItemToBeSet.DropDownItems.Count()

                If intLimiteItem > 0 Then

                    If smiMenuTopOptionToSet.Trim.ToUpper = strMenuItemToBeSet.Text.ToUpper.Trim Or smiMenuTopOptionToSet.Trim.ToUpper = "" Then

                        Dim subMenuItems As ToolStripItem

                        For Each subMenuItems In strMenuItemToBeSet.DropDownItems

                            If Not Array.IndexOf(Of String)(MenuItemsCollection, subMenuItems.Text.ToUpper) = -1 Then

                                subMenuItems.Enabled = True

                            Else

                                subMenuItems.Enabled = False

                            End If

                        Next


                    End If

                End If

            Next

        End If

    End Sub
    ''' <summary>
    ''' Enables only the drop-down entries whose caption, ignoring case, equals the trimmed name,
    ''' and disables every other entry. The caption itself is not trimmed, and the name is not split
    ''' on semicolons.
    ''' </summary>
    Public Sub SetearStripItems(ByVal smiToolStripMenuItem As ToolStripMenuItem, ByVal smiToolStripMenuItems As String)

        If smiToolStripMenuItems = "" Then Exit Sub

        Dim subMenuItems As ToolStripItem

        For Each subMenuItems In smiToolStripMenuItem.DropDownItems

            If smiToolStripMenuItems.Trim.ToUpper = subMenuItems.Text.ToUpper Then

                subMenuItems.Enabled = True

            Else

                subMenuItems.Enabled = False

            End If

        Next

    End Sub

    ''' <summary>
    ''' For a legacy MainMenu, enables or disables each second-level item by exact lookup of its
    ''' trimmed, upper-cased caption among the prefix-stripped entries. Top-level items keep their
    ''' state.
    ''' </summary>
    Public Sub SetearMenuItems(ByVal smiMainMenu As MainMenu, ByVal smiMenuItems As String)

        If smiMenuItems = "" Then Exit Sub

        Dim intMenushownigCount As Integer, intSubMenuitems As Integer, countMenus As Integer, _
        countsubitems As Integer, _
        CaracterValue As Char, _
        Caracterstring As String, _
        vCountAllMenuitems As Integer, _
        MenuItemsName(100) As String
        vCountAllMenuitems = 0
        Caracterstring = ""

        For Each CaracterValue In (smiMenuItems + ";").Trim

            If CaracterValue.ToString = ";" Then

                ' Each entry loses its first three characters after trimming, e.g. "01-SALES"
                ' becomes "SALES". An entry of three characters or fewer, including an empty one
                ' from a trailing ";", becomes an empty string.
                MenuItemsName(vCountAllMenuitems) = Mid(Caracterstring.Trim, 4)

                vCountAllMenuitems = vCountAllMenuitems + 1

                Caracterstring = ""

            Else

                Caracterstring = Caracterstring + CaracterValue

            End If

        Next

        intMenushownigCount = smiMainMenu.MenuItems.Count

        If intMenushownigCount > 0 Then

            For countMenus = 0 To intMenushownigCount - 1

                intSubMenuitems = smiMainMenu.MenuItems(countMenus).MenuItems.Count

                For countsubitems = 0 To intSubMenuitems - 1

                    SetearItems(smiMainMenu.MenuItems(countMenus).MenuItems(countsubitems), "")

                    Dim subsub As Integer

                    subsub = smiMainMenu.MenuItems(countMenus).MenuItems(countsubitems).MenuItems.Count


                    ' Entries are not upper-cased, so "01-Sales" gives "Sales" and never matches a
                    ' caption looked up as "SALES".
                    If Not Array.IndexOf(MenuItemsName, smiMainMenu.MenuItems(countMenus).MenuItems(countsubitems).Text.ToUpper.Trim) = -1 Then

                        smiMainMenu.MenuItems(countMenus).MenuItems(countsubitems).Enabled = True

                    Else

                        smiMainMenu.MenuItems(countMenus).MenuItems(countsubitems).Enabled = False

                    End If

                    If subsub > 0 Then

                        For countversubs As Integer = 0 To subsub - 1
                            SetearItems(smiMainMenu.MenuItems(countMenus).MenuItems(countsubitems).MenuItems(countversubs), "")
                        Next

                    End If

                Next
            Next

        End If


    End Sub
    ''' <summary>
    ''' Enables each direct child of smiMenuItem whose caption occurs anywhere in smiMenuItems,
    ''' ignoring case, and disables the rest. The item itself and deeper levels are not touched.
    ''' </summary>
    Public Sub SetearItems(ByVal smiMenuItem As MenuItem, ByVal smiMenuItems As String)

        Dim intSubMenuitems As Integer, intMenuitmes As Integer = 0,  _
            countsubitems As Integer, countItems As Integer = 0

        If smiMenuItems = "" Then Exit Sub

        intSubMenuitems = smiMenuItem.MenuItems.Count

        If intSubMenuitems > 0 Then

            For countsubitems = 0 To intSubMenuitems - 1

                If InStr(smiMenuItems, smiMenuItem.MenuItems(countsubitems).Text.ToUpper, vbTextCompare) <> 0 Then

                    smiMenuItem.MenuItems(countsubitems).Enabled = True

                Else

                    smiMenuItem.MenuItems(countsubitems).Enabled = False

                End If
            Next

        End If


    End Sub

    ''' <summary>
    ''' Left-pads the trimmed text with copies of RELLENO up to LONGITUD and upper-cases the result.
    ''' For example, PADL2(" 42", "0", 5) loops from 3 to 5, adds three "0"s and returns "00042".
    ''' Text already that long is neither padded nor cut. A longer RELLENO is added whole on each
    ''' pass, so the result can exceed LONGITUD. The declared return type is Object.
    ''' </summary>
    Public Function PADL2(ByVal BUSQUEDA1 As String, ByVal RELLENO As String, ByVal LONGITUD As Integer)

        Dim VCOUNT As Integer
        Dim VARIABLE As String
        VARIABLE = ""
        For VCOUNT = Len(Trim(BUSQUEDA1)) + 1 To LONGITUD
            VARIABLE = VARIABLE & Trim(UCase(RELLENO))
        Next VCOUNT
        ' Trim(VARIABLE) drops padding made of spaces, so PADL2("x", " ", 3) returns just "X".
        BUSQUEDA1 = Trim(VARIABLE) & UCase(Trim(BUSQUEDA1))
        PADL2 = BUSQUEDA1

    End Function
   

    ''' <summary>
    ''' Writes three names to row 0, one to row 1 and two to row 2. Lookups see only cells written
    ''' here; unassigned cells are skipped as empty.
    ''' </summary>
    Public Sub SetStoreProcLinks()

        m_lArrayStoreProceduresLinkedFields(0, 0) = "UpdateData1"
        m_lArrayStoreProceduresLinkedFields(0, 1) = "UpdateData2"
        m_lArrayStoreProceduresLinkedFields(0, 2) = "UpdateData3"
        m_lArrayStoreProceduresLinkedFields(1, 0) = "UpdateDataA"
        m_lArrayStoreProceduresLinkedFields(2, 0) = "InserdataData1"
        m_lArrayStoreProceduresLinkedFields(2, 1) = "InserdataData3"

    End Sub

    ''' <summary>
    ''' Reports whether the given row holds the trimmed procedure name. Row 2 with "InserdataData3"
    ''' returns True, while row 1 with "UpdateData1" returns False because that row holds only
    ''' "UpdateDataA". Index -1 returns False without touching the array.
    ''' </summary>
    Public Function FindStoreProcFieldLink(ByVal fplIndex As Integer, ByVal fplStoreProcName As String) As Boolean

        Dim fplBounder As Integer = 0, fplCountIndex As Integer = 0

        FindStoreProcFieldLink = False

        fplCountIndex = 0

        If fplIndex = -1 Then Exit Function

        ' fplIndex selects a row and the column bound is read from dimension 1. A row outside
        ' the array throws IndexOutOfRangeException.
        fplBounder = m_lArrayStoreProceduresLinkedFields.GetUpperBound(1)

        For fplCountIndex = 0 To fplBounder

            If Not String.IsNullOrEmpty(m_lArrayStoreProceduresLinkedFields(fplIndex, fplCountIndex)) Then

                If m_lArrayStoreProceduresLinkedFields(fplIndex, fplCountIndex).Trim.ToString = fplStoreProcName.Trim Then

                    FindStoreProcFieldLink = True

                    Exit Function

                End If

            End If

        Next

    End Function

    ''' <summary>
    ''' Reads a stored procedure's source through sp_helptext on a separate connection built from
    ''' the given connection string, so the caller's connection is neither opened nor closed. The
    ''' source is then scanned for text between "select" and "from" in any case, and the captures
    ''' are split on commas and trimmed.
    ''' </summary>
    Public Function getMetaData(ByVal spName As String, ByVal SpqlConexion As SqlConnection) As String()

        Dim SqlConection As SqlConnection = New SqlConnection(SpqlConexion.ConnectionString)

        SqlConection.Open()

        Dim getTables As DataTable

        Dim sqlCmd As SqlCommand = New SqlCommand("sp_helptext", SqlConection)
        sqlCmd.CommandType = CommandType.StoredProcedure
        sqlCmd.Parameters.AddWithValue("@objname", spName)

        Dim Adp As SqlDataAdapter = New SqlDataAdapter(sqlCmd)

        getTables = New DataTable

        Dim variable As DataRow, ValueIn As String()

        Dim validador As String = String.Empty, strFinal As String = String.Empty

        Try
            Adp.Fill(getTables)
        Finally
            ' Dispose runs whether Fill succeeds or throws, and the code after this reads only the
            ' filled table.
            SqlConection.Dispose()
        End Try

        If getTables.Rows.Count > 0 Then

            For Each variable In getTables.Rows
                ' sp_helptext returns the definition as rows of text in the first column, and
                ' joining them rebuilds the full source.
                validador = validador + variable(0)

                MsgBox(variable(0))
            Next


        End If

        If validador <> "" Then

            ' The pattern is greedy and stops only at "<", so "SELECT a, b FROM t" captures " a, b
            ' ". When one stretch holds several FROM keywords, the capture runs to the last of
            ' them.
            Dim chek1 As MatchCollection = Regex.Matches(validador, "select([^<]*)from", RegexOptions.IgnoreCase)

            For Each myMatch As Match In chek1

                strFinal += myMatch.Groups(1).Value
            Next

            If strFinal <> "" Then

                ValueIn = strFinal.Split(",")

                For i As Integer = 0 To ValueIn.Length - 1

                    ValueIn(i) = ValueIn(i).Trim

                Next

            End If

        End If

        ' ValueIn is still Nothing when the source is empty or nothing was captured, so callers
        ' then receive Nothing rather than an empty array.
        Return ValueIn

    End Function

End Module
