/*
 * Holds the shared part of a receiver driver: settings fields for subclasses, abstract members
 * each driver implements, and protected raisers that subclasses call to fire the public events.
 * Commands are built by SendFrame, which wraps a kind byte and its data between STX and ETX and
 * passes the frame to the subclass's AddMessage. EndPolling, RequestInfo, SetChannel and SendNXT
 * are all built on SendFrame.
 */
using System;
using DalveRix;

namespace AdvFindHID
{
    /// <summary>
    /// Base of a receiver driver: its settings, the receiver's command frames, and the events that
    /// carry what the keypads sent. Frames to the receiver are STX, a kind byte, data, ETX.
    /// </summary>
    public abstract class IHIDReceiver
    {
        protected HIDDevice Device;
        protected string serialNumber = "";
        protected bool Legacy, ZeroBased, AllowDuplicates, _FailCRC;
        protected int ReceiveMode = 4, AdvReceiveMode;
        /// <summary>
        /// Volatile so that a clear made on the read thread is seen by other threads reading
        /// WaitingForAck.
        /// </summary>
        protected volatile bool _WaitingForAck;
        /// <summary>
        /// Each map starts as the identity, mapping every byte value 0 to 255 to the same
        /// character.
        /// </summary>
        protected char[] caNXTMap = IdentityMap(), caXRMap = IdentityMap();

        public string SerialNumber { get { return serialNumber; } }
        public string Version { get; protected set; }
        public string Channel { get; protected set; }
        public string UserArea { get; protected set; }
        public bool WaitingForAck { get { return _WaitingForAck; } set { _WaitingForAck = value; } }

        public abstract bool Unlock();
        public abstract bool StartPolling();
        public unsafe abstract bool ReadResponse(byte* StateVar);
        public abstract void WaitForAck(int Timeout);
        public abstract void AddMessage(byte[] Data);
        public abstract bool AddOTAUpdateImage(int Index, byte[] Data);
        public abstract int ImageIndex { get; }
        public abstract int this[int Index] { get; }

        public event EventHandler<HIDResponseEventArgs> Response, SingleDigitTest, IDData, AlphaData, Presentation, MultiDigit, MultiDigitTest, QuestionData, UserData;
        public event EventHandler<NXTTestResponseEventArgs> TestMessage, TestBlock, TestSend, TestResponse;
        public event Action<byte[]> Incoming, Outgoing;

        private static char[] IdentityMap()
        {
            char[] map = new char[256];
            for (int i = 0; i < 256; i++) map[i] = (char)i;
            return map;
        }

        /// <summary>
        /// Each raiser does nothing when its event has no handler.
        /// </summary>
        protected void ReceiverResponse(HIDResponseEventArgs e) { Response?.Invoke(this, e); }
        protected void SingleDigitTestData(HIDResponseEventArgs e) { SingleDigitTest?.Invoke(this, e); }
        protected void IDDataData(HIDResponseEventArgs e) { IDData?.Invoke(this, e); }
        protected void AlphaDataData(HIDResponseEventArgs e) { AlphaData?.Invoke(this, e); }
        protected void PresentationData(HIDResponseEventArgs e) { Presentation?.Invoke(this, e); }
        protected void MultiDigitData(HIDResponseEventArgs e) { MultiDigit?.Invoke(this, e); }
        protected void MultiDigitTestData(HIDResponseEventArgs e) { MultiDigitTest?.Invoke(this, e); }
        protected void QuestionDataData(HIDResponseEventArgs e) { QuestionData?.Invoke(this, e); }
        protected void UserDataData(HIDResponseEventArgs e) { UserData?.Invoke(this, e); }
        protected void NXTTestMessage(NXTTestResponseEventArgs e) { TestMessage?.Invoke(this, e); }
        protected void NXTTestBlock(NXTTestResponseEventArgs e) { TestBlock?.Invoke(this, e); }
        protected void NXTTestSend(NXTTestResponseEventArgs e) { TestSend?.Invoke(this, e); }
        protected void NXTTestResponse(NXTTestResponseEventArgs e) { TestResponse?.Invoke(this, e); }
        protected void OnIncoming(byte[] data) { Incoming?.Invoke(data); }
        protected void OnOutgoing(byte[] data) { Outgoing?.Invoke(data); }

        protected void SendFrame(byte kind, params byte[] data)
        {
            // The frame is the data length plus STX, kind and ETX. For example, SendFrame('M', 0,
            // 1) yields 2, 'M', 0, 1, 3.
            byte[] frame = new byte[data.Length + 3];
            frame[0] = 2; frame[1] = kind; frame[frame.Length - 1] = 3;
            Array.Copy(data, 0, frame, 2, data.Length);
            AddMessage(frame);
        }

        protected void EnterCommandMode() { SendFrame((byte)'+'); }
        protected bool EnterDataMode() { SendFrame((byte)'-'); return true; }
        protected void SetPollingMode(byte mode, bool on) { SendFrame((byte)'M', mode, (byte)(on ? 1 : 0)); }
        protected bool SendEncryptionPasskey() { SendFrame((byte)'K'); return true; }

        /// <summary>Turns every receive option off.</summary>
        public bool EndPolling()
        {
            // Three frames are sent in this order. Because EnterDataMode always returns true,
            // EndPolling does too.
            EnterCommandMode();
            SetPollingMode(0, false);
            return EnterDataMode();
        }

        /// <summary>Asks the receiver for its version and channel (answered by 'V' and 'C' reports).</summary>
        public void RequestInfo() { SendFrame((byte)'?'); }

        public void SetChannel(string channel)
        {
            // Padded to three digits: for example, "7" is sent as '0','0','7' and stored as "7",
            // while "000" is stored as empty. Input longer than three characters sends only its
            // first three, but Channel keeps all of it.
            channel = (channel ?? "").PadLeft(3, '0');
            SendFrame((byte)'H', (byte)channel[0], (byte)channel[1], (byte)channel[2]);
            Channel = channel.TrimStart('0');
        }

        /// <summary>A reply to one keypad's test message: 'T', the keypad's 6-character ID, the sub-command, the data.</summary>
        public void SendNXT(string deviceId, int command, byte[] data)
        {
            // The last six characters form the ID: for example, "42" becomes "000042" and
            // "12345678" gives "345678". The command keeps only its low byte.
            string id = (deviceId ?? "").PadLeft(6, '0');
            byte[] body = new byte[7 + data.Length];
            for (int i = 0; i < 6; i++) body[i] = (byte)id[id.Length - 6 + i];
            body[6] = (byte)command;
            Array.Copy(data, 0, body, 7, data.Length);
            SendFrame((byte)'T', body);
        }
    }
}
