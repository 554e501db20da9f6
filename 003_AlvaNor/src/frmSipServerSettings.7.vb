Imports System.Data.Odbc

Partial Public Class frmSipServerSettings

    ''' <summary>
    ''' Deletes the dial-plan rows (dtSpDpln92001) of the SIP account pAccount.
    ''' </summary>
    Public Sub DeleteDialPlan(ByVal pAccount As String)
        Dim cmdDelete As New OdbcCommand("DELETE FROM dtSpDpln92001 WHERE AccNm = ?", ModuloConexion.sqlConncnConCCDEx7)
        cmdDelete.Parameters.AddWithValue("@AccNm", pAccount.Trim)
        Try
            sqlConncnConCCDEx7.Open()
            cmdDelete.ExecuteNonQuery()
        Catch ex As Exception
            UpdateLog("Error 3901010 " & ex.Message, CurDir.Trim & "\Logfile.txt")
        Finally
            sqlConncnConCCDEx7.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Position (from 1) of pSign in pText, 0 when absent.
    ''' </summary>
    Public Function FindCharacterDialPlan(ByVal pText As String, ByVal pSign As String) As Integer
        Return InStr(1, pText, pSign, CompareMethod.Text)
    End Function

    ''' <summary>
    ''' True when pSign occurs more than once in pText.
    ''' </summary>
    Public Function FindRepeatedCharDialPlan(ByVal pText As String, ByVal pSign As String) As Boolean
        Dim lFirst As Integer = InStr(1, pText, pSign, CompareMethod.Text)
        Return lFirst > 0 AndAlso InStr(lFirst + pSign.Length, pText, pSign, CompareMethod.Text) > 0
    End Function

    ''' <summary>
    ''' The text between the opening sign at pOpen and the closing sign at pClose.
    ''' </summary>
    Public Function FindSubStringContentDialPlan(ByVal pText As String, ByVal pOpen As Integer, ByVal pClose As Integer) As String
        If pClose <= pOpen Then Return ""
        Return Mid(pText, pOpen + 1, pClose - pOpen - 1)
    End Function

End Class
