/*
 * Turns raw reports from a USB HID device into events, and sends the command sequence that chooses
 * which kinds of reports the device produces. StartPolling sends a series of mode commands between
 * EnterCommandMode and EnterDataMode. Most Build... methods read fixed offsets in one report, with
 * a 6-character card id at bytes 3–8 and 16 data bytes from byte 11, and raise one event.
 * Transfers spread over several reports are assembled per card id in oLargePackets: packet 0 sizes
 * the buffer, numbered packets fill 16-byte slots in order, and an end packet validates the result
 * and then emits or drops it. Replies to the device are queued on the synchronized oMessages
 * queue.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Collections;
using System.Data.OleDb;
using System.Data;
using System.IO;
using System.Timers;
using System.Runtime.InteropServices;
using System.Threading;
using AdvFindHID;

namespace DalveRix
{
    public partial class HIDReceiver2012 : IHIDReceiver, IDisposable
    {

        /// <summary>
        /// Transfers in progress, keyed by the 6-character card id, so one id can have only one
        /// transfer at a time. An entry is created by the first packet of any number for that id. A
        /// header packet resets it, and an end packet removes it (BuildNXTTestResponse removes it
        /// only when the end packet succeeds). PacketCount -1 on an entry marks the sequence as
        /// broken until the next header.
        /// </summary>
        private SortedList<string, PacketData> oLargePackets;
        /// <summary>
        /// Card ids whose last BuildNXTTestSend transfer passed its checksum. While an id is
        /// listed, a repeated end packet with no transfer in progress is acknowledged again instead
        /// of being treated as a new transfer.
        /// </summary>
        private SortedList<string, DateTime> oLastLargeSend;


        private int productId;


        private bool MessageProcessed;
        /// <summary>
        /// Set only by StartPolling's Legacy path, where no mode commands are sent.
        /// </summary>
        private bool bIsPolling;
        private bool _Connected;
        

        /// <summary>
        /// Waits up to 200 ms for any earlier acknowledgement to clear, then raises WaitingForAck
        /// before the passkey is sent, not after. The result of SendEncryptionPasskey is returned
        /// unchanged.
        /// </summary>
        public unsafe override bool Unlock()
        {
            WaitForAck(200);
            WaitingForAck = true;
            return SendEncryptionPasskey();
        }

        /// <summary>
        /// Builds the device's receive options from AdvReceiveMode and the ReceiveMode bit flags.
        /// Returns the result of EnterDataMode only; the result of each SetPollingMode call is
        /// ignored.
        /// </summary>
        public unsafe override bool StartPolling()
        {

            // In legacy mode only the local flag changes and success is reported without any
            // command being sent.
            if (Legacy == true)
            {
                bIsPolling = true;
                return true;
            }


            //turn everything off
            //Critical that we do a test to turn off all receive options before requesting new ones
            // else receiver has option set, then we set it again in the same command and receiver gets hopelessly confused about data pipe
            EndPolling();

            // Every SetPollingMode call below is sent inside command mode, which EnterDataMode
            // closes at the end.
            EnterCommandMode();
            // A positive AdvReceiveMode replaces the ReceiveMode bits 1, 4, 8 and 128, and in this
            // branch _InMultiAnswerMode keeps its previous value.
            if (AdvReceiveMode > 0 )
            {
                // The AdvReceiveMode value itself is sent as the command byte. For example, 'a'
                // (97) sends 97 and then 148.
                SetPollingMode((byte)AdvReceiveMode, true);
                if (AdvReceiveMode == 'a')
                {
                    SetPollingMode((byte)148, true);
                }

                // ZeroBased and AllowDuplicates are passed as the on/off argument of two fixed
                // commands, and only in the advanced branch.
                SetPollingMode((byte)145, ZeroBased);
                SetPollingMode((byte)146, AllowDuplicates);
            }
            else
            {
                // Each ReceiveMode bit maps to one command byte: bit 1 to 107, bit 4 to 97, bit
                // 128 to 109.
                if ((ReceiveMode & 1) != 0)
                {
                    SetPollingMode((byte)107, true);
                }
                if ((ReceiveMode & 4) != 0)
                {
                    SetPollingMode((byte)97, true);
                    if (AdvReceiveMode == 'a')
                    {
                        SetPollingMode((byte)148, true);
                    }
                }
                if ((ReceiveMode & 128) != 0)
                {
                    SetPollingMode((byte)109, true);
                }
                // Bit 8 sends the same command as bit 128 and also records multi-answer mode.
                // Clearing bit 8 clears the flag even when bit 128 is set.
                if ((ReceiveMode & 8) != 0)
                {
                    SetPollingMode((byte)109, true);
                    _InMultiAnswerMode = true;
                }
                else
                {
                    _InMultiAnswerMode = false;
                }
            }
            // Bits 256, 32, 2 and 16 apply in both branches. For example, ReceiveMode 6 with
            // AdvReceiveMode 0 sends 97 for bit 4 and then 101 for bit 2.
            if ((ReceiveMode & 256) != 0)
            {
                SetPollingMode((byte)116, true);
            }
            if ((ReceiveMode & 32) != 0)
            {
                SetPollingMode((byte)112, true);
            }
            if ((ReceiveMode & 2) != 0)
            {
                SetPollingMode((byte)101, true);
            }
            if ((ReceiveMode & 16) != 0)
            {
                SetPollingMode((byte)113, true);
            }
            // Bit 16 sends 113 and then 128, in that order.
            if ((ReceiveMode & 16) != 0)
            {
                SetPollingMode((byte)128, true);
            }

            //exit command mode
            return EnterDataMode();
        }
        private bool updatingFirmware = false;
        private unsafe sbyte* Path = null;
        /// <summary>
        /// Value that ReadResponse returns alongside the copied bytes.
        /// </summary>
        private bool FirmwareResponse = false;
        private bool PasskeySent = false;

        /// <summary>
        /// Copies HIDDevice.ReportLength bytes of CommandResponse into StateVar. The caller's
        /// buffer must hold at least that many bytes, because the pointer writes are not
        /// bounds-checked.
        /// </summary>
        public unsafe override bool ReadResponse(byte* StateVar)
        {
            for(int iCount = 0; iCount < HIDDevice.ReportLength; iCount++)
            {
                StateVar[iCount] = CommandResponse[iCount];
            }
                return FirmwareResponse;

        }

        /// <summary>
        /// Polls _WaitingForAck every millisecond until it is cleared or the deadline passes, and
        /// returns the same way in both cases. A Timeout of zero or less returns at once, because
        /// minTime is then not later than now. The deadline uses DateTime.Now, so a change of the
        /// system clock during the wait moves it.
        /// </summary>
        public override void WaitForAck(int Timeout)
        {

            unsafe
            {

                DateTime minTime = DateTime.Now.AddMilliseconds(Timeout);

                DateTime endtime = DateTime.Now;

                if (minTime > endtime)
                {
                    while (_WaitingForAck == true)
                    {
                        Thread.Sleep(1);
                        endtime = DateTime.Now;

                        if (minTime <= endtime)
                        {
                            break;
                        }
                    }
                }
  
                return;
            }

        }

        /// <summary>
        /// The queue is synchronized, so this may be called from any thread. The same queue carries
        /// the acknowledgements built in BuildNXTTestSend.
        /// </summary>
        public override void AddMessage(byte[] Data)
        {
            oMessages.Enqueue(Data);
        }

        private Thread MainThread = null;
        private Thread WriteThread = null;
        private Thread UpdateThread = null;
        private Thread OTAThread = null;

        private double RIVersion = 2.0;


        /// <summary>
        /// Queue.Synchronized wraps the queue so that Enqueue and Dequeue are thread-safe.
        /// Enumerating it still needs an external lock.
        /// </summary>
        private Queue oMessages = Queue.Synchronized(new Queue());

        private uint Noise1 = 2952790016;
        /// <summary>
        /// Set or cleared by StartPolling from ReceiveMode bit 8, and only when AdvReceiveMode is
        /// not positive.
        /// </summary>
        private bool _InMultiAnswerMode = false;

        private bool CommandSuccessful = false;
        private bool IsConnected = false;


        /// <summary>
        /// -1 means IRBuffer has not been allocated. After the first call to
        /// BuildLegacyPollingMessage, the value counts the bytes collected for the current message.
        /// </summary>
        private int IRBufferCount = -1;
        private byte[] IRBuffer;

        private byte[] CommandResponse;

        private bool OTAUpdating = false;
        private bool OTARunning = false;
        private int FileIndex = 0;
        /// <summary>
        /// LineIndex, FileImageIndex and FileData are parallel lists. Position i in each describes
        /// the same image, so they must always be appended together.
        /// </summary>
        private List<int> LineIndex;
        private List<int> FileImageIndex;
        private List<byte[]> FileData;


        /// <summary>
        /// Appends to all three parallel lists at once to keep their positions aligned. A repeated
        /// Index is not checked, and the result is always true.
        /// </summary>
        public override bool AddOTAUpdateImage(int Index, byte[] Data)
        {
            FileData.Add(Data);
            FileImageIndex.Add(Index);
            LineIndex.Add(0);
            return true;
        }

        


        public override int ImageIndex { get { return FileIndex; } }

        /// <summary>
        /// Index is a list position, not the image index given to AddOTAUpdateImage. Positions past
        /// the end give 0, while a negative Index reaches LineIndex[Index] and throws
        /// ArgumentOutOfRangeException.
        /// </summary>
        public override int this[int Index] { get { if (LineIndex.Count > Index) return LineIndex[Index]; return 0; } }


        /// <summary>
        /// Collects legacy text messages that arrive split over several reports. The last 2 bytes
        /// of each report are not copied. The method raises an event only once a whole message is
        /// held, and keeps IRBuffer and IRBufferCount between calls.
        /// </summary>
        private unsafe void BuildLegacyPollingMessage(byte* irPacket, int iBufferCount)
        {
            if (IRBufferCount == -1)
            {
                IRBuffer = new byte[512];
                IRBufferCount = 0;
            }
            ASCIIEncoding asciiEncoder = new ASCIIEncoding();

            // Grows the buffer to exactly the size needed when a report would overflow it. It
            // never shrinks.
            if (IRBufferCount + iBufferCount - 2 > IRBuffer.Length)
            {
                Array.Resize(ref IRBuffer, IRBufferCount + iBufferCount - 2);
            }

            for (int iCount = 0; iCount < (iBufferCount - 2); iCount++)
            {
                IRBuffer[IRBufferCount + iCount] = irPacket[iCount];
                // A '!' anywhere discards everything collected so far, including the bytes already
                // copied from this report.
                if (IRBuffer[IRBufferCount + iCount] == '!')
                {
                    IRBufferCount = 0;
                    return;
                }
            }

            // For example, 10 bytes held plus a 12-byte report (10 copied) gives 20.
            IRBufferCount = iBufferCount - 2 + IRBufferCount;
            int iValue = IRBufferCount - 1;
            // A trailing space (32) is dropped from the count, so the next report overwrites it.
            if (IRBuffer[iValue] == 32)
            {
                IRBufferCount = iValue;
            }


            // A message not starting with '$' (36) is short: a 6-character id at offset 0 and one
            // character at offset 6, raised at once.
            if (IRBuffer[0] != 36)
            {
                // Process a simple return
                HIDResponseEventArgs myEvent = new HIDResponseEventArgs(serialNumber, asciiEncoder.GetString(IRBuffer, 0, 6), asciiEncoder.GetString(IRBuffer, 6, 1), null, 1);
                ReceiverResponse(myEvent);
                IRBufferCount = 0;
            }
            else
            {
                // A '$' message carries its data length as three ASCII digits at offset 10.
                // Non-digit text makes Convert.ToInt32 throw FormatException.
                int iDataLenght = Convert.ToInt32(asciiEncoder.GetString(IRBuffer, 10, 3));
                // Waits until enough bytes are held. With integer division, a length of 25 needs
                // (24 / 10) * 11 + 24 = 46 bytes. Until then the bytes stay buffered for the next
                // report.
                if (IRBufferCount >= ((iDataLenght - 1) / 10 * 11) + 24)
                {
                    // Header (offset 1, 6 characters), checksum text (offset 7, 3 characters) and
                    // the rest from offset 13 are passed on as strings.
                    string cChecksum = asciiEncoder.GetString(IRBuffer, 7, 3);
                    string cHeader = asciiEncoder.GetString(IRBuffer, 1, 6);
                    string cData = asciiEncoder.GetString(IRBuffer, 13, (IRBufferCount - 13));
                    HIDResponseEventArgs myEvent = new HIDResponseEventArgs(serialNumber, cHeader, cChecksum, cData, 0);
                    SingleDigitTestData(myEvent);

                    IRBufferCount = 0;
                }
            }

        }

        /// <summary>
        /// The card id comes from bytes 3–8 and the button from byte 9. cBuffer[0] is reused for
        /// the button only after the id string has been built.
        /// </summary>
        private unsafe void BuildStdPollingMessage(byte* irPacket)
        {
            ASCIIEncoding asciiEncoder = new ASCIIEncoding();
            byte[] cBuffer = new byte[6];
            for (int iCount = 0; iCount < 6; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 3];
            }
            HIDResponseEventArgs eArgs;
            string cCardID = asciiEncoder.GetString(cBuffer, 0, 6);
            cBuffer[0] = irPacket[9];
            string cButtonID = asciiEncoder.GetString(cBuffer, 0, 1);
            switch (cBuffer[0])
            {
                // The characters '/', ':' and '<' produce no event. Every other byte value is
                // raised as ReceiverResponse.
                case (byte)'/':
                    break;
                case (byte)':':
                    break;
                case (byte)'<':
                    break;
                default:
                    eArgs = new HIDResponseEventArgs(serialNumber, cCardID, cButtonID);
                    ReceiverResponse(eArgs);
                    break;
            }
        }

        /// <summary>
        /// Reads 16 bytes from offset 11: the first 15 are the choices and the 16th is a separate
        /// value. The 16th byte decides whether anything is raised.
        /// </summary>
        private unsafe void BuildEnhStdPollingMessage(int iDataType, byte* Packet)
        {

            byte[] cBuffer = new byte[15];
            byte[] cChoiceBuffer = new byte[16];
            for (int iCount = 0; iCount < 6; iCount++)
            {
                cBuffer[iCount] = Packet[iCount + 3];
            }

            string cCardID = System.Text.Encoding.ASCII.GetString(cBuffer, 0, 6);

            for (int iCount = 0; iCount < 16; iCount++)
            {
                cChoiceBuffer[iCount] = Packet[iCount + 11];
            }
            for (int iCount = 0; iCount < 15; iCount++)
            {
                cBuffer[iCount] = cChoiceBuffer[iCount];
            }
            byte cValue = cChoiceBuffer[15];
            switch (cValue)
            {
                case (byte)'/':
                    break;
                case (byte)':':
                    break;
                case (byte)'<':
                    break;
                default:
                    // MakeString indexes caNXTMap by byte value, so the map must cover every byte
                    // value that can appear.
                    string cChoice = MakeString(cChoiceBuffer, 0, 15, caNXTMap);
                    HIDResponseEventArgs myCardData = new HIDResponseEventArgs(serialNumber, cCardID, cChoice);
                    IDDataData(myCardData);
                    // Only the enhanced-digits kind also raises ReceiverResponse with the 16th
                    // byte as a one-character string. Every other kind raises IDDataData alone.
                    if (iDataType == KindEnhancedDigits)//Enhanced Digits
                    {
                        cBuffer[0] = cChoiceBuffer[15];
                        string choicevalue = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 1);
                        HIDResponseEventArgs eArgs = new HIDResponseEventArgs(serialNumber, cCardID, choicevalue);
                        ReceiverResponse(eArgs);
                    }
                    break;
            }
        }

        /// <summary>
        /// The 32 bytes from offset 3 are mapped through caXRMap and stored in UserArea; no event
        /// is raised.
        /// </summary>
        private unsafe void BuildUserAreaMessage(byte* irPacket)
        {
            byte[] pData = new byte[32];
            for (int iCount = 0; iCount < 32; iCount++)
            {
                pData[iCount] = irPacket[3 + iCount];
            }
            UserArea = MakeString(pData, 0, 32, caXRMap);

        }

        /// <summary>
        /// Joins bytes 3 and 4 with a dot. For example, bytes '2' and '1' give "2.1". Each side is
        /// exactly one character.
        /// </summary>
        private unsafe void BuildVersionMessage(byte* irPacket)
        {
            byte[] cBuffer = new byte[3];
            cBuffer[0] = irPacket[3];
            cBuffer[1] = (byte)'.';
            cBuffer[2] = irPacket[4];
            this.Version = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 3);
        }

        private unsafe void BuildHIDVersionMessage(byte* irPacket)
        {
        }

        /// <summary>
        /// Bytes 2–7 of the 16-byte block (report bytes 13–18) are read as six decimal digits. For
        /// example, "000125" gives 125.
        /// </summary>
        private unsafe void BuildNXTTestMessage(byte* irPacket)
        {
            byte[] cBuffer = new byte[16];

            for (int iCount = 0; iCount < 6; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 3];
            }

            string cCardId = System.Text.Encoding.ASCII.GetString(cBuffer, 0, 6);

            for (int iCount = 0; iCount < 16; iCount++)
            {
                cBuffer[iCount] = irPacket[11 + iCount];
            }
            
            int iValue = 0;
            for (int iCount = 0; iCount < 6; iCount++)
            {
                iValue = iValue * 10 + cBuffer[iCount + 2] - 48;//0x30;
            }

            // Non-digit bytes give values outside the six-digit range, such as a leading 0 byte
            // contributing -48 × 100000. Any result below 0 or above 999999 is reported as 0.
            if (iValue < 0)
            {
                iValue = 0;
            }
            else if (iValue > 999999)
            {
                iValue = 0;
            }
                        
            // The event carries the id, the raw 16 bytes, report byte 9 and the parsed value.
            NXTTestResponseEventArgs myEvent = new NXTTestResponseEventArgs(serialNumber, cCardId, cBuffer, irPacket[9],iValue);

            NXTTestMessage(myEvent);
        }

        /// <summary>
        /// Same layout as BuildNXTTestMessage, but the event's kind is the first data byte (report
        /// byte 11) and no number is parsed.
        /// </summary>
        private unsafe void BuildNXTTestBlock(byte* irPacket)
        {
            int iCount;
            byte[] cBuffer = new byte[16];
            for (iCount = 0; iCount < 6; ++iCount)
            {
                cBuffer[iCount] = irPacket[iCount + 3];
            }
            string cCardId = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 6);

            for (iCount = 0; iCount < 16; ++iCount)
            {
                cBuffer[iCount] = irPacket[11 + iCount];
            }
            NXTTestResponseEventArgs myEvent = new NXTTestResponseEventArgs(serialNumber, cCardId, cBuffer, cBuffer[0]);
            NXTTestBlock(myEvent);
        }

        /// <summary>
        /// Assembles a multi-packet transfer and answers the sender. The packet number is
        /// big-endian in bytes 9–10 (byte9 × 256 + byte10). Number 0 is the header, 65535 is the
        /// end packet, and n from 1 upward fills bytes (n − 1) × 16 to n × 16 − 1.
        /// </summary>
        private unsafe void BuildNXTTestSend(byte* irPacket)
        {
            
            int iCount;

            PacketData xData = null;
            byte[] cBuffer = new byte[16];
            for (iCount = 0; iCount < 6; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 3];
            }
            string cCardID = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 6);
            int iDataPacket = irPacket[9] * 256 + irPacket[10];
            if (oLargePackets.ContainsKey(cCardID) == false)
            {
                // An end packet for an id with no transfer in progress, whose last transfer
                // succeeded, gets the positive acknowledgement again. No entry is created.
                if (iDataPacket == 65535)
                {
                    if (oLastLargeSend.ContainsKey(cCardID) == true)
                    {
                        // Acknowledgement layout, 36 bytes: 2, 84, the 6 id characters, 'v',
                        // result byte (1 = accepted), 25 spaces, 3.
                        byte[] iAckData = new byte[36];
                        iAckData[0] = 2;
                        iAckData[1] = 84;
                        for (int iC = 0; iC < 6; iC++)
                        {
                            iAckData[2 + iC] = (byte)cCardID[iC];
                        }
                        iAckData[8] = (byte)'v';
                        iAckData[9] = (byte)1;
                        for (int iC = 0; iC < 25; iC++)
                        {
                            iAckData[10 + iC] = (byte)' ';
                        }
                        iAckData[35] = 3;
                        oMessages.Enqueue(iAckData);
                        return;
                    }
                }
                // A new entry starts with PacketCount -1, so data packets are ignored until a
                // header arrives.
                xData = new PacketData();
                xData.Buffer = new byte[2048];
                xData.Length = 0;
                xData.FinalLength = 0;
                xData.PacketCount = -1;
                oLargePackets.Add(cCardID, xData);
            }
            else
            {
                oLargePackets.TryGetValue(cCardID, out xData);
            }

            // Any packet reaching this point clears the id's completed mark, so a later end packet
            // with no transfer in progress is no longer re-acknowledged.
            if (oLastLargeSend.ContainsKey(cCardID) == true)
            {
                oLastLargeSend.Remove(cCardID);
            }


            if (iDataPacket == 0)
            {
                //reset the buffer if it is the first packet
                xData.Length = 0;
                // The first four data characters are hexadecimal digits of the final length. For
                // example, "01A0" gives ((0 × 16 + 1) × 16 + 10) × 16 + 0 = 416. Only uppercase
                // A–F is recognised, and unrecognised characters count as 0.
                for (iCount = 0; iCount < 12; iCount++)
                {
                    cBuffer[iCount] = irPacket[iCount + 11];
                }
                xData.PacketCount = 0;

                //convert 12 character hex data to decimal
                for (iCount = 0; iCount < 4; iCount++)
                {
                    byte iBValue = cBuffer[iCount];
                    if (iBValue > 47 && iBValue < 59)
                    {
                        cBuffer[iCount] = (byte)(iBValue - 48);
                        continue;
                    }
                    if (iBValue > 64 && iBValue < 71)
                    {
                        cBuffer[iCount] = (byte)(iBValue - 55);
                        continue;
                    }
                    cBuffer[iCount] = 0;
                }
                xData.FinalLength = (((cBuffer[0] * 16) + cBuffer[1]) * 16 + cBuffer[2]) * 16 + cBuffer[3];
                // The next six characters become the transfer's Code.
                xData.Code = ASCIIEncoding.ASCII.GetString(cBuffer, 4, 6);
                // Sixteen spare bytes let the last slot be written whole when the length is not a
                // multiple of 16.
                xData.Buffer = new byte[xData.FinalLength + 16];
               

            }
            else if (iDataPacket == 65535)
            {
                // An end packet arriving before FinalLength bytes are collected fails the
                // transfer.
                int iChecksum = 0;
                if (xData.Length < xData.FinalLength)
                {
                    xData.PacketCount = -1;
                }
                for (iCount = 0; iCount < 12; iCount++)
                {
                    cBuffer[iCount] = irPacket[iCount + 11];
                }
                if (xData.PacketCount != -1)
                {
                    // The checksum is the sum of the first FinalLength bytes modulo 256, compared
                    // with report byte 14. For example, a sum of 1000 gives 232.
                    for (iCount = 0; iCount < xData.FinalLength; iCount++)
                    {
                        iChecksum = iChecksum + xData.Buffer[iCount];
                    }
                    iChecksum = iChecksum % 256;
                }
                // Success needs a matching checksum, an unbroken sequence and _FailCRC false. It
                // raises NXTTestSend with the whole buffer, queues the positive acknowledgement
                // and marks the id as completed.
                if (iChecksum == cBuffer[3] && (xData.PacketCount != -1) && _FailCRC == false)
                {

                    NXTTestResponseEventArgs myEvent = new NXTTestResponseEventArgs(serialNumber, cCardID, xData.Buffer, 1,xData.FinalLength);
                    NXTTestSend(myEvent);

                    byte[] iAckData = new byte[36];
                    iAckData[0] = 2;
                    iAckData[1] = 84;
                    for (int iC = 0; iC < 6; iC++)
                    {
                        iAckData[2 + iC] = (byte)cCardID[iC];
                    }
                    iAckData[8] = (byte)'v';
                    iAckData[9] = (byte)1;
                    for (int iC = 0; iC < 25; iC++)
                    {
                        iAckData[10 + iC] = (byte)' ';
                    }
                    iAckData[35] = 3;
                    oMessages.Enqueue(iAckData);
                    if (oLastLargeSend.ContainsKey(cCardID) == false)
                    {
                        oLastLargeSend.Add(cCardID, DateTime.Now);
                    }
                }
                else
                {

                    // The negative acknowledgement has 0 in byte 9 and the checksum in byte 10, or
                    // 255 when the checksum is 6 or less. Bytes 11–12 carry PacketCount with 128
                    // added to the high byte. For -1, integer division gives 0 and the unchecked
                    // cast gives 255, so the bytes are 128 and 255.
                    byte[] bNack = new byte[36];
                    bNack[0] = 2;
                    bNack[1] = 84;
                    for (int iC = 0; iC < 6; iC++)
                    {
                        bNack[2 + iC] = (byte)cCardID[iC];
                    }
                    bNack[8] = (byte)'v';
                    bNack[9] = 0;
                    for (int iC = 0; iC < 25; iC++)
                    {
                        bNack[10 + iC] = (byte)' ';
                    }
                    if (iChecksum > 6)
                    {
                        bNack[10] = (byte)(iChecksum & 255);
                    }
                    else
                    {
                        bNack[10] = (byte)255;
                    }
                    bNack[11] = (byte)((xData.PacketCount / 256) + 128);
                    bNack[12] = (byte)(xData.PacketCount % 256);


                    bNack[35] = 3;
                    oMessages.Enqueue(bNack);
                }
                // The entry is removed on both outcomes, so a retry must start again with a
                // header.
                oLargePackets.Remove(cCardID);
            }
            else 
            {
                // A data packet is stored only when its number is one above the last accepted and
                // its slot fits in the buffer. For example, packet 3 fills bytes 32–47.
                if (xData.Length <= xData.FinalLength )
                {
                    int iCount2 = xData.PacketCount; 
                    if (iCount2 > -1)
                    {
                        if (iCount2 == (iDataPacket - 1) && (iDataPacket * 16) <= xData.Buffer.Length)
                        {
                            xData.PacketCount = iDataPacket;
                            for (iCount = 0; iCount < 16; iCount++)
                            {
                                cBuffer[iCount] = irPacket[iCount + 11];
                            }
                            for (iCount = 0; iCount < 16; iCount++)
                            {
                                xData.Buffer[(iDataPacket * 16) - 16 + iCount] = cBuffer[iCount]; 
                                
                            }

                            xData.Length = xData.Length + 16;
                        }
                        else
                        {
                            // A number ahead of the expected one breaks the sequence. A repeated
                            // or older number is ignored without breaking it.
                            if (iCount2 < iDataPacket)
                            {
                                xData.PacketCount = -1;
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Handles both single-report responses and multi-packet ones. Here the packet number is
        /// decimal-style, byte9 × 100 + byte10.
        /// </summary>
        private unsafe void BuildNXTTestResponse(byte* Buffer)
        {
            PacketData xData = null;
            byte[] cBuffer = new byte[16];
            int iCount;
            for (iCount = 0; iCount < 6; iCount++)
            {
                cBuffer[iCount] = Buffer[iCount + 3];
            }
            string cCardID = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 6);
            int iDataPacket = (Buffer[9] * 100) + Buffer[10];
            // When byte 9 is nonzero and byte 10 is not 255, the report is a complete response.
            // Its 16 data bytes, byte 9 and byte 10 are raised at once.
            if (Buffer[9] != 0 && Buffer[10] != 255)
            {
                for (int iC = 0; iC < 16; iC++)
                {
                    cBuffer[iC] = Buffer[11 + iC];
                }
                NXTTestResponseEventArgs myEvent = new NXTTestResponseEventArgs(serialNumber, cCardID, cBuffer, Buffer[9],(int)Buffer[10]);
                NXTTestResponse(myEvent);
                return;
            }

            if (oLargePackets.ContainsKey(cCardID) == false)
            {
                xData = new PacketData();
                xData.Buffer = new byte[2048];
                xData.Length = 0;
                xData.FinalLength = 0;
                xData.Location = 0;
                xData.PacketCount = -1;
                oLargePackets.Add(cCardID, xData);
            }
            else
            {
                oLargePackets.TryGetValue(cCardID, out xData);
            }

            if (iDataPacket == 0)
            {
                //reset the buffer if it is the first packet
                xData.Length = 0;
                // Header: the final length is four decimal digits at report bytes 11–14 ("0042"
                // gives 42), and Location is report byte 15. Non-digits make Convert.ToInt32
                // throw.
                for (iCount = 6; iCount < 16; iCount++)
                {
                    cBuffer[iCount] = Buffer[iCount + 3];
                }
                xData.PacketCount = 0;
                string cBaseMsg = ASCIIEncoding.ASCII.GetString(cBuffer, 8, 4);

                xData.FinalLength = Convert.ToInt32(cBaseMsg);
                xData.Location = cBuffer[12];
                xData.Buffer = new byte[xData.FinalLength + 16];

            }
            else if (iDataPacket == 0x649B)
            {
                if (xData.Length < xData.FinalLength)
                {
                    xData.PacketCount = -1;
                }
                // No checksum is checked here. The assembled buffer is raised with kind 0xf6 and
                // the stored Location, and the entry is removed only on this success path.
                if (xData.PacketCount != -1)
                {
                    for (iCount = 0; iCount < 16; iCount++)
                    {
                        cBuffer[iCount] = Buffer[iCount];
                    }

                    string buffer = ASCIIEncoding.ASCII.GetString(xData.Buffer, 0, xData.FinalLength);
                    NXTTestResponseEventArgs myEvent = new NXTTestResponseEventArgs(serialNumber, cCardID, xData.Buffer, 0xf6,xData.Location); NXTTestResponse(myEvent);
                    oLargePackets.Remove(cCardID);
                }
            }
            else
            {
                // Data packets follow the same next-number and buffer-fit rule as in
                // BuildNXTTestSend.
                if (xData.Length <= xData.FinalLength)
                {
                    int iCount2 = xData.PacketCount;
                    if (iCount2 > -1)
                    {
                        if (iCount2 == (iDataPacket - 1) && (iDataPacket * 16) <= xData.Buffer.Length)
                        {
                            xData.PacketCount = iDataPacket;
                            for (iCount = 0; iCount < 16; iCount++)
                            {
                                cBuffer[iCount] = Buffer[iCount + 11];
                            }
                            for (iCount = 0; iCount < 16; iCount++)
                            {
                                xData.Buffer[(iDataPacket * 16) - 16 + iCount] = cBuffer[iCount];
                            }

                            xData.Length = xData.Length + 16;
                        }
                        else
                        {
                            if (iCount2 < iDataPacket)
                            {
                                xData.PacketCount = -1;
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// The three characters at bytes 3–5 become Channel.
        /// </summary>
        private unsafe void BuildChannelMessage(byte* irPacket)
        {

            byte[] cBuffer = new byte[3];
            cBuffer[0] = irPacket[3];
            cBuffer[1] = irPacket[4];
            cBuffer[2] = irPacket[5];
            this.Channel = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 3);
        }

        private unsafe void BuildAlphaDataMsg(byte* irPacket)
        {
            int iCount;
            byte[] cBuffer = new byte[16];
            for (iCount = 0; iCount < 6; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 3];
            }
            string cCardID = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 6);

            for (iCount = 0; iCount < 16; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 11];
            }
            // The 16 data bytes are mapped through caXRMap. BuildAlphaDataNXTMsg is identical
            // apart from using caNXTMap.
            string cChoice = MakeString(cBuffer, 0, 16, caXRMap);

            HIDResponseEventArgs myCardData = new HIDResponseEventArgs(serialNumber, cCardID, cChoice);

            AlphaDataData(myCardData);
        }

        private unsafe void BuildAlphaDataNXTMsg(byte* irPacket)
        {
            int iCount;
            byte[] cBuffer = new byte[16];
            for (iCount = 0; iCount < 6; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 3];
            }
            string cCardID = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 6);

            for (iCount = 0; iCount < 16; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 11];
            }
            // Same as BuildAlphaDataMsg except for the character map.
            string cChoice = MakeString(cBuffer, 0, 16, caNXTMap);

            HIDResponseEventArgs myCardData = new HIDResponseEventArgs(serialNumber, cCardID, cChoice);

            AlphaDataData(myCardData);
        }

        private unsafe void BuildPresenterMsg(byte* irPacket)
        {
            
            byte[] cBuffer = new byte[16];
            for (int iCount = 0; iCount < 6; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 3];
            }
            string cCardID = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 6);

            // Only report byte 26 is used. Values below 0x20 are shifted by 0x30, so 5 becomes '5'
            // and 0x0A becomes ':'.
            byte cValue = irPacket[26];
            if (cValue < 0x20)
            {
                cBuffer[0] = (byte)(cValue + 0x30);
            }
            else
            {
                cBuffer[0] = cValue;
            }
            string cChoice = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 1);
            HIDResponseEventArgs myCardData = new HIDResponseEventArgs(serialNumber, cCardID, cChoice);
            PresentationData(myCardData);
        }

        private unsafe void BuildMultiDigitMsg(byte* irPacket)
        {
            int iCount;
            byte[] cBuffer = new byte[16];
            for (iCount = 0; iCount < 6; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 3];
            }
            string cCardID = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 6);

            for (iCount = 0; iCount < 16; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 11];
            }
            
            // No character map is applied. ASCIIEncoding replaces bytes above 127 with '?'.
            string cChoice = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 16);
            
            //We no longer know which buttons have been pressed
            HIDResponseEventArgs myCardData = new HIDResponseEventArgs(serialNumber, cCardID, cChoice);
            
            MultiDigitData(myCardData);

        }

        private unsafe void BuildQuestionDataMsg(byte* irPacket)
        {
            int iCount;
            byte[] cBuffer = new byte[16];
            for (iCount = 0; iCount < 6; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 3];
            }
            string cCardID = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 6);

            for (iCount = 0; iCount < 16; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 11];
            }
            // The 16 data bytes are mapped through caXRMap and raised as QuestionDataData.
            string cChoice = MakeString(cBuffer, 0, 16, caXRMap);

            HIDResponseEventArgs myCardData = new HIDResponseEventArgs(serialNumber, cCardID, cChoice);

            QuestionDataData(myCardData);
        }

        /// <summary>
        /// Assembles a tab-separated user-data transfer. It uses the decimal-style packet number, a
        /// 4-digit decimal length in the header, and the end packet with both number bytes 255.
        /// </summary>
        private unsafe void BuildUserDataMsg2(byte* irPacket, int dataLength, int packetIndex)
        {
            int iCount;

            PacketData xData = null;
            int iDataPacket = irPacket[9] * 100 + irPacket[10];
            byte[] cBuffer = new byte[16];
            for (iCount = 0; iCount < 6; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 3];
            }
            string cCardID = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 6);
            if (oLargePackets.ContainsKey(cCardID) == false)
            {
                xData = new PacketData();
                xData.Buffer = new byte[2048];
                xData.Length = 0;
                xData.FinalLength = 0;
                oLargePackets.Add(cCardID, xData);
            }
            else
            {
                oLargePackets.TryGetValue(cCardID, out xData);
            }

            if (iDataPacket == 0)
            {
                //reset the buffer if it is the first packet
                xData.Length = 0;
                for (iCount = 6; iCount < 16; iCount++)
                {
                    cBuffer[iCount] = irPacket[iCount + 3];
                }
                xData.PacketCount = 0;
                string cBaseMsg = ASCIIEncoding.ASCII.GetString(cBuffer, 8, 4);

                xData.FinalLength = Convert.ToInt32(cBaseMsg);
                xData.Buffer = new byte[xData.FinalLength + 16];
                
            }
            else if (iDataPacket == 0x649B)
            {
                int iChecksum = 0;
                if (xData.Length < xData.FinalLength)
                {
                    xData.PacketCount = -1;
                }
                if (xData.PacketCount != -1)
                {
                    // The checksum sums the Length bytes collected, a multiple of 16, and compares
                    // the result modulo 256 with report byte 14.
                    for (iCount = 0; iCount < xData.Length; iCount++)
                    {
                        iChecksum = iChecksum + xData.Buffer[iCount];
                    }
                    iChecksum = iChecksum % 256;
                }
                if (iChecksum == irPacket[14] && xData.PacketCount != -1 && _FailCRC == false)
                {
                    //Process a simple return
                    int iFindTab1 = 0;
                    int iLast = 0;
                    string cChoice1 = "";
                    string cChoice2 = "";
                    string cChoice3 = "";
                    // Splits the first FinalLength bytes at tab (9) characters. For "A\tB\tC" the
                    // event text is "A\tB\tC"; for "A" it is "\t\tA", because the first two fields
                    // stay empty. The event text always has exactly two tabs.
                    for (iCount = 0; iCount < xData.FinalLength; iCount++)
                    {
                        //Test for evidence of a tab character
                        if (xData.Buffer[iCount] == 9)
                        {

                            if (iFindTab1 == 0)
                            {
                                cChoice1 = MakeString(xData.Buffer, iLast, iCount - iLast, caXRMap);
                            }
                            else if (iFindTab1 == 1)
                            {
                                cChoice2 = MakeString(xData.Buffer, iLast, iCount - iLast, caXRMap);
                            }
                            else if (iFindTab1 == 2)
                            {
                                string cChoice4 = MakeString(xData.Buffer, iLast, iCount - iLast, caXRMap);
                            }
                            iLast = iCount + 1;
                            iFindTab1++;
                        }
                    }

                    string cChoice;
                    cChoice = MakeString(xData.Buffer, iLast, iCount - iLast, caXRMap);
                    HIDResponseEventArgs myCardData = new HIDResponseEventArgs(serialNumber, cCardID, cChoice1 + "\t" + cChoice2 + "\t" + cChoice);
                    UserDataData(myCardData);
                }
                // The entry is removed whether or not the checksum matched, so a retry must start
                // with a new header.
                oLargePackets.Remove(cCardID);
            }
            else
            {
                // Data is appended at the current Length in arrival order, not at a slot chosen by
                // packet number. Length grows by 16 even when the number check fails.
                if (xData.Length < xData.FinalLength)
                {
                    for (iCount = 0; iCount < 16; iCount++)
                    {
                        xData.Buffer[xData.Length + iCount] = irPacket[iCount + 11];
                    }
                    int iCount2 = xData.PacketCount;
                    if (iCount2 > -1)
                    {
                        // The next-number check uses byte9 × 255 + byte10. For example, bytes 0
                        // and 5 give 5, which is accepted when the previous count is 4.
                        int iNext = (irPacket[9] * 255) + irPacket[10];
                        if (iCount2 == (iNext - 1))
                        {
                            xData.PacketCount = iNext;
                        }
                        else
                        {
                            if (iCount2 < iDataPacket)
                            {
                                xData.PacketCount = -1;
                            }
                        }
                    }
                    xData.Length = xData.Length + 16;
                }
                else
                {
                    // A data packet arriving after FinalLength bytes are held breaks the sequence,
                    // so the end packet will fail.
                    xData.PacketCount = -1;
                }
            }
        }

        /// <summary>
        /// Same framing as BuildUserDataMsg2, but the header also carries an 8-character Code. The
        /// whole payload is raised as one mapped string.
        /// </summary>
        private unsafe void BuildSingleDataMsg(byte* irPacket, int packetIndex, int dataLength)
        {
            PacketData xData = null;
            int iCount;
            string cChoice;
            byte[] cBuffer = new byte[24];
            int iDataPacket = (irPacket[9] * 100) + irPacket[10];
            for (iCount = 0; iCount < 6; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 3];
            }
            string cCardID = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 6);
            
            if (oLargePackets.ContainsKey(cCardID) == false)
            {
                xData = new PacketData();
                xData.Buffer = new byte[2048];
                xData.Length = 0;
                xData.FinalLength = 0;
                oLargePackets.Add(cCardID, xData);
            }
            else
            {
                oLargePackets.TryGetValue(cCardID, out xData);
            }

            if (iDataPacket == 0)
            {
                //reset the buffer if it is the first packet
                xData.Length = 0;
                // The header fills cBuffer 6–19 from report bytes 9–22, so the length is read from
                // report bytes 11–14 and Code from bytes 15–22.
                for (iCount = 6; iCount < 20; iCount++)
                {
                    cBuffer[iCount] = irPacket[iCount + 3];
                }
                xData.PacketCount = 0;
                string cBaseMsg = ASCIIEncoding.ASCII.GetString(cBuffer, 8, 4);

                xData.FinalLength = Convert.ToInt32(cBaseMsg);
                xData.Code = ASCIIEncoding.ASCII.GetString(cBuffer, 12, 8);
                xData.Buffer = new byte[xData.FinalLength + 16];
            }
            else if (iDataPacket == 0x649B)
            {
                int iChecksum = 0, iCount2;
                iCount2 = xData.PacketCount;

                if (iCount2 != -1)
                {
                    for (iCount = 0; iCount < xData.Length; iCount++)
                    {
                        iChecksum = iChecksum + xData.Buffer[iCount];
                    }
                    iChecksum = iChecksum % 256;
                }
                
                // On success the first FinalLength bytes are mapped through caXRMap and raised
                // with Code. On failure nothing is raised, and the entry is dropped either way.
                if (iChecksum == irPacket[14] && iCount2 != -1 && _FailCRC == false)
                {
                    cChoice = MakeString(xData.Buffer, 0, xData.FinalLength, caXRMap);
                    HIDResponseEventArgs myCardData = new HIDResponseEventArgs(serialNumber, cCardID, cChoice, xData.Code, 0);
                    
                    SingleDigitTestData(myCardData);
                }
                oLargePackets.Remove(cCardID);
            }
            else
            {
                int iNext = (irPacket[9] * 255) + irPacket[10];
                int iCount2 = xData.PacketCount;
                if (iCount2 > -1)
                {
                    // A packet is appended only when its number is exactly one more than the last
                    // and room remains. A repeat of the current number is ignored, and any other
                    // number breaks the sequence.
                    if (iCount2 == (iNext - 1))
                    {
                        if (xData.Length < xData.FinalLength)
                        {
                            xData.PacketCount = iNext;
                            for (iCount = 0; iCount < 16; iCount++)
                            {
                                xData.Buffer[xData.Length + iCount] = irPacket[iCount + 11];
                            }
                            xData.Length = xData.Length + 16;
                        }
                        else
                        {
                            xData.PacketCount = -1;
                        }
                    }
                    else
                    {
                        if (iCount2 != iNext)
                        {
                            xData.PacketCount = -1;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Same header and slot rules as the other assemblers, but the end packet always raises an
        /// event. Its last argument is 0 when the checksum and sequence are good and 1 otherwise,
        /// so handlers must check it.
        /// </summary>
        private unsafe void BuildLargePacketMsg(int Type, byte* irPacket, int packetIndex, int dataLength)
        {
            PacketData xData = null;
            int iCount;
            string cChoice;
            byte[] cBuffer = new byte[24];
            int iDataPacket = irPacket[9] * 100 + irPacket[10];
            
            for (iCount = 0; iCount < 6; iCount++)
            {
                cBuffer[iCount] = irPacket[iCount + 3];
            }
            string cCardID = ASCIIEncoding.ASCII.GetString(cBuffer, 0, 6);
            if (oLargePackets.ContainsKey(cCardID) == false)
            {
                xData = new PacketData();
                xData.Buffer = new byte[2048];
                xData.Length = 0;
                xData.FinalLength = 0;
                oLargePackets.Add(cCardID, xData);
            }
            else
            {
                oLargePackets.TryGetValue(cCardID, out xData);
            }

            if (iDataPacket == 0)
            {
                //reset the buffer if it is the first packet
                xData.Length = 0;
                for (iCount = 6; iCount < 20; iCount++)
                {
                    cBuffer[iCount] = irPacket[iCount + 3];
                }
                xData.PacketCount = 0;
                string cBaseMsg = ASCIIEncoding.ASCII.GetString(cBuffer, 8, 4);

                xData.FinalLength = Convert.ToInt32(cBaseMsg);
                xData.Code = ASCIIEncoding.ASCII.GetString(cBuffer, 12, 8);
                xData.Buffer = new byte[xData.FinalLength + 16];
            }
            else if (iDataPacket == 0x649B)
            {
                int iChecksum = 0;
                if (xData.Length < xData.FinalLength)
                {
                    xData.PacketCount = -1;
                }
                if (xData.PacketCount != -1)
                {
                    // The checksum covers the first FinalLength bytes, modulo 256, against report
                    // byte 14.
                    for (iCount = 0; iCount < xData.FinalLength; iCount++)
                    {
                        iChecksum = iChecksum + xData.Buffer[iCount];
                    }
                    iChecksum = iChecksum % 256;
                }
                for (iCount = 0; iCount < 24; iCount++)
                {
                    cBuffer[iCount] = irPacket[iCount];
                }
                cChoice = MakeString(xData.Buffer, 0, xData.FinalLength, caNXTMap);

                int iDataValue;
                if (iChecksum == irPacket[14] && xData.PacketCount != -1 && _FailCRC == false)
                {
                    iDataValue = 0;
                }
                else
                {
                    iDataValue = 1;
                }
                HIDResponseEventArgs myCardData = new HIDResponseEventArgs(serialNumber, cCardID, cChoice, xData.Code, iDataValue);

                // Type selects the handler. Any other Type value drops the assembled data,
                // although the entry is still removed.
                switch (Type)
                {
                    case KindMultiDigitTest:
                        MultiDigitTestData(myCardData);
                        break;
                    case KindQuestionData:
                        QuestionDataData(myCardData);
                        break;
                    case KindAlphaData:
                        AlphaDataData(myCardData);
                        break;
                    default:
                        break;

                }
                oLargePackets.Remove(cCardID);
            }
            else if (xData.Length <= xData.FinalLength)
            {
                int iPrior = xData.PacketCount;
                if (iPrior > -1)
                {
                    // A packet is stored at slot (n − 1) × 16 only when it follows the last
                    // accepted number and fits in the buffer.
                    if (iPrior == (iDataPacket - 1) && (iDataPacket * 16) <= xData.Buffer.Length)
                    {
                        xData.PacketCount = iDataPacket;
                        for (iCount = 0; iCount < 16; iCount++)
                        {
                            xData.Buffer[(iDataPacket * 16) - 16 + iCount] = irPacket[iCount + 11];

                        }
                        xData.Length = xData.Length + 16;
                    }
                    else
                    {
                        if (iPrior < iDataPacket)
                        {
                            xData.PacketCount = -1;
                        }
                    }
                }
            }
            else
            {
                xData.PacketCount = -1;
            }
        }

        /// <summary>
        /// Returns Length bytes starting two bytes into Buffer, skipping a 2-byte prefix. The
        /// caller must make sure Length + 2 bytes are readable.
        /// </summary>
        private unsafe byte[] GetNetBytes(byte* Buffer, int Length)
        {
            int iCount;
            
            byte[] Data = new byte[Length];

            for (iCount = 0; iCount < Length; iCount++)
                Data[iCount] = (Buffer + 2)[iCount];

            return Data;
        }

        /// <summary>
        /// Same copy as GetNetBytes: Length bytes from offset 2 of Buffer.
        /// </summary>
        private unsafe byte[] CopyNetBytes(byte* Buffer, int Length)
        {
            int iCount;

            byte[] Data = new byte[Length];

            for (iCount = 0; iCount < Length; iCount++)
                Data[iCount] = (Buffer + 2)[iCount];

            return Data;
        }

        /// <summary>
        /// With an empty map, each byte becomes the char of the same code, so byte 0xE9 becomes
        /// 'é'. Otherwise each byte is an index into Map, so byte 65 becomes Map[65], and a map
        /// shorter than the largest byte value throws IndexOutOfRangeException.
        /// </summary>
        private string MakeString(byte[] Data, int iStart, int iCount, char[] Map)
        {
            int iLoop;
            char[] TempData = new char[iCount];
            if (Map.Length == 0)
            {
                for (iLoop = 0; iLoop < iCount; iLoop++)
                {
                    TempData[iLoop] = (char)Data[iLoop + iStart];
                }
            }
            else
            {
                for (iLoop = 0; iLoop < iCount; iLoop++)
                {
                    TempData[iLoop] = Map[(int)Data[iLoop + iStart]];
                }
            }
            return new string(TempData);
        }

        #region IDisposable Members

        /// <summary>
        /// Only the disposing path closes the device. A call with false does nothing.
        /// </summary>
        protected virtual void Dispose([MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.U1)] bool disposing)
        {
            if (disposing)
            {
                this.CloseDevice();
                return;
            }
        }

        /// <summary>
        /// Closes the device and then tells the garbage collector not to call a finalizer for this
        /// object.
        /// </summary>
        public void Dispose()
        {
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }

        #endregion
    }
}
