using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Sockets;

namespace NorriTix
{
    /// <summary>
    /// Class that manages the initialization of a connection to NTP servers on the internet
    /// and the acquisition of the universal time (UTC) by this connection
    /// </summary>
    public class BrirobexInternetTime
    {
        #region Members
        /// <summary>
        /// List of default NTP servers on the internet
        /// </summary>
        private string[] _ntpServers;
        /// <summary>
        /// List of filtered NTP servers
        /// </summary>
        private string[] _ntpFilteredServers;
        /// <summary>
        /// List of operation logs for NTP servers
        /// </summary>
        private string[] _ntpServersDebug;
        /// <summary>
        /// Exception attribute
        /// </summary>
        private Exception _exception;
        #endregion
        #region Constructors
        /// <summary>
        /// Construct the class instance with the default servers
        /// </summary>
        public BrirobexInternetTime()
        {
            // Ten default servers, so a fresh instance meets both the 6 to 12 count rule of the
            // setter and the later need for at least 5 healthy and 5 agreeing servers.
            _ntpServers = new string[] { "pool.ntp.org", "time.nist.gov", "time.windows.com", "time.google.com",
                "time.apple.com", "time.cloudflare.com", "time.facebook.com", "ntp1.net.berkeley.edu", "clock.isc.org",
                "time.esa.int" };
            _ntpFilteredServers = new string[] { };
            // One debug slot per configured server, indexed the same as _ntpServers; it is resized
            // whenever the server list is replaced.
            _ntpServersDebug = new string[_ntpServers.Length];
            _exception = null;
        }
        #endregion
        #region Properties
        /// <summary>
        /// Default NTP servers
        /// </summary>
        public string[] NtpServers
        {
            get {return _ntpServers;}
            // Invalid input does not throw: the old list is kept and the reason is left in
            // Exception, so callers must check it after assigning.
            set {
                _exception = null;
                if (value == null)
                {
                    _exception = new Exception("Value cannot be null!");
                    return;
                }
                if (value.Length == 0)
                {
                    _exception = new Exception("Value cannot be empty!");
                    return;
                }
                // Six or more servers leave room for failures, since FilterServers needs at least
                // 5 that answer and 5 that agree.
                if (value.Length < 6)
                {
                    _exception = new Exception("A minimum of 6 NTP servers are required!");
                    return;
                }
                if (value.Length > 12)
                {
                    _exception = new Exception("A maximum of 12 NTP servers are allowed!");
                    return;
                }
                for (int i = 0 ; i < value.Length ; i++)
                {
                    if (string.IsNullOrWhiteSpace(value[i]))
                    {
                        _exception = new Exception("At least one server item is null or empty!");
                        return;
                    }
                }
                _ntpServers = value;
                // A new list invalidates any earlier filtering, so GetUTC() and the sync check
                // fail until FilterServers runs again.
                _ntpFilteredServers = new string[] { };
                _ntpServersDebug = new string[_ntpServers.Length];
            }
        }
        /// <summary>
        /// Filtered and healthy NTP servers
        /// </summary>
        public string[] NtpFilteredServers
        {
            get { return _ntpFilteredServers; }
        }
        /// <summary>
        /// List of debug operations of NTP servers
        /// </summary>
        public string[] NtpServersDebug
        {
            get { return _ntpServersDebug; }
        }
        /// <summary>
        /// Exception in the last operation
        /// </summary>
        public Exception Exception
        {
            get { return _exception; }
        }
        #endregion
        #region Methods
        /// <summary>
        /// Filter NTP servers that they responding with the UTC
        /// </summary>
        /// <returns>TRUE if it is possible</returns>
        public bool FilterServers()
        {
            // Filter by punctual if it has response
            Dictionary<int, DateTime> tempDict_1 = new Dictionary<int, DateTime>();
            for (int i = 0 ; i < _ntpServers.Length ; i++)
            {
                // Each query resets _exception, so the message appended below belongs to this
                // server only.
                tempDict_1.Add(i, GetUTC(i, _ntpServers));
                _ntpServersDebug[i] = _ntpServers[i] + ": " + tempDict_1[i].ToString("yyyy-MM-dd HH:mm:ss");
                // DateTime.MinValue is the failure marker returned by every GetUTC overload.
                if (tempDict_1[i].Equals(DateTime.MinValue))
                {
                    _ntpServersDebug[i] += " (error)";
                    if (_exception != null)
                    {
                        _ntpServersDebug[i] += " => " + _exception.Message;
                    }
                }
            }
            // Filter whether the punctual is different from the minimum date
            Dictionary<int, DateTime> tempDict_2 = new Dictionary<int, DateTime>();
            foreach (KeyValuePair<int, DateTime> kvpOut in tempDict_1)
            {
                if (!kvpOut.Value.Equals(DateTime.MinValue))
                {
                    tempDict_2.Add(kvpOut.Key, kvpOut.Value);
                }
            }
            // Fewer than 5 answering servers make the agreement test below unreachable, because
            // each server needs 5 peers.
            if (tempDict_2.Count < 5)
            {
                _exception = new Exception("A minimum of 5 healthy NTP servers are required!");
                _ntpFilteredServers = new string[] { };
                return false;
            }
            // Filter if its punctual matches with the majority within 30 seconds tolerance
            Dictionary<int, DateTime> tempDict_3 = new Dictionary<int, DateTime>();
            foreach (KeyValuePair<int, DateTime> kvpOut in tempDict_2)
            {
                int equalNtpServer = 0;
                foreach (KeyValuePair<int, DateTime> kvpInn in tempDict_2)
                {
                    // Pairs are compared by key and value, so a server never counts itself; two
                    // servers with equal times still count each other because their keys differ.
                    if (!kvpOut.Equals(kvpInn))
                    {
                        // Servers are queried one after another, so a slow server adds delay to
                        // the times of the servers queried after it.
                        if (Math.Abs((kvpOut.Value - kvpInn.Value).TotalSeconds) < 30)
                        {
                            equalNtpServer++;
                        }
                    }
                }
                // A server needs at least 5 other servers within 30 seconds. For example, with 6
                // answering servers, a server is kept only if all 5 others agree with it.
                if (equalNtpServer >= 5)
                {
                    tempDict_3.Add(kvpOut.Key, kvpOut.Value);
                }
            }
            // On failure the filtered list is emptied, so later calls cannot fall back on an older
            // result.
            if (tempDict_3.Count < 5)
            {
                _exception = new Exception("A minimum of 5 punctual NTP servers are required!");
                _ntpFilteredServers = new string[] { };
                return false;
            }
            // Returns the NTP servers that can be used
            string[] _tmpNtpServers = new string[tempDict_3.Count];
            int ix = 0;
            foreach (KeyValuePair<int, DateTime> kvp in tempDict_3)
            {
                _tmpNtpServers[ix++] = _ntpServers[kvp.Key];
            }
            _ntpFilteredServers = _tmpNtpServers;
            // This clears the error left by the last per-server query, so a successful filter
            // reports no exception.
            _exception = null;
            return true;
        }

        /// <summary>
        /// Returns the current UTC date (Universal Time)
        /// </summary>
        /// <returns>DateTime.MinValue in case of error</returns>
        public DateTime GetUTC()
        {
            DateTime utc = DateTime.MinValue;
            if (_ntpFilteredServers.Length < 5)
            {
                _exception = new Exception("Insuficient (" + _ntpFilteredServers.Length + ") NTP Filtered Servers (min. 5)!");
                return utc;
            }
            // Random picks spread the queries across servers. There are at most 5 tries, and the
            // same server may be picked again; after 5 failures the result is MinValue.
            Random rnd = new Random();
            int numAtttempts = 0;
            do
            {
                int ntpServerIx = rnd.Next(_ntpFilteredServers.Length);
                utc = GetUTC(ntpServerIx);
                numAtttempts++;
                if (numAtttempts >= 5)
                {
                    break;
                }
            } while (DateTime.MinValue.Equals(utc));
            return utc;
        }
        /// <summary>
        /// Returns the current UTC date (Universal Time)
        /// </summary>
        /// <param name="serverKey">Name of the NTP Filtered Server to be queried</param>
        /// <returns>DateTime.MinValue in case of error</returns>
        public DateTime GetUTC(string serverKey)
        {
            // Cleared here because the GetUTC call below clears it again and the only other path
            // sets it.
            _exception = null;
            DateTime utc = DateTime.MinValue;
            // The lookup is exact and case-sensitive, and only servers that passed filtering can
            // be found.
            int serverIx = Array.IndexOf(_ntpFilteredServers, serverKey);
            if (-1 == serverIx)
            {
                _exception = new Exception("Key not found!");
                return utc;
            }
            return utc = GetUTC(serverIx);
        }
        /// <summary>
        /// Returns the current UTC date (Universal Time)
        /// </summary>
        /// <param name="serverIx">Index (0..NtpFilteredServers.Length-1) of the NTP Filtered Server to be queried</param>
        /// <returns>DateTime.MinValue in case of error</returns>
        public DateTime GetUTC(int serverIx)
        {
            return GetUTC(serverIx, _ntpFilteredServers);
        }
        /// <summary>
        /// Returns the current UTC date (Universal Time) using the defined NTP Server
        /// </summary>
        /// <param name="serverIx">Index of the NTP Server to be queried</param>
        /// <param name="ntpServers">NTP Servers to query</param>
        /// <returns>DateTime.MinValue in case of error</returns>
        protected DateTime GetUTC(int serverIx, string[] ntpServers)
        {
            _exception = null;
            DateTime utc = DateTime.MinValue;
            // The minimum of 5 applies to whatever array is passed, so FilterServers also refuses
            // configured lists shorter than 5.
            if (ntpServers.Length < 5)
            {
                _exception = new Exception("Insuficient (" + ntpServers.Length + ") NTP Filtered Servers (min. 5)!");
                return utc;
            }
            if (serverIx < 0 || serverIx >= ntpServers.Length)
            {
                _exception = new Exception("Index out of range!");
                return utc;
            }
            try
            {
                // DNS, socket and timeout errors all end up in the catch block; no exception
                // leaves this method.
                utc = new NtpConnection(ntpServers[serverIx]).GetUtc();
            }
            catch (Exception ex)
            {
                _exception = ex;
                return utc = DateTime.MinValue;
            }
            return utc;
        }
        /// <summary>
        /// Returns the current local time
        /// </summary>
        /// <returns>DateTime.MinValue in case of error</returns>
        public DateTime GetLocalTime()
        {
            // On failure, MinValue is converted with ToLocalTime. It may come back as MinValue or
            // shifted by the local offset, so callers should check Exception.
            return GetUTC().ToLocalTime();
        }
        /// <summary>
        /// Check synchronization between local time and internet time (Universal Time) with a 30 seconds tolerance
        /// </summary>
        /// <returns>TRUE if the local time is synchronized</returns>
        public bool IsLocalAndInternetDateTimeSync()
        {
            return IsLocalAndInternetDateTimeSync(30);
        }
        /// <summary>
        /// Check synchronization between local time and internet time (Universal Time)
        /// </summary>
        /// <returns>TRUE if the local time is synchronized</returns>
        public bool IsLocalAndInternetDateTimeSync(int secondsTolerance)
        {
            _exception = null;
            bool responseSync = false;
            if (_ntpFilteredServers.Length < 5)
            {
                _exception = new Exception("Insuficient (" + _ntpFilteredServers.Length + ") NTP Filtered Servers (min. 5)!");
                return responseSync;
            }
            // Records the servers already used so that each of the 5 checks asks a different
            // server.
            int[] ntpServerIxUsed = new int[] { -1, -1, -1, -1, -1 };
            int responseCheck = 0;
            for (int i = 0 ; i < 5 ; i++)
            {
                int ntpServerIx;
                // The Random instance is created once per check. Every pick of a used index loops
                // again, and a different index is needed to exit.
                Random rnd = new Random();
                do
                {
                    ntpServerIx = rnd.Next(_ntpFilteredServers.Length);
                    if (!ntpServerIxUsed.Contains(ntpServerIx))
                    {
                        // The local clock is read before the network round trip, so query latency
                        // counts against the tolerance.
                        DateTime utcLocal = DateTime.UtcNow;
                        DateTime utc;
                        try
                        {
                            utc = GetUTC(ntpServerIx);
                        }
                        catch
                        {
                            utc = DateTime.MinValue;
                        }
                        // A failed query returns MinValue and fails this year check, so it never
                        // counts as a match.
                        if (utc.Year == utcLocal.Year)
                        {
                            if (Math.Abs((utc - utcLocal).TotalSeconds) < secondsTolerance)
                            {
                                responseCheck++;
                            }
                        }
                    }
                } while (ntpServerIxUsed.Contains(ntpServerIx));
                ntpServerIxUsed[i] = ntpServerIx;
            }
            // At least 3 of the 5 servers must agree within the tolerance, so up to 2 failed or
            // outlying servers are tolerated.
            if (responseCheck < 3)
            {
                _exception = new Exception("There is no minimum number of correct time (3) to check synchronization!");
                return responseSync;
            }
            return responseSync = true;
        }
        #endregion
    }
}
