Module ModuloControl
  Public mSTRParametros As String
    ''' <summary>
    ''' Upper bounds, not sizes: indices run 0 to 10 each way.
    ''' </summary>
    Public m_lArrayStoreProceduresLinkedFields(10, 10) As String
  Public m_lvboolControlReady As Boolean	'' False = No se lanzó el ErrorCtrl

End Module
