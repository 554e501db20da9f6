' Stands in for Microsoft.Office.Interop.Excel (Excel's COM interop), which needs Excel on Windows.
' A workbook has one worksheet whose cells are held in memory; Worksheet.SaveAs writes them to
' the given path as tab-separated text, one line per row.
Imports System.IO
Imports System.Text

Namespace Global.Microsoft.Office.Interop.Excel

    Friend Class Application

        Private ReadOnly mWorkbooks As New Workbooks()

        Public ReadOnly Property Workbooks() As Workbooks
            Get
                Return mWorkbooks
            End Get
        End Property

        Public Sub Quit()
        End Sub

    End Class

    Friend Class ApplicationClass
        Inherits Application
    End Class

    Friend Class Workbooks

        Public Function Add(ByVal template As Object) As Workbook
            Return New Workbook()
        End Function

    End Class

    Friend Class Workbook

        Private ReadOnly mSheets As New Sheets()

        Public ReadOnly Property Sheets() As Sheets
            Get
                Return mSheets
            End Get
        End Property

        Public Sub Close(Optional ByVal saveChanges As Object = Nothing, Optional ByVal filename As Object = Nothing, Optional ByVal routeWorkbook As Object = Nothing)
        End Sub

    End Class

    Friend Class Sheets

        Private ReadOnly mSheet As New Worksheet()

        ' The one worksheet of the workbook (index 1).
        Default Public ReadOnly Property Item(ByVal index As Object) As Object
            Get
                ' Any index gives the same worksheet, even one past the last sheet, whereas Excel
                ' throws for a sheet that does not exist.
                Return mSheet
            End Get
        End Property

    End Class

    Friend Class Worksheet

        ' Row number -> (column number -> value).
        Friend ReadOnly Rows As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, Object))()
        Private ReadOnly mCells As Range

        Public Sub New()
            mCells = New Range(Me)
        End Sub

        Public ReadOnly Property Cells() As Range
            Get
                Return mCells
            End Get
        End Property

        ''' <summary>
        ''' Every argument but the file name is ignored, so the file is always tab-separated text,
        ''' unlike Excel, which writes the format given.
        ''' </summary>
        Public Sub SaveAs(ByVal filename As String, Optional ByVal fileFormat As Object = Nothing, Optional ByVal password As Object = Nothing, Optional ByVal writeResPassword As Object = Nothing, Optional ByVal readOnlyRecommended As Object = Nothing, Optional ByVal createBackup As Object = Nothing, Optional ByVal addToMru As Object = Nothing, Optional ByVal textCodepage As Object = Nothing, Optional ByVal textVisualLayout As Object = Nothing, Optional ByVal local As Object = Nothing)
            Dim lastColumn As Integer = 0
            For Each row As SortedDictionary(Of Integer, Object) In Rows.Values
                For Each column As Integer In row.Keys
                    lastColumn = Math.Max(lastColumn, column)
                Next
            Next
            Dim text As New StringBuilder()
            Dim lastRow As Integer = 0
            If Rows.Count > 0 Then lastRow = Rows.Keys.Max()
            For rowIndex As Integer = 1 To lastRow
                Dim row As SortedDictionary(Of Integer, Object) = Nothing
                Rows.TryGetValue(rowIndex, row)
                For columnIndex As Integer = 1 To lastColumn
                    If columnIndex > 1 Then text.Append(vbTab)
                    If row IsNot Nothing AndAlso row.ContainsKey(columnIndex) Then
                        text.Append(Convert.ToString(row(columnIndex)))
                    End If
                Next
                text.Append(vbCrLf)
            Next
            File.WriteAllText(filename, text.ToString())
        End Sub

    End Class

    Friend Class Range

        Private ReadOnly mSheet As Worksheet

        Friend Sub New(ByVal sheet As Worksheet)
            mSheet = sheet
        End Sub

        ' The value of the cell at (row, column), both counted from 1.
        Default Public Property Item(ByVal rowIndex As Integer, ByVal columnIndex As Integer) As Object
            Get
                Dim row As SortedDictionary(Of Integer, Object) = Nothing
                If mSheet.Rows.TryGetValue(rowIndex, row) AndAlso row.ContainsKey(columnIndex) Then
                    Return row(columnIndex)
                End If
                Return Nothing
            End Get
            Set(ByVal value As Object)
                If Not mSheet.Rows.ContainsKey(rowIndex) Then
                    mSheet.Rows(rowIndex) = New SortedDictionary(Of Integer, Object)()
                End If
                ' Any row and column number is stored, 0 and below included, which Excel rejects;
                ' SaveAs starts at 1 and never writes such cells.
                mSheet.Rows(rowIndex)(columnIndex) = value
            End Set
        End Property

    End Class

End Namespace
