// Stands in for the engine behind the SIP softphone control; it is not the real engine. A plain
// device: lines, registration, hold, calls, recording and wave playback kept in memory, no sound
// and nothing sent on the network. Each call the programs make returns what a working engine
// returns and raises its events to the sinks advised on its connection point.
// A call from outside rings it: a SIP INVITE datagram (UDP) to the listen address and port given
// to InitializeEx raises OnIncomingCall and OnIncomingCallRingingStart (caller from the From
// header, callee from To, the Call-ID), if a line is free. CANCEL stops the ringing, BYE ends the
// call (OnDisconnectCall), NOTIFY is handed on (OnMsgNOTIFY), INFO with "Signal=<digit>" in its
// body gives a DTMF digit (OnDTMFDigit). Every datagram is also shown as OnIncomingDiagnostic.
namespace AxVAXSIPUSERAGENTOCXLib
{
    using System;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.IO;
    using System.Net;
    using System.Net.Sockets;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Text;
    using System.Threading;
    using VAXSIPUSERAGENTOCXLib;

    /// <summary>
    /// Engine state (the line array, the ringing table, the socket and the flags) lives behind one
    /// lock, which the line, call, registration and incoming-request paths take before reading or
    /// changing it. InitializeEx binds the socket, creates the lines and starts a background
    /// receiver thread. OpenLine must then be called before a line can place, accept or be rung by
    /// a call. Close, reached through UnInitialize or a later InitializeEx, drops the socket, lines
    /// and ringing calls, and the old receiver thread returns once a failed receive finds the
    /// socket replaced. Events go out synchronously to every advised sink while the lock is held,
    /// on the calling thread, the receiver thread or a playback timer's thread.
    /// EventConnectionPoint keeps the sinks under its own lock and hands Fire a copy to walk.
    /// </summary>
    internal sealed class SoftphoneEngine : _DVaxSIPUserAgentOCX, IConnectionPointContainer
    {
        // Error codes as the programs read them from GetVaxObjectError.
        private const int ErrNotOnline = 10, ErrPort = 11, ErrUri = 22, ErrCodec = 23, ErrLineNo = 29,
            ErrLineBusy = 30, ErrLineNotOpen = 31, ErrCallId = 32, ErrValue = 33, ErrNoSession = 34,
            ErrWaveRead = 35, ErrWaveWrite = 36, ErrWaveFormat = 37;

        private sealed class Line
        {
            public bool Open, Busy, Hold, Recording, Playing;
            public string CallId, RemoteIP;
            public double RecordedSeconds, WaveSeconds, WavePosition;
            public DateTime RecordStart, PlayStart;
            public string WaveFile;
            public Timer PlayTimer;
        }

        private readonly object sync = new object();
        private readonly EventConnectionPoint connectionPoint;
        private Line[] lines = new Line[0];
        // Ringing calls not yet accepted: Call-ID → the caller's address.
        private readonly Dictionary<string, string> ringing = new Dictionary<string, string>();
        private UdpClient socket;
        private string listenIP = "", proxy = "";
        private bool registered, doNotDisturb, micBoost;
        private int lastError, spkVolume = 200, micVolume = 200;

        public SoftphoneEngine()
        {
            connectionPoint = new EventConnectionPoint(this);
        }

        private void Fire(Action<_DVaxSIPUserAgentOCXEvents> call)
        {
            foreach (_DVaxSIPUserAgentOCXEvents sink in connectionPoint.Sinks())
                call(sink);
        }

        private bool Fail(int error)
        {
            lastError = error;
            return false;
        }

        /// <summary>The open line lineNo, or null with the error set.</summary>
        private Line OpenLineAt(int lineNo)
        {
            if (socket == null)
                lastError = ErrNotOnline;
            else if (lineNo < 0 || lineNo >= lines.Length)
                lastError = ErrLineNo;
            else if (!lines[lineNo].Open)
                lastError = ErrLineNotOpen;
            else
                return lines[lineNo];
            return null;
        }

        private Line LineAt(int lineNo)
        {
            return lineNo >= 0 && lineNo < lines.Length ? lines[lineNo] : null;
        }

        /// <summary>Runs act on the open line lineNo under the lock; false, with the error set,
        /// when there is no such line.</summary>
        private bool WithLine(int lineNo, Func<Line, bool> act)
        {
            lock (sync)
            {
                Line line = OpenLineAt(lineNo);
                return line != null && act(line);
            }
        }

        private bool LineIs(int lineNo, Func<Line, bool> test)
        {
            lock (sync)
            {
                Line line = LineAt(lineNo);
                return line != null && test(line);
            }
        }

        // ---- IConnectionPointContainer

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum)
        {
            throw new NotImplementedException();
        }

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            if (riid != typeof(_DVaxSIPUserAgentOCXEvents).GUID)
                throw new COMException("No connection point for this interface.", unchecked((int)0x80040200));
            ppCP = connectionPoint;
        }

        // ---- Engine

        public void SetLicenceKey(string licenceKey)
        {
        }

        public string GetMyIP()
        {
            return "127.0.0.1";
        }

        public int GetVaxObjectError()
        {
            return lastError;
        }

        public bool InitializeEx(bool option, string listenIP, int listenPort, string loginId, string authUserId, string password, string displayName, string domain, string proxy, string outboundProxy, bool captureSoundDevice, int totalLines)
        {
            lock (sync)
            {
                if (totalLines <= 0)
                    return Fail(ErrValue);
                IPAddress address;
                if (!IPAddress.TryParse(listenIP, out address))
                    return Fail(ErrPort);
                Close();
                // Address reuse is off, so that a port already in use fails (error 11) and the
                // program tries the next one; Mono turns it on by default.
                UdpClient udp = new UdpClient(AddressFamily.InterNetwork);
                try
                {
                    udp.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, false);
                    udp.Client.Bind(new IPEndPoint(address, listenPort));
                }
                catch (SocketException)
                {
                    udp.Close();
                    return Fail(ErrPort);
                }
                socket = udp;
                this.listenIP = listenIP;
                this.proxy = proxy ?? "";
                lines = new Line[totalLines];
                for (int i = 0; i < totalLines; i++)
                    lines[i] = new Line();
                Thread receiver = new Thread(Receive);
                receiver.IsBackground = true;
                receiver.Start(socket);
                return true;
            }
        }

        public void UnInitialize()
        {
            lock (sync)
            {
                if (socket == null)
                    return;
                if (registered)
                {
                    Fire(s => s.OnTryingToUnRegister());
                    registered = false;
                    Fire(s => s.OnSuccessToUnRegister());
                }
                Close();
            }
        }

        private void Close()
        {
            if (socket != null)
            {
                UdpClient udp = socket;
                socket = null;
                udp.Close();
            }
            foreach (Line line in lines)
                StopPlaying(line);
            lines = new Line[0];
            ringing.Clear();
            registered = false;
        }

        public bool OpenLine(int lineNo, bool option, string listenIP, int rtpPort)
        {
            lock (sync)
            {
                if (socket == null)
                    return Fail(ErrNotOnline);
                if (LineAt(lineNo) == null)
                    return Fail(ErrLineNo);
                lines[lineNo].Open = true;
                return true;
            }
        }

        public bool RegisterToProxy(int expire)
        {
            lock (sync)
            {
                if (socket == null)
                    return Fail(ErrNotOnline);
                Fire(s => s.OnTryingToRegister());
                registered = true;
                Fire(s => s.OnSuccessToRegister());
                return true;
            }
        }

        public bool EnableKeepAlive(int seconds)
        {
            return socket != null || Fail(ErrNotOnline);
        }

        // ---- Sound devices: one microphone, one speaker, volume 0..255, no sound level.

        public int GetAudioInDevTotal()
        {
            return 1;
        }

        public string GetAudioInDevName(int deviceId)
        {
            return deviceId == 0 ? "Microphone" : "";
        }

        public int GetAudioOutDevTotal()
        {
            return 1;
        }

        public string GetAudioOutDevName(int deviceId)
        {
            return deviceId == 0 ? "Speakers" : "";
        }

        public int GetSpkVolume()
        {
            return spkVolume;
        }

        public int GetMicVolume()
        {
            return micVolume;
        }

        public bool SetSpkVolume(int volume)
        {
            if (volume < 0 || volume > 255)
                return Fail(ErrValue);
            spkVolume = volume;
            return true;
        }

        public bool SetMicVolume(int volume)
        {
            if (volume < 0 || volume > 255)
                return Fail(ErrValue);
            micVolume = volume;
            return true;
        }

        public int GetSpkSoundLevel()
        {
            return 0;
        }

        public int GetMicSoundLevel()
        {
            return 0;
        }

        public bool IsMicBoostEnable()
        {
            return micBoost;
        }

        public bool EnableMicBoost()
        {
            micBoost = true;
            return true;
        }

        public bool DisableMicBoost()
        {
            micBoost = false;
            return true;
        }

        public bool MuteSpk(bool mute)
        {
            return true;
        }

        public bool MuteMic(bool mute)
        {
            return true;
        }

        public bool MuteLineSPK(int lineNo, bool mute)
        {
            return WithLine(lineNo, line => true);
        }

        public bool MuteLineMIC(int lineNo, bool mute)
        {
            return WithLine(lineNo, line => true);
        }

        public bool EnableEchoNoiseCancellation()
        {
            return true;
        }

        public bool DisableEchoNoiseCancellation()
        {
            return true;
        }

        public bool EnableAGC(int level)
        {
            return true;
        }

        public bool DisableAGC()
        {
            return true;
        }

        public bool EnableDonotDisturb()
        {
            doNotDisturb = true;
            return true;
        }

        public bool DisableDonotDisturb()
        {
            doNotDisturb = false;
            return true;
        }

        public bool EnableForceInbandDTMF(int lineNo)
        {
            return WithLine(lineNo, line => true);
        }

        public bool DisableForceInbandDTMF(int lineNo)
        {
            return WithLine(lineNo, line => true);
        }

        // Codec numbers 0..4 as the programs use them.
        public bool SelectVoiceCodec(int codecNo)
        {
            return (codecNo >= 0 && codecNo <= 4) || Fail(ErrCodec);
        }

        public bool DeselectVoiceCodec(int codecNo)
        {
            return (codecNo >= 0 && codecNo <= 4) || Fail(ErrCodec);
        }

        // ---- Calls

        public bool Connect(int lineNo, string toURI, int inputDeviceId, int outputDeviceId)
        {
            return WithLine(lineNo, line =>
            {
                if (line.Busy)
                    return Fail(ErrLineBusy);
                if (toURI == null || toURI.Trim() == "")
                    return Fail(ErrUri);
                line.Busy = true;
                line.CallId = Guid.NewGuid().ToString("N") + "@" + listenIP;
                line.RemoteIP = Host(toURI);
                Fire(s => s.OnConnecting(lineNo));
                Fire(s => s.OnSuccessToConnect(lineNo, line.RemoteIP));
                return true;
            });
        }

        public bool DialCall(int lineNo, string dialNo, int inputDeviceId, int outputDeviceId)
        {
            if (dialNo == null || dialNo.Trim() == "")
                return Fail(ErrUri);
            return Connect(lineNo, "sip:" + dialNo.Trim() + "@" + proxy, inputDeviceId, outputDeviceId);
        }

        public bool AcceptCall(int lineNo, string callId, int inputDeviceId, int outputDeviceId)
        {
            return WithLine(lineNo, line =>
            {
                if (line.Busy)
                    return Fail(ErrLineBusy);
                string remoteIP;
                if (callId == null || !ringing.TryGetValue(callId, out remoteIP))
                    return Fail(ErrCallId);
                ringing.Remove(callId);
                line.Busy = true;
                line.CallId = callId;
                line.RemoteIP = remoteIP;
                Fire(s => s.OnSuccessToConnect(lineNo, remoteIP));
                return true;
            });
        }

        public bool RejectCall(string callId)
        {
            lock (sync)
            {
                if (socket == null)
                    return Fail(ErrNotOnline);
                return (callId != null && ringing.Remove(callId)) || Fail(ErrCallId);
            }
        }

        public bool Disconnect(int lineNo)
        {
            return WithLine(lineNo, line =>
            {
                if (!line.Busy)
                    return Fail(ErrNoSession);
                EndCall(line);
                return true;
            });
        }

        /// <summary>The line is free again; what it recorded stays until reset or saved.</summary>
        private void EndCall(Line line)
        {
            line.Busy = false;
            line.Hold = false;
            line.CallId = null;
            line.RemoteIP = null;
            StopRecording(line);
            StopPlaying(line);
        }

        public bool HoldLine(int lineNo)
        {
            return WithLine(lineNo, line =>
            {
                if (!line.Busy)
                    return Fail(ErrNoSession);
                Fire(s => s.OnTryingToHold(lineNo));
                line.Hold = true;
                Fire(s => s.OnSuccessToHold(lineNo));
                return true;
            });
        }

        public bool UnHoldLine(int lineNo)
        {
            return WithLine(lineNo, line =>
            {
                if (!line.Busy)
                    return Fail(ErrNoSession);
                Fire(s => s.OnTryingToUnHold(lineNo));
                line.Hold = false;
                Fire(s => s.OnSuccessToUnHold(lineNo));
                return true;
            });
        }

        public bool IsLineBusy(int lineNo)
        {
            return LineIs(lineNo, line => line.Busy);
        }

        public bool IsLineHold(int lineNo)
        {
            return LineIs(lineNo, line => line.Hold);
        }

        public bool IsLineOpen(int lineNo)
        {
            return LineIs(lineNo, line => line.Open);
        }

        public bool TransferCall(int lineNo, string toURI)
        {
            return WithLine(lineNo, line =>
            {
                if (!line.Busy)
                    return Fail(ErrNoSession);
                if (toURI == null || toURI.Trim() == "")
                    return Fail(ErrUri);
                Fire(s => s.OnCallTransferAccepted(lineNo));
                return true;
            });
        }

        public bool TransferCallEx(int lineNo, string toUserName)
        {
            return TransferCall(lineNo, toUserName);
        }

        /// <summary>A conference of two lines in voice session.</summary>
        public bool JoinTwoLine(int lineNoA, int lineNoB)
        {
            lock (sync)
            {
                Line a = OpenLineAt(lineNoA);
                Line b = a == null ? null : OpenLineAt(lineNoB);
                if (b == null)
                    return false;
                if (a == b)
                    return Fail(ErrValue);
                if (!a.Busy || !b.Busy)
                    return Fail(ErrNoSession);
                return true;
            }
        }

        // ---- Recording: the time recorded is kept; saving writes that much silence as a wave
        // file (8 kHz, 16-bit, mono PCM).

        public bool StartRecording(int lineNo, int recordMode, bool option)
        {
            return WithLine(lineNo, line =>
            {
                if (!line.Recording)
                {
                    line.Recording = true;
                    line.RecordStart = DateTime.Now;
                }
                return true;
            });
        }

        public bool StopRecording(int lineNo)
        {
            return WithLine(lineNo, line =>
            {
                StopRecording(line);
                return true;
            });
        }

        private static void StopRecording(Line line)
        {
            if (line.Recording)
            {
                line.RecordedSeconds += (DateTime.Now - line.RecordStart).TotalSeconds;
                line.Recording = false;
            }
        }

        public bool ResetRecording(int lineNo)
        {
            return WithLine(lineNo, line =>
            {
                line.RecordedSeconds = 0;
                line.RecordStart = DateTime.Now;
                return true;
            });
        }

        public bool IsRecording(int lineNo)
        {
            return LineIs(lineNo, line => line.Recording);
        }

        public bool SaveRecordingToWaveFile(int lineNo, string fileName)
        {
            return WithLine(lineNo, line =>
            {
                double seconds = line.RecordedSeconds + (line.Recording ? (DateTime.Now - line.RecordStart).TotalSeconds : 0);
                int dataBytes = (int)(seconds * 8000) * 2;
                try
                {
                    using (BinaryWriter writer = new BinaryWriter(File.Create(fileName)))
                    {
                        writer.Write(Encoding.ASCII.GetBytes("RIFF"));
                        writer.Write(36 + dataBytes);
                        writer.Write(Encoding.ASCII.GetBytes("WAVEfmt "));
                        writer.Write(16);
                        writer.Write((short)1);
                        writer.Write((short)1);
                        writer.Write(8000);
                        writer.Write(16000);
                        writer.Write((short)2);
                        writer.Write((short)16);
                        writer.Write(Encoding.ASCII.GetBytes("data"));
                        writer.Write(dataBytes);
                        writer.Write(new byte[dataBytes]);
                    }
                }
                catch (Exception ex)
                {
                    if (ex is IOException || ex is UnauthorizedAccessException || ex is ArgumentException || ex is NotSupportedException)
                        return Fail(ErrWaveWrite);
                    throw;
                }
                return true;
            });
        }

        // ---- Wave playback on a line: the length is read from the file; OnPlayWaveDone comes
        // when that time has run.

        public bool PlayWaveOpen(int lineNo, string fileName)
        {
            return WithLine(lineNo, line =>
            {
                double seconds;
                try
                {
                    seconds = WaveSeconds(fileName);
                }
                catch (Exception ex)
                {
                    if (ex is IOException || ex is UnauthorizedAccessException || ex is ArgumentException || ex is NotSupportedException)
                        return Fail(ErrWaveRead);
                    throw;
                }
                if (seconds < 0)
                    return Fail(ErrWaveFormat);
                StopPlaying(line);
                line.WaveFile = fileName;
                line.WaveSeconds = seconds;
                return true;
            });
        }

        /// <summary>The length of a RIFF wave file in seconds, or -1 when it is no wave file.</summary>
        private static double WaveSeconds(string fileName)
        {
            using (BinaryReader reader = new BinaryReader(File.OpenRead(fileName)))
            {
                Stream stream = reader.BaseStream;
                if (stream.Length < 12 || Encoding.ASCII.GetString(reader.ReadBytes(4)) != "RIFF")
                    return -1;
                reader.ReadInt32();
                if (Encoding.ASCII.GetString(reader.ReadBytes(4)) != "WAVE")
                    return -1;
                int byteRate = 0;
                while (stream.Position + 8 <= stream.Length)
                {
                    string id = Encoding.ASCII.GetString(reader.ReadBytes(4));
                    uint size = reader.ReadUInt32();
                    long next = stream.Position + size + (size & 1);
                    if (id == "fmt " && size >= 12)
                    {
                        reader.ReadBytes(8);
                        byteRate = reader.ReadInt32();
                    }
                    else if (id == "data")
                        return byteRate > 0 ? (double)size / byteRate : -1;
                    stream.Position = next;
                }
                return -1;
            }
        }

        public bool PlayWaveStart(int lineNo, bool listen)
        {
            return WithLine(lineNo, line =>
            {
                if (line.WaveFile == null)
                    return Fail(ErrWaveRead);
                if (!line.Playing)
                {
                    line.Playing = true;
                    StartPlayTimer(lineNo, line);
                }
                return true;
            });
        }

        private void StartPlayTimer(int lineNo, Line line)
        {
            if (line.PlayTimer != null)
                line.PlayTimer.Dispose();
            line.PlayStart = DateTime.Now;
            Timer timer = null;
            timer = new Timer(delegate
            {
                lock (sync)
                {
                    if (line.PlayTimer != timer)
                        return;
                    StopPlaying(line);
                    line.WavePosition = 0;
                    Fire(s => s.OnPlayWaveDone(lineNo));
                }
            });
            line.PlayTimer = timer;
            timer.Change((long)((line.WaveSeconds - line.WavePosition) * 1000), Timeout.Infinite);
        }

        private static double Position(Line line)
        {
            if (!line.Playing)
                return line.WavePosition;
            return Math.Min(line.WaveSeconds, line.WavePosition + (DateTime.Now - line.PlayStart).TotalSeconds);
        }

        private static void StopPlaying(Line line)
        {
            line.WavePosition = Position(line);
            line.Playing = false;
            if (line.PlayTimer != null)
            {
                line.PlayTimer.Dispose();
                line.PlayTimer = null;
            }
        }

        public bool PlayWavePause(int lineNo)
        {
            return WithLine(lineNo, line =>
            {
                StopPlaying(line);
                return true;
            });
        }

        public bool PlayWaveStop(int lineNo)
        {
            return WithLine(lineNo, line =>
            {
                StopPlaying(line);
                line.WavePosition = 0;
                return true;
            });
        }

        public bool PlayWaveSkipTo(int lineNo, int seconds)
        {
            return WithLine(lineNo, line =>
            {
                if (line.WaveFile == null)
                    return Fail(ErrWaveRead);
                line.WavePosition = Math.Max(0, Math.Min(line.WaveSeconds, seconds));
                if (line.Playing)
                    StartPlayTimer(lineNo, line);
                return true;
            });
        }

        public int PlayWavePosition(int lineNo)
        {
            lock (sync)
            {
                Line line = LineAt(lineNo);
                return line == null ? 0 : (int)Position(line);
            }
        }

        public bool IsWaveFilePlaying(int lineNo)
        {
            return LineIs(lineNo, line => line.Playing);
        }

        // ---- Calls from outside: SIP requests as datagrams on the listen port.

        private void Receive(object state)
        {
            UdpClient udp = (UdpClient)state;
            while (true)
            {
                IPEndPoint from = new IPEndPoint(IPAddress.Any, 0);
                byte[] data;
                try
                {
                    data = udp.Receive(ref from);
                }
                catch (Exception)
                {
                    if (socket != udp)
                        return;
                    continue;
                }
                try
                {
                    OnRequest(udp, Encoding.UTF8.GetString(data), from.Address.ToString());
                }
                catch (Exception ex)
                {
                    // A handler's fault must not end the device's listening.
                    Trace.WriteLine(ex);
                }
            }
        }

        private void OnRequest(UdpClient udp, string text, string remoteIP)
        {
            lock (sync)
            {
                if (socket != udp)
                    return;
                Fire(s => s.OnIncomingDiagnostic(text));
                string method = text.TrimStart().Split(' ')[0].ToUpperInvariant();
                string callId = Header(text, "Call-ID", "i");
                int lineNo = Array.FindIndex(lines, l => l.Busy && l.CallId == callId);
                switch (method)
                {
                    case "INVITE":
                        if (callId == "" || doNotDisturb || lineNo >= 0 || ringing.ContainsKey(callId)
                            || !Array.Exists(lines, l => l.Open && !l.Busy))
                            return;
                        string fromHeader = Header(text, "From", "f");
                        string fromURI = UriOf(fromHeader);
                        string toURI = UriOf(Header(text, "To", "t"));
                        ringing.Add(callId, remoteIP);
                        Fire(s => s.OnIncomingCall(callId, DisplayName(fromHeader), UserName(fromURI), fromURI, toURI));
                        Fire(s => s.OnIncomingCallRingingStart(callId));
                        break;
                    case "CANCEL":
                        if (ringing.Remove(callId))
                            Fire(s => s.OnIncomingCallRingingStop(callId));
                        break;
                    case "BYE":
                        if (lineNo >= 0)
                        {
                            EndCall(lines[lineNo]);
                            Fire(s => s.OnDisconnectCall(lineNo));
                        }
                        else if (ringing.Remove(callId))
                            Fire(s => s.OnIncomingCallRingingStop(callId));
                        break;
                    case "NOTIFY":
                        Fire(s => s.OnMsgNOTIFY(text));
                        break;
                    case "INFO":
                        int signal = text.IndexOf("Signal=", StringComparison.OrdinalIgnoreCase);
                        if (lineNo >= 0 && signal >= 0)
                        {
                            string digit = text.Substring(signal + 7).Trim().Split('\r', '\n')[0].Trim();
                            if (digit != "")
                                Fire(s => s.OnDTMFDigit(lineNo, digit));
                        }
                        break;
                }
            }
        }

        /// <summary>The value of a header (full or compact name), or "".</summary>
        private static string Header(string text, string name, string compact)
        {
            foreach (string raw in text.Split('\n'))
            {
                string line = raw.TrimEnd('\r');
                if (line == "")
                    break;
                int colon = line.IndexOf(':');
                if (colon <= 0)
                    continue;
                string key = line.Substring(0, colon).Trim();
                if (string.Equals(key, name, StringComparison.OrdinalIgnoreCase) || string.Equals(key, compact, StringComparison.OrdinalIgnoreCase))
                    return line.Substring(colon + 1).Trim();
            }
            return "";
        }

        /// <summary>The URI of a From/To value: inside the angle brackets, else up to the first ';'.</summary>
        private static string UriOf(string value)
        {
            int open = value.IndexOf('<');
            int close = value.IndexOf('>');
            if (open >= 0 && close > open)
                return value.Substring(open + 1, close - open - 1).Trim();
            return value.Split(';')[0].Trim();
        }

        /// <summary>The display name before the angle brackets, without quotes.</summary>
        private static string DisplayName(string value)
        {
            int open = value.IndexOf('<');
            return open > 0 ? value.Substring(0, open).Trim().Trim('"').Trim() : "";
        }

        /// <summary>The user part of a URI: "sip:5551234@host" gives "5551234".</summary>
        private static string UserName(string uri)
        {
            int colon = uri.IndexOf(':');
            int at = uri.IndexOf('@');
            return at > colon ? uri.Substring(colon + 1, at - colon - 1) : "";
        }

        /// <summary>The host of a URI, without user, port and parameters.</summary>
        private string Host(string uri)
        {
            int at = uri.IndexOf('@');
            string host = at >= 0 ? uri.Substring(at + 1).Split(':', ';', '>')[0].Trim() : "";
            return host == "" ? proxy : host;
        }
    }

    /// <summary>
    /// The engine's one connection point: it keeps the advised sinks of the outgoing interface.
    /// </summary>
    internal sealed class EventConnectionPoint : IConnectionPoint
    {
        private readonly IConnectionPointContainer container;
        private readonly Dictionary<int, _DVaxSIPUserAgentOCXEvents> sinks = new Dictionary<int, _DVaxSIPUserAgentOCXEvents>();
        private int nextCookie = 1;

        public EventConnectionPoint(IConnectionPointContainer container)
        {
            this.container = container;
        }

        public _DVaxSIPUserAgentOCXEvents[] Sinks()
        {
            lock (sinks)
            {
                _DVaxSIPUserAgentOCXEvents[] list = new _DVaxSIPUserAgentOCXEvents[sinks.Count];
                sinks.Values.CopyTo(list, 0);
                return list;
            }
        }

        public void GetConnectionInterface(out Guid pIID)
        {
            pIID = typeof(_DVaxSIPUserAgentOCXEvents).GUID;
        }

        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC)
        {
            ppCPC = container;
        }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            lock (sinks)
            {
                pdwCookie = nextCookie++;
                sinks.Add(pdwCookie, (_DVaxSIPUserAgentOCXEvents)pUnkSink);
            }
        }

        /// <summary>
        /// An unknown cookie is silently ignored in this stub, whereas the COM connection-point
        /// contract has Unadvise report that no such connection exists.
        /// </summary>
        public void Unadvise(int dwCookie)
        {
            lock (sinks)
                sinks.Remove(dwCookie);
        }

        public void EnumConnections(out IEnumConnections ppEnum)
        {
            throw new NotImplementedException();
        }
    }
}
