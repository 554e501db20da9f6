''' <summary>
''' The TDE order-status window the phone opens on a connected call when CCDExtde.ini is present
''' (Tag = the customer number). The first commit holds no more of it than its name.
''' </summary>
Public Class dlgTDEOrderStatus
    Inherits System.Windows.Forms.Form
End Class
