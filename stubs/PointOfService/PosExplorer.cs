// Stand-in for Microsoft.PointOfService (POS for .NET): the device explorer and a cash drawer.
// No hardware stands behind it: opening, claiming and opening the drawer do nothing.
using System;

namespace Microsoft.PointOfService
{
    public class DeviceInfo
    {
        public DeviceInfo(string type) { }
    }

    public class PosExplorer
    {
        public DeviceInfo GetDevice(string type)
        {
            return new DeviceInfo(type);
        }

        public PosDevice CreateInstance(DeviceInfo device)
        {
            if (device == null) throw new ArgumentNullException(nameof(device));
            return new CashDrawer(device);
        }
    }

    public abstract class PosDevice
    {
        protected PosDevice(DeviceInfo device) { }
    }

    public abstract class PosCommon : PosDevice
    {
        protected PosCommon(DeviceInfo device) : base(device) { }

        public bool DeviceEnabled { get; set; }

        public void Open() { }
        public void Claim(int timeout) { }
        public void Release() { }
        public void Close() { DeviceEnabled = false; }
    }

    public class CashDrawer : PosCommon
    {
        public CashDrawer(DeviceInfo device) : base(device) { }

        public void OpenDrawer() { }
    }
}
