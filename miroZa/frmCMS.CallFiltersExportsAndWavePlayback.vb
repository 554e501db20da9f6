' Backs the call-recording screen's filter, export and playback buttons. Filter buttons check
' their combos before running the recorded-call or queue query, and name combos keep a paired ID
' combo on the same index. Export buttons copy the recording files listed in the call grid to a
' chosen folder, or write the call and queue grids into new Excel workbooks through Office
' interop. Column 15 of the call grid is read as a recording's full path by copy, export and play
' alike. Playback state is shared through g_audioFile and g_audioPosition, and stop and pause only
' act once a play has created g_audioFile.
Imports Microsoft.Office.Interop
Imports Microsoft.DirectX
Imports Microsoft.DirectX.AudioVideoPlayback
Imports NAudio.Wave
Imports System.IO
Imports NAudio
Imports System.Math


Partial Public Class frmCMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both the criteria combo and the call-type combo must have text; the first empty one stops
    ''' the click with a critical message before any query runs.
    ''' </summary>
    Private Sub cmdFilterCalls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterCalls.Click
        If cmbUserFilter.Text = "" Then
            MsgBox("Must to select the criteria.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        If cmbCallTypeFilter.Text = "" Then
            MsgBox("Must to select the correct parameter", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Try
            StartQueryRecordedCalls()

        Catch ex As Exception
            MsgBox("Message: " & Err.Description)
        End Try
    End Sub


    Private Sub cmbUserFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUserFilter.SelectedIndexChanged
        ' Copying the index makes the ID combo select the entry at the same position, which only
        ' gives the matching ID while both combos hold their entries in the same order.
        cmbUserIDFilter.SelectedIndex = cmbUserFilter.SelectedIndex
    End Sub

    Private Sub cmbQueueList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbQueueList.SelectedIndexChanged

    End Sub

    Private Sub cmbUserFilterQ_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUserFilterQ.SelectedIndexChanged
        cmbUserIDFilterQ.SelectedIndex = cmbUserFilterQ.SelectedIndex
    End Sub

    Private Sub cmbUserFilterQV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUserFilterQV.SelectedIndexChanged
        cmbUserIDFilterQV.SelectedIndex = cmbUserFilterQV.SelectedIndex
    End Sub

    Private Sub cmbSupervFilterQV_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSupervFilterQV.SelectedIndexChanged
        cmbSupervIDFilterQV.SelectedIndex = cmbSupervFilterQV.SelectedIndex
    End Sub

    ''' <summary>
    ''' Unlike the recorded-call filter, only the user combo is required before the queue query
    ''' runs.
    ''' </summary>
    Private Sub cmdFilterCallsQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFilterCallsQ.Click
        If cmbUserFilterQ.Text = "" Then
            MsgBox("Must to select the criteria.", MsgBoxStyle.Critical)
            Exit Sub
        End If

        Try

            ' As with the recorded-call filter, any error from the queue query is shown in a
            ' message.
            StartQueryRecordedCallQueue()

        Catch ex As Exception
            MsgBox("Message: " & Err.Description)
        End Try
    End Sub

    Private Sub tstBtnExportSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstBtnExportSel.Click
        Dim vstrFileName As String = ""
        Dim vstrNewPath As String

        Dim vstrNewFileName As String
        vstrNewPath = ""
        vstrNewFileName = ""

        Try
            ' Column 15 holds the recording's full file path. If the grid has no current row,
            ' reading the cell throws and the Catch ends the click with the error's message.
            If Not String.IsNullOrEmpty(dgrdCallList(dgrdCallList.CurrentRowIndex, 15)) Then
                vstrFileName = dgrdCallList(dgrdCallList.CurrentRowIndex, 15)
            Else
                vstrFileName = ""
            End If

            ' A blank cell or a path to a file that no longer exists ends the click silently,
            ' before any folder dialog is shown.
            If vstrFileName.Trim = "" Or File.Exists(vstrFileName) = False Then Exit Sub

            ' Only the name part is kept, so a recording at C:\rec\a.wav is copied as a.wav into
            ' the chosen folder.
            vstrNewFileName = System.IO.Path.GetFileName(vstrFileName)

            Dim FolderBrowserDialog1 As New FolderBrowserDialog
            With FolderBrowserDialog1
                .ShowNewFolderButton = True
                Dim vdlgResult As DialogResult = .ShowDialog()
                ' A result other than OK or Cancel leaves vstrNewPath empty, and the check below
                ' then skips the copy.
                If vdlgResult = DialogResult.OK Then
                    vstrNewPath = FolderBrowserDialog1.SelectedPath
                    Dim root As Environment.SpecialFolder = FolderBrowserDialog1.RootFolder

                ElseIf vdlgResult = DialogResult.Cancel Then
                    Exit Sub
                End If

            End With

            If vstrNewPath.Trim <> "" Then
                ' The copy keeps the original file name. If a file of that name already exists in
                ' the chosen folder, File.Copy throws and the Catch leaves that file unchanged
                ' and shows the error.
                System.IO.File.Copy(vstrFileName, vstrNewPath & "\" & vstrNewFileName)
            End If


        Catch ex As Exception
            MsgBox("Message: " & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Copies every listed recording into one chosen folder, reading grid rows from 0 upwards with
    ''' no fixed bound.
    ''' </summary>
    Private Sub tstBtnExportAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstBtnExportAll.Click
        Dim vstrFileName As String = ""
        Dim vstrNewPath As String

        Dim vstrNewFileName As String
        vstrNewPath = ""
        vstrNewFileName = ""
        Dim i As Integer

        Try

            i = 0
            Dim vboolSearching As Boolean = True
            Dim vstrMsg As String = ""
            Dim FolderBrowserDialog1 As New FolderBrowserDialog
            With FolderBrowserDialog1
                .ShowNewFolderButton = True
                Dim vdlgResult As DialogResult = .ShowDialog()
                If vdlgResult = DialogResult.OK Then
                    vstrNewPath = FolderBrowserDialog1.SelectedPath
                    Dim root As Environment.SpecialFolder = FolderBrowserDialog1.RootFolder

                ElseIf vdlgResult = DialogResult.Cancel Then
                    Exit Sub
                End If

            End With

            ' The loop has no count check of its own; it ends only when reading column 15 of a row
            ' past the last one throws and the inner Catch sees that the row index has reached the
            ' binding count.
            While vboolSearching
                Try
                    If Not String.IsNullOrEmpty(dgrdCallList(i, 15)) Then
                        vstrFileName = dgrdCallList(i, 15)
                    Else
                        vstrFileName = ""
                    End If

                    ' Rows whose path is blank or whose file is missing are passed over without
                    ' any message.
                    If vstrFileName.Trim <> "" And File.Exists(vstrFileName) Then

                        vstrNewFileName = System.IO.Path.GetFileName(vstrFileName)

                        ' File.Copy without overwrite throws when the target name already exists.
                        ' The inner Catch records the failure and goes on with the next row; the
                        ' failures are shown once the rows run out.
                        System.IO.File.Copy(vstrFileName, vstrNewPath & "\" & vstrNewFileName)
                    End If

                Catch ex As Exception
                    ' The row count tells a copy failure apart from running off the grid. With
                    ' three rows where row index 1 fails, the text gets "Row 2: ..." and the loop
                    ' goes on; at i = 3 the cell read throws, 3 is not below 3, and the gathered
                    ' messages are shown once, or nothing if every copy worked.
                    If i < dgrdCallList.BindingContext(dgrdCallList.DataSource, dgrdCallList.DataMember).Count Then
                        vstrMsg = vstrMsg & "Row " & (i + 1) & ": " & ex.Message & vbCrLf
                    Else
                        vboolSearching = False
                        If vstrMsg <> "" Then MsgBox(vstrMsg, MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                End Try

                i = i + 1
            End While


        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Builds a new workbook from the call grid and saves it under a time-stamped name in a folder
    ''' the user picks.
    ''' </summary>
    Private Sub tstbtnCallRecExportXls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbtnCallRecExportXls.Click
        Dim vxlWorkBook As Excel.Workbook
        Dim vxlWorkSheet As Excel.Worksheet
        ' HH is the 24-hour hour, so exports made at 02:00 and 14:00 on the same day get different
        ' hour digits in the name.
        Dim vstrNewFileName As String = "rrpt" & DateAndTime.Now.ToString("yyyyMMddHHmmss") & ".xlsx"
        ' Missing.Value fills the optional template argument, so Workbooks.Add creates a default
        ' blank workbook.
        Dim obj As Object = System.Reflection.Missing.Value
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim vstrNewPath As String = ""
        Dim vstrNewFileName2 As String
        Dim vintRowIndex As Integer = 0
        Dim vboolSearchRows As Boolean = True
        Dim vstrMsg As String = ""
        Dim FolderBrowserDialog1 As New FolderBrowserDialog

        Try

            ' Starts an Excel instance through interop; it has to be closed and quit on every way
            ' out, which the Cancel branch and the end of the method both do.
            Dim xlApp As New Excel.Application
            vxlWorkBook = xlApp.Workbooks.Add(obj)
            vxlWorkSheet = vxlWorkBook.Sheets(1)

            Try

                With FolderBrowserDialog1
                    .ShowNewFolderButton = True
                    Dim vdlgResult As DialogResult = .ShowDialog()
                    If vdlgResult = DialogResult.OK Then
                        vstrNewPath = FolderBrowserDialog1.SelectedPath
                        Dim root As Environment.SpecialFolder = FolderBrowserDialog1.RootFolder

                    ElseIf vdlgResult = DialogResult.Cancel Then
                        ' On Cancel the unsaved workbook is closed and Excel quit before leaving,
                        ' so the instance started above does not stay open.
                        vxlWorkBook.Close(False)
                        xlApp.Quit()
                        Exit Sub
                    End If

                End With

            Catch ex As Exception

            End Try

            ' Rows are read until a cell read fails past the last row, which ends the loop through
            ' the Catch. Grid row r and column j go to sheet row r + 2 and column j + 1, leaving
            ' row 1 for headers; grid cell (0, 3) lands in sheet cell (2, 4).
            While vboolSearchRows

                Try
                    For j = 0 To 15
                        ' Empty cells leave their sheet cell blank. Headers are only written from
                        ' inside this branch, so a grid with no non-empty cells leaves row 1
                        ' empty.
                        If Not String.IsNullOrEmpty(dgrdCallList(vintRowIndex, j)) Then
                            vxlWorkSheet.Cells(vintRowIndex + 2, j + 1) = dgrdCallList(vintRowIndex, j)

                            For i = 1 To 15
                                ' The 15 header cells take their text from column styles 0 to 14,
                                ' filling sheet columns 1 to 15.
                                vxlWorkSheet.Cells(1, i) = dgrdCallList.TableStyles(0).GridColumnStyles(i - 1).HeaderText
                                vxlWorkSheet.Cells(vintRowIndex + 2, j + 1) = dgrdCallList(vintRowIndex, j)

                            Next
                        End If

                    Next

                Catch ex As Exception
                    ' Any failure here, including a failed write to Excel, ends the row loop; the
                    ' rows written so far are still saved below.
                    vboolSearchRows = False
                    Exit While
                End Try
                vintRowIndex = vintRowIndex + 1
            End While

            Try
                ' A failed save is shown, and the workbook is still closed and Excel quit after
                ' it.
                vxlWorkSheet.SaveAs(vstrNewPath & "\" & vstrNewFileName)
            Catch ex As Exception
                MsgBox("Message: " & Err.Description)
            End Try

            ' The file is already on disk, so the workbook closes without saving again, and the
            ' COM references are then released so the Excel process can exit.
            vxlWorkBook.Close(False)
            xlApp.Quit()
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(vxlWorkBook)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(vxlWorkSheet)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub tstbtnPlayWave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbtnPlayWave.Click
        Try
            Dim vstrFileName As String = ""
            ' Column 15 of the current row holds the recording's path; with no current row the
            ' cell read throws and the Catch shows the error.
            If Not String.IsNullOrEmpty(dgrdCallList(dgrdCallList.CurrentRowIndex, 15)) Then
                vstrFileName = dgrdCallList(dgrdCallList.CurrentRowIndex, 15)
            Else
                vstrFileName = ""
            End If

            ' The existence check uses the trimmed path, while the untrimmed text is what is
            ' passed on for playback.
            If vstrFileName.Trim = "" Or File.Exists(vstrFileName.Trim) = False Then Exit Sub

            PlayBackgroundSoundFile(vstrFileName)

        Catch ex As Exception
            MsgBox("dlg " & Err.Description)
        End Try
    End Sub


    ''' <summary>
    ''' Stops and disposes any earlier recording before creating the new Audio object, so
    ''' g_audioFile always refers to the recording started last. A file that cannot be opened or
    ''' played shows its error in a message.
    ''' </summary>
    Sub PlayBackgroundSoundFile(ByVal pstrPathFile As String)
        Try

            If g_audioFile IsNot Nothing Then
                g_audioFile.Stop()
                g_audioFile.Dispose()
            End If
            g_audioFile = New Audio(pstrPathFile)

            g_audioFile.Play()

        Catch ex As Exception
            MsgBox(Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Stops from either the playing or paused state and hides the wave progress bar. If nothing
    ''' has been played yet, reading Playing on an empty g_audioFile throws and the empty Catch
    ''' makes the click do nothing.
    ''' </summary>
    Public Sub StopBackgroundSound()
        Try

            If g_audioFile.Playing Or g_audioFile.Paused Then
                g_audioFile.Stop()
                ProgressBarWave.Visible = False
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Works as a toggle. While playing, it pauses and saves the position in g_audioPosition. While
    ''' paused, it seeks back to the saved position, resumes and resets the saved value. For
    ''' example, pausing at position 12.5 stores 12.5, and the next click seeks to 12.5, plays and
    ''' stores 0. A stopped recording is neither playing nor paused, so the click leaves it
    ''' unchanged.
    ''' </summary>
    Public Sub PauseBackgroundSound()
        Try
            If g_audioFile.Paused Then

                g_audioFile.CurrentPosition = g_audioPosition
                g_audioFile.Play()
                g_audioPosition = 0

            Else

                If g_audioFile.Playing Then

                    g_audioFile.Pause()
                    g_audioPosition = g_audioFile.CurrentPosition

                End If

            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub tstbtnStopWave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbtnStopWave.Click
        StopBackgroundSound()
    End Sub

    Private Sub tstbtnPauseWave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbtnPauseWave.Click
        PauseBackgroundSound()

    End Sub


    ''' <summary>
    ''' Same workbook export as for recorded calls, applied to the queue grid with a "qrpt" name
    ''' prefix.
    ''' </summary>
    Private Sub tstbtnCallQueueExportXls_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbtnCallQueueExportXls.Click
        Dim vxlWorkBook As Excel.Workbook
        Dim vxlWorkSheet As Excel.Worksheet
        Dim vstrNewFileName As String = "qrpt" & DateAndTime.Now.ToString("yyyyMMddHHmmss") & ".xlsx"
        Dim obj As Object = System.Reflection.Missing.Value
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim vstrNewPath As String = ""
        Dim vstrNewFileName2 As String
        Dim vintRowIndex As Integer = 0
        Dim vboolSearchRows As Boolean = True
        Dim vstrMsg As String = ""
        Dim FolderBrowserDialog1 As New FolderBrowserDialog

        Try

            Dim xlApp As New Excel.Application
            vxlWorkBook = xlApp.Workbooks.Add(obj)
            vxlWorkSheet = vxlWorkBook.Sheets(1)

            Try

                With FolderBrowserDialog1
                    .ShowNewFolderButton = True
                    Dim vdlgResult As DialogResult = .ShowDialog()
                    If vdlgResult = DialogResult.OK Then
                        vstrNewPath = FolderBrowserDialog1.SelectedPath
                        Dim root As Environment.SpecialFolder = FolderBrowserDialog1.RootFolder

                    ElseIf vdlgResult = DialogResult.Cancel Then
                        vxlWorkBook.Close(False)
                        xlApp.Quit()
                        Exit Sub
                    End If

                End With

            Catch ex As Exception

            End Try

            ' Unlike the recorded-call export, the loop is bounded by the queue grid's binding
            ' count, so it stops after the last row instead of relying on a failed cell read.
            While vboolSearchRows And vintRowIndex < dgrdQueueCalls.BindingContext(dgrdQueueCalls.DataSource, dgrdQueueCalls.DataMember).Count

                Try
                    For j = 0 To 15
                        ' Convert.ToString turns the cell value into text before the emptiness
                        ' check, so a null cell counts as empty.
                        If Not String.IsNullOrEmpty(Convert.ToString(dgrdQueueCalls(vintRowIndex, j))) Then
                            vxlWorkSheet.Cells(vintRowIndex + 2, j + 1) = dgrdQueueCalls(vintRowIndex, j)

                            For i = 1 To 15
                                vxlWorkSheet.Cells(1, i) = dgrdQueueCalls.TableStyles(0).GridColumnStyles(i - 1).HeaderText
                                vxlWorkSheet.Cells(vintRowIndex + 2, j + 1) = dgrdQueueCalls(vintRowIndex, j)

                            Next
                        End If

                    Next

                Catch ex As Exception
                    vboolSearchRows = False
                    Exit While
                End Try
                vintRowIndex = vintRowIndex + 1
            End While

            Try
                vxlWorkSheet.SaveAs(vstrNewPath & "\" & vstrNewFileName)
            Catch ex As Exception
                MsgBox("Message: " & Err.Description)
            End Try

            vxlWorkBook.Close(False)
            xlApp.Quit()
            System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(vxlWorkBook)
            System.Runtime.InteropServices.Marshal.ReleaseComObject(vxlWorkSheet)

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Call interception is handed to cmdTakeCallCut.
    ''' </summary>
    Private Sub tstbtnIntercept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstbtnIntercept.Click
        cmdTakeCallCut()

    End Sub

    ''' <summary>
    ''' Raises the sending and processing flags while the call-status list is rebuilt, then clears
    ''' them at the end. ListView2 is reset to an empty two-column detail view, call status and
    ''' total, with whole-row single selection.
    ''' </summary>
    Sub ShowStoredObject()
        vboolSendingOrdersnow = True
        Dim vstrSQL As String = ""
        Dim vintCnt As Integer = 0
        Dim vstrBusName As String = ""
        Dim vstrCheckDBF As String = 0
        Dim vintLocSplit As Integer = 0
        Dim vstrFound As String = ""

        Dim vboolBox3 As String = ""
        Dim vstrCTN As String = ""
        Dim vstrBottles As String = ""
        Dim vstrFloz As String = ""
        Dim vstrMsg As String = ""

        Dim vintFiltrados As Integer = 0

        Dim vstrFLD12 As String = ""
        Dim vstrFLD13 As String = ""
        Dim vstrFLD14 As String = ""
        Dim vstrFLD15 As String = ""
        Dim vstrFLD16 As String = ""

        Dim vstrDocNumber As String = ""
        Dim vstrLineFld10 As String = ""
        Dim vdblLineFld11 As Double = 0
        Dim vdblLineFld12 As Double = 0
        Dim vdblLineFld13 As Double = 0
        Dim vstrLineFld2 As String = ""
        Dim vstrCTNLabels As String = ""

        Dim vintlocCnt As Integer = 0
        Dim vintDocinco As Integer = 0
        Dim vstrDocType(100) As String
        Dim vintposLocationID As Integer = 0

        ' A blank location ID is treated as 0 before CInt; other text that is not a number makes
        ' CInt throw, and nothing here catches it.
        If mstrposLocationID.Trim = "" Then mstrposLocationID = "0"
        vintposLocationID = CInt(mstrposLocationID)

        ListView2.Items.Clear()
        ListView2.Columns.Clear()
        ListView2.View = View.Details
        ListView2.GridLines = True
        ListView2.FullRowSelect = True
        ListView2.HideSelection = False
        ListView2.MultiSelect = False
        ' Create columns for the items and subitems. 
        ListView2.Columns.Add("Call Status")
        ListView2.Columns.Add("Total")
        ListView2.Columns(0).Width = 120
        ListView2.Columns(1).Width = 60
        ListView2.Columns(0).TextAlign = HorizontalAlignment.Left
        ListView2.Columns(1).TextAlign = HorizontalAlignment.Right
        ListView2.BackColor = Drawing.Color.AliceBlue
        ListView2.ForeColor = Drawing.Color.Blue
        vstrSQL = "select * from dtIvWhse15111  "

        ' Both flags are cleared here, including vboolProccessing, which this method does not set.
        vboolSendingOrdersnow = False
        vboolProccessing = False

    End Sub


End Class
