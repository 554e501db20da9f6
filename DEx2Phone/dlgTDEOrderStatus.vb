''' <summary>
''' The TDE order-status window the phone opens on a connected call when CCDExtde.ini is present
''' (Tag = the customer number). Only its name is kept here: it has no controls or code.
''' </summary>
Public Class dlgTDEOrderStatus
    Inherits System.Windows.Forms.Form
End Class
