''' <summary>
''' Holds program-wide state as Public members of a Module, so every form and module in the project
''' reads and writes one shared copy per process, with no locking or accessors in between. Members
''' fall into groups: connection and server settings for two databases, fixed constants for license
''' sections and file paths, Boolean Consultando flags placed beside fields for codes and documents,
''' price view and edit permissions, authorization and logged-in employee data, and values returned
''' from POS orders. Fields without an initializer start as Nothing (strings, the array, the Form)
''' or as zero or False. Many others start as "", so a test for "" and a test for Nothing give
''' different results depending on the field. Nothing here sets the order of initialization; each
''' value is whatever the rest of the program last assigned.
''' </summary>
Module ModuloVariables
#Region " PIXEL POS Control Version"


    Public mstrServidorLogs As String
    Public vstrSevidores As String
    Public vstrServidorI As String
    Public vstrServidorII As String
    Public mvstrTipoParametroWorkStationId As String
    ''' <summary>
    ''' Declared without bounds, this array is Nothing until code ReDims or assigns it, so reading
    ''' its Length first throws NullReferenceException.
    ''' </summary>
    Public m_vintPOSReturnTENDERID() As Integer

    ''' <summary>
    ''' As a Const it is compiled into every place that reads it, so changing it means rebuilding.
    ''' </summary>
    Public Const vNumbersDigict As Long = 950558
    Public Const keylicenseSec1 As String = "<LICENSE_KEY_SECTION_1>"
    Public Const keylicenseSec2 As String = "<LICENSE_KEY_SECTION_2>"
    Public Const keylicenseSec3 As String = "<LICENSE_KEY_SECTION_3>"
    Public Const gStrConstDataBasePassword As String = "<DATABASE_PASSWORD>"
    Public Const gstrConstVaxVoipLicensekey As String = "<VAXVOIP_LICENSE_KEY>"
    ''' <summary>
    ''' The security file paths come in pairs, one under the windows folder and one under winnt,
    ''' with the same file name in each pair; the admin file sits under its own folder.
    ''' </summary>
    Public Const ConstSecurityPathFileOne As String = "c:\windows\system32\evvitix.dil"
    Public Const ConstSecurityPathFileTwo As String = "c:\winnt\system32\evvitix.dil"
    Public Const ConstSecurityPathFileTree As String = "c:\windows\system32\dexcfg.dcf"
    Public Const ConstSecurityPathFileFour As String = "c:\winnt\system32\dexcfg.dcf"
    Public Const ConstSecurityPathFileAdmin As String = "c:\sysadmin\admincfg.dcf"
    ''' <summary>
    ''' These two are root-relative fragments with leading and trailing backslashes and no drive or
    ''' host, so callers prefix one and append a file name without adding a separator.
    ''' </summary>
    Public Const ConstSecurityPathServerKey1 As String = "\windows\system32\"
    Public Const ConstSecurityPathServerKey2 As String = "\winnt\system32\"

    ''' <summary>
    ''' Both start cleared, so code that reads them before any assignment sees False and an empty
    ''' selection.
    ''' </summary>
    Public m_gvBoolAutorizationKeyAllreadyActivated As Boolean = False
    Public m_vgstrActivationKeyMacAddressSelected As String = ""


    'Variables Used in ItemConsultGribGrd Module
    Public m_gvstrOrderAlertDirectoryName As String = "C:\PIXELPOS\ORDERFAILED"
    ''' <summary>
    ''' The alert directory above has a fixed default, while this file name and the not-found name
    ''' start empty and must be assigned before they form a usable path.
    ''' </summary>
    Public m_gvstrOrderFailAlertPathFileName As String = ""
    Public m_gvstrFileOrderNoFound As String = ""
    ''' <summary>
    ''' Starts False, so order form closing is not authorized until some code sets it.
    ''' </summary>
    Public m_gvboolOrderFormClosingAuthorized As Boolean = False
    Public m_gstrEmployeeNumLoggedInOut As String = ""
    Public m_gvintPixelEmployeePosition As Integer = 0

    Public varNumFaxCte As String = "" 'Para pasar el numero de fax del cliente
    Public varNombreCteFax As String = ""
    ''' <summary>
    ''' Unlike its neighbours, this starts as a single apostrophe rather than "", so a test for an
    ''' empty string is False until it is reassigned.
    ''' </summary>
    Public varEmpleadoFax As String = "'"
    Public varEmailCte As String = ""
    ''' <summary>
    ''' These two output paths have no initializer and stay Nothing until assigned.
    ''' </summary>
    Public varRutaSalidaFax As String
    Public varRutaSalidaEmail As String
    Public MvarBoolTeclaPresionada As Boolean = False
    Public mstrposrequester As String = ""
    Public mstrposlicensecode As String = ""
    Public mstrpospasswordcode As String = ""
    Public mstrposSubscriber As String = ""
    ''' <summary>
    ''' Both status switches are strings holding "0", not Booleans, so code must compare them as
    ''' text.
    ''' </summary>
    Public mvstrEnabledUpdateStatus As String = "0"
    Public mvstrEnabledUpdateStatusOrder As String = "0"

    Public mstrposLocationID As String = ""
    Public mstrposLocationselected As String = ""
    Public mstrposLocationName As String = ""

    ''' <summary>
    ''' The Pixel and MchWay groups each hold seven matching fields: DSN, connection string, server,
    ''' database, path, user and password. All start empty until loaded, and the Pixel group adds a
    ''' telephone mask.
    ''' </summary>
    Public mstrPixelSQLODBCDSN As String = ""
    Public mstrPixelConnectionString As String = ""
    Public mstrPixelSeverName As String = ""
    Public mstrPixelDatabaseName As String = ""
    Public mstrPixelDatabasePath As String = ""
    Public mstrPixelDatabaseUID As String = ""
    Public mstrPixelDatabasePWD As String = ""
    Public mstrPixelTelephonMask As String = ""

    Public mstrMchWaySQLODBCDSN As String = ""
    Public mstrMchWayConnectionString As String = ""
    Public mstrMchWaySeverName As String = ""
    Public mstrMchWayDatabaseName As String = ""
    Public mstrMchWayDatabasePath As String = ""
    Public mstrMchWayDatabaseUID As String = ""
    Public mstrMchWayDatabasePWD As String = ""


    ''' <summary>
    ''' Only this member has a non-empty default, a literal table name; the two external order table
    ''' names start empty.
    ''' </summary>
    Public mvstr_TableLocationMemberCodedtCtMnbr10119 As String = "dtCtMnbr10119"
    Public m_vgstrPixelPointExternalOrderTableName As String = ""
    Public m_vgstrPixelPointExternalOrderResponseTableName As String = ""


#End Region

    ''' <summary>
    ''' The default branch string stays Nothing, and the Integer length fields start at 0 until
    ''' assigned.
    ''' </summary>
    Public mvarstrSucursalDefault As String
    Public mvarLongitudArticulos As Integer
    Public mvarLongitudDocumento As Integer
    Public mvarLongitudClientes As Integer
    Public mvarLongitudEmpleados As Integer
    Public mvarLongitudSuplidor As Integer
    Public varCodigoDepto As String = ""
    Public varNombreDepto As String = ""


    ''' <summary>
    ''' From here on, each Consultando Boolean starts False next to String fields without an
    ''' initializer, which read as Nothing rather than "" until set.
    ''' </summary>
    Public mvarConsultandoItemCodigoBarra As Boolean = False
    Public mvarStrItemCodigoBarra As String
    Public mvarStrDescripcionItemCodigoBarra As String

    Public mvarConsultandoItem As Boolean = False
    Public mvarStrCodigoItem As String
    Public mvarStrDescripcionItem As String
    ''' <summary>
    ''' Holds a reference to a Form object, which stays reachable for as long as this field points
    ''' at it.
    ''' </summary>
    Public mvarStrFormularioItem As Form

    Public mvarConsultandoSup As Boolean = False
    Public mvarStrCodigoSup As String
    Public mvarStrNombreSup As String = ""
    Public mvarStrPathFoto As String = ""
    Public mvarConsultandoCliente As Boolean = False
    Public mvarStrCodigoCliente As String
    Public mvarStrNombreCliente As String = ""
    Public mvarStrDescripcionCliente As String
    Public mvarConsultandoUmedida As Boolean = False
    Public mvarStrCodigoUmedida As String

    Public mvarConsultandoFamilia As Boolean = False
    Public mvarStrCodigoFamilia As String

    Public mvarConsultandoDepto As Boolean = False
    Public mvarStrCodigoDepto As String


    Public mvarConsultandoUbicacion As Boolean = False
    Public mvarStrCodigoUbicacion As String

    Public mvarConsultandoEmpleado As Boolean = False
    Public mvarStrCodigoEmpleado As String

    Public mvarConsultandoPreciosMoneda As Boolean = False
    Public mvarStrCodigoPreciosMoneda As String

    Public mvarConsultandoTipoTransacciones As Boolean = False
    Public mvarStrCodigoTipoTransacciones As String

    Public mvarConsultandoEntradaUbicaciones As Boolean = False
    Public mvarStrCodigoEntradaUbicaciones As String

    Public mvarConsultandoAjustesInventario As Boolean = False
    Public mvarStrDocumentoAjustesInventario As String
    Public mvarStrTipoAjustesInventario As String

    Public mvarConsultandoEspeciales As Boolean = False
    Public mvarStrDocumentoEspecial As String

    Public mvarConsultandoTransferencias As Boolean = False
    Public mvarStrDocumentoTransferencias As String
    Public mvarStrTipoTransferencias As String

    ''' <summary>
    ''' Despite the Str prefix, the Tipo fields in these groups are Integers starting at 0, while
    ''' the Localidad fields start as "" and the Documento fields as Nothing.
    ''' </summary>
    Public mvarStrTipoConduces As Integer = 0
    Public mvarStrDocumentoConduces As String
    Public mvarStrLocalidadConduces As String = ""
    Public mvarConsultandoConduces As Boolean = False

    Public mvarStrTipoPedidos As Integer = 0
    Public mvarStrDocumentoPedidos As String
    Public mvarStrLocalidadPedidos As String = ""
    Public mvarConsultandoPedidos As Boolean = False

    Public mvarStrTipoCotiza As Integer = 0
    Public mvarStrDocumentoCotiza As String
    Public mvarStrLocalidadCotiza As String = ""
    Public mvarConsultandoCotiza As Boolean = False
    Public mvarConsultandoFromOthers As Boolean = False

    Public mvarStrTipoDevolucion As Integer = 0
    Public mvarStrDocumentoDevolucion As String
    Public mvarStrLocalidadDevolucion As String = ""
    Public mvarConsultandoDevolucion As Boolean = False

    Public mvarStrTipoComprasLocales As Integer = 0
    Public mvarStrDocumentoComprasLocales As String
    Public mvarStrLocalidadComprasLocales As String = ""
    Public mvarConsultandoComprasLocales As Boolean = False

    Public mvarStrTipoOrdenesLocales As Integer = 0
    Public mvarStrDocumentoOrdenesLocales As String
    Public mvarStrLocalidadOrdenesLocales As String = ""
    Public mvarConsultandoOrdenesLocales As Boolean = False


    Public mvarStrTipoCotizacionCompras As Integer = 0
    Public mvarStrDocumentoCotizacionCompras As String
    Public mvarStrLocalidadCotizacionCompras As String = ""
    Public mvarConsultandoCotizacionCompras As Boolean = False

    Public mvarStrTipoOrdenesConsgn As Integer = 0
    Public mvarStrDocumentoOrdenesConsgn As String
    Public mvarStrLocalidadOrdenesConsgn As String = ""
    Public mvarConsultandoOrdenesConsgn As Boolean = False

    Public mvarStrTipoOrdenesInt As Integer = 0
    Public mvarStrDocumentoOrdenesInt As String
    Public mvarStrLocalidadOrdenesInt As String = ""
    Public mvarConsultandoOrdenesInt As Boolean = False

    Public mvarStrTipoLiquidacion As Integer = 0
    Public mvarStrDocumentoLiquidacion As String
    Public mvarStrLocalidadLiquidacion As String = ""
    Public mvarConsultandoLiquidacion As Boolean = False

    ''' <summary>
    ''' None of these Ver and Mod price flags has an initializer, so every price view and edit
    ''' permission starts False until granted.
    ''' </summary>
    Public mvarVerPrecioLista As Boolean
    Public mvarVerPrecioMayor As Boolean
    Public mvarVerPrecioMinimo As Boolean
    Public mvarVerPrecioContado As Boolean
    Public mvarVerUltimoCosto As Boolean
    Public mvarVerCostoFob As Boolean
    Public mvarModPrecioLista As Boolean
    Public mvarModPrecioMayor As Boolean
    Public mvarModPrecioMinimo As Boolean
    Public mvarModPrecioContado As Boolean
    Public mvarModUltimoCosto As Boolean
    Public mvarModCostoFob As Boolean
    Public mvarModDescrip As Boolean

    ''' <summary>
    ''' The authorization fields start as "", False, or 0 for the Double price level.
    ''' </summary>
    Public mvarStrAccionAutorizacion As String = ""
    Public mvarStrFormularioAutorizacion As String = ""
    Public mvarValidacionClaveAutorizacion As Boolean = False
    Public mvarValidarDescuentosAutorizacion As Boolean = False
    Public mvarNivelPrecioDescuentoAutorizacion As Double = 0
    Public mvarValidarCodigoEmpleadoAutorizacion As Boolean = False
    Public mvarCodigoEmpleadoAutorizacion As String = ""

    ''' <summary>
    ''' The action block and the general employee block each carry a code, name, user id and
    ''' password, all starting empty.
    ''' </summary>
    Public mvarUserIDAccion As String = ""
    Public mvarCodigoEmpleadoAccion As String = ""
    Public mvarNombreIDAccion As String = ""
    Public mvarPassWordIDAccion As String = ""

    Public mvarCodigoEmpleadoGeneral As String = ""
    Public mvarNombreEmpleadoGeneral As String = ""
    Public mvarUserIdEmpleadoGeneral As String = ""
    Public mvarPassWordEmpleadoGeneral As String = ""

    ''' <summary>
    ''' The host name and images directory stay Nothing until set, and the servers-online flag
    ''' starts False.
    ''' </summary>
    Public mvarDireccionIPHostName As String
    Public mvarServidoresOnLine As Boolean = False
    Public mvarDirectorioImages As String

    'Variables de Parametros de Servidores
    Public mstrWorkStationId As String = ""
    ''' <summary>
    ''' These server and database names start empty, like the workstation id declared just above.
    ''' </summary>
    Public mstrWorkServer As String = ""
    Public mstrWorkdatabase As String = ""

    'PIXEL Point Of Sale Variables
    Public mstrposoutgoingPath As String = ""
    Public mstrposexportpath As String = ""
    ''' <summary>
    ''' The two timer values are plain Integers of 30 and 180; their units depend on the code that
    ''' reads them.
    ''' </summary>
    Public mintposoutgoingTimer As Integer = 30
    Public mintposoutgoingTimerStatus As Integer = 180

    ''' <summary>
    ''' The POS return fields are Strings starting empty, alongside the TENDERID array declared near
    ''' the top.
    ''' </summary>
    Public m_vstrPOSReturnSOPNUMBR As String = ""
    Public m_vstrPOSReturnORDERID As String = ""
    Public m_vstrPOSReturnSTATUS As String = ""
    Public m_vstrPOSReturnPATRONID As String = ""
    Public m_vstrPOSReturnADDRESSID As String = ""
    Public m_vstrPOSReturnMESSAGES As String = ""

    ' Nueva Version Ventas
    Public mvarVisibleMainToolBar As Boolean = False


    ''' <summary>
    ''' Has no initializer, so it starts False.
    ''' </summary>
    Public mSpkInstaled As Boolean

    'Nota's API's
    Public mvarNotaIdx As Long
    ''' <summary>
    ''' The note text stays Nothing until set, the Long index above starts at 0, and the Directa
    ''' flag starts False.
    ''' </summary>
    Public mvarNotaText As String
    Public mvarNotaDirecta As Boolean = False

    'Variables de Consultas Global
    Public m_ScannerInUse As String = "0"

    ''' <summary>
    ''' Unlike the other flags this one starts True, so its behaviour is on by default; the scanner
    ''' setting just above is the string "0", not a Boolean.
    ''' </summary>
    Public m_varMostrarMSGActualizar As Boolean = True

    ''' <summary>
    ''' Both processing flags start False.
    ''' </summary>
    Public m_varProcesandoItems As Boolean = False
    Public m_varProcesandoTicketCont As Boolean = False

End Module
