''' <summary>
''' Whole-number base conversion of text (bases 2, 8, 10 and 16), 64-bit so that 48-bit MAC
''' addresses fit. Hex comes out upper-case with no prefix.
''' </summary>
Module ModConvert

    Public Function Convertir(ByVal pValue As String, ByVal pFromBase As Integer, ByVal pToBase As Integer) As String
        Return Convert.ToString(Convert.ToInt64(pValue, pFromBase), pToBase).ToUpper()
    End Function

End Module
