Imports System.Data.Odbc

''' <summary>
''' The rest of ModuloConexion (AlvaNor) that the desk phone uses: the connection to the TDE order
''' database, opened at start-up when CCDExtde.ini is in the current directory.
''' </summary>
Partial Module ModuloConexion
    Public sqlConnCCDExTDE2 As OdbcConnection
End Module
