// Stand-in for Microsoft.PointOfService (POS for .NET): the device explorer and a cash drawer.
// No hardware stands behind it; the drawer only keeps its state (opened, claimed, enabled, drawer open).
using System;

namespace Microsoft.PointOfService
{
    public class DeviceInfo
    {
        public DeviceInfo(string type, string serviceObjectName)
        {
            Type = type;
            ServiceObjectName = serviceObjectName;
        }

        public string Type { get; }
        public string ServiceObjectName { get; }
    }

    public class PosExplorer
    {
        public DeviceInfo GetDevice(string type)
        {
            return new DeviceInfo(type, type);
        }

        public PosDevice CreateInstance(DeviceInfo device)
        {
            if (device == null) throw new ArgumentNullException(nameof(device));
            return new CashDrawer(device);
        }
    }

    public abstract class PosDevice
    {
        protected PosDevice(DeviceInfo device) { DeviceInfo = device; }
        public DeviceInfo DeviceInfo { get; }
    }

    public abstract class PosCommon : PosDevice
    {
        protected PosCommon(DeviceInfo device) : base(device) { }

        public bool IsOpen { get; private set; }
        public bool Claimed { get; private set; }
        public bool DeviceEnabled { get; set; }

        public void Open() { IsOpen = true; }
        public void Claim(int timeout) { Claimed = true; }
        public void Release() { Claimed = false; }
        public void Close() { DeviceEnabled = false; Claimed = false; IsOpen = false; }
    }

    public class CashDrawer : PosCommon
    {
        public CashDrawer(DeviceInfo device) : base(device) { }

        public bool DrawerOpened { get; private set; }

        public void OpenDrawer() { DrawerOpened = true; }
    }
}
