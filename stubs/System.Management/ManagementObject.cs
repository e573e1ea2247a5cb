// Stand-in for WMI (System.Management). WMI is a Windows service that these machines lack, and
// Mono's System.Management leaves Properties unimplemented. This answers the class
// Win32_LogicalDisk from this machine's drives (System.IO.DriveInfo), with the members that
// DriveSpace calls.
using System.Collections;
using System.Collections.Generic;
using System.IO;

namespace System.Management
{
    public class ManagementObject : IDisposable
    {
        private readonly PropertyDataCollection properties = new PropertyDataCollection();

        // path: win32_logicaldisk.deviceid="C:"; names and the device id are case-insensitive.
        public ManagementObject(string path)
        {
            string[] parts = path.Split(new[] { '.', '=' }, 3);
            if (parts.Length != 3 || !parts[0].Equals("Win32_LogicalDisk", StringComparison.OrdinalIgnoreCase)
                || !parts[1].Equals("DeviceID", StringComparison.OrdinalIgnoreCase))
            {
                throw new ArgumentException("Not found: " + path);
            }
            DriveInfo drive = FindDrive(parts[2].Trim('"'));
            bool ready = drive.IsReady;
            properties.Add("DeviceID", DeviceID(drive));
            properties.Add("DriveType", (uint)drive.DriveType);
            properties.Add("FileSystem", ready ? drive.DriveFormat : null);
            properties.Add("FreeSpace", ready ? (object)(ulong)drive.AvailableFreeSpace : null);
            properties.Add("Size", ready ? (object)(ulong)drive.TotalSize : null);
            properties.Add("VolumeName", ready ? drive.VolumeLabel : null);
        }

        public PropertyDataCollection Properties
        {
            get { return properties; }
        }

        // DriveInfo holds no handle, so there is nothing to release.
        public void Dispose()
        {
        }

        // A drive's device id is the first two characters of its name: "C:\" gives "C:", "/" gives "/".
        private static string DeviceID(DriveInfo drive)
        {
            return drive.Name.Length > 2 ? drive.Name.Substring(0, 2) : drive.Name;
        }

        // Without drive letters, "C:" stands for the root drive "/".
        private static DriveInfo FindDrive(string deviceId)
        {
            foreach (DriveInfo drive in DriveInfo.GetDrives())
            {
                if (DeviceID(drive).Equals(deviceId, StringComparison.OrdinalIgnoreCase))
                {
                    return drive;
                }
            }
            if (deviceId.Equals("C:", StringComparison.OrdinalIgnoreCase))
            {
                return new DriveInfo("/");
            }
            throw new ArgumentException("Not found: " + deviceId);
        }
    }

    public class PropertyDataCollection : IEnumerable<PropertyData>
    {
        private readonly List<PropertyData> items = new List<PropertyData>();

        internal void Add(string name, object value)
        {
            items.Add(new PropertyData(name, value));
        }

        public PropertyData this[string propertyName]
        {
            get
            {
                PropertyData found = items.Find(p => p.Name.Equals(propertyName, StringComparison.OrdinalIgnoreCase));
                if (found == null)
                {
                    throw new ArgumentException("Not found: " + propertyName);
                }
                return found;
            }
        }

        public IEnumerator<PropertyData> GetEnumerator()
        {
            return items.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return items.GetEnumerator();
        }
    }

    public class PropertyData
    {
        internal PropertyData(string name, object value)
        {
            Name = name;
            Value = value;
        }

        public string Name { get; private set; }

        public object Value { get; private set; }
    }
}
