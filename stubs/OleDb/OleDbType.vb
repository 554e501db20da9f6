' Stands in for System.Data.OleDb.OleDbType (System.Data): the parameter types the programs
' name, with the values OLE DB gives them.
Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Integer] = 3
        VarWChar = 202
    End Enum

End Namespace
