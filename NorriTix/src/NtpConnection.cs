using System;
using System.Net;
using System.Net.Sockets;

namespace NorriTix
{
    /// <summary>
    /// Class that encapsulates NTP connection efforts to NTP Server
    /// </summary>
    class NtpConnection
    {
        #region Members
        /// <summary>
        /// NTP server to query for UTC
        /// </summary>
        private readonly string _server;
        #endregion
        #region Constructors
        /// <summary>
        /// Construct the class instance
        /// </summary>
        /// <param name="server">NTP server to query</param>
        public NtpConnection(string server)
        {
            // Only null and "" are rejected here; whitespace-only names fail later, during the DNS
            // lookup.
            if (string.IsNullOrEmpty(server))
            {
                throw new ArgumentException("Must be non-empty", "server");
            }
            _server = server;
        }
        #endregion
        #region Methods
        /// <summary>
        /// Query the current UTC from NTP server
        /// </summary>
        /// <param name="server">The NTP server (default: pool.ntp.org)</param>
        /// <returns>DateTime with the current UTC (Universal Time) queried from the NTP server</returns>
        public static DateTime Utc(string server = "pool.ntp.org")
        {
            return new NtpConnection(server).GetUtc();
        }
        /// <summary>
        /// Query the current UTC from NTP server
        /// </summary>
        /// <returns>DateTime with the current UTC (Universal Time) queried from the NTP server</returns>
        public DateTime GetUtc()
        {
            byte[] ntpData = new byte[48];
            // The first byte sets the leap indicator to 0, the version to 3 and the mode to 3
            // (client). The other 47 bytes stay zero.
            ntpData[0] = 0x1B; //LeapIndicator = 0 (no warning), VersionNum = 3 (IPv4 only), Mode = 3 (Client Mode)

            // Only the first resolved address is used, and there is no fallback to the other
            // addresses.
            IPAddress[] addresses = Dns.GetHostEntry(_server).AddressList;
            //The UDP port number assigned to NTP is 123
            IPEndPoint ipEndPoint = new IPEndPoint(addresses[0], 123);
            Socket socket = new Socket(addresses[0].AddressFamily, SocketType.Dgram, ProtocolType.Udp);
            // If no reply arrives within 3000 ms, Receive throws a SocketException. In that case
            // Close is never reached.
            socket.ReceiveTimeout = 3000;

            socket.Connect(ipEndPoint);
            socket.Send(ntpData);
            // The reply is written back into the same 48-byte buffer.
            socket.Receive(ntpData);
            socket.Close();

            //Offset to get to the "Transmit Timestamp" field (time at which the reply departed the server for the client, in 64-bit timestamp format."
            const byte serverReplyTime = 40;

            //Get the seconds part (big-endian)
            ulong swIntPart = ((ulong)ntpData[serverReplyTime] << 24) | ((ulong)ntpData[serverReplyTime + 1] << 16) | ((ulong)ntpData[serverReplyTime + 2] << 8) | ntpData[serverReplyTime + 3];

            //Get the seconds fraction (big-endian)
            ulong swFractPart = ((ulong)ntpData[serverReplyTime + 4] << 24) | ((ulong)ntpData[serverReplyTime + 5] << 16) | ((ulong)ntpData[serverReplyTime + 6] << 8) | ntpData[serverReplyTime + 7];

            // The fraction counts units of 1/2^32 of a second. For example, 0x80000000 gives 500
            // ms. Any amount under 1 ms is truncated.
            ulong milliseconds = (swIntPart * 1000) + ((swFractPart * 1000) / 0x100000000L);
            // NTP seconds count from 1900-01-01. The resulting DateTime has Kind Unspecified, even
            // though its value is UTC.
            return (new DateTime(1900, 1, 1)).AddMilliseconds((long)milliseconds);
        }
        #endregion
    }
}
