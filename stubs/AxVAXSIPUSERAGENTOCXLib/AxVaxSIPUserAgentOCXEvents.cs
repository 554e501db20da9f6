// Stands in for the event classes of the SIP softphone control's wrapper; not the real engine's.
// Each carries, as public fields, the values the programs' handlers read.
namespace AxVAXSIPUSERAGENTOCXLib
{
    public class _DVaxSIPUserAgentOCXEvents_OnIncomingCallEvent
    {
        public string callId;
        public string displayName;
        public string userName;
        public string fromURI;
        public string toURI;

        public _DVaxSIPUserAgentOCXEvents_OnIncomingCallEvent(string callId, string displayName, string userName, string fromURI, string toURI)
        {
            this.callId = callId;
            this.displayName = displayName;
            this.userName = userName;
            this.fromURI = fromURI;
            this.toURI = toURI;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEvent
    {
        public string callId;

        public _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEvent(string callId)
        {
            this.callId = callId;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEvent
    {
        public string callId;

        public _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEvent(string callId)
        {
            this.callId = callId;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnConnectingEvent
    {
        public int lineNo;

        public _DVaxSIPUserAgentOCXEvents_OnConnectingEvent(int lineNo)
        {
            this.lineNo = lineNo;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEvent
    {
        public int lineNo;
        public int statusCode;
        public string reasonPhrase;

        public _DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEvent(int lineNo, int statusCode, string reasonPhrase)
        {
            this.lineNo = lineNo;
            this.statusCode = statusCode;
            this.reasonPhrase = reasonPhrase;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEvent
    {
        public int lineNo;
        public string toRTPIP;

        public _DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEvent(int lineNo, string toRTPIP)
        {
            this.lineNo = lineNo;
            this.toRTPIP = toRTPIP;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnFailToConnectEvent
    {
        public int lineNo;

        public _DVaxSIPUserAgentOCXEvents_OnFailToConnectEvent(int lineNo)
        {
            this.lineNo = lineNo;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnDisconnectCallEvent
    {
        public int lineNo;

        public _DVaxSIPUserAgentOCXEvents_OnDisconnectCallEvent(int lineNo)
        {
            this.lineNo = lineNo;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEvent
    {
        public int lineNo;
        public int statusCode;
        public string reasonPhrase;

        public _DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEvent(int lineNo, int statusCode, string reasonPhrase)
        {
            this.lineNo = lineNo;
            this.statusCode = statusCode;
            this.reasonPhrase = reasonPhrase;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEvent
    {
        public int lineNo;
        public int statusCode;
        public string reasonPhrase;

        public _DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEvent(int lineNo, int statusCode, string reasonPhrase)
        {
            this.lineNo = lineNo;
            this.statusCode = statusCode;
            this.reasonPhrase = reasonPhrase;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEvent
    {
        public int lineNo;
        public string reasonPhrase;

        public _DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEvent(int lineNo, string reasonPhrase)
        {
            this.lineNo = lineNo;
            this.reasonPhrase = reasonPhrase;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEvent
    {
        public int lineNo;
        public string reasonPhrase;

        public _DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEvent(int lineNo, string reasonPhrase)
        {
            this.lineNo = lineNo;
            this.reasonPhrase = reasonPhrase;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEvent
    {
        public int lineNo;

        public _DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEvent(int lineNo)
        {
            this.lineNo = lineNo;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEvent
    {
        public int lineNo;

        public _DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEvent(int lineNo)
        {
            this.lineNo = lineNo;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnDTMFDigitEvent
    {
        public int lineNo;
        public string digit;

        public _DVaxSIPUserAgentOCXEvents_OnDTMFDigitEvent(int lineNo, string digit)
        {
            this.lineNo = lineNo;
            this.digit = digit;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEvent
    {
        public string reasonPhrase;

        public _DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEvent(string reasonPhrase)
        {
            this.reasonPhrase = reasonPhrase;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEvent
    {
        public string reasonPhrase;

        public _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEvent(string reasonPhrase)
        {
            this.reasonPhrase = reasonPhrase;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEvent
    {
        public string msgSIP;

        public _DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEvent(string msgSIP)
        {
            this.msgSIP = msgSIP;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEvent
    {
        public string msgSIP;

        public _DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEvent(string msgSIP)
        {
            this.msgSIP = msgSIP;
        }
    }

    public class _DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEvent
    {
        public string msg;

        public _DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEvent(string msg)
        {
            this.msg = msg;
        }
    }
}
