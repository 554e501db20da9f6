// The interop types that the event provider (Interop.VAXSIPUSERAGENTOCXLib.cs) uses: the event
// delegates, the outgoing (source) interface and the events interface it implements, the sink
// helper it advises, and the methods interface of the SIP softphone control. Written from the
// provider and from the programs that call the control; only the members they use.
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("AxInterop.VAXSIPUSERAGENTOCXLib")]

namespace VAXSIPUSERAGENTOCXLib
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Each delegate below has the same parameters, with the same names and in the same order, as
    /// the outgoing-interface method whose name it repeats, so the sink helper can forward its
    /// arguments unchanged. The hold group here, like the unhold group after it, reports only the
    /// line number.
    /// </summary>
    public delegate void _DVaxSIPUserAgentOCXEvents_OnSuccessToHoldEventHandler(int lineNo);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnTryingToHoldEventHandler(int lineNo);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnFailToHoldEventHandler(int lineNo);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnSuccessToUnHoldEventHandler(int lineNo);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnTryingToUnHoldEventHandler(int lineNo);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnFailToUnHoldEventHandler(int lineNo);
    /// <summary>
    /// The two diagnostic delegates carry one string and no line number, so a handler cannot tell
    /// from the arguments alone which line a message concerns.
    /// </summary>
    public delegate void _DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEventHandler(string msgSIP);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEventHandler(string msgSIP);
    /// <summary>
    /// The only delegate that pairs a line number with a digit. The digit arrives as a string, not
    /// as a char or an int, so handlers that test it must compare strings.
    /// </summary>
    public delegate void _DVaxSIPUserAgentOCXEvents_OnDTMFDigitEventHandler(int lineNo, string digit);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEventHandler(int lineNo);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEventHandler(string msg);
    /// <summary>
    /// The unregister, register and reregister delegates take no arguments at all. The Ex delegates
    /// further down add a reasonPhrase only to the register and reregister failures. Unregister has
    /// no Ex form.
    /// </summary>
    public delegate void _DVaxSIPUserAgentOCXEvents_OnTryingToUnRegisterEventHandler();
    public delegate void _DVaxSIPUserAgentOCXEvents_OnFailToUnRegisterEventHandler();
    public delegate void _DVaxSIPUserAgentOCXEvents_OnSuccessToUnRegisterEventHandler();
    public delegate void _DVaxSIPUserAgentOCXEvents_OnTryingToRegisterEventHandler();
    public delegate void _DVaxSIPUserAgentOCXEvents_OnFailToRegisterEventHandler();
    public delegate void _DVaxSIPUserAgentOCXEvents_OnSuccessToRegisterEventHandler();
    public delegate void _DVaxSIPUserAgentOCXEvents_OnFailToConnectEventHandler(int lineNo);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnConnectingEventHandler(int lineNo);
    /// <summary>
    /// Ringing start and stop are keyed by callId rather than by line number. This is the same
    /// string type that OnIncomingCall delivers and that AcceptCall and RejectCall on the control
    /// interface take.
    /// </summary>
    public delegate void _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEventHandler(string callId);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEventHandler(string callId);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnDisconnectCallEventHandler(int lineNo);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEventHandler(int lineNo);
    /// <summary>
    /// Three of the response delegates take a numeric statusCode as well as the reason phrase. The
    /// redirection and general-failure delegates take only the phrase.
    /// </summary>
    public delegate void _DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEventHandler(int lineNo, int statusCode, string reasonPhrase);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEventHandler(int lineNo, string reasonPhrase);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEventHandler(int lineNo, int statusCode, string reasonPhrase);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEventHandler(int lineNo, int statusCode, string reasonPhrase);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEventHandler(int lineNo, string reasonPhrase);
    /// <summary>
    /// Besides the line number, this delegate passes a string named toRTPIP. The sink forwards it
    /// as received, without parsing.
    /// </summary>
    public delegate void _DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEventHandler(int lineNo, string toRTPIP);
    /// <summary>
    /// The widest signature, with five strings. Only callId shares its name with the ringing
    /// delegates and with the AcceptCall and RejectCall parameters.
    /// </summary>
    public delegate void _DVaxSIPUserAgentOCXEvents_OnIncomingCallEventHandler(string callId, string displayName, string userName, string fromURI, string toURI);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnVoiceMailMsgEventHandler();
    public delegate void _DVaxSIPUserAgentOCXEvents_OnTryingToReRegisterEventHandler();
    public delegate void _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterEventHandler();
    public delegate void _DVaxSIPUserAgentOCXEvents_OnSuccessToReRegisterEventHandler();
    public delegate void _DVaxSIPUserAgentOCXEvents_OnFailToTransferEventHandler(int lineNo);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEventHandler(string reasonPhrase);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEventHandler(string reasonPhrase);
    /// <summary>
    /// The type name ends in EventEventHandler because the event itself is named
    /// OnSessionLostEvent. The interface, the sink field and the provider accessors all refer to
    /// this exact spelling, so renaming the type in one place alone leaves the other references
    /// unresolved.
    /// </summary>
    public delegate void _DVaxSIPUserAgentOCXEvents_OnSessionLostEventEventHandler(int lineNo);

    /// <summary>
    /// The outgoing interface. The connection point selected by this interface ID calls these
    /// methods on every advised sink.
    /// </summary>
    [Guid("747FAA95-5D00-4EA1-9F1F-035D2A88FDA4")]
    public interface _DVaxSIPUserAgentOCXEvents
    {
        /// <summary>
        /// Every method returns void and takes its arguments by value, so a sink has no way to hand
        /// a result back to its caller through the signature. Each parameter list must stay in step
        /// with the delegate of the same suffix, since the sink helper forwards one to the other.
        /// </summary>
        void OnSuccessToHold(int lineNo);
        void OnTryingToHold(int lineNo);
        void OnFailToHold(int lineNo);
        void OnSuccessToUnHold(int lineNo);
        void OnTryingToUnHold(int lineNo);
        void OnFailToUnHold(int lineNo);
        void OnIncomingDiagnostic(string msgSIP);
        void OnOutgoingDiagnostic(string msgSIP);
        void OnDTMFDigit(int lineNo, string digit);
        void OnPlayWaveDone(int lineNo);
        void OnMsgNOTIFY(string msg);
        /// <summary>
        /// The registration group: trying, fail and success for each of unregister, register and
        /// reregister, all without arguments. A caller that needs the failure reason has to handle
        /// the Ex methods at the end of the interface.
        /// </summary>
        void OnTryingToUnRegister();
        void OnFailToUnRegister();
        void OnSuccessToUnRegister();
        void OnTryingToRegister();
        void OnFailToRegister();
        void OnSuccessToRegister();
        void OnFailToConnect(int lineNo);
        void OnConnecting(int lineNo);
        void OnIncomingCallRingingStart(string callId);
        void OnIncomingCallRingingStop(string callId);
        void OnDisconnectCall(int lineNo);
        void OnCallTransferAccepted(int lineNo);
        void OnProvisionalResponse(int lineNo, int statusCode, string reasonPhrase);
        void OnRedirectionResponse(int lineNo, string reasonPhrase);
        void OnRequestFailureResponse(int lineNo, int statusCode, string reasonPhrase);
        void OnServerFailureResponse(int lineNo, int statusCode, string reasonPhrase);
        void OnGeneralFailureResponse(int lineNo, string reasonPhrase);
        void OnSuccessToConnect(int lineNo, string toRTPIP);
        void OnIncomingCall(string callId, string displayName, string userName, string fromURI, string toURI);
        void OnVoiceMailMsg();
        void OnTryingToReRegister();
        void OnFailToReRegister();
        void OnSuccessToReRegister();
        void OnFailToTransfer(int lineNo);
        /// <summary>
        /// These are separate methods from OnFailToRegister and OnFailToReRegister. A handler
        /// attached only to the plain failure event is therefore never handed a reason phrase.
        /// </summary>
        void OnFailToRegisterEx(string reasonPhrase);
        void OnFailToReRegisterEx(string reasonPhrase);
        void OnSessionLostEvent(int lineNo);
    }

    /// <summary>
    /// The events of the outgoing interface, as the event provider offers them.
    /// </summary>
    public interface _DVaxSIPUserAgentOCXEvents_Event
    {
        /// <summary>
        /// Each event has the delegate type with the same suffix. The provider implements these
        /// events explicitly, so code subscribes through a reference of this interface type; the
        /// events are not reachable as members of the provider type itself.
        /// </summary>
        event _DVaxSIPUserAgentOCXEvents_OnSuccessToHoldEventHandler OnSuccessToHold;
        event _DVaxSIPUserAgentOCXEvents_OnTryingToHoldEventHandler OnTryingToHold;
        event _DVaxSIPUserAgentOCXEvents_OnFailToHoldEventHandler OnFailToHold;
        event _DVaxSIPUserAgentOCXEvents_OnSuccessToUnHoldEventHandler OnSuccessToUnHold;
        event _DVaxSIPUserAgentOCXEvents_OnTryingToUnHoldEventHandler OnTryingToUnHold;
        event _DVaxSIPUserAgentOCXEvents_OnFailToUnHoldEventHandler OnFailToUnHold;
        event _DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEventHandler OnIncomingDiagnostic;
        event _DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEventHandler OnOutgoingDiagnostic;
        event _DVaxSIPUserAgentOCXEvents_OnDTMFDigitEventHandler OnDTMFDigit;
        event _DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEventHandler OnPlayWaveDone;
        event _DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEventHandler OnMsgNOTIFY;
        event _DVaxSIPUserAgentOCXEvents_OnTryingToUnRegisterEventHandler OnTryingToUnRegister;
        event _DVaxSIPUserAgentOCXEvents_OnFailToUnRegisterEventHandler OnFailToUnRegister;
        event _DVaxSIPUserAgentOCXEvents_OnSuccessToUnRegisterEventHandler OnSuccessToUnRegister;
        event _DVaxSIPUserAgentOCXEvents_OnTryingToRegisterEventHandler OnTryingToRegister;
        event _DVaxSIPUserAgentOCXEvents_OnFailToRegisterEventHandler OnFailToRegister;
        event _DVaxSIPUserAgentOCXEvents_OnSuccessToRegisterEventHandler OnSuccessToRegister;
        event _DVaxSIPUserAgentOCXEvents_OnFailToConnectEventHandler OnFailToConnect;
        event _DVaxSIPUserAgentOCXEvents_OnConnectingEventHandler OnConnecting;
        event _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEventHandler OnIncomingCallRingingStart;
        event _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEventHandler OnIncomingCallRingingStop;
        event _DVaxSIPUserAgentOCXEvents_OnDisconnectCallEventHandler OnDisconnectCall;
        event _DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEventHandler OnCallTransferAccepted;
        event _DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEventHandler OnProvisionalResponse;
        event _DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEventHandler OnRedirectionResponse;
        event _DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEventHandler OnRequestFailureResponse;
        event _DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEventHandler OnServerFailureResponse;
        event _DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEventHandler OnGeneralFailureResponse;
        event _DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEventHandler OnSuccessToConnect;
        event _DVaxSIPUserAgentOCXEvents_OnIncomingCallEventHandler OnIncomingCall;
        event _DVaxSIPUserAgentOCXEvents_OnVoiceMailMsgEventHandler OnVoiceMailMsg;
        event _DVaxSIPUserAgentOCXEvents_OnTryingToReRegisterEventHandler OnTryingToReRegister;
        event _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterEventHandler OnFailToReRegister;
        event _DVaxSIPUserAgentOCXEvents_OnSuccessToReRegisterEventHandler OnSuccessToReRegister;
        event _DVaxSIPUserAgentOCXEvents_OnFailToTransferEventHandler OnFailToTransfer;
        event _DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEventHandler OnFailToRegisterEx;
        event _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEventHandler OnFailToReRegisterEx;
        event _DVaxSIPUserAgentOCXEvents_OnSessionLostEventEventHandler OnSessionLostEvent;
    }

    /// <summary>
    /// One sink per added handler: it carries a single delegate and the cookie of its connection.
    /// </summary>
    internal sealed class _DVaxSIPUserAgentOCXEvents_SinkHelper : _DVaxSIPUserAgentOCXEvents
    {
        /// <summary>
        /// No method of this class reads or changes this value. It is public, so the code holding
        /// the sink can store it and fetch it again.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// One field per event, each public and null until assigned. Only the fields that are set
        /// decide which incoming calls this sink passes on. A sink with every field null still
        /// accepts every call and does nothing.
        /// </summary>
        public _DVaxSIPUserAgentOCXEvents_OnSuccessToHoldEventHandler m_OnSuccessToHoldDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnTryingToHoldEventHandler m_OnTryingToHoldDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnFailToHoldEventHandler m_OnFailToHoldDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnSuccessToUnHoldEventHandler m_OnSuccessToUnHoldDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnTryingToUnHoldEventHandler m_OnTryingToUnHoldDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnFailToUnHoldEventHandler m_OnFailToUnHoldDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEventHandler m_OnIncomingDiagnosticDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEventHandler m_OnOutgoingDiagnosticDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnDTMFDigitEventHandler m_OnDTMFDigitDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEventHandler m_OnPlayWaveDoneDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEventHandler m_OnMsgNOTIFYDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnTryingToUnRegisterEventHandler m_OnTryingToUnRegisterDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnFailToUnRegisterEventHandler m_OnFailToUnRegisterDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnSuccessToUnRegisterEventHandler m_OnSuccessToUnRegisterDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnTryingToRegisterEventHandler m_OnTryingToRegisterDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnFailToRegisterEventHandler m_OnFailToRegisterDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnSuccessToRegisterEventHandler m_OnSuccessToRegisterDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnFailToConnectEventHandler m_OnFailToConnectDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnConnectingEventHandler m_OnConnectingDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEventHandler m_OnIncomingCallRingingStartDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEventHandler m_OnIncomingCallRingingStopDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnDisconnectCallEventHandler m_OnDisconnectCallDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEventHandler m_OnCallTransferAcceptedDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEventHandler m_OnProvisionalResponseDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEventHandler m_OnRedirectionResponseDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEventHandler m_OnRequestFailureResponseDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEventHandler m_OnServerFailureResponseDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEventHandler m_OnGeneralFailureResponseDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEventHandler m_OnSuccessToConnectDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnIncomingCallEventHandler m_OnIncomingCallDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnVoiceMailMsgEventHandler m_OnVoiceMailMsgDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnTryingToReRegisterEventHandler m_OnTryingToReRegisterDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterEventHandler m_OnFailToReRegisterDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnSuccessToReRegisterEventHandler m_OnSuccessToReRegisterDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnFailToTransferEventHandler m_OnFailToTransferDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEventHandler m_OnFailToRegisterExDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEventHandler m_OnFailToReRegisterExDelegate;
        public _DVaxSIPUserAgentOCXEvents_OnSessionLostEventEventHandler m_OnSessionLostEventDelegate;

        /// <summary>
        /// Invokes the stored delegate with the line number unchanged. When the field is null the
        /// call returns at once, which is the normal outcome for every event this sink does not
        /// carry. An exception thrown by the handler is not caught here and leaves this method.
        /// </summary>
        public void OnSuccessToHold(int lineNo)
        {
            if (m_OnSuccessToHoldDelegate != null)
                m_OnSuccessToHoldDelegate(lineNo);
        }

        /// <summary>
        /// The same two steps as every other method here: test the one field, then call it. If the
        /// field holds a multicast delegate, its targets run in order until one throws, and any
        /// later targets are then skipped.
        /// </summary>
        public void OnTryingToHold(int lineNo)
        {
            if (m_OnTryingToHoldDelegate != null)
                m_OnTryingToHoldDelegate(lineNo);
        }

        public void OnFailToHold(int lineNo)
        {
            if (m_OnFailToHoldDelegate != null)
                m_OnFailToHoldDelegate(lineNo);
        }

        public void OnSuccessToUnHold(int lineNo)
        {
            if (m_OnSuccessToUnHoldDelegate != null)
                m_OnSuccessToUnHoldDelegate(lineNo);
        }

        public void OnTryingToUnHold(int lineNo)
        {
            if (m_OnTryingToUnHoldDelegate != null)
                m_OnTryingToUnHoldDelegate(lineNo);
        }

        public void OnFailToUnHold(int lineNo)
        {
            if (m_OnFailToUnHoldDelegate != null)
                m_OnFailToUnHoldDelegate(lineNo);
        }

        /// <summary>
        /// The message string is passed on as received. A null msgSIP reaches the handler as null,
        /// since no argument is checked.
        /// </summary>
        public void OnIncomingDiagnostic(string msgSIP)
        {
            if (m_OnIncomingDiagnosticDelegate != null)
                m_OnIncomingDiagnosticDelegate(msgSIP);
        }

        public void OnOutgoingDiagnostic(string msgSIP)
        {
            if (m_OnOutgoingDiagnosticDelegate != null)
                m_OnOutgoingDiagnosticDelegate(msgSIP);
        }

        /// <summary>
        /// Both arguments reach the handler in the order lineNo, digit, matching the delegate.
        /// Nothing checks that digit holds a single character or is non-empty.
        /// </summary>
        public void OnDTMFDigit(int lineNo, string digit)
        {
            if (m_OnDTMFDigitDelegate != null)
                m_OnDTMFDigitDelegate(lineNo, digit);
        }

        public void OnPlayWaveDone(int lineNo)
        {
            if (m_OnPlayWaveDoneDelegate != null)
                m_OnPlayWaveDoneDelegate(lineNo);
        }

        public void OnMsgNOTIFY(string msg)
        {
            if (m_OnMsgNOTIFYDelegate != null)
                m_OnMsgNOTIFYDelegate(msg);
        }

        /// <summary>
        /// Parameterless: the handler learns only that the event happened. Any context, such as
        /// which attempt the event belongs to, has to be tracked by the handler itself.
        /// </summary>
        public void OnTryingToUnRegister()
        {
            if (m_OnTryingToUnRegisterDelegate != null)
                m_OnTryingToUnRegisterDelegate();
        }

        public void OnFailToUnRegister()
        {
            if (m_OnFailToUnRegisterDelegate != null)
                m_OnFailToUnRegisterDelegate();
        }

        public void OnSuccessToUnRegister()
        {
            if (m_OnSuccessToUnRegisterDelegate != null)
                m_OnSuccessToUnRegisterDelegate();
        }

        public void OnTryingToRegister()
        {
            if (m_OnTryingToRegisterDelegate != null)
                m_OnTryingToRegisterDelegate();
        }

        public void OnFailToRegister()
        {
            if (m_OnFailToRegisterDelegate != null)
                m_OnFailToRegisterDelegate();
        }

        public void OnSuccessToRegister()
        {
            if (m_OnSuccessToRegisterDelegate != null)
                m_OnSuccessToRegisterDelegate();
        }

        public void OnFailToConnect(int lineNo)
        {
            if (m_OnFailToConnectDelegate != null)
                m_OnFailToConnectDelegate(lineNo);
        }

        public void OnConnecting(int lineNo)
        {
            if (m_OnConnectingDelegate != null)
                m_OnConnectingDelegate(lineNo);
        }

        public void OnIncomingCallRingingStart(string callId)
        {
            if (m_OnIncomingCallRingingStartDelegate != null)
                m_OnIncomingCallRingingStartDelegate(callId);
        }

        public void OnIncomingCallRingingStop(string callId)
        {
            if (m_OnIncomingCallRingingStopDelegate != null)
                m_OnIncomingCallRingingStopDelegate(callId);
        }

        public void OnDisconnectCall(int lineNo)
        {
            if (m_OnDisconnectCallDelegate != null)
                m_OnDisconnectCallDelegate(lineNo);
        }

        public void OnCallTransferAccepted(int lineNo)
        {
            if (m_OnCallTransferAcceptedDelegate != null)
                m_OnCallTransferAcceptedDelegate(lineNo);
        }

        /// <summary>
        /// The three values are forwarded by position. statusCode is not checked against any range,
        /// so whatever int arrives, including zero or a negative value, reaches the handler.
        /// </summary>
        public void OnProvisionalResponse(int lineNo, int statusCode, string reasonPhrase)
        {
            if (m_OnProvisionalResponseDelegate != null)
                m_OnProvisionalResponseDelegate(lineNo, statusCode, reasonPhrase);
        }

        public void OnRedirectionResponse(int lineNo, string reasonPhrase)
        {
            if (m_OnRedirectionResponseDelegate != null)
                m_OnRedirectionResponseDelegate(lineNo, reasonPhrase);
        }

        public void OnRequestFailureResponse(int lineNo, int statusCode, string reasonPhrase)
        {
            if (m_OnRequestFailureResponseDelegate != null)
                m_OnRequestFailureResponseDelegate(lineNo, statusCode, reasonPhrase);
        }

        public void OnServerFailureResponse(int lineNo, int statusCode, string reasonPhrase)
        {
            if (m_OnServerFailureResponseDelegate != null)
                m_OnServerFailureResponseDelegate(lineNo, statusCode, reasonPhrase);
        }

        public void OnGeneralFailureResponse(int lineNo, string reasonPhrase)
        {
            if (m_OnGeneralFailureResponseDelegate != null)
                m_OnGeneralFailureResponseDelegate(lineNo, reasonPhrase);
        }

        public void OnSuccessToConnect(int lineNo, string toRTPIP)
        {
            if (m_OnSuccessToConnectDelegate != null)
                m_OnSuccessToConnectDelegate(lineNo, toRTPIP);
        }

        /// <summary>
        /// The five arguments must be passed in the delegate's declared order. Because all five are
        /// strings, the call would still compile with any two of them swapped, handing values to
        /// the wrong parameters.
        /// </summary>
        public void OnIncomingCall(string callId, string displayName, string userName, string fromURI, string toURI)
        {
            if (m_OnIncomingCallDelegate != null)
                m_OnIncomingCallDelegate(callId, displayName, userName, fromURI, toURI);
        }

        public void OnVoiceMailMsg()
        {
            if (m_OnVoiceMailMsgDelegate != null)
                m_OnVoiceMailMsgDelegate();
        }

        public void OnTryingToReRegister()
        {
            if (m_OnTryingToReRegisterDelegate != null)
                m_OnTryingToReRegisterDelegate();
        }

        public void OnFailToReRegister()
        {
            if (m_OnFailToReRegisterDelegate != null)
                m_OnFailToReRegisterDelegate();
        }

        public void OnSuccessToReRegister()
        {
            if (m_OnSuccessToReRegisterDelegate != null)
                m_OnSuccessToReRegisterDelegate();
        }

        public void OnFailToTransfer(int lineNo)
        {
            if (m_OnFailToTransferDelegate != null)
                m_OnFailToTransferDelegate(lineNo);
        }

        /// <summary>
        /// Carries the reasonPhrase that the plain OnFailToRegister method lacks. A handler that
        /// wants the reason has to be attached to this event, not to the plain one.
        /// </summary>
        public void OnFailToRegisterEx(string reasonPhrase)
        {
            if (m_OnFailToRegisterExDelegate != null)
                m_OnFailToRegisterExDelegate(reasonPhrase);
        }

        public void OnFailToReRegisterEx(string reasonPhrase)
        {
            if (m_OnFailToReRegisterExDelegate != null)
                m_OnFailToReRegisterExDelegate(reasonPhrase);
        }

        /// <summary>
        /// The last forwarding method. If the outgoing interface gains a method, this class stops
        /// compiling until it has a matching delegate field and a method of the same shape.
        /// </summary>
        public void OnSessionLostEvent(int lineNo)
        {
            if (m_OnSessionLostEventDelegate != null)
                m_OnSessionLostEventDelegate(lineNo);
        }
    }

    /// <summary>
    /// C# takes the provider's add_/remove_ methods as plain methods, not as event accessors; these
    /// event declarations implement the events interface through them.
    /// </summary>
    internal sealed partial class _DVaxSIPUserAgentOCXEvents_EventProvider
    {
        /// <summary>
        /// Adding a handler through the events interface calls add_OnSuccessToHold with that same
        /// delegate, and removing it calls remove_OnSuccessToHold. These accessors hold no state
        /// and take no lock. How a null or repeated handler is treated is decided by those methods,
        /// not here.
        /// </summary>
        event _DVaxSIPUserAgentOCXEvents_OnSuccessToHoldEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnSuccessToHold
        {
            add { add_OnSuccessToHold(value); }
            remove { remove_OnSuccessToHold(value); }
        }
        /// <summary>
        /// For example, `((_DVaxSIPUserAgentOCXEvents_Event)provider).OnTryingToHold += h` runs
        /// this add accessor with value h, which becomes add_OnTryingToHold(h). The matching -=
        /// passes the same h to remove_OnTryingToHold.
        /// </summary>
        event _DVaxSIPUserAgentOCXEvents_OnTryingToHoldEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnTryingToHold
        {
            add { add_OnTryingToHold(value); }
            remove { remove_OnTryingToHold(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnFailToHoldEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnFailToHold
        {
            add { add_OnFailToHold(value); }
            remove { remove_OnFailToHold(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnSuccessToUnHoldEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnSuccessToUnHold
        {
            add { add_OnSuccessToUnHold(value); }
            remove { remove_OnSuccessToUnHold(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnTryingToUnHoldEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnTryingToUnHold
        {
            add { add_OnTryingToUnHold(value); }
            remove { remove_OnTryingToUnHold(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnFailToUnHoldEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnFailToUnHold
        {
            add { add_OnFailToUnHold(value); }
            remove { remove_OnFailToUnHold(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnIncomingDiagnostic
        {
            add { add_OnIncomingDiagnostic(value); }
            remove { remove_OnIncomingDiagnostic(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnOutgoingDiagnostic
        {
            add { add_OnOutgoingDiagnostic(value); }
            remove { remove_OnOutgoingDiagnostic(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnDTMFDigitEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnDTMFDigit
        {
            add { add_OnDTMFDigit(value); }
            remove { remove_OnDTMFDigit(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnPlayWaveDone
        {
            add { add_OnPlayWaveDone(value); }
            remove { remove_OnPlayWaveDone(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnMsgNOTIFY
        {
            add { add_OnMsgNOTIFY(value); }
            remove { remove_OnMsgNOTIFY(value); }
        }
        /// <summary>
        /// The parameterless registration events go through the same pair of calls. Nothing in an
        /// accessor depends on its delegate's signature; each one only relays the value.
        /// </summary>
        event _DVaxSIPUserAgentOCXEvents_OnTryingToUnRegisterEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnTryingToUnRegister
        {
            add { add_OnTryingToUnRegister(value); }
            remove { remove_OnTryingToUnRegister(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnFailToUnRegisterEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnFailToUnRegister
        {
            add { add_OnFailToUnRegister(value); }
            remove { remove_OnFailToUnRegister(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnSuccessToUnRegisterEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnSuccessToUnRegister
        {
            add { add_OnSuccessToUnRegister(value); }
            remove { remove_OnSuccessToUnRegister(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnTryingToRegisterEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnTryingToRegister
        {
            add { add_OnTryingToRegister(value); }
            remove { remove_OnTryingToRegister(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnFailToRegisterEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnFailToRegister
        {
            add { add_OnFailToRegister(value); }
            remove { remove_OnFailToRegister(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnSuccessToRegisterEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnSuccessToRegister
        {
            add { add_OnSuccessToRegister(value); }
            remove { remove_OnSuccessToRegister(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnFailToConnectEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnFailToConnect
        {
            add { add_OnFailToConnect(value); }
            remove { remove_OnFailToConnect(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnConnectingEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnConnecting
        {
            add { add_OnConnecting(value); }
            remove { remove_OnConnecting(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnIncomingCallRingingStart
        {
            add { add_OnIncomingCallRingingStart(value); }
            remove { remove_OnIncomingCallRingingStart(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnIncomingCallRingingStop
        {
            add { add_OnIncomingCallRingingStop(value); }
            remove { remove_OnIncomingCallRingingStop(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnDisconnectCallEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnDisconnectCall
        {
            add { add_OnDisconnectCall(value); }
            remove { remove_OnDisconnectCall(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnCallTransferAccepted
        {
            add { add_OnCallTransferAccepted(value); }
            remove { remove_OnCallTransferAccepted(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnProvisionalResponse
        {
            add { add_OnProvisionalResponse(value); }
            remove { remove_OnProvisionalResponse(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnRedirectionResponse
        {
            add { add_OnRedirectionResponse(value); }
            remove { remove_OnRedirectionResponse(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnRequestFailureResponse
        {
            add { add_OnRequestFailureResponse(value); }
            remove { remove_OnRequestFailureResponse(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnServerFailureResponse
        {
            add { add_OnServerFailureResponse(value); }
            remove { remove_OnServerFailureResponse(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnGeneralFailureResponse
        {
            add { add_OnGeneralFailureResponse(value); }
            remove { remove_OnGeneralFailureResponse(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnSuccessToConnect
        {
            add { add_OnSuccessToConnect(value); }
            remove { remove_OnSuccessToConnect(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnIncomingCallEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnIncomingCall
        {
            add { add_OnIncomingCall(value); }
            remove { remove_OnIncomingCall(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnVoiceMailMsgEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnVoiceMailMsg
        {
            add { add_OnVoiceMailMsg(value); }
            remove { remove_OnVoiceMailMsg(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnTryingToReRegisterEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnTryingToReRegister
        {
            add { add_OnTryingToReRegister(value); }
            remove { remove_OnTryingToReRegister(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnFailToReRegister
        {
            add { add_OnFailToReRegister(value); }
            remove { remove_OnFailToReRegister(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnSuccessToReRegisterEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnSuccessToReRegister
        {
            add { add_OnSuccessToReRegister(value); }
            remove { remove_OnSuccessToReRegister(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnFailToTransferEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnFailToTransfer
        {
            add { add_OnFailToTransfer(value); }
            remove { remove_OnFailToTransfer(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnFailToRegisterEx
        {
            add { add_OnFailToRegisterEx(value); }
            remove { remove_OnFailToRegisterEx(value); }
        }
        event _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnFailToReRegisterEx
        {
            add { add_OnFailToReRegisterEx(value); }
            remove { remove_OnFailToReRegisterEx(value); }
        }
        /// <summary>
        /// C# requires an event declared with accessors to have both add and remove, so each pair
        /// here must stay complete. Removing one accessor from a pair is a compile error, not a
        /// one-way subscription.
        /// </summary>
        event _DVaxSIPUserAgentOCXEvents_OnSessionLostEventEventHandler _DVaxSIPUserAgentOCXEvents_Event.OnSessionLostEvent
        {
            add { add_OnSessionLostEvent(value); }
            remove { remove_OnSessionLostEvent(value); }
        }
    }

    /// <summary>
    /// The methods of the SIP softphone control that the programs call. Lines are numbered from 0;
    /// a false return leaves the reason in GetVaxObjectError.
    /// </summary>
    public interface _DVaxSIPUserAgentOCX
    {
        /// <summary>
        /// Returns nothing, so the outcome cannot be read from the result. The bool-returning
        /// methods that follow are the ones whose result can be checked.
        /// </summary>
        void SetLicenceKey(string licenceKey);
        /// <summary>
        /// Returns a string, the same type that InitializeEx and OpenLine take for listenIP, so its
        /// result can be passed there directly.
        /// </summary>
        string GetMyIP();
        /// <summary>
        /// Takes twelve positional arguments. Eight of them are strings: listenIP, loginId,
        /// authUserId, password, displayName, domain, proxy and outboundProxy. Two are bools:
        /// option and captureSoundDevice. Swapping any two of the same type still compiles, so the
        /// order here must be followed exactly.
        /// </summary>
        bool InitializeEx(bool option, string listenIP, int listenPort, string loginId, string authUserId, string password, string displayName, string domain, string proxy, string outboundProxy, bool captureSoundDevice, int totalLines);
        void UnInitialize();
        /// <summary>
        /// Returns an int code, not message text.
        /// </summary>
        int GetVaxObjectError();
        /// <summary>
        /// Opens one line by number with its own listenIP and rtpPort. These are separate
        /// parameters from the listen address and port given to InitializeEx.
        /// </summary>
        bool OpenLine(int lineNo, bool option, string listenIP, int rtpPort);
        /// <summary>
        /// expire is a plain int passed as given, as is the seconds count of EnableKeepAlive. Both
        /// return bool.
        /// </summary>
        bool RegisterToProxy(int expire);
        bool EnableKeepAlive(int seconds);
        /// <summary>
        /// Input and output devices each have their own total and name lookup. The inputDeviceId
        /// and outputDeviceId parameters of Connect, DialCall and AcceptCall are ints, like the
        /// deviceId taken here.
        /// </summary>
        int GetAudioInDevTotal();
        string GetAudioInDevName(int deviceId);
        int GetAudioOutDevTotal();
        string GetAudioOutDevName(int deviceId);
        /// <summary>
        /// Connect takes a URI and DialCall a dial number. Both then take the line and the two
        /// device ids in the same order, input before output. Swapping those two ints still
        /// compiles.
        /// </summary>
        bool Connect(int lineNo, string toURI, int inputDeviceId, int outputDeviceId);
        bool DialCall(int lineNo, string dialNo, int inputDeviceId, int outputDeviceId);
        /// <summary>
        /// AcceptCall takes both a line and a callId, while RejectCall takes only the callId and no
        /// line.
        /// </summary>
        bool AcceptCall(int lineNo, string callId, int inputDeviceId, int outputDeviceId);
        bool RejectCall(string callId);
        bool Disconnect(int lineNo);
        /// <summary>
        /// Hold and unhold are separate calls. The IsLine methods below read state back as bools
        /// and take only the line.
        /// </summary>
        bool HoldLine(int lineNo);
        bool UnHoldLine(int lineNo);
        bool IsLineBusy(int lineNo);
        bool IsLineHold(int lineNo);
        bool IsLineOpen(int lineNo);
        /// <summary>
        /// TransferCall takes a URI string and TransferCallEx a user-name string. Since both are
        /// strings, passing one where the other belongs still compiles.
        /// </summary>
        bool TransferCall(int lineNo, string toURI);
        bool TransferCallEx(int lineNo, string toUserName);
        /// <summary>
        /// Takes two line numbers, lineNoA then lineNoB.
        /// </summary>
        bool JoinTwoLine(int lineNoA, int lineNoB);
        /// <summary>
        /// The volume getters return int and the setters take int. The setters return bool, so
        /// their outcome can be checked like the other bool methods.
        /// </summary>
        int GetSpkVolume();
        int GetMicVolume();
        bool SetSpkVolume(int volume);
        bool SetMicVolume(int volume);
        /// <summary>
        /// Sound levels have getters only; this interface has no setter for them.
        /// </summary>
        int GetSpkSoundLevel();
        int GetMicSoundLevel();
        /// <summary>
        /// Mic boost uses an Is, Enable and Disable trio. The mute methods below instead take a
        /// bool mute flag in a single call.
        /// </summary>
        bool IsMicBoostEnable();
        bool EnableMicBoost();
        bool DisableMicBoost();
        /// <summary>
        /// MuteSpk and MuteMic take no line, while MuteLineSPK and MuteLineMIC take one. Note that
        /// the capitalisation differs between the two pairs.
        /// </summary>
        bool MuteSpk(bool mute);
        bool MuteMic(bool mute);
        bool MuteLineSPK(int lineNo, bool mute);
        bool MuteLineMIC(int lineNo, bool mute);
        bool EnableEchoNoiseCancellation();
        bool DisableEchoNoiseCancellation();
        /// <summary>
        /// EnableAGC takes an int level, but DisableAGC takes no argument.
        /// </summary>
        bool EnableAGC(int level);
        bool DisableAGC();
        bool EnableDonotDisturb();
        bool DisableDonotDisturb();
        /// <summary>
        /// The ForceInbandDTMF pair is per line, unlike the EchoNoiseCancellation, AGC and
        /// DonotDisturb switches above, which take no line.
        /// </summary>
        bool EnableForceInbandDTMF(int lineNo);
        bool DisableForceInbandDTMF(int lineNo);
        /// <summary>
        /// Codecs are chosen by an int codecNo. Selecting and deselecting are separate calls.
        /// </summary>
        bool SelectVoiceCodec(int codecNo);
        bool DeselectVoiceCodec(int codecNo);
        /// <summary>
        /// Recording is per line. StartRecording takes a recordMode and a bool option. The other
        /// recording methods take only the line, plus a file name in SaveRecordingToWaveFile.
        /// </summary>
        bool StartRecording(int lineNo, int recordMode, bool option);
        bool StopRecording(int lineNo);
        bool ResetRecording(int lineNo);
        bool SaveRecordingToWaveFile(int lineNo, string fileName);
        bool IsRecording(int lineNo);
        /// <summary>
        /// Wave playback is per line. PlayWaveOpen names the file, while PlayWaveStart takes only a
        /// listen flag. In this interface, a file reaches a line only through PlayWaveOpen.
        /// </summary>
        bool PlayWaveOpen(int lineNo, string fileName);
        bool PlayWaveStart(int lineNo, bool listen);
        bool PlayWaveStop(int lineNo);
        bool PlayWavePause(int lineNo);
        /// <summary>
        /// PlayWaveSkipTo takes seconds and PlayWavePosition returns an int. This interface does
        /// not state the unit of the returned position.
        /// </summary>
        bool PlayWaveSkipTo(int lineNo, int seconds);
        int PlayWavePosition(int lineNo);
        /// <summary>
        /// Reports playback state as a bool. The OnPlayWaveDone event on the outgoing interface
        /// likewise carries only a line number.
        /// </summary>
        bool IsWaveFilePlaying(int lineNo);
    }
}
