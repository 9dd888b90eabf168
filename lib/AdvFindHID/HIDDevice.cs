/*
 * Holds one receiver connection as a TCP socket on the loopback port and moves fixed 65-byte
 * reports over it. Find connects, reads the identity report to fill SerialNumber and ProductId,
 * and records the device in the static open slot. Later Find calls return nothing until that
 * device's Close clears its client. Read and Write absorb partial reads and short reports, and
 * both turn any exception into false.
 */
using System;
using System.Collections.Generic;
using System.Net.Sockets;

namespace DalveRix
{
    /// <summary>
    /// One USB receiver, read and written in 65-byte reports (report ID 0 first). The receiver is
    /// reached on 127.0.0.1:Port, where the receiver stand-in (stubs/Receiver) listens; nothing
    /// listening there means no receiver is plugged in.
    /// </summary>
    public class HIDDevice : IDisposable
    {
        public enum ResultsMode { None = 0, NoPrompt = 1, Prompt = 2 }
        public enum StudentIDMode { None = 0, Optional = 1 }
        public enum UserIDInput { Numeric = 0, Text = 1 }
        public enum VersionInput { Numeric = 0 }
        public enum TestStartMode { UserVerify = 0, Continue = 1, TestAndConfidence = 2, OldTest = 3 }

        public const int ReportLength = 65;
        public static int Port = 47065;

        public string SerialNumber { get; private set; }
        public int ProductId { get; private set; }
        private TcpClient client;
        private NetworkStream stream;
        private readonly object writeLock = new object();
        private static readonly object openLock = new object();
        private static HIDDevice open;

        /// <summary>The receivers plugged in: each answers its open with an identity report ('S', serial, product id).</summary>
        public static List<HIDDevice> Find()
        {
            var found = new List<HIDDevice>();
            // Only one receiver is open at a time: if the recorded device still has a client, Find
            // returns an empty list.
            lock (openLock) if (open != null && open.client != null) return found;
            var dev = new HIDDevice();
            try
            {
                dev.client = new TcpClient();
                // A refused connection surfaces as an exception from Wait and ends in the catch; a
                // timeout after 500 ms returns false.
                if (!dev.client.ConnectAsync("127.0.0.1", Port).Wait(500) || !dev.client.Connected) { dev.Close(); return found; }
                dev.stream = dev.client.GetStream();
                byte[] report = new byte[ReportLength];
                // The identity report must arrive within 2 seconds. The timeout is then reset to
                // 0, which makes later reads block without limit.
                dev.client.ReceiveTimeout = 2000;
                if (!dev.Read(report) || report[2] != (byte)'S') { dev.Close(); return found; }
                dev.client.ReceiveTimeout = 0;
                dev.SerialNumber = System.Text.Encoding.ASCII.GetString(report, 3, 6);
                // Big-endian: for example, bytes 0x01 and 0x2C give 300.
                dev.ProductId = report[9] * 256 + report[10];
                lock (openLock) open = dev;
                found.Add(dev);
            }
            catch (Exception) { dev.Close(); }
            return found;
        }

        /// <summary>Blocks for the next report; false once the receiver is gone.</summary>
        public bool Read(byte[] report)
        {
            try
            {
                int got = 0;
                while (got < ReportLength)
                {
                    // A socket read may return fewer bytes than asked, so the loop keeps reading
                    // until all 65 are in; a return of 0 means the peer closed.
                    int n = stream.Read(report, got, ReportLength - got);
                    if (n <= 0) return false;
                    got += n;
                }
                return true;
            }
            catch (Exception) { return false; }
        }

        public bool Write(byte[] report)
        {
            try
            {
                byte[] full = new byte[ReportLength];
                // Shorter reports are zero-padded and longer ones are cut to 65 bytes. The lock
                // keeps writes from different threads from interleaving on the stream.
                Array.Copy(report, full, Math.Min(report.Length, ReportLength));
                lock (writeLock) stream.Write(full, 0, ReportLength);
                return true;
            }
            catch (Exception) { return false; }
        }

        public void Close()
        {
            try { if (client != null) client.Close(); } catch (Exception) { }
            // Setting client to null is what lets the next Find open a receiver again.
            client = null;
        }

        public void Dispose() { Close(); }
    }
}
