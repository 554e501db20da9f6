// Stands in for the SIP softphone control (an ActiveX control, which cannot be had here); it is
// not the real engine. A plain WinForms control with the members and events the programs use:
// each call goes to the engine stand-in (SoftphoneEngine), whose events come back through the
// interop's event provider and are raised here on the UI thread.
namespace AxVAXSIPUSERAGENTOCXLib
{
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;
    using Interop = VAXSIPUSERAGENTOCXLib;

    public delegate void _DVaxSIPUserAgentOCXEvents_OnIncomingCallEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnIncomingCallEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnConnectingEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnConnectingEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnFailToConnectEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnFailToConnectEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnDisconnectCallEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnDisconnectCallEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnDTMFDigitEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnDTMFDigitEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEvent e);
    public delegate void _DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEventHandler(object sender, _DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEvent e);

    /// <summary>
    /// A plain Control rather than an AxHost, so AxHost's ActiveX hosting members, such as
    /// ContainingControl and GetOcx, are absent from this stub.
    /// </summary>
    public class AxVaxSIPUserAgentOCX : Control, ISupportInitialize
    {
        private Interop._DVaxSIPUserAgentOCX ocx;
        private bool disposed;

        public AxVaxSIPUserAgentOCX()
        {
            // The engine is built here, so every method works as soon as the control is
            // constructed, even with no handle; the AxHost wrapper creates the ActiveX object only
            // later and throws InvalidActiveXStateException from any method called before that
            // object exists.
            SoftphoneEngine engine = new SoftphoneEngine();
            ocx = engine;
            // The provider advises one sink per handler on the engine's connection point. The
            // handlers stay for the control's lifetime, so no remove is ever made.
            Interop._DVaxSIPUserAgentOCXEvents_Event events = new Interop._DVaxSIPUserAgentOCXEvents_EventProvider(engine);
            events.OnIncomingCall += new Interop._DVaxSIPUserAgentOCXEvents_OnIncomingCallEventHandler(RaiseOnIncomingCall);
            events.OnIncomingCallRingingStart += new Interop._DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEventHandler(RaiseOnIncomingCallRingingStart);
            events.OnIncomingCallRingingStop += new Interop._DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEventHandler(RaiseOnIncomingCallRingingStop);
            events.OnConnecting += new Interop._DVaxSIPUserAgentOCXEvents_OnConnectingEventHandler(RaiseOnConnecting);
            events.OnProvisionalResponse += new Interop._DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEventHandler(RaiseOnProvisionalResponse);
            events.OnSuccessToConnect += new Interop._DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEventHandler(RaiseOnSuccessToConnect);
            events.OnFailToConnect += new Interop._DVaxSIPUserAgentOCXEvents_OnFailToConnectEventHandler(RaiseOnFailToConnect);
            events.OnDisconnectCall += new Interop._DVaxSIPUserAgentOCXEvents_OnDisconnectCallEventHandler(RaiseOnDisconnectCall);
            events.OnRequestFailureResponse += new Interop._DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEventHandler(RaiseOnRequestFailureResponse);
            events.OnServerFailureResponse += new Interop._DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEventHandler(RaiseOnServerFailureResponse);
            events.OnRedirectionResponse += new Interop._DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEventHandler(RaiseOnRedirectionResponse);
            events.OnGeneralFailureResponse += new Interop._DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEventHandler(RaiseOnGeneralFailureResponse);
            events.OnCallTransferAccepted += new Interop._DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEventHandler(RaiseOnCallTransferAccepted);
            events.OnPlayWaveDone += new Interop._DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEventHandler(RaiseOnPlayWaveDone);
            events.OnDTMFDigit += new Interop._DVaxSIPUserAgentOCXEvents_OnDTMFDigitEventHandler(RaiseOnDTMFDigit);
            events.OnFailToRegisterEx += new Interop._DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEventHandler(RaiseOnFailToRegisterEx);
            events.OnFailToReRegisterEx += new Interop._DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEventHandler(RaiseOnFailToReRegisterEx);
            events.OnTryingToRegister += new Interop._DVaxSIPUserAgentOCXEvents_OnTryingToRegisterEventHandler(RaiseOnTryingToRegister);
            events.OnSuccessToRegister += new Interop._DVaxSIPUserAgentOCXEvents_OnSuccessToRegisterEventHandler(RaiseOnSuccessToRegister);
            events.OnTryingToReRegister += new Interop._DVaxSIPUserAgentOCXEvents_OnTryingToReRegisterEventHandler(RaiseOnTryingToReRegister);
            events.OnSuccessToReRegister += new Interop._DVaxSIPUserAgentOCXEvents_OnSuccessToReRegisterEventHandler(RaiseOnSuccessToReRegister);
            events.OnTryingToUnRegister += new Interop._DVaxSIPUserAgentOCXEvents_OnTryingToUnRegisterEventHandler(RaiseOnTryingToUnRegister);
            events.OnSuccessToUnRegister += new Interop._DVaxSIPUserAgentOCXEvents_OnSuccessToUnRegisterEventHandler(RaiseOnSuccessToUnRegister);
            events.OnFailToUnRegister += new Interop._DVaxSIPUserAgentOCXEvents_OnFailToUnRegisterEventHandler(RaiseOnFailToUnRegister);
            events.OnIncomingDiagnostic += new Interop._DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEventHandler(RaiseOnIncomingDiagnostic);
            events.OnOutgoingDiagnostic += new Interop._DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEventHandler(RaiseOnOutgoingDiagnostic);
            events.OnMsgNOTIFY += new Interop._DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEventHandler(RaiseOnMsgNOTIFY);
        }

        /// <summary>
        /// The value is only stored and never read in this stub, unlike AxHost, which uses OcxState
        /// to load the control's persisted properties when the control is created.
        /// </summary>
        public AxHost.State OcxState { get; set; }

        /// <summary>
        /// An empty body in this stub; AxHost's BeginInit and EndInit take part in the control's
        /// initialization, and AxHost's EndInit can create the ActiveX object.
        /// </summary>
        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && !disposed)
            {
                // Events are dropped from here on; the engine closes its listen port.
                disposed = true;
                ocx.UnInitialize();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The engine calls from its own threads (datagrams, timers) and from inside the
        /// program's calls. With a handle the event is posted to the UI thread, so it runs after
        /// the call that caused it returns; without one it runs at once.
        /// </summary>
        private void Raise(MethodInvoker raise)
        {
            if (disposed)
                return;
            if (IsHandleCreated)
                BeginInvoke(raise);
            else
                raise();
        }

        public event _DVaxSIPUserAgentOCXEvents_OnIncomingCallEventHandler OnIncomingCall;

        private void RaiseOnIncomingCall(string callId, string displayName, string userName, string fromURI, string toURI)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnIncomingCallEventHandler handler = OnIncomingCall;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnIncomingCallEvent(callId, displayName, userName, fromURI, toURI));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEventHandler OnIncomingCallRingingStart;

        private void RaiseOnIncomingCallRingingStart(string callId)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEventHandler handler = OnIncomingCallRingingStart;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStartEvent(callId));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEventHandler OnIncomingCallRingingStop;

        private void RaiseOnIncomingCallRingingStop(string callId)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEventHandler handler = OnIncomingCallRingingStop;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnIncomingCallRingingStopEvent(callId));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnConnectingEventHandler OnConnecting;

        private void RaiseOnConnecting(int lineNo)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnConnectingEventHandler handler = OnConnecting;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnConnectingEvent(lineNo));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEventHandler OnProvisionalResponse;

        private void RaiseOnProvisionalResponse(int lineNo, int statusCode, string reasonPhrase)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEventHandler handler = OnProvisionalResponse;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnProvisionalResponseEvent(lineNo, statusCode, reasonPhrase));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEventHandler OnSuccessToConnect;

        private void RaiseOnSuccessToConnect(int lineNo, string toRTPIP)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEventHandler handler = OnSuccessToConnect;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnSuccessToConnectEvent(lineNo, toRTPIP));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnFailToConnectEventHandler OnFailToConnect;

        private void RaiseOnFailToConnect(int lineNo)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnFailToConnectEventHandler handler = OnFailToConnect;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnFailToConnectEvent(lineNo));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnDisconnectCallEventHandler OnDisconnectCall;

        private void RaiseOnDisconnectCall(int lineNo)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnDisconnectCallEventHandler handler = OnDisconnectCall;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnDisconnectCallEvent(lineNo));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEventHandler OnRequestFailureResponse;

        private void RaiseOnRequestFailureResponse(int lineNo, int statusCode, string reasonPhrase)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEventHandler handler = OnRequestFailureResponse;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnRequestFailureResponseEvent(lineNo, statusCode, reasonPhrase));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEventHandler OnServerFailureResponse;

        private void RaiseOnServerFailureResponse(int lineNo, int statusCode, string reasonPhrase)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEventHandler handler = OnServerFailureResponse;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnServerFailureResponseEvent(lineNo, statusCode, reasonPhrase));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEventHandler OnRedirectionResponse;

        private void RaiseOnRedirectionResponse(int lineNo, string reasonPhrase)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEventHandler handler = OnRedirectionResponse;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnRedirectionResponseEvent(lineNo, reasonPhrase));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEventHandler OnGeneralFailureResponse;

        private void RaiseOnGeneralFailureResponse(int lineNo, string reasonPhrase)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEventHandler handler = OnGeneralFailureResponse;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnGeneralFailureResponseEvent(lineNo, reasonPhrase));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEventHandler OnCallTransferAccepted;

        private void RaiseOnCallTransferAccepted(int lineNo)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEventHandler handler = OnCallTransferAccepted;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnCallTransferAcceptedEvent(lineNo));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEventHandler OnPlayWaveDone;

        private void RaiseOnPlayWaveDone(int lineNo)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEventHandler handler = OnPlayWaveDone;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnPlayWaveDoneEvent(lineNo));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnDTMFDigitEventHandler OnDTMFDigit;

        private void RaiseOnDTMFDigit(int lineNo, string digit)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnDTMFDigitEventHandler handler = OnDTMFDigit;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnDTMFDigitEvent(lineNo, digit));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEventHandler OnFailToRegisterEx;

        private void RaiseOnFailToRegisterEx(string reasonPhrase)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEventHandler handler = OnFailToRegisterEx;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnFailToRegisterExEvent(reasonPhrase));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEventHandler OnFailToReRegisterEx;

        private void RaiseOnFailToReRegisterEx(string reasonPhrase)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEventHandler handler = OnFailToReRegisterEx;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnFailToReRegisterExEvent(reasonPhrase));
            });
        }

        public event EventHandler OnTryingToRegister;

        private void RaiseOnTryingToRegister()
        {
            Raise(delegate
            {
                EventHandler handler = OnTryingToRegister;
                if (handler != null)
                    handler(this, EventArgs.Empty);
            });
        }

        public event EventHandler OnSuccessToRegister;

        private void RaiseOnSuccessToRegister()
        {
            Raise(delegate
            {
                EventHandler handler = OnSuccessToRegister;
                if (handler != null)
                    handler(this, EventArgs.Empty);
            });
        }

        public event EventHandler OnTryingToReRegister;

        private void RaiseOnTryingToReRegister()
        {
            Raise(delegate
            {
                EventHandler handler = OnTryingToReRegister;
                if (handler != null)
                    handler(this, EventArgs.Empty);
            });
        }

        public event EventHandler OnSuccessToReRegister;

        private void RaiseOnSuccessToReRegister()
        {
            Raise(delegate
            {
                EventHandler handler = OnSuccessToReRegister;
                if (handler != null)
                    handler(this, EventArgs.Empty);
            });
        }

        public event EventHandler OnTryingToUnRegister;

        private void RaiseOnTryingToUnRegister()
        {
            Raise(delegate
            {
                EventHandler handler = OnTryingToUnRegister;
                if (handler != null)
                    handler(this, EventArgs.Empty);
            });
        }

        public event EventHandler OnSuccessToUnRegister;

        private void RaiseOnSuccessToUnRegister()
        {
            Raise(delegate
            {
                EventHandler handler = OnSuccessToUnRegister;
                if (handler != null)
                    handler(this, EventArgs.Empty);
            });
        }

        public event EventHandler OnFailToUnRegister;

        private void RaiseOnFailToUnRegister()
        {
            Raise(delegate
            {
                EventHandler handler = OnFailToUnRegister;
                if (handler != null)
                    handler(this, EventArgs.Empty);
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEventHandler OnIncomingDiagnostic;

        private void RaiseOnIncomingDiagnostic(string msgSIP)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEventHandler handler = OnIncomingDiagnostic;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnIncomingDiagnosticEvent(msgSIP));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEventHandler OnOutgoingDiagnostic;

        private void RaiseOnOutgoingDiagnostic(string msgSIP)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEventHandler handler = OnOutgoingDiagnostic;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnOutgoingDiagnosticEvent(msgSIP));
            });
        }

        public event _DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEventHandler OnMsgNOTIFY;

        private void RaiseOnMsgNOTIFY(string msg)
        {
            Raise(delegate
            {
                _DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEventHandler handler = OnMsgNOTIFY;
                if (handler != null)
                    handler(this, new _DVaxSIPUserAgentOCXEvents_OnMsgNOTIFYEvent(msg));
            });
        }

        public virtual void SetLicenceKey(string licenceKey)
        {
            ocx.SetLicenceKey(licenceKey);
        }

        public virtual string GetMyIP()
        {
            return ocx.GetMyIP();
        }

        public virtual bool InitializeEx(bool option, string listenIP, int listenPort, string loginId, string authUserId, string password, string displayName, string domain, string proxy, string outboundProxy, bool captureSoundDevice, int totalLines)
        {
            return ocx.InitializeEx(option, listenIP, listenPort, loginId, authUserId, password, displayName, domain, proxy, outboundProxy, captureSoundDevice, totalLines);
        }

        public virtual void UnInitialize()
        {
            ocx.UnInitialize();
        }

        public virtual int GetVaxObjectError()
        {
            return ocx.GetVaxObjectError();
        }

        public virtual bool OpenLine(int lineNo, bool option, string listenIP, int rtpPort)
        {
            return ocx.OpenLine(lineNo, option, listenIP, rtpPort);
        }

        public virtual bool RegisterToProxy(int expire)
        {
            return ocx.RegisterToProxy(expire);
        }

        public virtual bool EnableKeepAlive(int seconds)
        {
            return ocx.EnableKeepAlive(seconds);
        }

        public virtual int GetAudioInDevTotal()
        {
            return ocx.GetAudioInDevTotal();
        }

        public virtual string GetAudioInDevName(int deviceId)
        {
            return ocx.GetAudioInDevName(deviceId);
        }

        public virtual int GetAudioOutDevTotal()
        {
            return ocx.GetAudioOutDevTotal();
        }

        public virtual string GetAudioOutDevName(int deviceId)
        {
            return ocx.GetAudioOutDevName(deviceId);
        }

        public virtual bool Connect(int lineNo, string toURI, int inputDeviceId, int outputDeviceId)
        {
            return ocx.Connect(lineNo, toURI, inputDeviceId, outputDeviceId);
        }

        public virtual bool DialCall(int lineNo, string dialNo, int inputDeviceId, int outputDeviceId)
        {
            return ocx.DialCall(lineNo, dialNo, inputDeviceId, outputDeviceId);
        }

        public virtual bool AcceptCall(int lineNo, string callId, int inputDeviceId, int outputDeviceId)
        {
            return ocx.AcceptCall(lineNo, callId, inputDeviceId, outputDeviceId);
        }

        public virtual bool RejectCall(string callId)
        {
            return ocx.RejectCall(callId);
        }

        public virtual bool Disconnect(int lineNo)
        {
            return ocx.Disconnect(lineNo);
        }

        public virtual bool HoldLine(int lineNo)
        {
            return ocx.HoldLine(lineNo);
        }

        public virtual bool UnHoldLine(int lineNo)
        {
            return ocx.UnHoldLine(lineNo);
        }

        public virtual bool IsLineBusy(int lineNo)
        {
            return ocx.IsLineBusy(lineNo);
        }

        public virtual bool IsLineHold(int lineNo)
        {
            return ocx.IsLineHold(lineNo);
        }

        public virtual bool IsLineOpen(int lineNo)
        {
            return ocx.IsLineOpen(lineNo);
        }

        public virtual bool TransferCall(int lineNo, string toURI)
        {
            return ocx.TransferCall(lineNo, toURI);
        }

        public virtual bool TransferCallEx(int lineNo, string toUserName)
        {
            return ocx.TransferCallEx(lineNo, toUserName);
        }

        public virtual bool JoinTwoLine(int lineNoA, int lineNoB)
        {
            return ocx.JoinTwoLine(lineNoA, lineNoB);
        }

        public virtual int GetSpkVolume()
        {
            return ocx.GetSpkVolume();
        }

        public virtual int GetMicVolume()
        {
            return ocx.GetMicVolume();
        }

        public virtual bool SetSpkVolume(int volume)
        {
            return ocx.SetSpkVolume(volume);
        }

        public virtual bool SetMicVolume(int volume)
        {
            return ocx.SetMicVolume(volume);
        }

        public virtual int GetSpkSoundLevel()
        {
            return ocx.GetSpkSoundLevel();
        }

        public virtual int GetMicSoundLevel()
        {
            return ocx.GetMicSoundLevel();
        }

        public virtual bool IsMicBoostEnable()
        {
            return ocx.IsMicBoostEnable();
        }

        public virtual bool EnableMicBoost()
        {
            return ocx.EnableMicBoost();
        }

        public virtual bool DisableMicBoost()
        {
            return ocx.DisableMicBoost();
        }

        public virtual bool MuteSpk(bool mute)
        {
            return ocx.MuteSpk(mute);
        }

        public virtual bool MuteMic(bool mute)
        {
            return ocx.MuteMic(mute);
        }

        public virtual bool MuteLineSPK(int lineNo, bool mute)
        {
            return ocx.MuteLineSPK(lineNo, mute);
        }

        public virtual bool MuteLineMIC(int lineNo, bool mute)
        {
            return ocx.MuteLineMIC(lineNo, mute);
        }

        public virtual bool EnableEchoNoiseCancellation()
        {
            return ocx.EnableEchoNoiseCancellation();
        }

        public virtual bool DisableEchoNoiseCancellation()
        {
            return ocx.DisableEchoNoiseCancellation();
        }

        public virtual bool EnableAGC(int level)
        {
            return ocx.EnableAGC(level);
        }

        public virtual bool DisableAGC()
        {
            return ocx.DisableAGC();
        }

        public virtual bool EnableDonotDisturb()
        {
            return ocx.EnableDonotDisturb();
        }

        public virtual bool DisableDonotDisturb()
        {
            return ocx.DisableDonotDisturb();
        }

        public virtual bool EnableForceInbandDTMF(int lineNo)
        {
            return ocx.EnableForceInbandDTMF(lineNo);
        }

        public virtual bool DisableForceInbandDTMF(int lineNo)
        {
            return ocx.DisableForceInbandDTMF(lineNo);
        }

        public virtual bool SelectVoiceCodec(int codecNo)
        {
            return ocx.SelectVoiceCodec(codecNo);
        }

        public virtual bool DeselectVoiceCodec(int codecNo)
        {
            return ocx.DeselectVoiceCodec(codecNo);
        }

        public virtual bool StartRecording(int lineNo, int recordMode, bool option)
        {
            return ocx.StartRecording(lineNo, recordMode, option);
        }

        public virtual bool StopRecording(int lineNo)
        {
            return ocx.StopRecording(lineNo);
        }

        public virtual bool ResetRecording(int lineNo)
        {
            return ocx.ResetRecording(lineNo);
        }

        public virtual bool SaveRecordingToWaveFile(int lineNo, string fileName)
        {
            return ocx.SaveRecordingToWaveFile(lineNo, fileName);
        }

        public virtual bool IsRecording(int lineNo)
        {
            return ocx.IsRecording(lineNo);
        }

        public virtual bool PlayWaveOpen(int lineNo, string fileName)
        {
            return ocx.PlayWaveOpen(lineNo, fileName);
        }

        public virtual bool PlayWaveStart(int lineNo, bool listen)
        {
            return ocx.PlayWaveStart(lineNo, listen);
        }

        public virtual bool PlayWaveStop(int lineNo)
        {
            return ocx.PlayWaveStop(lineNo);
        }

        public virtual bool PlayWavePause(int lineNo)
        {
            return ocx.PlayWavePause(lineNo);
        }

        public virtual bool PlayWaveSkipTo(int lineNo, int seconds)
        {
            return ocx.PlayWaveSkipTo(lineNo, seconds);
        }

        public virtual int PlayWavePosition(int lineNo)
        {
            return ocx.PlayWavePosition(lineNo);
        }

        public virtual bool IsWaveFilePlaying(int lineNo)
        {
            return ocx.IsWaveFilePlaying(lineNo);
        }
    }
}
