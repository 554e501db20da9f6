''' <summary>
''' Reads values from an .ini settings file: [Section] headers and Key=Value lines.
''' </summary>
Public Class IniFile
    Private mPath As String

    Public Sub New(ByVal pPath As String)
        mPath = pPath
    End Sub

    ''' <summary>
    ''' The value of Key in Section (names compared without case), or pDefault when the file,
    ''' the section or the key is missing.
    ''' </summary>
    Public Function GetString(ByVal pSection As String, ByVal pKey As String, ByVal pDefault As String) As String
        If Not System.IO.File.Exists(mPath) Then Return pDefault
        Dim vstrSection As String = ""
        For Each vstrLine As String In System.IO.File.ReadAllLines(mPath)
            Dim vstrText As String = vstrLine.Trim()
            If vstrText.StartsWith("[") And vstrText.EndsWith("]") Then
                vstrSection = vstrText.Substring(1, vstrText.Length - 2).Trim()
            ElseIf String.Compare(vstrSection, pSection, True) = 0 And vstrText.IndexOf("=") > 0 Then
                If String.Compare(vstrText.Substring(0, vstrText.IndexOf("=")).Trim(), pKey, True) = 0 Then
                    Return vstrText.Substring(vstrText.IndexOf("=") + 1).Trim()
                End If
            End If
        Next
        Return pDefault
    End Function
End Class
