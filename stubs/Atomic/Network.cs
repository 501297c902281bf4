// Stand-in for Atomic.CF.Network of the Atomic CF library, which no registry serves.
// IsConnected tells whether this machine has a working network connection: any network
// interface that is up, the loopback interface included, so a server on this machine counts.
using System.Net.NetworkInformation;

namespace Atomic.CF
{
    public class Network
    {
        public bool IsConnected
        {
            get
            {
                try
                {
                    foreach (NetworkInterface nic in NetworkInterface.GetAllNetworkInterfaces())
                    {
                        if (nic.OperationalStatus == OperationalStatus.Up ||
                            (nic.NetworkInterfaceType == NetworkInterfaceType.Loopback && nic.OperationalStatus != OperationalStatus.Down))
                            return true;
                    }
                }
                catch (NetworkInformationException)
                {
                }
                return false;
            }
        }
    }
}
