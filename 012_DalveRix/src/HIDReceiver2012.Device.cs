/*
 * Drives one receiver from two background threads that the constructor starts. The read thread
 * blocks on the device, hands a copy of each report to Incoming, then routes the report by its
 * kind byte to a parser. The write thread drains the outgoing frame queue into reports. Both loops
 * stop once _Connected is false, which a failed read, a failed write or CloseDevice sets.
 * Acknowledgement reports are handled inline: the report is stored in CommandResponse and
 * _WaitingForAck is cleared.
 */
using System;
using System.Collections.Generic;
using System.Threading;
using AdvFindHID;

namespace DalveRix
{
    /// <summary>
    /// The receiver's link: a thread reads its 65-byte reports and hands each to the parser of its
    /// kind (report[2]); another writes the queued frames as reports (ID 0, frame length, frame).
    /// </summary>
    public partial class HIDReceiver2012
    {
        /// <summary>
        /// Kind bytes as they arrive in report[2]. KindIdentity has no case in Dispatch, because
        /// HIDDevice.Find reads the identity report before this object exists.
        /// </summary>
        public const byte KindIdentity = (byte)'S', KindVersion = (byte)'V', KindChannel = (byte)'C', KindUserArea = (byte)'U', KindAck = (byte)'A',
            KindTestMessage = 0xE1, KindTestBlock = 0xE2, KindTestSend = 0xE3, KindTestResponse = 0xE4,
            KindKey = (byte)'k', KindEnhancedDigits = 132, KindPresenter = (byte)'p', KindAlpha = (byte)'a', KindUserData = (byte)'u', KindSingleData = (byte)'s',
            KindMultiDigitTest = 0x6D, KindQuestionData = 0x80, KindAlphaData = 0x86;

        public HIDReceiver2012(HIDDevice device)
        {
            Device = device;
            serialNumber = device.SerialNumber;
            productId = device.ProductId;
            oLargePackets = new SortedList<string, PacketData>();
            oLastLargeSend = new SortedList<string, DateTime>();
            CommandResponse = new byte[HIDDevice.ReportLength];
            LineIndex = new List<int>(); FileImageIndex = new List<int>(); FileData = new List<byte[]>();
            _Connected = IsConnected = true;
            MainThread = new Thread(ReadLoop) { IsBackground = true, Name = "HID read " + serialNumber };
            WriteThread = new Thread(WriteLoop) { IsBackground = true, Name = "HID write " + serialNumber };
            MainThread.Start();
            WriteThread.Start();
            // Sent after both threads have started, so the read thread is already running to parse
            // the 'V' and 'C' replies.
            RequestInfo();
        }

        public bool Connected { get { return _Connected; } }
        public bool IsPolling { get { return bIsPolling; } }

        private void ReadLoop()
        {
            byte[] report = new byte[HIDDevice.ReportLength];
            while (_Connected && Device.Read(report))
            {
                // Incoming gets a copy because the next read overwrites this same buffer.
                OnIncoming((byte[])report.Clone());
                // Parser errors are swallowed so one malformed report does not end the loop.
                try { Dispatch(report); } catch (Exception) { }
            }
            _Connected = IsConnected = false;
        }

        private void WriteLoop()
        {
            while (_Connected)
            {
                if (oMessages.Count == 0) { Thread.Sleep(2); continue; }
                byte[] frame = (byte[])oMessages.Dequeue();
                byte[] report = new byte[HIDDevice.ReportLength];
                // Byte 0 stays 0 as the report ID. For example, the 3-byte frame 2,'?',3 becomes
                // the report 0,3,2,'?',3 followed by zeros. Frames over 63 bytes are cut to 63.
                report[1] = (byte)frame.Length;
                Array.Copy(frame, 0, report, 2, Math.Min(frame.Length, HIDDevice.ReportLength - 2));
                OnOutgoing(report);
                // A failed write stops this loop; the read thread notices only before its next
                // read.
                if (!Device.Write(report)) _Connected = false;
            }
        }

        private unsafe void Dispatch(byte[] report)
        {
            // Pinned so the parsers can take a pointer to report[0] without the array moving.
            fixed (byte* p = report)
            {
                switch (report[2])
                {
                    case KindVersion: BuildVersionMessage(p); break;
                    case KindChannel: BuildChannelMessage(p); break;
                    case KindUserArea: BuildUserAreaMessage(p); break;
                    case KindAck:
                        Array.Copy(report, CommandResponse, HIDDevice.ReportLength);
                        // A nonzero byte 3 sets FirmwareResponse. Clearing _WaitingForAck comes
                        // after the report is stored, so anyone polling WaitingForAck sees a
                        // filled CommandResponse.
                        FirmwareResponse = report[3] != 0;
                        _WaitingForAck = false;
                        break;
                    case KindTestMessage: BuildNXTTestMessage(p); break;
                    case KindTestBlock: BuildNXTTestBlock(p); break;
                    case KindTestSend: BuildNXTTestSend(p); break;
                    case KindTestResponse: BuildNXTTestResponse(p); break;
                    case KindKey: BuildStdPollingMessage(p); break;
                    case KindEnhancedDigits: BuildEnhStdPollingMessage(KindEnhancedDigits, p); break;
                    case KindPresenter: BuildPresenterMsg(p); break;
                    case KindAlpha: BuildAlphaDataNXTMsg(p); break;
                    case KindUserData: BuildUserDataMsg2(p, report[1], 0); break;
                    case KindSingleData: BuildSingleDataMsg(p, 0, report[1]); break;
                    case KindMultiDigitTest:
                    case KindQuestionData:
                    case KindAlphaData: BuildLargePacketMsg(report[2], p, 0, report[1]); break;
                }
                // Set for every report, including kinds that have no case here.
                MessageProcessed = true;
            }
        }

        private void CloseDevice()
        {
            // Cleared first so the write loop stops. Closing the device makes a blocked Read
            // return false, which ends the read loop.
            _Connected = false;
            Device.Close();
        }
    }
}
