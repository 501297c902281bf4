// Stand-in for OpenNETCF.Net.ICMPPing of the OpenNETCF library: an ICMP echo, handed on to
// System.Net.NetworkInformation.Ping.
using System;
using System.Net;
using System.Net.NetworkInformation;

namespace OpenNETCF.Net
{
    public class ICMPPing
    {
        private const int Timeout = 5000;

        public bool Ping(IPAddress address, ref TimeSpan timeTaken, ref string errorMessage)
        {
            try
            {
                using (System.Net.NetworkInformation.Ping ping = new System.Net.NetworkInformation.Ping())
                {
                    PingReply reply = ping.Send(address, Timeout);
                    timeTaken = TimeSpan.FromMilliseconds(reply.RoundtripTime);
                    if (reply.Status == IPStatus.Success)
                        return true;
                    errorMessage = reply.Status.ToString();
                }
            }
            catch (Exception ex)
            {
                errorMessage = ex.Message;
            }
            return false;
        }
    }
}
