''' <summary>
''' Item entry for a menu category: OK hands the item's fields back through the
''' m_gvstrCtrlTextboxtxtItem* variables and m_gvboolRetorningRefreshAfterFindItemCategory, which
''' the opening form's timer watches.
''' </summary>
Public Class dlgFindItemRest
    Inherits System.Windows.Forms.Form

    Private ReadOnly mTitles() As String = {"Item code", "Description", "Price", "Quantity", "Menu", "Options", "Category Id", "Free", "Topping"}
    ''' <summary>
    ''' An upper bound of 8 gives nine boxes, one for each of the nine titles.
    ''' </summary>
    Private ReadOnly mFields(8) As TextBox
    Friend WithEvents btnOK As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        Me.Text = "Item"
        Me.ClientSize = New Size(320, 300)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        For i As Integer = 0 To 8
            Dim lLabel As New Label
            ' Rows sit 26 pixels apart, with each label 2 pixels lower than its box. The last box,
            ' at index 8, starts at 10 + 8 * 26 = 218 and ends at 238, above the buttons at 250.
            lLabel.SetBounds(10, 12 + i * 26, 90, 20)
            lLabel.Text = mTitles(i)
            mFields(i) = New TextBox
            mFields(i).SetBounds(105, 10 + i * 26, 205, 20)
            Me.Controls.Add(lLabel)
            Me.Controls.Add(mFields(i))
        Next
        btnOK.SetBounds(154, 250, 75, 23)
        btnOK.Text = "OK"
        btnCancel.SetBounds(235, 250, 75, 23)
        btnCancel.Text = "Cancel"
        Me.Controls.AddRange(New Control() {btnOK, btnCancel})
        ' Enter runs btnOK_Click and Esc runs btnCancel_Click, so the keyboard follows the same
        ' two paths as the buttons.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Each box is read by its index in mFields, so the box under the title at index i fills the
    ''' global on the same line: for example, index 6, titled "Category Id", fills
    ''' m_gvstrCtrlTextboxtxtItemSizeId.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        m_gvstrCtrlTextboxtxtItemCode = mFields(0).Text
        m_gvstrCtrlTextboxtxtItemDesc = mFields(1).Text
        m_gvstrCtrlTextboxtxtItemPrice = mFields(2).Text
        m_gvstrCtrlTextboxtxtItemQty = mFields(3).Text
        m_gvstrCtrlTextboxtxtItemMenu = mFields(4).Text
        m_gvstrCtrlTextboxtxtItemOptions = mFields(5).Text
        m_gvstrCtrlTextboxtxtItemSizeId = mFields(6).Text
        m_gvstrCtrlTextboxtxtItemFree = mFields(7).Text
        m_gvstrCtrlTextboxtxtItemTopping = mFields(8).Text
        ' The flag is set only after all nine values are copied. It is set even when every box is
        ' empty.
        m_gvboolRetorningRefreshAfterFindItemCategory = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing without copying leaves the globals and the flag as they were, so the watching form
    ''' sees no new item.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
