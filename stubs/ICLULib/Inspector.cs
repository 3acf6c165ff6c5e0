// Stand-in for the machine-id inspector (the COM type library ICLULib) that the activation wizard (015)
// asks for the ids of this machine: PrimaryID from the machine id (/etc/machine-id), SecondaryID from
// the MAC address of the first network adapter.
using System;
using System.IO;
using System.Linq;
using System.Net.NetworkInformation;
using System.Runtime.InteropServices;

namespace ICLULib
{
    public interface Inspector
    {
        /// <summary>The first 32 bits of this machine's id.</summary>
        uint PrimaryID { get; }
        /// <summary>The 48-bit MAC address of the first network adapter (up ones first), 0 with none.</summary>
        ulong SecondaryID { get; }
    }

    public class InspectorClass : Inspector
    {
        public uint PrimaryID
        {
            get
            {
                foreach (var file in new[] { "/etc/machine-id", "/var/lib/dbus/machine-id" })
                    if (File.Exists(file))
                        return Convert.ToUInt32(File.ReadAllText(file).Trim().Substring(0, 8), 16);
                throw new COMException("No machine id on this machine (/etc/machine-id).");
            }
        }

        public ulong SecondaryID
        {
            get
            {
                var mac = NetworkInterface.GetAllNetworkInterfaces()
                    .Where(n => n.NetworkInterfaceType != NetworkInterfaceType.Loopback)
                    .OrderByDescending(n => n.OperationalStatus == OperationalStatus.Up)
                    .Select(n => n.GetPhysicalAddress().GetAddressBytes())
                    .FirstOrDefault(b => b.Length == 6);
                return mac == null ? 0 : mac.Aggregate(0UL, (id, b) => id << 8 | b);
            }
        }
    }
}
