''' <summary>
''' Every member of a VB Module is shared. One copy exists for the whole process, and any code that
''' imports this namespace can use it without qualification. The initializers below run once, before
''' the module is first used. Values then persist across every form until something changes them.
''' Nothing here locks, so code that reads or writes these fields from background threads or
''' thread-pool timers has to coordinate that access itself.
''' </summary>
Module CCDExVariables
''' <summary>
''' The timer counters and totals here are Long (64 bits). Copying one into an Integer is a
''' narrowing conversion that throws OverflowException once the value passes Int32 range.
''' </summary>
Public varTimeCountForLogoffTimer As Long
''' <summary>
''' Each timer pair is a count and a total held in two Long fields with no initializer, so both
''' start at 0. Nothing here relates the two. A test written as count &gt;= total already holds at
''' start, since 0 &gt;= 0, until a nonzero total is assigned.
''' </summary>
Public varTimeTotalForLogoffTimer As Long
''' <summary>
''' This pair has the same count-and-total layout as the logoff pair above. These Long pairs differ
''' from varTimeCountForCallBackOrders and its total further down, which are Integer. Moving a value
''' from one kind to the other is a widening or narrowing conversion, depending on the direction.
''' </summary>
Public varTimeCountForCallBackRemainder As Long
Public varTimeTotalForCallBackRemainder As Long
Public varTimeCountForCallBackProgress As Long
Public varTimeTotalForCallBackProgress As Long
''' <summary>
''' Both ringing fields are Long and start at 0. The Queue field is a separate variable, so changing
''' one never changes the other.
''' </summary>
Public varRingingIncomingCall As Long
Public varRingingIncomingCallQueue As Long

''' <summary>
''' This Long is a separate variable from the gAvarConsItmSelected arrays. Resizing those arrays
''' does not update it.
''' </summary>
Public gAvarConstItmSelectedCount As Long

Public m_gvlongTimerForCallTransfer As Long
Public m_gvlongTimerForCallTransferOnQueue As Long
Public m_gvlongTimerForCallQueueRefresh As Long
''' <summary>
''' Counter and seconds fields come in pairs, one pair for status update and one for status show. As
''' Long they have wide headroom: Int64.MaxValue is about 9.2 × 10^18, so a counter bumped 1000
''' times a second would need roughly 292 million years to overflow.
''' </summary>
Public m_vlongCounterForStatusUpdate As Long
Public m_vlongTimeInSecondsForStatusUpdate As Long
Public m_vlongCounterForStatusShow As Long
Public m_vlongTimeInSecondsForStatusShow As Long

''' <summary>
''' A Boolean field with no initializer starts False, exactly like the fields below that spell out =
''' False. The missing initializer changes nothing for this flag.
''' </summary>
Public boolvarAdministradorGeneral As Boolean
''' <summary>
''' This String has no initializer, so it starts as Nothing, not "". In VB, Len of it returns 0 and
''' a comparison with = "" is True. Calling a member such as .Length or .Trim on it throws
''' NullReferenceException until a value is assigned.
''' </summary>
Public vartxtNombreUsuarioGeneralLogiado As String
''' <summary>
''' Both of these are declared Integer despite the txt prefix.
''' </summary>
Public vartxtNivelUsuarioGeneralLogiado As Integer
''' <summary>
''' This Integer has no initializer, so it starts at 0 like the fields that state = 0. It is a
''' separate variable from vartxtNivelUsuarioGeneralLogiado, and setting one level leaves the other
''' at whatever it held.
''' </summary>
Public vartxtNivelUsuarioLogiadoModulos As Integer
Public boolvarUsuarioEspecial As Boolean

''' <summary>
''' These login flags all start False. They are independent Booleans, so any combination of them can
''' hold at once. Nothing here keeps boolLoginUserShowMenu False while boolLoginUser is False.
''' </summary>
Public boolLoginUser As Boolean = False
Public boolLoginUserShowMenu As Boolean = False
Public boolLoginNivelAutorizado As Boolean = False
''' <summary>
''' This is declared Integer despite the bool prefix. It starts at 0, not False.
''' </summary>
Public boolVarLoginNivel As Integer = 0
Public boolVarLoginGarantizado As Boolean = False
Public boolLoginModulos As Boolean = False
Public boolUploadedTempList As Boolean = False
''' <summary>
''' Both Integer settings start at 0. Zero is an ordinary Integer value, so the value alone cannot
''' show whether 0 was loaded on purpose or the field was never set.
''' </summary>
Public m_gintvarAlohaItemPriceLeveType As Integer = 0
Public m_gintvarAuthorizationType As Integer = 0

''' <summary>
''' The working-database strings start as "" rather than Nothing, so string members can be called on
''' them before any value is loaded. The Integer options after them all start at 0.
''' </summary>
Public m_gvSTRWorkingDatabase_SQLServer_DSNname As String = ""
Public m_gvSTRWorkingDatabase_SQLServer_DSNuid As String = ""
Public m_gvSTRWorkingDatabase_SQLServer_DSNpwd As String = ""
''' <summary>
''' These options are Integer, not Boolean. If one is filled from a Boolean, VB stores True as -1,
''' not 1, and CBool turns any nonzero Integer back into True. A test written as = 1 and a test
''' written as &lt;&gt; 0 can therefore disagree for the same field.
''' </summary>
Public m_gvintWorkingDatabaseType_SQLServer_InitFile As Integer = 0
Public m_gvintWorkingDatabaseType_SQLServer_Access As Integer = 0
Public m_gvintWorkingStoreProc_SQLServer_Enabled As Integer = 0
Public m_gvintWorkingDatabaseType_SQLServer_ConnectionType As Integer = 0

Public m_gvboolDialerInitializedOnLine As Boolean = False

''' <summary>
''' These user, password, DSN, provider and name fields form a second set of connection settings.
''' They are separate from the m_gvSTRWorkingDatabase fields above and from the gStrConnectionString
''' fields further down, and assigning one set copies nothing into the others.
''' </summary>
Public m_gstrGlobalDBUserId As String = ""
Public m_gstrGlobalDBUserPWD As String = ""
Public m_gstrGlobalDBDSN As String = ""
Public m_gstrGlobalDBProvider As String = ""
Public m_gstrGlobalDBName As String = ""

''' <summary>
''' Four strings describe one product outside a sales location, and each has to be assigned on its
''' own. If only some are reassigned, a reader sees a code from one product next to a name left over
''' from another.
''' </summary>
Public m_gvstrProductCodeIdOutofSalesLocation As String = ""
Public m_gvstrProductNameOutofSalesLocation As String = ""
Public m_gvstrProductNoteOutofSalesLocation As String = ""
Public m_gvstrProductLocationOutofSalesLocation As String = ""
Public m_vintOrderTypeSelectedFromAgentDesktop As Integer = 0
Public m_gvstrGlobalNameSearchPhoneFromAgentDesktop As String = ""
''' <summary>
''' This is declared Boolean despite the int prefix.
''' </summary>
Public m_vintCallCenterDExProgramInitialized As Boolean = False
''' <summary>
''' The progressive and predictive parameters, AutoStart and Licensed included, are stored as
''' String. A flag held as text is tested by string comparison, so "1", "True" and "true" are three
''' different values. Under VB's default Option Compare Binary, the comparison is also
''' case-sensitive.
''' </summary>
Public m_gstrParametersCallProgressive As String = ""
Public m_gstrParametersCallProgressiveCampaign As String = ""
Public m_gstrParametersCallProgressiveAutoStart As String = ""
Public m_gstrParametersCallProgressiveLicensed As String = ""
Public m_gstrParametersCallPredictive As String = ""
Public m_gstrParametersCallPredictiveCampaign As String = ""
Public m_gstrParametersCallPredictiveAutoStart As String = ""
Public m_gstrParametersCallPredictiveLicensed As String = ""
Public m_lstrActivationKeyMacAddressSelectedPreview As String = ""
Public m_gvintDisableOutBoundStatusonDialer As Integer = 0
Public m_gvintAutoUnholdLineWhenlineclosed As Integer = 0
''' <summary>
''' There are nine comment-code strings, each its own field. Adding another code means adding
''' another field, and a loop cannot reach these by index.
''' </summary>
Public m_gvstrPixelKitchenCommentCode As String = ""
Public m_gvstrPixelPizzaCommentCode As String = ""
Public m_gvstrPixelBarCommentCode As String = ""
Public m_gvstrPixelGeneralCommentCode As String = ""
Public m_gvstrPixelRNCCommentCode As String = ""
''' <summary>
''' The Cambio500, Cambio1000 and Cambio2000 strings carry the number only in their names. There is
''' no array or lookup keyed by 500, 1000 or 2000, so code picks one by naming it directly.
''' </summary>
Public m_gvstrPixelBarCommentCambio500 As String = ""
Public m_gvstrPixelBarCommentCambio1000 As String = ""
Public m_gvstrPixelBarCommentCambio2000 As String = ""
Public m_gvstrPixelItemDuplicaPixelFree As String = ""

''' <summary>
''' Path and name are kept in separate fields. If they are joined into one file path,
''' System.IO.Path.Combine adds the directory separator when the path lacks a trailing one; plain
''' &amp; concatenation does not.
''' </summary>
Public gvstrMicrosDbPath As String = ""
Public gvstrMicrosDbName As String = ""
Public m_gvstrMicrosPOSDSN As String = ""
Public m_gvstrMicrosPOSUID As String = ""
Public m_gvstrMicrosPOSPWS As String = ""
Public m_gvstrMicrosEXTCHECKID As String = ""
Public m_gvstrMicrosOrderModeId As String = ""
Public m_gvintMicrosEnabledIM As Integer = 0
''' <summary>
''' There are nine numbered slots, each a name plus From and To integers, stored as separate fields
''' rather than an array. A tenth slot needs three more fields. An unused slot keeps an empty name
''' with From and To both 0.
''' </summary>
Public gvstrMicrosMenuOptionsluname1 As String = ""
''' <summary>
''' With From and To both 0, a range test From &lt;= x And x &lt;= To matches only x = 0. A slot
''' whose From exceeds its To matches nothing; for example, From 10 and To 5 rejects every value.
''' </summary>
Public gvintMicrosMenuOptionsluFrom1 As Integer = 0
Public gvintMicrosMenuOptionsluTo1 As Integer = 0
Public gvstrMicrosMenuOptionsluname2 As String = ""
Public gvintMicrosMenuOptionsluFrom2 As Integer = 0
Public gvintMicrosMenuOptionsluTo2 As Integer = 0
Public gvstrMicrosMenuOptionsluname3 As String = ""
Public gvintMicrosMenuOptionsluFrom3 As Integer = 0
Public gvintMicrosMenuOptionsluTo3 As Integer = 0
Public gvstrMicrosMenuOptionsluname4 As String = ""
Public gvintMicrosMenuOptionsluFrom4 As Integer = 0
Public gvintMicrosMenuOptionsluTo4 As Integer = 0
Public gvstrMicrosMenuOptionsluname5 As String = ""
Public gvintMicrosMenuOptionsluFrom5 As Integer = 0
Public gvintMicrosMenuOptionsluTo5 As Integer = 0
Public gvstrMicrosMenuOptionsluname6 As String = ""
Public gvintMicrosMenuOptionsluFrom6 As Integer = 0
Public gvintMicrosMenuOptionsluTo6 As Integer = 0
Public gvstrMicrosMenuOptionsluname7 As String = ""
Public gvintMicrosMenuOptionsluFrom7 As Integer = 0
Public gvintMicrosMenuOptionsluTo7 As Integer = 0
Public gvstrMicrosMenuOptionsluname8 As String = ""
Public gvintMicrosMenuOptionsluFrom8 As Integer = 0
Public gvintMicrosMenuOptionsluTo8 As Integer = 0
Public gvstrMicrosMenuOptionsluname9 As String = ""
Public gvintMicrosMenuOptionsluFrom9 As Integer = 0
Public gvintMicrosMenuOptionsluTo9 As Integer = 0

''' <summary>
''' This flag and the two Retorning refresh flags after m_gvstrItemCategorySelected start False and
''' are independent, so more than one can be True at once.
''' </summary>
Public m_gvboolRetorningRefreshAfterFindItemCategory As Boolean = False
''' <summary>
''' The item text values are held as String, price and quantity included. CDbl("") and CInt("")
''' throw InvalidCastException, while Val("") returns 0. The same empty field therefore gives an
''' error or a zero depending on which conversion is used.
''' </summary>
Public m_gvstrCtrlTextboxtxtItemCode As String = ""
Public m_gvstrCtrlTextboxtxtItemDesc As String = ""
Public m_gvstrCtrlTextboxtxtItemPrice As String = ""
Public m_gvstrCtrlTextboxtxtItemQty As String = ""
Public m_gvstrCtrlTextboxtxtItemMenu As String = ""
Public m_gvstrCtrlTextboxtxtItemOptions As String = ""
Public m_gvstrCtrlTextboxtxtItemSizeId As String = ""
Public m_gvstrCtrlTextboxtxtItemFree As String = ""
Public m_gvstrCtrlTextboxtxtItemTopping As String = ""
Public m_gvstrItemCategorySelected As String = ""
Public m_gvboolRetorningRefreshAfterSelectedCategory As Boolean = False
Public m_gvboolRetorningRefreshAfterUpdateItem As Boolean = False
Public m_vboolVoipStationRegisteredSuscessfull As Boolean = False
''' <summary>
''' Header and envelope pieces are separate strings. The opening pieces have separately stored
''' partners: EnvN1 with EnvN1Close, EnvBody with EnvBodyClose, and Envolope with EnvEnvolopeClose.
''' Nothing here pairs them, so any text assembled from them depends entirely on which pieces the
''' caller uses and in what order.
''' </summary>
Public m_vstrXmlOrderInterfaceHeader As String = ""
Public m_vstrOrderInterfaceDocxmlHeader As String = ""
Public m_vstrOrderInterfaceDocxmlEnvolope As String = ""
Public m_vstrOrderInterfaceDocxmlEnvBody As String = ""
Public m_vstrOrderInterfaceDocxmlEnvN1 As String = ""
Public m_vstrOrderInterfaceDocxmlEnvRequester As String = ""
Public m_vstrOrderInterfaceDocxmlEnvLicensed As String = ""
Public m_vstrOrderInterfaceDocxmlEnvPass As String = ""
Public m_vstrOrderInterfaceDocxmlEnvSubscriber As String = ""
Public m_vstrOrderInterfaceDocxmlEnvN1Close As String = ""
Public m_vstrOrderInterfaceDocxmlEnvBodyClose As String = ""
Public m_vstrOrderInterfaceDocxmlEnvEnvolopeClose As String = ""
''' <summary>
''' UseVariables is a String, not a Boolean, so any test of it is a text comparison.
''' </summary>
Public m_vstrOrderInterfaceDocxmlUseVariables As String = ""
''' <summary>
''' This is declared Integer despite the str prefix, so it holds a number, not text.
''' </summary>
Public m_gvstrCategoryTypeItemsToAdd As Integer = 0
Public m_gvstrCategoryTypeOptional As String = ""

Public m_gvstrLocationAddressMappingOnlineWeb As String = ""
Public m_gvstrLocationAddressMappingOnlineWebStart As String = ""
Public m_gvstrLocationAddressMappingOnlineWebEnd As String = ""
Public m_gvstrLocationAddressMappingOnlineWebSite As String = ""

''' <summary>
''' The interface settings, SendByWebservices included, are all text. The numeric Ato settings for
''' the same interface are the Integer fields further down, and the two groups are not linked.
''' </summary>
Public m_gvstrAlohaPOSMunchAwayOnlineInterface As String = ""
Public m_gvstrAlohaPOSMunchAwayOnlineInterfaceXmlPath As String = ""
Public m_gvstrAlohaPOSMunchAwayOnlineInterfaceWsOrderPath As String = ""
Public m_gvstrAlohaPOSMunchAwayOnlineInterfaceSendByWebservices As String = ""
Public m_gvstrAlohaPOSMunchAwayOnlineInterfaceUrlWebServices As String = ""


Public m_gvstrEnabledUpdatedAgentStatusLiveMonitoring As String = ""
Public m_gvstrEnabledUpdatedAgentIdleStatusLiveMonitoring As String = ""

''' <summary>
''' The selected payment values here are strings, while the PixelPoint payment and authorization
''' settings further down are Integer. A value moved between the two groups needs an explicit
''' conversion.
''' </summary>
Public m_gvstrPixelPaymentMethodCreditCardTypeSelectedPOSOnline As String = ""
Public m_gvstrPixelPaymentMethodCreditCardSelectedPOSOnline As String = ""
Public m_gvstrPixelPaymentMethodSelectedPOSOnline As String = ""
Public m_gvstrPixelPaymentMethodCreditCardTypeLinkPOSOnline As String = ""
Public m_gvstrPixelPaymentMethodCashTypeLinkPOSOnline As String = ""
Public m_gvintSendCreditCardInformationPOSOnline As Integer = 0
Public m_gvintUpdateAnswerDurationCallStation As Integer = 0

''' <summary>
''' This is declared Integer despite the str prefix.
''' </summary>
Public m_gvstrItemIntegrationMenuPriceFromListorMenu As Integer = 0
Public m_gvstrEnabledSendCallerIDPortCom As String = ""
Public m_vgApplyTaxExceptionByOrderTypeEnabled As String = ""
Public m_vgApplyTaxExceptionByOrderType As String = ""

''' <summary>
''' The total and counter for the order-status refresh are Integer. A counter increased once a
''' second would reach Int32.MaxValue (2,147,483,647) after about 68 years; at ten times a second,
''' after about 6.8 years.
''' </summary>
Public m_gvintTotalTimesUpdateOrderStatusWebSite As Integer = 0
Public m_gvintCounterUpdateOrderStatusWebSite As Integer = 0
''' <summary>
''' The show flag, times and counter for the add-new-customer label are independent. The flag does
''' not change when the counter reaches the times value unless code assigns it.
''' </summary>
Public m_gvboolShowLabelAddNewCustomer As Boolean = False
Public m_gvintTimesLabelAddNewCustomer As Integer = 0
Public m_gvintCounterLabelAddNewCustomer As Integer = 0
Public m_gvstrCampaignCustomDataview As String = ""
Public m_gvintRunningMenu_counter As Integer = 0

Public vgboolPOSTimerWSEnabled As Boolean = False
Public m_gvintEnabledShowTrnasferCallScreenLog As Integer = 0
Public m_gvintLoadCCDExWsPOSClient As Integer = 0

''' <summary>
''' Enabled, length and type are separate Integers, all starting at 0. If a length of 0 reaches Left
''' or String.Substring(0, 0), the result is an empty string rather than an error, so a zero length
''' does not fail on its own.
''' </summary>
Public m_gvintEnabledTruncateCallerIDinfo As Integer = 0
Public m_gvintLenghtTruncateCallerIDinfo As Integer = 0
Public m_gvintTruncateTypeCallerIDinfo As Integer = 0

''' <summary>
''' The discount-charge selection is spread over several fields: a finding flag, filter, name,
''' apply-by, a Double value, an Integer type, a String operation and an enabled flag. Each is
''' written separately, so a partial update leaves values from two selections side by side.
''' </summary>
Public m_gvbooldSelectedDiscountChargeFinding As Boolean = False
Public m_gvstrdSelectedDiscountChargeFindOpertionFilter As String = ""
Public m_gvstrdSelectedDiscountChargeName As String = ""
Public m_gvstrdSelectedDiscountChargeApplyBy As String = ""
''' <summary>
''' This is declared Double despite the str prefix. It starts at 0 and holds a numeric value.
''' </summary>
Public m_gvstrdSelectedDiscountChargeValue As Double = 0
''' <summary>
''' This field is an Integer, while the value just above is Double and the operation type just below
''' is String. The three are compared and converted in three different ways.
''' </summary>
Public m_gvintdSelectedDiscountChargeTypeCharge As Integer = 0
Public m_gvstrdSelectedDiscountChargeTypeOprtion As String = ""
Public m_gvbooldSelectedDiscountChargeEnabled As Boolean = False

Public m_gvintAlohaPOSMunchAwayOnlineInterfaceSendOrderAto As Integer = 0
Public m_gvintAlohaPOSMunchAwayOnlineInterfaceOrderModeAto As Integer = 0
Public m_gvintAlohaPOSMunchAwayOnlineInterfaceOrderStateAto As Integer = 0
Public m_gvintAlohaPOSMunchAwayOnlineInterfaceDeliveryNumberAto As Integer = 0

''' <summary>
''' All POS settings in this group are Integer and start at 0, the authorization time-out included.
''' A time-out of 0 is a valid Integer, and nothing in this module replaces it with another default.
''' </summary>
Public m_gvintPOSOnlineInterfaceInUse As Integer = 0
Public m_gvintPixelPointPOSSelectedPaymentMethod As Integer = 0
Public m_gvintPixelPointPOSCashPaymentMethod As Integer = 0
Public m_gvintPixelPointPOSSelectedAuthorizationType As Integer = 0
Public m_gvintPixelPointPOSAuthorizationTypeSales As Integer = 0
Public m_gvintPixelPointPOSAuthorizationTypePreSales As Integer = 0
Public m_gvintPixelPointPOSPaymentAuthorizationTimeOut As Integer = 0

Public strVarNombreCompanyReporte As String = ""
Public strVarDireccionCompanyReporte As String = ""
Public strVarTelefonoCompanyReporte As String = ""
Public strVarFaxCompanyReporte As String = ""
Public strVarCiudadCompanyReporte As String = ""
Public strVarRncCompanyReporte As String = ""
Public strVarEmailCompanyReporte As String = ""
Public strVarLogoCompanyReporte As String = ""

Public m_gstrEmailStatus As String = ""
''' <summary>
''' Today's date and time are also held as Date in m_gvdteTodayDate and m_gvdteTodayTime. The string
''' and Date forms are separate variables, so refreshing one leaves the other unchanged.
''' </summary>
Public m_gvstrTodayDate As String = ""
Public m_gvstrTodayTime As String = ""
''' <summary>
''' If this format string is empty when passed to Date.ToString, .NET uses the general "G" format.
''' An empty setting therefore still yields text rather than an error.
''' </summary>
Public m_gvstrGlobalConfigDateFormat As String = ""

Public m_vboolWithLoginMenuOptionSelected As Boolean = False

Public vcntSize As Integer = 0
Public m_vstrReportSelectedPath As String = ""
Public m_vintTypeSystemMonitoringPropietaryAsterisk As Integer = 0
Public m_vstrKeySystemMonitoringPropietaryAsterisk As String = ""
Public m_vstrKeySystemMonitoringPropietaryAsteriskWhisper As String = ""
Public m_vboolExcecutePropietaryAsteriskCommand As Boolean = False
Public m_vstrSqlLArrangementDetailNo As String = ""
Public m_vgintMSOutlookVersioninUse As Integer = 0
''' <summary>
''' The finding flag, start index and the To, Cc and Bcc strings are separate fields. The start
''' index begins at 0, which is also the first index of any zero-based .NET collection, so its value
''' alone does not show whether a search has run.
''' </summary>
Public m_vgboolAddressBookEmailFinding As Boolean = False
Public m_vgintAddressBookEmailFindStartFrom As Integer = 0
Public m_vgstrAddressBookEmailTo As String = ""
Public m_vgstrAddressBookEmailCc As String = ""
Public m_vgstrAddressBookEmailBcc As String = ""
Public m_vstrTableNameOrderAdmin As String = ""
Public m_vstrFieldListOrderAdmin As String = ""
Public m_vstrInitParameterVariableResolution As String = ""
Public m_vstrInitParameterVariableUpdateCustomerAddress As String = ""
Public m_vstrInitParameterVariableEnabledQueueLogin As String = ""
Public m_vstrInitParameterVariableNavigateCustomerAddress As String = ""
Public m_vstrInitParameterVariableNavigateLocationAddress As String = ""
Public m_vstrInitParameterVariableNavigateLocationCustomerDisplayAddress As String = ""
Public m_vstrInitParameterVariableNavigateDeliveryZoneAddress As String = ""

Public m_vstrCustomTableNameOrderAdmin As String = ""
Public m_vstrCustomFieldListOrderAdmin As String = ""
''' <summary>
''' The scheduler text fields start empty. The matching date and time fields are Date fields further
''' down, and those start at Date.MinValue instead.
''' </summary>
Public m_vstrAgentSchdulerId As String = ""
Public m_vstrAgentSchdulerName As String = ""
Public m_vstrAgentSchdulerShift As String = ""
''' <summary>
''' These are two independent break-time flags, so the payable flag can be True while the enabled
''' flag is False.
''' </summary>
Public m_vboolAgentSchdulerEnabledBreakTime As Boolean = False
Public m_vboolAgentSchdulerPayableBreakTime As Boolean = False
Public m_vstrAgentSchdulerNote As String = ""
Public m_vstrAgentSchdulerStation As String = ""
Public m_vstrAgentSchdulerRoleType As String = ""
''' <summary>
''' Creating and Done come as two Booleans per task, one pair for HollyDate and one for Agent.
''' Nothing links a pair, so all four combinations can be stored, both True included.
''' </summary>
Public m_vboolCreatingHollyDateScheduler As Boolean = False
Public m_vboolCreateHollyDateSchedulerDone As Boolean = False
Public m_vboolCreatingAgentScheduler As Boolean = False
Public m_vboolCreateAgentSchedulerDone As Boolean = False
Public m_vstrAsteriskMonitoringString As String = ""
Public m_vstrAsteriskQueueOnString As String = ""
Public m_vstrAsteriskQueueOffString As String = ""
Public m_vstrAsteriskUserExtensionMon As String = ""
Public m_gvboolAsteriskQueueEnabled As Boolean = False

Public vstrReportFileName As String = ""
Public vboolControlPropsFound As Boolean = False

''' <summary>
''' This is declared Integer despite the bool prefix. It starts at 0.
''' </summary>
Public vboolRemoteDialPadCalledFrom As Integer = 0
Public m_gstrSqlStringLvMonitorReport As String = ""
''' <summary>
''' Call station and acd routing each have a non-queue set and a Queue set, each made of two DNIS
''' strings and an active flag. The sets share no storage.
''' </summary>
Public m_vstrToURIDNISCallStation As String = ""
Public m_vstrToURIDNISacdRouting As String = ""
Public m_vboolAcdRoutingActive As Boolean = False
Public m_vstrToURIDNISCallStationQueue As String = ""
Public m_vstrToURIDNISacdRoutingQueue As String = ""
Public m_vboolAcdRoutingActiveQueue As Boolean = False

''' <summary>
''' Start and stop monitoring are two independent Booleans, so both can be True, or both False, at
''' the same moment.
''' </summary>
Public m_gboolStartServerMonitoring As Boolean = False
Public m_gboolStopServerMonitoring As Boolean = False
Public m_gboolDialerDialToActivated As Boolean = False
Public vboolSelectingCreditCardIni As Boolean = False
Public vboolSelectingCreditCardInfo As Boolean = False
Public vintSelectingCreditCardFrom As Integer = 0
Public vintSelectedCreditCardPaymentTp As Integer = 0
''' <summary>
''' The card details from here on are text. A String keeps leading zeros in numbers, dates and codes
''' that a numeric type would drop.
''' </summary>
Public vstrSelectedCreditCardPaymentDs As String = ""
Public vstrSelectedCreditCardTypeCd As String = ""
Public vstrSelectedCreditCardTypeDs As String = ""
Public vstrSelectedCreditCardName As String = ""
Public vstrSelectedCreditCardNumber As String = ""
Public vstrSelectedCreditCardDisplay As String = ""
Public vstrSelectedCreditCardDate As String = ""
Public vstrSelectedCreditCardCvv As String = ""
Public vstrSelectedCreditCardApproval As String = ""
Public vstrSelectedCreditCardCustomerPhone As String = ""
''' <summary>
''' Total and tax are Double, so decimal amounts are approximations: 0.1 + 0.2 gives
''' 0.30000000000000004, not 0.3. Applying Math.Round before comparing or displaying keeps that
''' difference from showing.
''' </summary>
Public vdblSelectedCreditCardTotal As Double = 0
Public vdblSelectedCreditCardTax As Double = 0
Public vstrSelectedCreditCardCustomerId As String = ""
Public vstrSelectedCreditCardFirstName As String = ""
Public vstrSelectedCreditCardLasttName As String = ""
Public vstrSelectedCreditCardEmail As String = ""
Public vstrSelectedCreditCardPaymentMethod As String = ""
Public vstrCreditCardProccessingParamUsuario As String = ""
Public vstrCreditCardProccessingParamPassword As String = ""
Public vstrCreditCardProccessingParamPaymentSystem As String = ""
Public vstrCreditCardProccessingParamFicode As String = ""
Public vstrCreditCardProccessingParamRef5 As String = ""
Public vstrCreditCardProccessingParamRef6 As String = ""
Public vstrCreditCardResponseEntityCode As String = ""
Public vstrCreditCardResponseTicketId As String = ""
Public vboolCreditCardResponseDone As Boolean = False
Public vboolCreditCardFindResponse As Boolean = False
Public vgstrLanguageIdDefault As String = ""
Public vstrStatusBarByteReceivedConference As String = ""
Public vstrStatusBarByteSentConference As String = ""
Public vcntCallStationPowerDialer As Integer = 0
Public vboolDialPhoneFromDialPad As Boolean = False
Public vstrNumberToDialFromDialPad As String = ""
Public vBoolNoExecuteWhileSearchInCombo As Boolean = False
Public vstrSipServerAccountSelected As String = ""
Public vstrSipServerAccountSelectedGroup As String = ""
Public vstrSipServerAccountSelectedCampaign As String = ""
Public vstrSipServerAccountSelectedDefault As String = ""
Public vstrSipUserSelectedGroupName As String = ""
Public vstrSelectedStoreLocationNameForKDS As String = ""
Public vstrSelectedStoreLocationIDForKDS As String = ""
Public vboolSelectCompanyInf As Boolean = False
Public vstrSelectedCompanyInf As String = ""
Public vstrSelectedCompanyId As String = ""
Public vboolSelectCustomerInvited As Boolean = False
Public vstrSelectedCustomerInvited As String = ""

Public vboolErrorOnTimerCycle As Boolean = False
''' <summary>
''' Both tax factors are Double and start at 0. Used as a multiplier before assignment, a factor
''' gives 0. Used as a divisor, Double division does not throw: 100 / 0.0 yields Infinity and 0 /
''' 0.0 yields NaN.
''' </summary>
Public srvarFactorTaxIncluded As Double = 0

Public srvarFactorTaxNoIncluded As Double = 0
Public gvBoolAutorizationKeyAllreadyActivated As Boolean = False
Public gvBoolLoadingCRMactivitiesFromCalendar As Boolean = False

''' <summary>
''' Both selection indexes start at 0, which is also the first index of a zero-based VB.NET array.
''' The starting value therefore looks the same as a selection of the first entry.
''' </summary>
Public gIncomingCallSelectedItemIndex As Integer = 0
Public gIncomingCallSelectedItemIndexArray As Integer = 0

''' <summary>
''' This field is a separate String from the array gAvarConsItmSelectedTableName and from
''' varConsItmSelectedTableName. The three names differ by a prefix only, and setting one leaves the
''' others unchanged.
''' </summary>
Public gvarConsItmSelectedTableName As String = ""
Public gvarConsItmDefaulWarehouse As String = ""
Public varRutaDatos As String = ""
''' <summary>
''' The four gIdx fields also start at 0, with the same ambiguity as the selection indexes above.
''' They are separate Integer variables, and resizing any array in this module does not change them.
''' </summary>
Public gIdxCallIdICall As Integer = 0
Public gIdxCallerIdICall As Integer = 0
Public gIdxCallerNameICall As Integer = 0
Public gIdxRingCountICall As Integer = 0

Public vgPDboolTimerCycleOpenDialNext As Boolean = False
Public vgPDboolTimerCycleCloseDialNext As Boolean = False
Public vgPDboolRefreshDetailsByNewOrders As Boolean = False
Public vgstrIdTask As String = ""
Public vgstrIdAppointment As String = ""
''' <summary>
''' This is declared Integer despite the str prefix.
''' </summary>
Public vgstrIdAppointmentType As Integer = 0
Public vgstrPhoneClientAppointment As String = ""
Public vgstrNameClientAppointment As String = ""
Public vgstrAccountClientAppointment As String = ""
Public vgstrAgentIdAppointment As String = ""
Public vgstrAgentUsrAppointment As String = ""
Public vgstrAgentNameAppointment As String = ""
Public vgstrAgentGroupAppointment As String = ""
Public vgstrAgentExtAppointment As String = ""
Public vgstrAgentEmailAppointment As String = ""
Public vgstrStatusAppointment As String = ""
''' <summary>
''' vgTimeAppointment is a String, while vgDateTimeAppointment further down is a Date. They are
''' separate variables and are not kept in step.
''' </summary>
Public vgTimeAppointment As String = ""
''' <summary>
''' The start, end and time start and end values are four Integers starting at 0. An interval whose
''' two ends are both 0 has zero length.
''' </summary>
Public vgnStartAppointment As Integer = 0
Public vgnEndAppointment As Integer = 0
Public vgnTimeStartAppointment As Integer = 0
Public vgnTimeEndAppointment As Integer = 0

Public vgstrActivationKeyMacAddressSelected As String = ""
''' <summary>
''' The enabled flag and the campaign table names, including the Back, Predictive and Selected
''' variants, are independent. The names keep their values when the flag turns False.
''' </summary>
Public vgboolEnabledClientTableNameByCampaign As Boolean = False
Public vgstrClientTableNameCampaign As String = ""
Public vgstrClientTableNameCampaignBack As String = ""
Public vgstrClientDetailsTableNameCampaign As String = ""
Public vgstrClientTableNameCampaignPredictive As String = ""
Public vgstrClientTableNameCampaignSelected As String = ""
''' <summary>
''' A creating flag and a created name come in pairs for menu, campaign and SIP account. The name
''' keeps its last value after the flag is cleared, unless code also resets it.
''' </summary>
Public vgstrNewMenuCrated As String = ""
Public vgboolCreatingNewMenu As Boolean = False
Public vgboolSettingListClientCampaignFilter As Boolean = False
Public vgboolCreatingNewCampaign As Boolean = False
Public vgstrNewCampaignCrated As String = ""
Public vgstrCampaignSettingFilter As String = ""
Public vgstrCampaignProfileSettingFilter As String = ""
''' <summary>
''' Both of these are declared Boolean despite the str prefix.
''' </summary>
Public vgstrCampaignSettingFilterPredictive As Boolean = False
Public vgstrCampaignSettingFilterVoiceMail As Boolean = False

Public vgboolCreatingNewSipAccount As Boolean = False
Public vgstrNewSipAccountCrated As String = ""

Public vgboolgCtrlFilterCampaignOnDialer1 As Boolean = False
Public vgboolgCtrlFilterCampaignOnDialer2 As Boolean = False
Public vgboolgCtrlFilterCampaignOnDialer3 As Boolean = False
''' <summary>
''' The custom settings come as a filter flag, three numbered flags, an unnumbered name and key, and
''' numbered name and key pairs 1 to 3. The unnumbered pair is separate from pair 1.
''' </summary>
Public vboolSettingCustomFilterClt As Boolean = False
Public vboolSettingCustom1 As Boolean = False
Public vboolSettingCustom2 As Boolean = False
Public vboolSettingCustom3 As Boolean = False
Public vstrSettingNameCustom As String = ""
Public vstrSettingKeyCustom As String = ""
Public vstrSettingNameCustom1 As String = ""
Public vstrSettingKeyCustom1 As String = ""
Public vstrSettingNameCustom2 As String = ""
Public vstrSettingKeyCustom2 As String = ""
Public vstrSettingNameCustom3 As String = ""
Public vstrSettingKeyCustom3 As String = ""
''' <summary>
''' The campaign custom string has on and deleted flags for the record and for its detail. On and
''' deleted are independent, so both can be True.
''' </summary>
Public vstrSettingCampaignCustom As String = ""
Public vboolSettingCampaignCustomOn As Boolean = False
Public vboolSettingCampaignCustomDeleted As Boolean = False
Public vboolSettingCampaignCustomDetailOn As Boolean = False
Public vboolSettingCampaignCustomDetailDeleted As Boolean = False

''' <summary>
''' Field-name strings for the customer and detail tables come first, then Display, Real and Size
''' strings for the selected detail table. The three Set strings are separate fields, so nothing
''' here keeps their contents aligned.
''' </summary>
Public vstrSettingFieldNameCustomerTable As String = ""
Public vstrSettingFieldNameDetailTable As String = ""
Public vstrSetListFieldDisplayDetailTableSelected As String = ""
Public vstrSetListFieldRealDetailTableSelected As String = ""
Public vstrSetListFieldSizeDetailTableSelected As String = ""
Public vboolSettingCustomDetailFilter As Boolean = False
Public vstrSettingNameCustomDetail As String = ""
Public vstrSettingKeyCustomDetail As String = ""

''' <summary>
''' The All flag and the four named campaign flags are independent Booleans. All being True does not
''' set any of the others.
''' </summary>
Public vboolAllCampaign As Boolean = False
Public vboolAllPharmacyCampaign As Boolean = False
Public vboolAllDishCampaign As Boolean = False
Public vboolAllAllProductCampaign As Boolean = False
Public vboolAllCobranzasCampaign As Boolean = False

Public vgboolIvrSystemActive As Boolean = False
Public vgboolSecurityIvrActive As Boolean = False
Public vgboolProccessCompletedVisaIvr As Boolean = False
Public vgboolProccessAbortedVisaIvr As Boolean = False
Public vgboolProccessStoppedByAgentVisaIvr As Boolean = False
''' <summary>
''' This is declared Integer despite the bool prefix.
''' </summary>
Public vgboolOrderFormRxCalledFrom As Integer = 0
''' <summary>
''' Each Visa IVR stage flag is a separate Boolean, so nothing here keeps only one stage active at a
''' time.
''' </summary>
Public vgboolGoodByeVisaIvr As Boolean = False
Public vgboolTimeoutVisaIvr As Boolean = False
Public vgboolPlayingWaveVisaIvr As Boolean = False
Public vgboolStartVisaIvr As Boolean = False
Public vgboolStartWelcomeVisaIvr As Boolean = False
Public vgboolStoppedWelcomeVisaIvr As Boolean = False
''' <summary>
''' The time-out and counter pairs are Integer and start at 0. A counter &gt;= time-out test is
''' already true at 0 &gt;= 0 until a time-out is assigned.
''' </summary>
Public vintTimeOutVisaIvr As Integer = 0
Public vintCounterTimeOutVisaIvr As Integer = 0
Public vintTimeOutInvalidDataVisaIvr As Integer = 0
Public vintCounterTimeOutInvalidDataVisaIvr As Integer = 0
Public vgboolStartCreditCardNumberVisaIvr As Boolean = False
Public vgboolStartExpirationDateVisaIvr As Boolean = False
Public vgboolStartCvvVisaIvr As Boolean = False
Public vgstrCreditCardNumberVisaIvr As String = ""
Public vgstrExpirationDateVisaIvr As String = ""
Public vgstrCvvVisaIvr As String = ""
''' <summary>
''' Validated and Invalid are separate Booleans for each input. With both False the input has
''' neither result, and nothing here prevents both from being True.
''' </summary>
Public vgboolCreditCardNumberVisaIvrValidated As Boolean = False
Public vgboolExpirationDateVisaIvrValidated As Boolean = False
Public vgboolCvvVisaIvrValidated As Boolean = False
Public vgboolCreditCardNumberVisaIvrInvalid As Boolean = False
Public vgboolExpirationDateVisaIvrInvalid As Boolean = False
Public vgboolCvvVisaIvrInvalid As Boolean = False
Public vgboolErrCreditCardNumberNotEncrypted As Boolean = False
Public vStrWelcomePlayWaveFile As String = ""
Public vStrCreditCardPlayWaveFile As String = ""
Public vStrExpDatePlayWaveFile As String = ""
Public vStrCvvPlayWaveFile As String = ""
Public vStrBadCreditCardPlayWaveFile As String = ""
Public vStrBadExpDatePlayWaveFile As String = ""
Public vStrBadCvvPlayWaveFile As String = ""
Public vStrTimeOutPlayWaveFile As String = ""
Public vStrGoodByePlayWaveFile As String = ""
Public vstrCryptoFileNameResults As String = ""

''' <summary>
''' These custom-IVR arrays are declared with no bounds. Each stays Nothing until ReDim gives it a
''' size, and indexing it, reading Length or looping over it before then throws
''' NullReferenceException. Each array is sized on its own, so nothing here keeps their lengths
''' equal.
''' </summary>
Public vgboolProccessCompletedCustomIvr() As Boolean
Public vgboolProccessAbortedCustomIvr() As Boolean
Public vgboolProccessStoppedByAgentCustomIvr() As Boolean
Public vgboolProccessAbortedCloseLineCustomIvr() As Boolean
Public vgboolGoodByeCustomIvr() As Boolean
Public vgboolTimeoutCustomIvr() As Boolean
Public vgboolPlayingWaveCustomIvr() As Boolean
Public vgboolStartCustomIvr() As Boolean
Public vgboolStartWelcomeCustomIvr() As Boolean
Public vgboolStoppedWelcomeCustomIvr() As Boolean
''' <summary>
''' ReDim arr(n) creates n + 1 elements, indexes 0 to n. ReDim without Preserve resets every
''' element, to 0 for the Integer arrays and to False for the Boolean ones. ReDim Preserve keeps
''' existing values but can change only the last dimension.
''' </summary>
Public vintTimeOutCustomIvr() As Integer
Public vintCounterTimeOutCustomIvr() As Integer
Public vintCounterGoodByeOnTimeOutCustomIvr() As Integer
Public vintTimeForGoodByeOnTimeOutCustomIvr() As Integer
Public vintTimeOutInvalidDataCustomIvr() As Integer
Public vintCounterTimeOutInvalidDataCustomIvr() As Integer
Public vgboolStartOrderNumberCustomIvr() As Boolean
Public vgboolStartExpirationDateCustomIvr() As Boolean
Public vgboolStartCvvCustomIvr() As Boolean
''' <summary>
''' After ReDim, the elements of this String array are Nothing, not "", until each one is assigned.
''' </summary>
Public vgstrOrderNumberCustomIvr() As String
Public vgboolOrderNumberCustomIvrValidated() As Boolean
Public vgboolOrderNumberCustomIvrInvalid() As Boolean
Public vgboolExpirationDateCustomIvrValidated() As Boolean
Public vgboolCvvCustomIvrValidated() As Boolean

Public vStrWelcomeCustomOrderPlayWaveFile As String = ""
Public vStrCustomOrderPlayWaveFile As String = ""
Public vStrBadCustomOrderPlayWaveFile As String = ""
Public vStrTimeOutCustomOrderPlayWaveFile As String = ""
Public vStrGoodByeCustomOrderPlayWaveFile As String = ""

Public vstrDefinedfieldTablename As String = ""
Public vstrDefinedfieldName As String = ""
Public vstrDefinedfieldCurrentLabel As String = ""
Public vstrDefinedfieldNewLabel As String = ""
Public vstrDefinedfieldIdLanguate As String = ""
Public vstrDefinedfieldCurrentValueOrderUserDefined1 As String = ""
Public vstrDefinedfieldCurrentValueOrderUserDefined2 As String = ""
Public vstrDefinedfieldCurrentValueOrderUserDefined3 As String = ""
Public vstrDefinedfieldCurrentValueOrderUserDefined4 As String = ""
Public vstrDefinedfieldCurrentValueOrderUserDefined5 As String = ""
Public vstrDefinedfieldCurrentValueOrderUserDefined6 As String = ""
Public vstrDefinedfieldCurrentValueCustomer1 As String = ""
Public vstrDefinedfieldCurrentValueCustomer2 As String = ""
Public vstrDefinedfieldCurrentValueCustomer3 As String = ""
Public vstrDefinedfieldCurrentValueCustomerCountry As String = ""
Public vstrDefinedfieldCurrentValueCustomerRegion As String = ""
Public vstrDefinedfieldCurrentValueCustomerCountryBill As String = ""
Public vstrDefinedfieldCurrentValueCustomerRegionBill As String = ""
Public vstrDefinedfieldCurrentValueCustomerUserDefined1 As String = ""
Public vstrDefinedfieldCurrentValueCustomerUserDefined2 As String = ""
''' <summary>
''' A Date field with no initializer starts as Date.MinValue. To test whether it has been set,
''' compare against Date.MinValue or Nothing; for Date these two are equal.
''' </summary>
Public vstrDefinedfieldCurrentDateValueOrderUserDefinedDate As Date
''' <summary>
''' Each survey window is an Init and End Date pair starting at Date.MinValue. A test Init &lt;= Now
''' And Now &lt;= End is False while End is still MinValue, since every current date is later than
''' MinValue.
''' </summary>
Public vdteAutoStartInitDateSurveyCampaignInbound As Date
Public vdteAutoStartEndDateSurveyCampaignInbound As Date
Public vdteAutoStartInitDateSurveyCampaignOutbound As Date
Public vdteAutoStartEndDateSurveyCampaignOutbound As Date
Public vboolfieldCurrentValueCustomerExist As Boolean = False
Public vstrfieldCurrentValueCustomerPhone As String = ""
Public vstrfieldCurrentValueCustomerName As String = ""
Public vstrfieldCurrentValueCustomerAddress1 As String = ""
Public vstrfieldCurrentValueCustomerAddress2 As String = ""
Public vstrfieldCurrentValueCustomerZipCode As String = ""
Public vstrfieldCurrentValueCustomerState As String = ""
Public vstrfieldCurrentValueCustomerCity As String = ""
Public vstrfieldCurrentValueCustomerEmail As String = ""
Public vstrfieldCurrentValueCustomerTaxId As String = ""
''' <summary>
''' The Bill address fields are separate from the non-Bill ones, so filling one set copies nothing
''' into the other.
''' </summary>
Public vstrfieldCurrentValueCustomerAddress1Bill As String = ""
Public vstrfieldCurrentValueCustomerAddress2Bill As String = ""
Public vstrfieldCurrentValueCustomerZipCodeBill As String = ""
Public vstrfieldCurrentValueCustomerStateBill As String = ""
Public vstrfieldCurrentValueCustomerCityBill As String = ""
Public vstrfieldCurrentValueCustomerEmailBill As String = ""
Public vstrfieldCurrentValueCustomerTaxIdBill As String = ""
Public vboolfieldCurrentValueCustomerPowerInbound As Boolean = False
Public vboolDialerAllreadyRunning As Boolean = False

''' <summary>
''' This flag is separate from vboolDialerAllreadyRunning, so either one can be True without the
''' other.
''' </summary>
Public vboolDialerAllreadyRunningAborting As Boolean = False

Public vboolActivateLocalPathListTemp As Boolean = False

''' <summary>
''' This is declared String despite the bool prefix. It starts as an empty string rather than False.
''' </summary>
Public vboolStartUpStatusOn As String = ""

Public vBoolMdiPrincipalLoadAllreadyDone As Boolean = False
''' <summary>
''' The auto campaign flag and name come first, then started flags for predictive, progressive and
''' preview. All are independent, so more than one can be True at once.
''' </summary>
Public vBoolAutoCampaignActivated As Boolean = False
Public vstrNameAutoCampaignActiavated As String = ""
Public vgBoolPredictiveDialerRunningCampaign As Boolean = False
Public vgBoolPredictiveDialerCampaignStarted As Boolean = False
Public vgBoolProgressiveDialerCampaignStarted As Boolean = False
''' <summary>
''' This wrap-up time is an Integer, separate from the Long timer counters. It stays 0 until set.
''' </summary>
Public m_gvintCampaignAgentWrapupTimeForCallType As Integer = 0
Public vgBoolProgressiveWrapTimeStarted As Boolean = False
Public vgBoolPreviewDialerCampaignStarted As Boolean = False
Public vBoolDialerVersionVoIpActivated As Boolean = False
Public gvboolVoIPDialerActivatedOn As Boolean = False
Public vgBoolPredictiveDialerCampaignNotifyerOff As Boolean = False
Public vgstrRunningCampaignName As String = ""

Public vstrGeneralNotifyInternalMailTo As String = ""
Public vstrGeneralNotifyInternalMailFrom As String = ""
Public vstrGeneralNotifyInternalMailSubject As String = ""
Public vstrGeneralNotifyInternalMailNote As String = ""
Public vstrGeneralUserLoggedInternalMail As String = ""
Public vstrGeneralUserPathInternalMail As String = ""
Public vstrGeneralUserMessageFileInternalMail As String = ""
Public vBoolMessageActiveFromInternalMail As Boolean = False
Public vBoolViewAllUserOnMessageActiveFromInternalMail As Boolean = False

''' <summary>
''' Running, stop and paused are three separate Booleans. Stop and paused can both be True, since
''' nothing here makes them exclusive.
''' </summary>
Public vboolCampignScriptIsRunning As Boolean = False
Public vboolCallRunningCampignScriptStop As Boolean = False
Public vboolCallRunningCampignScriptPaused As Boolean = False
Public vstrCampaignScriptTableName As String = ""
Public vstrCampaignScriptId As String = ""
Public vstrCampaignScriptDescription As String = ""
Public vstrCampaignScriptIdOutBound As String = ""
Public vstrCampaignScriptDescriptionOutBound As String = ""
Public vstrCampaignScriptIdInBound As String = ""
Public vstrCampaignScriptDescriptionInBound As String = ""
Public vboolActivateCampaignScriptInBound As Boolean = False
Public vboolActivateCampaignScriptOutBound As Boolean = False
''' <summary>
''' The next, previous and current question numbers start at 0. They are separate Integers, so
''' moving one does not move the others.
''' </summary>
Public vintScriptNextQuestionNumber As Integer = 0
Public vintScriptPreviousQuestionNumber As Integer = 0
Public vintScriptActuallyQuestionNumber As Integer = 0
Public vscriptingOwnHeight As Integer = 0
Public vscriptingloadedHeight As Integer = 0
Public vscriptingloadedWith As Integer = 0
Public vscriptingloadedTop As Integer = 0
Public vscriptingloadedLeft As Integer = 0

Public vboolCampignSurveyIsRunning As Boolean = False
Public vstrCampaignSurveyDeSurveyion As String = ""
Public vstrCampaignSurveyIdResultRuning As String = ""
Public vStrCampignSurveyIdRunning As String = ""
Public vboolCallRunningCampignSurveyStop As Boolean = False
Public vboolCallRunningCampignSurveyPaused As Boolean = False
Public vstrCampaignSurveyTableName As String = ""
Public vstrCampaignSurveyId As String = ""
Public vstrCampaignSurveyDescription As String = ""
Public vstrCampaignSurveyIdOutBound As String = ""
Public vstrCampaignSurveyDescriptionOutBound As String = ""
Public vstrCampaignSurveyIdResultOutBound As String = ""
Public vstrCampaignSurveyIdInBound As String = ""
Public vstrCampaignSurveyDescriptionInBound As String = ""
Public vstrCampaignSurveyIdResultInBound As String = ""
Public vboolActivateCampaignSurveyInBound As Boolean = False
Public vboolActivateCampaignSurveyOutBound As Boolean = False
Public vboolActivatedByTimerCampaignSurveyInBound As Boolean = False
Public vboolActivatedByTimerCampaignSurveyOutBound As Boolean = False
Public vintSurveyNextQuestionNumber As Integer = 0
Public vintSurveyPreviousQuestionNumber As Integer = 0
Public vintSurveyActuallyQuestionNumber As Integer = 0
Public vSurveyingOwnHeight As Integer = 0
Public vSurveyingloadedHeight As Integer = 0
Public vSurveyingloadedWith As Integer = 0
Public vSurveyingloadedTop As Integer = 0
Public vSurveyingloadedLeft As Integer = 0
Public vintSurveyActuallyResponseId As Integer = 0

''' <summary>
''' The history settings are a table name, display, real, length and position strings, a start date
''' held as String, and a QtyCols Integer. QtyCols is not computed from the strings here, so code
''' that relies on the two agreeing must set both.
''' </summary>
Public gvfrmSttusCampaingHistoryTalbleName As String = ""
Public gvfrmSttusCampaingHistoryDisplayFields As String = ""
Public gvfrmSttusCampaingHistoryRealFields As String = ""
Public gvfrmSttusCampaingHistoryLenghtFields As String = ""
Public gvfrmSttusCampaingHistoryPositionFields As String = ""
Public gvfrmSttusCampaingHistoryStartFromDate As String = ""
Public gvfrmSttusCampaingHistoryQtyCols As Integer = 0
Public gvfrmClientCampaingStationTalbleName As String = ""
Public gvfrmClientCampaingStationDisplayFields As String = ""
Public gvfrmClientCampaingStationRealFields As String = ""
Public gvfrmClientCampaingStationLenghtFields As String = ""
Public gvfrmClientCampaingStationPositionFields As String = ""
Public gvfrmClientCampaingStationStartFromDate As String = ""
Public gvfrmClientCampaingStationQtyCols As Integer = 0
Public gvfrmAgentCampaingResultTalbleName As String = ""
Public gvfrmAgentCampaingResultDisplayFields As String = ""
Public gvfrmAgentCampaingResultRealFields As String = ""
Public gvfrmAgentCampaingResultLenghtFields As String = ""
Public gvfrmAgentCampaingResultPositionFields As String = ""
Public gvfrmAgentCampaingResultStartFromDate As String = ""
Public gvfrmAgentCampaingResultQtyCols As Integer = 0
Public gvfrmAgentCampaingResultStatusToEvaluateInTotals As String = ""

''' <summary>
''' These arrays are also unsized and stay Nothing until ReDim. The call id, caller id, caller name
''' and ringing lists are separate arrays. Code that grows or shrinks one has to resize the others
''' to the same length before reading them at the same index.
''' </summary>
Public gArrayCallIdIncomingCallList() As String
Public gArrayCallerIdIncomingCallList() As String
Public gArrayCallerNameIncomingCallList() As String
Public gArrayRingingIncomingCallList() As String
''' <summary>
''' The Backup arrays are separate variables. Assigning one array to another in VB.NET copies the
''' reference, not the elements, so a backup taken by plain assignment changes along with the
''' original. Array.Copy or Clone gives an independent copy.
''' </summary>
Public gArrayCallIdIncomingCallListBackup() As String
Public gArrayCallerIdIncomingCallListBackup() As String
Public gArrayCallerNameIncomingCallListBackup() As String
Public gArrayRingingIncomingCallListBackup() As String
''' <summary>
''' Date arrays sized by ReDim start with every element at Date.MinValue until assigned.
''' </summary>
Public gArrayRingingStartIncomingCallList() As Date
Public gArrayRingingStartIncomingCallListSelected() As Date
Public gArrayRingingEndIncomingCallListSelected() As Date
Public gArrayResultIncomingCallListSelected() As String
''' <summary>
''' A Windows Forms ListBox held in a module field. Nothing here creates it, so it is Nothing until
''' assigned. Like any control, its items should be read and changed only on the thread that created
''' it.
''' </summary>
Public vstrArrayFreeStationList As ListBox
''' <summary>
''' This ListBox is also Nothing until assigned, and it is a separate control reference from
''' vstrArrayFreeStationList.
''' </summary>
Public vstrArrayFreeStationBeingDialedList As ListBox

''' <summary>
''' These queue arrays repeat the incoming-call arrays as separate storage. They are unsized until
''' ReDim, and changes to one set never reach the other.
''' </summary>
Public gArrayCallIdIncomingCallListQueue() As String
Public gArrayCallerIdIncomingCallListQueue() As String
Public gArrayCallerNameIncomingCallListQueue() As String
Public gArrayRingingIncomingCallListQueue() As String
''' <summary>
''' After ReDim, these Date arrays also start with every element at Date.MinValue, like the
''' non-queue Date arrays.
''' </summary>
Public gArrayRingingStartIncomingCallListQueue() As Date
Public gArrayRingingStartIncomingCallListSelectedQueue() As Date
Public gArrayRingingEndIncomingCallListSelectedQueue() As Date
Public gArrayResultIncomingCallListSelectedQueue() As String

''' <summary>
''' These are declared As Date despite the str prefix. They start at Date.MinValue, not at an empty
''' string.
''' </summary>
Public strVarParametroF1 As Date
Public strVarParametroF2 As Date
Public m_glngEmailSendingId As Long
Public vgDateTimeAppointment As Date
''' <summary>
''' A Date always carries a time part. Date.Today gives midnight, while Now includes the current
''' time. If one of these fields is filled from Now, an = comparison against Date.Today is False
''' except at exactly midnight.
''' </summary>
Public m_gvdteTodayDate As Date
Public m_gvdteTodayTime As Date
''' <summary>
''' This is a Const, not a field. The 0 is compiled into each use and cannot be changed at run time,
''' unlike vglobalPhoneLenghtToDial, which is a settable Long.
''' </summary>
Public Const m_cintPhoneLenghtToDialDefault As Integer = 0

''' <summary>
''' The scheduler date, start, end and break times are separate Date fields. Each starts at
''' Date.MinValue until assigned, and setting the date does not move the times.
''' </summary>
Public m_vdteAgentSchdulerDate As Date
Public m_vdteAgentSchdulerStartTime As Date
Public m_vdteAgentSchdulerEndTime As Date
Public m_vdteAgentSchdulerStartBreakTime As Date
Public m_vdteAgentSchdulerEndBreakTime As Date
Public m_vdteHollyDateSchdulerDate As Date
''' <summary>
''' The four inbound counts are Long and start at 0. Dividing two Longs with / yields a Double, so a
''' zero denominator gives NaN or Infinity. The \ operator does integer division and throws
''' DivideByZeroException on zero.
''' </summary>
Public m_vcntCountForTotalOfferedCallsInbound As Long
Public m_vcntCountForTotalHandlinCallsInbound As Long
Public m_vcntCountForTotalRejectedCallsInbound As Long
Public m_vcntCountForTotalAdbandoneCallsInbound As Long
''' <summary>
''' Both are Long and stay 0 until set. Passing them where an Integer is expected needs an explicit
''' conversion.
''' </summary>
Public m_gintInitListenerPort As Long
Public m_gintInitSpeakerPort As Long

Public vgboolDialerRegisterOnline As Boolean = False
Public vgboolAllowNewSurveyCampaign As Boolean = False
Public vgintNewSurveyCampaignType As Integer = 0

Public vboolDialerNoActionTimeZone As Boolean = False
''' <summary>
''' This is declared Integer despite the bool prefix.
''' </summary>
Public vboolDialPadOnDishOrderFormCalledFrom As Integer = 0

Public vboolStationMonitorFilled As Boolean = False
Public vboolTimerStationFreeRunning As Boolean = False
Public vboolActivateAutoCampaignThreadRunning As Boolean = False

Public v_gintPixelFiscalSalesTypeDelivery As Integer = 0
Public v_gintPixelFiscalSalesTypeTakeOut As Integer = 0
Public gridfilaFactura As Integer = 0

''' <summary>
''' These per-entry arrays are unsized until ReDim. The scalar flags with the same names minus Arr,
''' declared further down, are separate variables, so setting an element here never changes them.
''' </summary>
Public vgboolArrPDIncomingcallDetectedTimerStarted() As Boolean
Public vgboolArrPDIncomingcallDetectedTimerStartedLocal() As Boolean
Public vgboolArrPDIncomingcallProcessingTimerStarted() As Boolean
Public vgboolArrPDIncomingcallProcessingTimerStartedLocal() As Boolean
Public vboolArrPDIncomingcallDetectedDialogBoxLoaded() As Boolean
Public vgboolArrPDIncomingcallProccessedTimerStarted() As Boolean
Public vgboolArrPDIncomingcallProccessedTimerStartedLocal() As Boolean

''' <summary>
''' These further per-entry Boolean arrays are unsized until ReDim. Their lengths are not tied to
''' the incoming-call string arrays.
''' </summary>
Public vgboolArrPDIncomingcallDetectedTimerNotifying() As Boolean
Public vgboolArrPDIncomingcallDetectedTimerNotifyingBack() As Boolean

Public vgboolArrCICIncomingcallDetectedTimerWaitForResponse() As Boolean
Public vgboolArrPDIncomingcallDetectedTimerAnswerCall() As Boolean
Public vgboolArrPDIncomingcallDetectedTimerRejectCall() As Boolean
Public vgboolArrPDIncomingcallDetectedTimerRemoteAttendedCall() As Boolean

''' <summary>
''' Long is 64-bit in VB.NET. Narrowing these to Integer throws OverflowException for values outside
''' Int32 range.
''' </summary>
Public MyEventMakeCalldwParam2 As Long
Public MyEventDropCalldwParam2 As Long
Public MyEventMDevStateRingingdwParam3 As Long

''' <summary>
''' This field starts at 0, the same value as m_cintPhoneLenghtToDialDefault, only because both are
''' zero. The field is not initialized from the constant, so changing the constant leaves this
''' field's start value at 0.
''' </summary>
Public vglobalPhoneLenghtToDial As Long

''' <summary>
''' These item arrays are unsized and stay Nothing until ReDim, and each one is resized separately.
''' Quantity, price, cost and total values are Double, which is binary floating point. Sums built
''' from them can differ slightly from exact decimal amounts, so compare them after rounding rather
''' than with =.
''' </summary>
Public gAvarConsItmSelectedItemId() As String
Public gAvarConsItmSelectedItemDs() As String
Public gAvarConsItmSelectedItemUnitMs() As String
Public gAvarConsItmSelectedItemQty() As Double
Public gAvarConsItmSelectedItemPrc() As Double
Public gAvarConsItmSelectedItemSh() As Double
Public gAvarConsItmSelectedItemTt() As Double
Public gAvarConsItmSelectedItemDoss() As String
Public gAvarConsItmSelectedItemRxCd() As String
Public gAvarConsItmSelectedItemRxNm() As String
Public gAvarConsItmSelectedItemFm() As String
Public gAvarConsItmSelectedItemCst() As Double
Public gAvarConsItmSelectedItemMgend() As Double
Public gAvarConsItmSelectedItemMgenp() As Double
Public gAvarConsItmSelectedItemTtCst() As Double
Public gAvarConsItmSelectedItemTtBen() As Double
Public gAvarConsItmSelectedItemTtPBen() As Double
Public gAvarConsItmSelectedItemFreeSh() As Boolean
Public gAvarConsItmSelectedItemTst() As Double
Public gAvarConsItmSelectedItemTtBenSlsm() As Double
Public gAvarConsItmSelectedItemTtPBenSlsm() As Double
Public gAvarConsItmSelectedTableName() As String
Public gAvarConsItmSelectedDaysToRefill() As String
Public gAvarConsItmSelectedDaysToCallBack() As String
Public gAvarConsItmSelectedRxFreeShDefault() As Boolean
Public gAvarConsItmSelectedItemTtTax() As Double
''' <summary>
''' The name is spelled Pyament here but TaxPayment in varConsItmSelectedItemTtTaxPayment. A text
''' search for one spelling does not find the other.
''' </summary>
Public gAvarConsItmSelectedItemTtTaxPyament() As Boolean
Public gAvarConsItmSelectedItemTtTaxIncluded() As Boolean
Public gAvarConsItmSelectedItemTtTaxPlan() As String
Public varCntNumbersToDial As Long
Public varIndiceNumbersToDial As Long
Public varDialedNumbers As Long

Public vstrGeneralActiveForm As String = ""
Public vstrActiveFormOnDialer As String = ""
Public vstrActiveFormOnDialerProc As String = ""
Public vstrActiveFormOnDialerCustomerService As String = ""
Public vstrPathDirSelectedToExportWav As String = ""

''' <summary>
''' These are two separate String arrays, unsized until ReDim. Pairing a location id with its
''' connection string by index works only while both arrays have the same length.
''' </summary>
Public gStrLocationIDConnStringAto() As String
Public gStrConnectionStringAto() As String
Public gStrConnectionStringDB1 As String = ""
Public gStrConnectionStringDB2 As String = ""
Public gStrConnectionStringDB3 As String = ""
Public gStrConnectionStringDBTmp As String = ""
Public gStrConnectionStringDBExport As String = ""
Public gStrConnectionStringDBOnline As String = ""
Public gStrConnectionStringPlaceOrderOnline As String = ""

Public gvExportAgentCommissionsEnabled As Boolean = False
''' <summary>
''' This array and the scalar flag on the next line are independent. Stopping one does not stop the
''' other.
''' </summary>
Public vboolArrExitIncomingcallPopupRingingStop() As Boolean
Public vboolExitIncomingcallPopupRingingStop As Boolean = False
Public vgboolPDIncomingcallDetectedTimerStarted As Boolean = False
Public vgboolPDIncomingcallDetectedTimerStartedLocal As Boolean = False
Public vgboolPDIncomingcallProcessingTimerStarted As Boolean = False
Public vgboolPDIncomingcallProcessingTimerStartedLocal As Boolean = False
Public vboolPDIncomingcallDetectedDialogBoxLoaded As Boolean = False
Public vgboolPDIncomingcallProccessedTimerStarted As Boolean = False
Public vgboolPDIncomingcallProccessedTimerStartedLocal As Boolean = False
Public vgboolPDIncomingcallDetectedTimerNotifying As Boolean = False
Public vgboolPDIncomingcallDetectedTimerNotifyingBack As Boolean = False
Public vgboolCICIncomingcallDetectedTimerWaitForResponse As Boolean = False
Public vgboolPDIncomingcallDetectedTimerAnswerCall As Boolean = False
Public vgboolPDIncomingcallDetectedTimerRejectCall As Boolean = False
Public vgboolPDIncomingcallDetectedTimerRemoteAttendedCall As Boolean = False

Public vboolRunningIncomingCallPad As Boolean = False
Public vboolRunningNewOrderNotify As Boolean = False
Public vstrNumberDialingNowDialPadRemote As String = ""
Public vstrLastphonenumberOnIncomingCall As String = ""
Public vBoolClientMasterCalledFromDialer As Boolean = False
Public vBoolAgentBrowserCalledFromDialer As Boolean = False
Public vboolCFGOnCallRingingDoubleLineNotAcceptSetLocMsg As Boolean = False
Public vboolOnCallRingingDoubleLineMsgDisplayed As Boolean = False
Public vboolOnCallRingingDoubleLineDescartedOnOfferingMsg As Boolean = False
Public vboolAgentWebBrowserAdminUser As Boolean = False
Public vBoolUsingTapiEx As Boolean = False
Public varNoActionTakenDialerActivate As Boolean = False
Public varNoActionTakenDialerTalking As Boolean = False
Public varNoActionTakenDialerRunningCampaing As Boolean = False
Public varHangUpOnStopDialerFromStatusRunningCampaing As Boolean = False
Public vboolOnStopDialerFromStatusRunningCampaing As Boolean = False
Public vboolRemoteHangUpPhoneByAgent As Boolean = False
Public varCallTalkRunCustomServiceCampaing As Boolean = False
Public vDialerRunningExternalAplication As Boolean = False
''' <summary>
''' Answer, Reject and Hold for the second ringing line are separate Booleans, so more than one can
''' be True at once.
''' </summary>
Public vboolOnAnotherCallRingingDoubleLineToMsg As Boolean = False
Public vboolGlobalVoipDialerHangupActiveCall As Boolean = False
Public vboolOnAnotherCallRingingDoubleLine As Boolean = False
Public vboolOnAnotherCallRingingDoubleLineAnswer As Boolean = False
Public vboolOnAnotherCallRingingDoubleLineReject As Boolean = False
Public vboolOnAnotherCallRingingDoubleLineHold As Boolean = False
Public vboolRemoteHangUpPhoneByAnsweredCallDoubleLine As Boolean = False
Public vboolOnAnotherCallRingingDoubleLineRejectNoIdle As Boolean = False
Public vboolOnAnotherCallRingingDoubleLineRejectNoConnected As Boolean = False
Public vboolOnAnotherCallRingingDoubleLineDescartedOnOffering As Boolean = False


Public varEnabledOrdersFromClientMasterOnAnswerCall As Boolean = False
Public varEnabledItemsClientsFromClientMasterOnAnswerCall As Boolean = False
Public vgPDTimerStoppedbySales As Boolean = False
Public varRestartTimerStopped As Boolean = False
Public varDialerCampaingDefault As String = ""
Public gvarDialerCampaignSelected As String = ""
Public gvarACDSkillSetMenuSelected As String = ""
Public varDialerVoiceMailCampaignSelected As String = ""
Public gvarDialerStationSelected As String = ""
''' <summary>
''' Each run flag pairs with a string naming what runs: five pairs here without a suffix and five
''' with Out below. A flag and its string are set separately, and the Out copies share no storage
''' with these.
''' </summary>
Public varRunFormCampaingOnDialer As Boolean = False
Public varFormCampaingRunningDialer As String = ""
Public varRunHttpCampaingOnDialer As Boolean = False
Public varHttpCampaingRunningDialer As String = ""
Public varRunXlsWsheetCampaingOnDialer As Boolean = False
Public varXlsWsheetCampaingRunningDialer As String = ""
Public varRunWordDocCampaingOnDialer As Boolean = False
Public varWordDocCampaingRunningDialer As String = ""
Public varRunAppCampaingOnDialer As Boolean = False
Public varAppPathFileCampaingRunningDialer As String = ""

Public varRunFormCampaingOnDialerOut As Boolean = False
Public varFormCampaingRunningDialerOut As String = ""
Public varRunHttpCampaingOnDialerOut As Boolean = False
Public varHttpCampaingRunningDialerOut As String = ""
Public varRunXlsWsheetCampaingOnDialerOut As Boolean = False
Public varXlsWsheetCampaingRunningDialerOut As String = ""
Public varRunWordDocCampaingOnDialerOut As Boolean = False
Public varWordDocCampaingRunningDialerOut As String = ""
Public varRunAppCampaingOnDialerOut As Boolean = False
Public varAppPathFileCampaingRunningDialerOut As String = ""

Public varExcelApplicationRunnedFromShell As Boolean = False
''' <summary>
''' The dialing rules are three strings and two Booleans. Tone and pulse are separate flags, so both
''' can be True or both False.
''' </summary>
Public varDialingRulesLocalAreaCode As String = ""
Public varDialingRulesUsedForLocalCalls As String = ""
Public varDialingRulesUsedForLongDistanceCalls As String = ""
Public varDialingRulesUseToneOnCalls As Boolean = False
Public varDialingRulesUsePulseOnCalls As Boolean = False

Public MyEventDialingFromCallStation As Boolean = False
Public CallingPhoneDialedDirect As Boolean = False
Public HangUpPhoneDialedDirect As Boolean = False
Public CallingPhoneDialedDirectQueue As Boolean = False
Public HangUpPhoneDialedDirectQueue As Boolean = False

Public varRecordSourceCallBack As String = ""
Public varActivateCallBackNow As Boolean = False
Public vboolAutomaticFromClientNewCallback As Boolean = False

Public gmboolvarAnsweringModeOnNoAutorization As Boolean = False
Public gmboolvarAnsweringModeOn As Boolean = False
Public gmboolvarAnswerMachineOn As Boolean = False
''' <summary>
''' This Integer starts at 0. Zero rings is a valid Integer value, and nothing here replaces it with
''' a default.
''' </summary>
Public vIntAutoAnswerAfterRings As Integer = 0
Public gmboolvarDialerDialingCall As Boolean = False
Public gmboolvarDialerAnsweringCall As Boolean = False
Public gmboolvarDialerOnOutBoundCall As Boolean = False
Public varNumberCalling As String = ""
Public boolvarCerrarLogin As Boolean = False
Public varCallTalk As Boolean = False
Public varCallHangup As Boolean = False
''' <summary>
''' Break start and end are Strings, not Date. Compared as strings, they order by characters, not by
''' time: "9:00" &gt; "10:00" because '9' comes after '1'. Converting with Date.Parse or
''' TimeSpan.Parse first gives time order.
''' </summary>
Public varDialerBrakTimeIni As String = ""
Public varDialerBrakTimeFin As String = ""
Public varLogoffDialerOnBrakTime As Boolean = False

''' <summary>
''' The six CallBackProgress control flags are independent Booleans that all start False.
''' </summary>
Public varRestartDialerStoppedInCallBackProgress As Boolean = False
Public varStopDialerToCallBackProgress As Boolean = False
Public varDialerStoppedToCallBackProgress As Boolean = False
Public varRestartCallBackProgress As Boolean = False
Public varCallNowDialerToCallBackProgress As Boolean = False
Public varDeleteCallNowDialerToCallBackProgress As Boolean = False
''' <summary>
''' The incoming-call phone, name and status are text. The detected, canceled, answer, reject and
''' auto-answered flags after them are independent Booleans.
''' </summary>
Public varClientPhoneIncomingCall As String = ""
Public varClientNameIncomingCall As String = ""
Public varStatusIncomingCall As String = ""
Public vBoolOnAutoAnsweringCall As Boolean = False
Public varDialerIncomingCallDetected As Boolean = False
Public varDialerIncomingCallCanceled As Boolean = False
Public varDialerAnswerIncomingCall As Boolean = False
Public varDialerRejectIncomingCall As Boolean = False
Public varDialerAnswerIncomingCallAutoAnswered As Boolean = False
''' <summary>
''' The queue versions of the incoming-call fields are separate variables. Resetting the non-queue
''' set leaves these as they were.
''' </summary>
Public varClientPhoneIncomingCallQueue As String = ""
Public varClientNameIncomingCallQueue As String = ""
Public varStatusIncomingCallQueue As String = ""
Public vBoolOnAutoAnsweringCallQueue As Boolean = False
Public varDialerIncomingCallDetectedQueue As Boolean = False
Public varDialerIncomingCallCanceledQueue As Boolean = False
Public varDialerAnswerIncomingCallQueue As Boolean = False
Public varDialerRejectIncomingCallQueue As Boolean = False
Public varDialerAnswerIncomingCallAutoAnsweredQueue As Boolean = False
''' <summary>
''' The callback-progress details are all strings, date and time included; none of them is a Date
''' value.
''' </summary>
Public varClientPhoneCallBackProgress As String = ""
Public varClientNameCallBackProgress As String = ""
Public varDateToCallBackProgress As String = ""
Public varTimeToCallBackProgress As String = ""
Public varNoteToCallBackProgress As String = ""
Public varStatusToCallBackProgress As String = ""
Public varStateToCallBackProgress As String = ""
Public varCityToCallBackProgress As String = ""
Public varZipCodeToCallBackProgress As String = ""
Public varAddressToCallBackProgress As String = ""
Public varDocnoToCallBackProgress As String = ""
Public varNewStatusToCallBackProgress As String = ""

''' <summary>
''' These callback fields are distinct from the CallBackProgress fields above and the CallBackOrder
''' fields below. Each group has to be cleared on its own.
''' </summary>
Public varClientPhoneCallBack As String = ""
Public varClientNameCallBack As String = ""
Public varClientZipCodeCallBack As String = ""
Public varClientStateCallBack As String = ""
Public varClientCityCallBack As String = ""
Public varClientAddressCallBack As String = ""
Public varClientMedicationCallBack As String = ""
''' <summary>
''' The medication price is a String. CDbl("") on it throws InvalidCastException, while Val("")
''' returns 0.
''' </summary>
Public varClientMedicationPriceCallBack As String = ""
Public varClientMedicationRxNmCallBack As String = ""
Public varClientMedicationRxCdCallBack As String = ""
Public varStatusToCallBack As String = ""
Public varDateToCallBack As String = ""
Public varTimeToCallBack As String = ""
Public vBoolEditingRecordCallBack As Boolean = False
Public vBoolNewRecordCallBack As Boolean = False
Public vstrNewRecordCallBackPhone As String = ""
Public vstrNewRecordCallBackName As String = ""
Public vstrNewRecordCallBackAgentId As String = ""
Public vstrNewRecordCallBackAgentName As String = ""
Public varConsClientPhoneCallBack As String = ""
Public boolvarBuscandoClientsCallBack As Boolean = False
Public boolvarLookingFromClientsCallBack As Boolean = False

Public varClientPhoneCallBackOrder As String = ""
Public varClientNameCallBackOrder As String = ""
Public varOrderDateToCallBackOrder As String = ""
Public varStatusToCallBackOrder As String = ""

''' <summary>
''' These ship-to address strings are separate from the varClient CallBack address fields above.
''' </summary>
Public varStateShipToCallBackOrder As String = ""
Public varCityShipToCallBackOrder As String = ""
Public varZipCodeShipToCallBackOrder As String = ""
Public varAddressShipToCallBackOrder As String = ""

''' <summary>
''' Price, quantity, shipping and total are Strings here, unlike the matching Double fields in the
''' varConsItmSelected group.
''' </summary>
Public varMedicationCallBackOrder As String = ""
Public varOrderIdCallBackOrder As String = ""
Public varTrackIdCallBackOrder As String = ""
Public varMedicationPriceCallBackOrder As String = ""
Public varMedicationQtyCallBackOrder As String = ""
Public varMedicationShippingCallBackOrder As String = ""
Public varMedicationTotalCallBackOrder As String = ""

''' <summary>
''' These five callback-order control flags are independent of the CallBackProgress flags with
''' similar names.
''' </summary>
Public varActivateCallBackOrder As Boolean = False
Public varStopDialerToCallBackOrder As Boolean = False
Public varDialerStoppedToCallBackOrder As Boolean = False
Public varRestartCallBackOrder As Boolean = False
Public varCallNowDialerToCallBackOrder As Boolean = False
''' <summary>
''' These two are Integer, unlike the Long timer counters at the top. Incrementing past
''' Int32.MaxValue throws OverflowException under VB's default integer overflow checking.
''' </summary>
Public varTimeCountForCallBackOrders As Integer = 0
Public varTimeTotalForCallBackOrders As Integer = 0
Public varRunningCallBackOrdersOffLine As Boolean = False
Public varCallDoneToCallBackOrder As Boolean = False
Public varCallDeleteToCallBackOrder As Boolean = False
Public varCheckStatusCallConfirmation As Boolean = False

Public boolvarEditingActivities As Boolean = False
Public strvarIdActivityToEdit As String = ""

Public boolvarCerrarPuntoVentas As Boolean = False
Public varnumerorenglones As Integer = 0
Public varBoolCreatingOrders As Boolean = False
Public varPhoneClientCreatingOrders As String = ""
Public varBoolDirectCreatingOrders As Boolean = False
Public vboolClientPhoneCreated As Boolean = False
Public vstrClientPhoneCreated As String = ""
''' <summary>
''' The selected customer phone, name and id are three separate strings. Nothing keeps them
''' describing the same customer.
''' </summary>
Public m_gvarConsCustomersPhoneSelected As String = ""
Public m_gvarConsNameCustomersSelected As String = ""
Public m_gvarConsIdCustomersSelected As String = ""
Public varConsClientPhoneSelectedCreatingOrders As String = ""
Public varConsOrderIdOrdSelected As String = ""

''' <summary>
''' The AutoQueue and Auto status triples are independent copies. Setting the flag in one group does
''' not set it in the other.
''' </summary>
Public BoolvarStatusFromDialerAutoQueue As Boolean = False
Public varStrStatusUserAccionFromDialerAutoQueue As String = ""
Public varStrStatusCampaingFromDialerAutoQueue As String = ""

Public BoolvarStatusFromDialerAuto As Boolean = False
Public varStrStatusUserAccionFromDialerAuto As String = ""
Public varStrStatusCampaingFromDialerAuto As String = ""

''' <summary>
''' There are four finding groups, each a selected-number string and a Findind flag. A flag and its
''' string are set on their own.
''' </summary>
Public vstrFindingCaseNoSelected As String = ""
Public boolvarFindindCaseNoSelected As Boolean = False

Public vstrFindingArngmtNoSelected As String = ""
Public boolvarFindindArngmtNoSelected As Boolean = False

Public vstrFindingArngmtDetailsNoSelected As String = ""
Public boolvarFindindArngmtDetailsNoSelected As Boolean = False

Public vstrFindingIncomeNoSelected As String = ""
Public boolvarFindindIncomeNoSelected As Boolean = False

''' <summary>
''' These single-item fields are separate from the gAvarConsItmSelected arrays. Filling them neither
''' adds an entry to the arrays nor reads from them.
''' </summary>
Public varConsItmSelectedItemId As String = ""
Public varConsItmSelectedItemDs As String = ""
Public varConsItmSelectedItemQty As Double = 0
Public varConsItmSelectedItemPrc As Double = 0
Public varConsItmSelectedItemSh As Double = 0
Public varConsItmSelectedItemTt As Double = 0
Public varConsItmSelectedItemDoss As String = ""
Public varConsItmSelectedItemRxCd As String = ""
Public varConsItmSelectedItemRxNm As String = ""
Public varConsItmSelectedItemFm As String = ""
Public varConsItmSelectedItemCst As Double = 0
Public varConsItmSelectedItemMgend As Double = 0
Public varConsItmSelectedItemMgenp As Double = 0
Public varConsItmSelectedItemTtCst As Double = 0
Public varConsItmSelectedItemTtBen As Double = 0
Public varConsItmSelectedItemTtPBen As Double = 0
Public varConsItmSelectedItemFreeSh As Boolean = False
Public varConsItmSelectedItemTst As Double = 0
Public varConsItmSelectedItemTtBenSlsm As Double = 0
Public varConsItmSelectedItemTtPBenSlsm As Double = 0
Public varConsItmSelectedTableName As String = ""
Public varConsItmSelectedDaysToRefill As String = ""
Public varConsItmSelectedDaysToCallBack As String = ""
Public varConsItmSelectedRxFreeShDefault As Boolean = False
Public varConsItmSelectedItemTtTax As Double = 0
''' <summary>
''' This is spelled TaxPayment, while the array counterpart is gAvarConsItmSelectedItemTtTaxPyament.
''' Search for both spellings when tracing this flag.
''' </summary>
Public varConsItmSelectedItemTtTaxPayment As Boolean = False
Public varConsItmSelectedItemTtTaxIncluded As Boolean = False
Public varConsItmSelectedTotalShOrder As Double = 0
Public vboolShowingCustomOrderFields As Boolean = False
Public varConsItmSelectedItemSpCd As String = ""
Public varConsItmSelectedItemSpNm As String = ""
Public varConsItmSelectedSpFreeShDefault As Boolean = False
Public varConsItmSelectedItemPartNo As String = ""
Public varConsItmSelectedItemLongName As String = ""
''' <summary>
''' varConsItmSelectedItemPrice and varConsItmSelectedItemPrc are two separate Double fields, so
''' setting one does not update the other.
''' </summary>
Public varConsItmSelectedItemPrice As Double = 0
Public varConsItmSelectedItemstoreDblsnm As String = ""
Public varConsItmSelectedItemShippingIncluded As Boolean = False
''' <summary>
''' TaxPayment and TaxIncluded here are separate from TtTaxPayment and TtTaxIncluded above. TaxPlan
''' here has the array counterpart gAvarConsItmSelectedItemTtTaxPlan, which is also a separate
''' variable.
''' </summary>
Public varConsItmSelectedItemTaxPayment As Boolean = False
Public varConsItmSelectedItemTaxIncluded As Boolean = False
Public varConsItmSelectedItemTaxPlan As String = ""
''' <summary>
''' This unit-measure string is separate from the array gAvarConsItmSelectedItemUnitMs. Its
''' equivalent quantity on the next line is a Double starting at 0, and dividing by that 0 with /
''' gives Infinity rather than an exception.
''' </summary>
Public gvarConsItmSelectedItemUnitMs As String = ""
Public gvarConsItmSelectedItemUnitMsQtyEqv As Double = 0
''' <summary>
''' These five flags are independent and start False, so shipping by each item and shipping by
''' orders can both be True.
''' </summary>
Public gvPharmacyShippingByEachItems As Boolean = False
Public gvPharmacyShippingRestrictionByState As Boolean = False
Public gvPharmacyOrderByEachItem As Boolean = False
Public gvPharmacyOrderByUsaAffiliated As Boolean = False
Public gvPharmacyShippingByOrders As Boolean = False
''' <summary>
''' The fifteen calling-now fields are all strings, the dates and last-order values included.
''' </summary>
Public varPhoneClientCallingNow As String = ""
Public varNameClientCallingNow As String = ""
Public varAddressClientCallingNow As String = ""
Public varStateClientCallingNow As String = ""
Public varCityClientCallingNow As String = ""
Public varZipCodeClientCallingNow As String = ""
Public varStatusClientCallingNow As String = ""
Public varGroupClientCallingNow As String = ""
Public varNextDateToCallClientCallingNow As String = ""
Public varLastDateToCallClientCallingNow As String = ""
Public varLastDateOrderClientCallingNow As String = ""
Public varLastItemOrderClientCallingNow As String = ""
Public varLastRxOrderClientCallingNow As String = ""
Public varLastStoreOrderClientCallingNow As String = ""
Public varLastTrackIdOrderClientCallingNow As String = ""
''' <summary>
''' The login id and name have Dialer and OrderProccess variants below. Each pair is a separate set
''' of variables.
''' </summary>
Public varUserIdLogin As String = ""
Public varUserNameLogin As String = ""
''' <summary>
''' These logged-in user fields are separate from vartxtNombreUsuarioGeneralLogiado and
''' varUserNameLogin. The Boolean master-admin and group-owner flags in this group are also separate
''' from boolvarAdministradorGeneral at the top.
''' </summary>
Public gvstrGralUserLoggedInUserName As String = ""
Public gvstrGralUserLoggedInEnployeeID As String = ""
Public gvstrGralUserLoggedInEnployeeName As String = ""
Public gvstrGralUserLoggedInEnployeeEmail As String = ""
Public gvstrGralUserLoggedInEnployeeExtno As String = ""
Public gvstrGralUserLoggedInEnployeeGroup As String = ""
Public gvboolGralUserLoggedInEnployeeMstrAdmin As Boolean = False
Public gvboolGralUserLoggedInEnployeeGroupOwner As Boolean = False
Public gvstrGralUserLoggedInEnployeeGroupOwnerName As String = ""
''' <summary>
''' This is declared Integer despite the str prefix.
''' </summary>
Public gvstrGralUserLoggedInUserLevel As Integer = 0

Public varUserIdLoginDialer As String = ""
Public varUserNameLoginDialer As String = ""
Public varUserIdLoginOrderProccess As String = ""
Public varUserNameLoginOrderProccess As String = ""
Public m_varStrUserTypeLoginccd As String = ""
Public m_barboolHostMonitorPortRegistred As Boolean = False
Public varSalesmanId As String = ""
Public varSalesmanName As String = ""
Public varSalesmanContactPhone As String = ""
Public varStrStationHostNameMonitoring As String = ""
Public vstrLocalIpAddressHostName As String = ""
Public varStrStationIdHostName As String = ""
Public gvstrSalesmanGroupName As String = ""
Public varStationIdOnSales As String = ""
Public varStationOnSales As String = ""
Public varStationCustomerService As String = ""
Public varAgentStationAssigned As String = ""
Public varIdPharmacyOnOrder As String = ""
Public varRegistrarEmail As Boolean = False
Public varRegistraFurgon As Boolean = False
Public varNumeroFurgonFacturando As String = ""
Public varNumeroFurgonDefault As String = ""
Public varNumeroEnvioActivo As String = ""
Public varBuscarClientePorTelefono As Boolean = False
Public vartxtNombreUsuarioAutorizado As String = ""
Public varGuardardesdeImpresion As Boolean = False
Public boolvarImprimirReferencias As Boolean = False
''' <summary>
''' This is declared Integer despite the bool prefix. It starts at 0.
''' </summary>
Public boolVarConteoLineasFacturas As Integer = 0
Public boolVarBuscandoGastosMenores As Boolean = False
Public strVarNumeroBusquedaGastosMenores As String = ""
Public boolVarCambiarMesa As Boolean = False
Public boolVarRecuperarFactura As Boolean = False
Public boolVarFondoCajaAsignado As Boolean = False
Public boolVarBusquedaEspecialFacturas As Boolean = False
Public boolVarBusquedaEspecialConduces As Boolean = False
Public boolVarBusquedaEspecialCONTADO As Boolean = False
''' <summary>
''' This amount is a Double starting at 0. varCodigoFondoCaja below is a separate string, and
''' boolVarFondoCajaAsignado above is not set by assigning either one.
''' </summary>
Public varMontoFondoCaja As Double = 0
''' <summary>
''' This flag is separate from boolLoginUser and the other login flags at the top.
''' </summary>
Public LoginSucceeded As Boolean = False
Public varCodigoFondoCaja As String = ""
Public boolvarImprimirFacturaEnvio As Boolean = False
Public boolvarPagarFacturaEnvio As Boolean = False
Public boolvarEditarFacturaEnvio As Boolean = False
Public strVarNumeroFacturaEnvioEditar As String = ""
Public strVarTipoFacturaEnvioEditar As String = ""
Public boolVarBuscandoTipoFacturas As Boolean = False
Public strVarNumeroBusquedaTipoFacturas As String = ""
Public boolVarBuscandoOrdenes As Boolean = False
Public strVarNumeroBusquedaOrdenes As String = ""

''' <summary>
''' The editing-orders group is one Boolean and twelve strings, with date and status held as text.
''' Each is assigned on its own, and nothing here clears them together.
''' </summary>
Public m_gstrVarNumberEditingOrders As String = ""
Public m_gboolVarEditingOrders As Boolean = False
Public m_gstrVarCustomerNameEditingOrders As String = ""
Public m_gstrVarCustomerPhoneEditingOrders As String = ""
Public m_gstrDateEditingOrders As String = ""
Public m_gstrstatusEditingOrders As String = ""
Public m_gstrAgentEditingOrders As String = ""
Public m_gstrVarOrderRefEditingOrders As String = ""
Public m_gstrVarCustomerAddressEditingOrders As String = ""
Public m_gstrVarCustomerCityEditingOrders As String = ""
Public m_gstrVarCustomerZipCodeEditingOrders As String = ""
Public m_gstrVarCustomerStateEditingOrders As String = ""
Public m_gstrVarCustomerDeliveryZoneEditingOrders As String = ""

Public boolVarFindCampaignSched As Boolean = False
Public strVarNameCampaignSched As String = ""
Public strVarNameCampaignNameSched As String = ""
''' <summary>
''' This is the only String field in this module with a non-empty initializer. It is Public and
''' neither Const nor ReadOnly, so any code in the process can reassign it, and every reader then
''' sees the new value.
''' </summary>
Public m_gstrVarCryptSecurityString As String = "CRYPT_SECURITY_STRING_PLACEHOLDER"

''' <summary>
''' These are two plain Boolean fields starting False. Reading one and then setting it are two
''' separate operations, unlike SyncLock, which acquires and holds a monitor on an object.
''' </summary>
Public ilock As Boolean = False
Public clock As Boolean = False
End Module
