// Stand-in for Microsoft.PointOfService (POS for .NET): the device explorer and a cash drawer.
// No hardware stands behind it: opening, claiming and opening the drawer do nothing.
using System;

namespace Microsoft.PointOfService
{
    public class DeviceInfo
    {
    }

    public class PosExplorer
    {
        public DeviceInfo GetDevice(string type)
        {
            return new DeviceInfo();
        }

        public PosDevice CreateInstance(DeviceInfo device)
        {
            if (device == null) throw new ArgumentNullException(nameof(device));
            return new CashDrawer();
        }
    }

    public abstract class PosDevice
    {
    }

    public abstract class PosCommon : PosDevice
    {
        public bool DeviceEnabled { get; set; }

        public void Open() { }
        public void Claim(int timeout) { }
        public void Release() { }
        public void Close() { DeviceEnabled = false; }
    }

    public class CashDrawer : PosCommon
    {
        public void OpenDrawer() { }
    }
}
