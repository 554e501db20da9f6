''' <summary>
''' The desk's panels, volume marks, number box and timers: call dispositions, the birthday,
''' contact-phone and more-fields panels, the waiting-calls drag, the speaker mute marks, the SIP
''' account watch (TimerQuery) and the call-back reminder (TimerRemember).
''' </summary>
Partial Public Class frmCMS

    ''' <summary>
    ''' The disposition chosen for the call: the call's record takes it at hang-up, and the
    ''' customer's row (campaign client table, by the number on the phone) is given it as its status.
    ''' </summary>
    Private Sub lstCallDisposition_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstCallDisposition.DoubleClick
        If lstCallDisposition.SelectedIndex < 0 Then Exit Sub
        varStrStatusUserAccionFromDialerAuto = lstCallDisposition.Text.Trim
        varStrStatusCampaingFromDialerAuto = lstCallDisposition.Text.Trim
        SetClientDataField(cmbNumberToDial.Text.Trim, "ph", "sttus", lstCallDisposition.Text.Trim)
        tlpCallDispositions.Visible = False
    End Sub

    Private Sub btnCloseDisposition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseDisposition.Click
        tlpCallDispositions.Visible = False
    End Sub

    Private Sub btnCloseBird_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseBird.Click
        tlpBirdday.Visible = False
    End Sub

    Private Sub btnCloseContactPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseContactPhone.Click
        tlpContactPhone.Visible = False
    End Sub

    Private Sub btnMoreFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoreFields.Click
        tpMoreFields.Visible = False
    End Sub

    ''' <summary>
    ''' The drag of a waiting call starts when the mouse leaves this rectangle round the row
    ''' pressed (dgrdListQueueTime_MouseMove).
    ''' </summary>
    Private Sub dgrdListQueueTime_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgrdListQueueTime.MouseDown
        fromIndex = dgrdListQueueTime.HitTest(e.X, e.Y).RowIndex
        If fromIndex >= 0 Then
            dragRect = New Rectangle(New Point(e.X - (SystemInformation.DragSize.Width \ 2), e.Y - (SystemInformation.DragSize.Height \ 2)), SystemInformation.DragSize)
        Else
            dragRect = Rectangle.Empty
        End If
    End Sub

    ''' <summary>
    ''' The speaker mark: mutes the speaker, or takes the mute off; the red mark shows, over the
    ''' speaker's own mark, while muted.
    ''' </summary>
    Private Sub lblimgmuteon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblimgmuteon.Click, lblimgmuteon.DoubleClick, lblimgspk.DoubleClick
        chkMuteSpk.Checked = Not chkMuteSpk.Checked
        SpeakerMuteRemote()
        lblimgmuteon.BringToFront()
        lblimgmuteon.Visible = chkMuteSpk.Checked
    End Sub

    ''' <summary>
    ''' The speaker volume pop-up (PanelSpk), hidden again by the phone screen's mouse handlers.
    ''' </summary>
    Private Sub lblimgspk_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblimgspk.MouseHover, lblimgmuteon.MouseHover
        PanelSpk.BringToFront()
        PanelSpk.Visible = True
    End Sub

    Private Sub cmbNumberToDial_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNumberToDial.TextChanged
        CCDExVariables.varTimeCountForLogoffTimer = 0
    End Sub

    ''' <summary>
    ''' Watches the SIP settings opened from the toolbar: once they are saved, the account and
    ''' this station's SIP user are read again and the phone registers with them.
    ''' </summary>
    Private Sub TimerQuery_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerQuery.Tick
        If ModuloVariables.vboolExecutingChangeInSIPAccount = True Or vboolRetorningRefreshAfterSipUserEdit = True Then
            TimerQuery.Enabled = False
            ModuloVariables.vboolExecutingChangeInSIPAccount = False
            vboolRetorningRefreshAfterSipUserEdit = False
            SetConfigurationSipServerSettings(CCDExVariables.vstrSipServerAccountSelected.Trim)
            FindSipUserAccountHostname()
            mnuResetLine()
        End If
    End Sub

    ''' <summary>
    ''' Call-back reminder: every vintReminderCallBackTimeCount ticks (seconds) the call-backs
    ''' due today are written to the call-center log and shown on the display
    ''' (ShowTodayCallBackPending).
    ''' </summary>
    Private Sub TimerRemember_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRemember.Tick
        vintReminderCallBackTimeCounter = vintReminderCallBackTimeCounter + 1
        If vintReminderCallBackTimeCounter >= vintReminderCallBackTimeCount Then
            vintReminderCallBackTimeCounter = 0
            ShowTodayCallBackPending()
        End If
    End Sub

End Class
