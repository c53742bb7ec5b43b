// Stand-in for WMI's System.Management, whose Mono copy throws NotImplementedException as soon as a
// ManagementClass is created. Built as System.Management.dll (build.sh); Mono loads it in place of
// its own from MONO_PATH=stubs/wmi. Holds only what 001's MacAddress and 006's GetOSArchitecture
// use, and answers from this machine:
//   Win32_NetworkAdapterConfiguration: one instance per network interface but loopback, in the order
//     NetworkInterface.GetAllNetworkInterfaces gives them, with MACAddress ("AA:BB:CC:DD:EE:FF")
//     and IPEnabled (up and holding an IPv4 address).
//   Win32_OperatingSystem: one instance with OSArchitecture, "64 bits" or "32 bits".
// Property names match without regard to case, as in WMI.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Reflection;

[assembly: AssemblyVersion("4.0.0.0")]

namespace System.Management
{
    public class PropertyData
    {
        internal PropertyData(string name, object value) { Name = name; Value = value; }
        public string Name { get; private set; }
        public object Value { get; private set; }
    }

    public class PropertyDataCollection
    {
        internal readonly List<PropertyData> Lista = new List<PropertyData>();

        public PropertyDataEnumerator GetEnumerator() { return new PropertyDataEnumerator(Lista); }

        public class PropertyDataEnumerator
        {
            readonly List<PropertyData> lista;
            int i = -1;
            internal PropertyDataEnumerator(List<PropertyData> lista) { this.lista = lista; }
            public PropertyData Current { get { return lista[i]; } }
            public bool MoveNext() { return ++i < lista.Count; }
        }
    }

    public class ManagementBaseObject : IDisposable
    {
        readonly PropertyDataCollection propiedades = new PropertyDataCollection();

        internal ManagementBaseObject(params object[] nombresYValores)
        {
            for (int i = 0; i < nombresYValores.Length; i += 2)
                propiedades.Lista.Add(new PropertyData((string)nombresYValores[i], nombresYValores[i + 1]));
        }

        public PropertyDataCollection Properties { get { return propiedades; } }

        /// <summary>
        /// Dispose does nothing in this stub, whereas System.Management's Dispose releases the
        /// underlying WMI object.
        /// </summary>
        public void Dispose() { }

        public object this[string propertyName]
        {
            get
            {
                foreach (PropertyData p in propiedades.Lista)
                    if (string.Equals(p.Name, propertyName, StringComparison.OrdinalIgnoreCase)) return p.Value;
                // A property name that is not found throws ArgumentException in this stub, unlike
                // System.Management, which throws ManagementException.
                throw new ArgumentException("Not found", "propertyName");
            }
        }
    }

    public class ManagementObject : ManagementBaseObject
    {
        internal ManagementObject(params object[] nombresYValores) : base(nombresYValores) { }
    }

    public class ManagementClass : ManagementObject
    {
        readonly string ruta;

        public ManagementClass(string path) { ruta = path; }

        /// <summary>
        /// Each call builds new instances from NetworkInterface and Environment instead of querying
        /// WMI. A class name other than the two it knows throws NotSupportedException, where
        /// System.Management reports a ManagementException.
        /// </summary>
        public ManagementObjectCollection GetInstances()
        {
            var instancias = new ManagementObjectCollection();
            if (string.Equals(ruta, "Win32_NetworkAdapterConfiguration", StringComparison.OrdinalIgnoreCase))
            {
                foreach (NetworkInterface ni in NetworkInterface.GetAllNetworkInterfaces())
                {
                    if (ni.NetworkInterfaceType == NetworkInterfaceType.Loopback) continue;
                    byte[] mac = ni.GetPhysicalAddress().GetAddressBytes();
                    bool ipv4 = ni.GetIPProperties().UnicastAddresses.Any(u => u.Address.AddressFamily == AddressFamily.InterNetwork);
                    instancias.Lista.Add(new ManagementObject(
                        "MACAddress", mac.Length == 0 ? null : string.Join(":", mac.Select(b => b.ToString("X2"))),
                        "IPEnabled", ni.OperationalStatus == OperationalStatus.Up && ipv4));
                }
            }
            else if (string.Equals(ruta, "Win32_OperatingSystem", StringComparison.OrdinalIgnoreCase))
                instancias.Lista.Add(new ManagementObject("OSArchitecture", Environment.Is64BitOperatingSystem ? "64 bits" : "32 bits"));
            else
                throw new NotSupportedException("This stand-in of WMI does not know the class " + ruta);
            return instancias;
        }
    }

    public class ManagementObjectCollection : IDisposable
    {
        internal readonly List<ManagementBaseObject> Lista = new List<ManagementBaseObject>();

        public ManagementObjectEnumerator GetEnumerator() { return new ManagementObjectEnumerator(Lista); }

        public void Dispose() { }

        public class ManagementObjectEnumerator : IDisposable
        {
            readonly List<ManagementBaseObject> lista;
            int i = -1;
            internal ManagementObjectEnumerator(List<ManagementBaseObject> lista) { this.lista = lista; }
            public ManagementBaseObject Current { get { return lista[i]; } }
            public bool MoveNext() { return ++i < lista.Count; }
            public void Dispose() { }
        }
    }
}
