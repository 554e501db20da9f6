Partial Public Class frmUserManager

    ''' <summary>
    ''' The salesman id (SlsmId) of the user login pUserId, or "" when there is none.
    ''' </summary>
    Public Function FindSalesmanIdFromUserIDAgent(ByVal pUserId As String) As String
        Return CStr(Modgrl.FindIdFieldValueVariantAnyTable("usr", pUserId.Trim, "SlsmId", "dtAgScty25100"))
    End Function

    ''' <summary>
    ''' Shows the stored comma lists of selected options (names and keys) in their two lists.
    ''' </summary>
    Public Sub FillListFieldsSelected(ByVal pDisplayList As String, ByVal pLstDisplay As ListBox, ByVal pKeyList As String, ByVal pLstKey As ListBox)
        pLstDisplay.Items.Clear()
        pLstKey.Items.Clear()
        If pDisplayList.Trim <> "" Then pLstDisplay.Items.AddRange(Split(pDisplayList.Trim, ","))
        If pKeyList.Trim <> "" Then pLstKey.Items.AddRange(Split(pKeyList.Trim, ","))
    End Sub

    ''' <summary>
    ''' Adds the agent to the skill-set queue group pGroup with group type pGroupType.
    ''' </summary>
    Public Sub FindInsertSkillSetQueueGroup(ByVal pGroup As String, ByVal pGroupType As Integer)
        FindGroupInformations(pGroup)
        UpdateUserQueue(txtIdEmployee.Text.Trim, pGroup, txtFullName.Text.Trim, vstrGroupExtension.Trim, vstrAgentQueueDs.Trim, vstrLogonQueue.Trim, vstrLogoffQueue.Trim, pGroupType)
    End Sub

End Class
