''' <summary>
''' Declares the program's shared global state as Public fields and constants of a module, so every
''' module and form in the same assembly reads and writes them by bare name, with no instance. The
''' module has no access modifier and is therefore Friend, which keeps these members out of other
''' assemblies. Fields live for the whole process and nothing here resets them, so a value written
''' by one screen stays visible to every later reader until it is overwritten. Most entries are
''' grouped settings or flag-and-value pairs with starting defaults.
''' </summary>
Module ModuloVariables

    Public boolvarConsultado As Boolean = False

    Public vboolRetorningRefreshAfterSipUserEdit As Boolean = False

    ''' <summary>
    ''' Public Const values are fixed at compile time and copied into the code that uses them, so
    ''' changing one, or any constant below, means rebuilding that code.
    ''' </summary>
    Public Const vNumbersDigict As Long = 950558

    ''' <summary>
    ''' These are three separate String constants, so comparing or combining them with numbers needs
    ''' an explicit conversion.
    ''' </summary>
    Public Const keylicenseSec1 As String = "153", keylicenseSec2 As String = "230", keylicenseSec3 As String = "20"

    Public Const gStrConstDataBasePassword As String = "<database-password>"

    Public Const gstrConstVaxVoipLicensekey As String = "<vaxvoip-license-key>"

    ''' <summary>
    ''' Each pair names the same file and differs only in the Windows system directory root, one for
    ''' each common installation folder name.
    ''' </summary>
    Public Const ConstSecurityPathFileOne As String = "c:\windows\system32\ccdex.dil", ConstSecurityPathFileTwo As String = "c:\winnt\system32\ccdex.dil"

    Public Const ConstSecurityPathFileTree As String = "c:\windows\system32\dexcfg.dcf", ConstSecurityPathFileFour As String = "c:\winnt\system32\dexcfg.dcf"

    Public Const ConstSecurityPathFileAdmin As String = "c:\sysadmin\admincfg.dcf"

    ''' <summary>
    ''' These hold only directory suffixes that begin and end with a backslash, so a drive or server
    ''' prefix goes in front and a file name after.
    ''' </summary>
    Public Const ConstSecurityPathServerKey1 As String = "\windows\system32\", ConstSecurityPathServerKey2 As String = "\winnt\system32\"

    Public m_gvstrcustomerphotopath As String = "", vboolExecutingChangeInSIPAccount As Boolean = False, vboolExecutingQueryReturn As Boolean = False

    Public m_gvstrcustomernameselected As String = "", m_gvintfindingcustomernameselectedFrom As Integer = 0

    Public m_gvstrSipUserAcountselected As String = "", m_gvBoolAutorizationKeyAllreadyActivated As Boolean = False, m_vgstrActivationKeyMacAddressSelected As String = ""

    ''' <summary>
    ''' Only the directory has a default; the two file-name fields start as empty strings.
    ''' </summary>
    Public m_gvstrOrderAlertDirectoryName As String = "C:\PIXELPOS\ORDERFAILED", m_gvstrOrderFailAlertPathFileName As String = "", m_gvstrFileOrderNoFound As String = ""

    Public m_gvboolOrderFormClosingAuthorized As Boolean = False, m_gstrEmployeeNumLoggedInOut As String = ""

    Public m_gvintPixelEmployeePosition As Integer = 0

    ''' <summary>
    ''' varEmpleadoFax starts as a single apostrophe rather than an empty string, so a test for ""
    ''' is False until it is reassigned. varRutaSalidaFax has no initializer and starts as Nothing.
    ''' </summary>
    Public varNumFaxCte As String = "", varNombreCteFax As String = "", varEmpleadoFax As String = "'", varEmailCte As String = "", varRutaSalidaFax As String

    ''' <summary>
    ''' String fields without an initializer start as Nothing. VB's = operator treats Nothing as
    ''' equal to "", but member access such as .Trim or .Length on one throws
    ''' NullReferenceException.
    ''' </summary>
    Public boolVarBuscandoVendedor As Boolean, strVarNumeroBusquedaVendedor As String, strVarNombreBusquedaVendedor As String, strVarTelefonoBusquedaVendedor As String

    Public strVarFaxBusquedaVendedor As String, strVarEmailBusquedaVendedor As String, varRutaSalidaEmail As String

    Public MvarBoolTeclaPresionada As Boolean = False

    ''' <summary>
    ''' These fields and the Pixel and MchWay connection fields below all start as empty strings, so
    ''' they hold nothing usable until assigned at run time.
    ''' </summary>
    Public mstrposrequester As String = "", mstrposlicensecode As String = "", mstrpospasswordcode As String = "", mstrposSubscriber As String = ""

    Public mvstrEnabledUpdateStatus As String = "0", mvstrEnabledUpdateStatusOrder As String = "0", mstrposLocationID As String = "", mstrposLocationselected As String = "", mstrposLocationName As String = ""

    Public mstrPixelSQLODBCDSN As String = "", mstrPixelConnectionString As String = "", mstrPixelSeverName As String = "", mstrPixelDatabaseName As String = "", mstrPixelDatabasePath As String = ""

    Public mstrPixelDatabaseUID As String = "", mstrPixelDatabasePWD As String = "", mstrPixelTelephonMask As String = "", mstrMchWaySQLODBCDSN As String = ""

    Public mstrMchWayConnectionString As String = "", mstrMchWaySeverName As String = "", mstrMchWayDatabaseName As String = "", mstrMchWayDatabasePath As String = ""

    Public mstrMchWayDatabaseUID As String = "", mstrMchWayDatabasePWD As String = ""

    ''' <summary>
    ''' Only the first table name has a default; the two external-order table names start empty.
    ''' </summary>
    Public mvstr_TableLocationMemberCodedtCtMnbr10119 As String = "dtCtMnbr10119", m_vgstrPixelPointExternalOrderTableName As String = "", m_vgstrPixelPointExternalOrderResponseTableName As String = ""

    Public varCodigoDepto As String = "", varNombreDepto As String = ""

    ''' <summary>
    ''' Most of the following groups pair a Boolean that starts False with the code, name or
    ''' document strings that go with it. Strings without initializers start as Nothing.
    ''' </summary>
    Public mvarConsultandoItemCodigoBarra As Boolean = False, mvarStrItemCodigoBarra As String, mvarStrDescripcionItemCodigoBarra As String

    ''' <summary>
    ''' mvarStrFormularioItem holds a Form reference, not a string, despite its prefix, and starts
    ''' as Nothing.
    ''' </summary>
    Public mvarConsultandoItem As Boolean = False, mvarStrCodigoItem As String, mvarStrDescripcionItem As String, mvarStrFormularioItem As System.Windows.Forms.Form

    Public mvarConsultandoSup As Boolean = False, mvarStrCodigoSup As String, mvarStrNombreSup As String = "", mvarStrPathFoto As String = ""

    Public mvarConsultandoCliente As Boolean = False, mvarStrCodigoCliente As String, mvarStrNombreCliente As String = "", mvarStrDescripcionCliente As String

    Public mvarConsultandoUmedida As Boolean = False, mvarStrCodigoUmedida As String

    Public mvarConsultandoFamilia As Boolean = False, mvarStrCodigoFamilia As String

    Public mvarConsultandoDepto As Boolean = False, mvarStrCodigoDepto As String

    Public mvarConsultandoUbicacion As Boolean = False, mvarStrCodigoUbicacion As String

    Public mvarConsultandoEmpleado As Boolean = False, mvarStrCodigoEmpleado As String

    Public mvarConsultandoPreciosMoneda As Boolean = False, mvarStrCodigoPreciosMoneda As String

    Public mvarConsultandoTipoTransacciones As Boolean = False, mvarStrCodigoTipoTransacciones As String

    Public mvarConsultandoEntradaUbicaciones As Boolean = False, mvarStrCodigoEntradaUbicaciones As String, mvarConsultandoAjustesInventario As Boolean = False

    Public mvarConsultandoEspeciales As Boolean = False, mvarStrDocumentoAjustesInventario As String, mvarStrTipoAjustesInventario As String

    Public mvarStrDocumentoEspecial As String, mvarConsultandoTransferencias As Boolean = False, mvarStrDocumentoTransferencias As String, mvarStrTipoTransferencias As String

    ''' <summary>
    ''' The Tipo fields in this and the following groups are Integers starting at 0, even though
    ''' their names carry a Str prefix.
    ''' </summary>
    Public mvarStrTipoConduces As Integer = 0, mvarStrLocalidadConduces As String = "", mvarStrDocumentoConduces As String, mvarConsultandoConduces As Boolean = False

    Public mvarStrTipoPedidos As Integer = 0, mvarStrLocalidadPedidos As String = "", mvarStrDocumentoPedidos As String, mvarConsultandoPedidos As Boolean = False

    Public mvarStrTipoCotiza As Integer = 0, mvarStrLocalidadCotiza As String = "", mvarStrDocumentoCotiza As String, mvarConsultandoCotiza As Boolean = False, mvarConsultandoFromOthers As Boolean = False

    Public mvarStrTipoDevolucion As Integer = 0, mvarStrLocalidadDevolucion As String = "", mvarStrDocumentoDevolucion As String, mvarConsultandoDevolucion As Boolean = False

    Public mvarStrTipoComprasLocales As Integer = 0, mvarStrLocalidadComprasLocales As String = "", mvarStrDocumentoComprasLocales As String, mvarConsultandoComprasLocales As Boolean = False

    Public mvarStrTipoOrdenesLocales As Integer = 0, mvarStrLocalidadOrdenesLocales As String = "", mvarStrDocumentoOrdenesLocales As String

    Public mvarConsultandoOrdenesLocales As Boolean = False, mvarStrTipoCotizacionCompras As Integer = 0, mvarStrLocalidadCotizacionCompras As String = "", mvarStrDocumentoCotizacionCompras As String

    Public mvarConsultandoCotizacionCompras As Boolean = False, mvarStrTipoOrdenesConsgn As Integer = 0, mvarStrLocalidadOrdenesConsgn As String = "", mvarStrDocumentoOrdenesConsgn As String

    Public mvarConsultandoOrdenesConsgn As Boolean = False, mvarStrTipoOrdenesInt As Integer = 0, mvarStrLocalidadOrdenesInt As String = "", mvarStrDocumentoOrdenesInt As String

    Public mvarConsultandoOrdenesInt As Boolean = False, mvarStrTipoLiquidacion As Integer = 0, mvarStrLocalidadLiquidacion As String = "", mvarStrDocumentoLiquidacion As String

    Public mvarConsultandoLiquidacion As Boolean = False, mvarStrAccionAutorizacion As String = "", mvarStrFormularioAutorizacion As String = ""

    ''' <summary>
    ''' mvarNivelPrecioDescuentoAutorizacion is a Double starting at 0, so fractional values are
    ''' kept.
    ''' </summary>
    Public mvarValidacionClaveAutorizacion As Boolean = False, mvarValidarDescuentosAutorizacion As Boolean = False, mvarNivelPrecioDescuentoAutorizacion As Double = 0

    Public mvarValidarCodigoEmpleadoAutorizacion As Boolean = False, mvarCodigoEmpleadoAutorizacion As String = ""

    Public mvarUserIDAccion As String = "", mvarCodigoEmpleadoAccion As String = "", mvarNombreIDAccion As String = "", mvarPassWordIDAccion As String = ""

    Public mvarCodigoEmpleadoGeneral As String = "", mvarNombreEmpleadoGeneral As String = "", mvarUserIdEmpleadoGeneral As String = "", mvarPassWordEmpleadoGeneral As String = ""

    ''' <summary>
    ''' These view and edit flags have no initializer and start False, as every Boolean does.
    ''' </summary>
    Public mvarVerPrecioLista As Boolean, mvarVerPrecioMayor As Boolean, mvarVerPrecioMinimo As Boolean, mvarVerPrecioContado As Boolean, mvarVerUltimoCosto As Boolean, mvarVerCostoFob As Boolean

    Public mvarModPrecioLista As Boolean, mvarModPrecioMayor As Boolean, mvarModPrecioMinimo As Boolean, mvarModPrecioContado As Boolean, mvarModUltimoCosto As Boolean, mvarModCostoFob As Boolean, mvarModDescrip As Boolean
    '**************************************************************************************************************
    '********* definicion de estas variables para el funcionamiento del realtime online offline*********************
    '**************************************************************************************************************

    Public mvarServidoresOnLine As Boolean = False, mstrWorkStationId As String = "", mstrWorkServer As String = "", mstrWorkdatabase As String = ""

    ''' <summary>
    ''' The two timer integers start at 30 and 180; their units are not fixed here.
    ''' </summary>
    Public mstrposoutgoingPath As String = "", mstrposexportpath As String = "", mintposoutgoingTimer As Integer = 30, mintposoutgoingTimerStatus As Integer = 180

    Public m_vstrPOSReturnSOPNUMBR As String = "", m_vstrPOSReturnORDERID As String = "", m_vstrPOSReturnSTATUS As String = "", m_vstrPOSReturnPATRONID As String = ""

    Public m_vstrPOSReturnADDRESSID As String = "", m_vstrPOSReturnMESSAGES As String = ""

    '*******************************************************************************************

    Public mvarVisibleMainToolBar As Boolean = False, mvarstrSucursalDefault As String, mvarLongitudArticulos As Integer

    Public mvarLongitudDocumento As Integer, mvarLongitudClientes As Integer, mvarLongitudEmpleados As Integer, mvarLongitudSuplidor As Integer

    ''' <summary>
    ''' m_ScannerInUse keeps its flag as the text "0", so tests must compare strings, not numbers or
    ''' Booleans. mSpkInstaled starts False.
    ''' </summary>
    Public mvarDireccionIPHostName As String, mvarDirectorioImages As String, mSpkInstaled As Boolean, m_ScannerInUse As String = "0"

    ''' <summary>
    ''' Unlike most flags in this module, this one starts True.
    ''' </summary>
    Public m_varMostrarMSGActualizar As Boolean = True

    Public vstrSevidores As String, vstrServidorI As String, vstrServidorII As String, mvstrTipoParametroWorkStationId As String

    Public mstrServidorLogs As String

    Public m_varProcesandoItems As Boolean = False, m_varProcesandoTicketCont As Boolean = False

    ''' <summary>
    ''' mvarNotaIdx is a 64-bit Long starting at 0, and mvarNotaText starts as Nothing.
    ''' </summary>
    Public mvarNotaIdx As Long, mvarNotaText As String

    ''' <summary>
    ''' m_vintPOSReturnTENDERID is declared without a size, so it stays Nothing until an array is
    ''' assigned or ReDim sizes it. Indexing it before then throws NullReferenceException.
    ''' </summary>
    Public mvarNotaDirecta As Boolean = False, m_vintPOSReturnTENDERID() As Integer

End Module
