using System;

namespace AdvFindHID
{
    /// <summary>A keypad's press or text as the receiver reported it.</summary>
    public class HIDResponseEventArgs : EventArgs
    {
        public string ReceiverID, DeviceID, Data, Control;
        /// <summary>0 = whole and checked; 1 = checksum or packet order failed.</summary>
        public int Status;
        public HIDResponseEventArgs(string receiverId, string deviceId, string data) : this(receiverId, deviceId, data, null, 0) { }
        public HIDResponseEventArgs(string receiverId, string deviceId, string data, string control, int status)
        {
            ReceiverID = receiverId; DeviceID = deviceId; Data = data; Control = control; Status = status;
        }
    }

    /// <summary>A message gathered from several reports of one keypad.</summary>
    public class PacketData
    {
        public byte[] Buffer;
        public int Length, FinalLength, PacketCount, Location;
        public string Code;
    }
}

namespace DalveRix
{
    /// <summary>A self-paced (test) message of a keypad: its sub-command, status and data bytes.</summary>
    public class NXTTestResponseEventArgs : EventArgs
    {
        public string ReceiverID, DeviceId;
        public byte[] Data;
        public int SubCommand, Status;
        public NXTTestResponseEventArgs(string receiverId, string deviceId, byte[] data, int subCommand, int status = 0)
        {
            ReceiverID = receiverId; DeviceId = deviceId; Data = data; SubCommand = subCommand; Status = status;
        }
    }

    /// <summary>Sub-commands of a keypad's test messages (and of the replies to them).</summary>
    public enum NXTTestSend
    {
        ClickerCheckIn = 0xF1,
        SendResponseTestVersion = 0xF2,
        SendResponseStudentID = 0xF3,
        SendQuestionCount = 0xF4,
        SendClickerQuestionsOpen = 0xF5,
        StartTest = 0xF7,
        TestComplete = 0xF8,
        SendFinalMessage = 0xF9,
        DeleteTest = 0xFA,
        TestBlock = 0xFB,
        TestResults = 0xFC
    }
}
