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
    ''' Adds the agent to the skill-set queue group pGroup with group type pGroupType, with the
    ''' extension and queue codes of the skill set's own row (dtAcaMnu55101).
    ''' </summary>
    Public Sub FindInsertSkillSetQueueGroup(ByVal pGroup As String, ByVal pGroupType As Integer)
        vstrGroupExtension = CStr(Modgrl.FindIdFieldValueVariantAnyTable("grpNm", pGroup.Trim, "ExtNo", "dtAcaMnu55101"))
        vstrAgentQueueDs = CStr(Modgrl.FindIdFieldValueVariantAnyTable("grpNm", pGroup.Trim, "lqueuDs", "dtAcaMnu55101"))
        vstrLogonQueue = CStr(Modgrl.FindIdFieldValueVariantAnyTable("grpNm", pGroup.Trim, "lqueuOn", "dtAcaMnu55101"))
        vstrLogoffQueue = CStr(Modgrl.FindIdFieldValueVariantAnyTable("grpNm", pGroup.Trim, "lqueuOff", "dtAcaMnu55101"))
        UpdateUserQueue(txtIdEmployee.Text.Trim, pGroup, txtFullName.Text.Trim, vstrGroupExtension.Trim, vstrAgentQueueDs.Trim, vstrLogonQueue.Trim, vstrLogoffQueue.Trim, pGroupType)
    End Sub

End Class
