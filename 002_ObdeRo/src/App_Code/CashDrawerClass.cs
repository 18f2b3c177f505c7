/*
 * Opens a cash drawer through POS for .NET. The constructor finds the device by the name that
 * AlnorexGlobleMth.GetCashDrawer() returns and keeps the instance in the static myCashDrawer.
 * OpenCashDrawer then takes it through Open, Claim, enable and OpenDrawer. The nested finally
 * blocks undo these steps in reverse even if a later step throws.
 */
using Microsoft.PointOfService;

namespace ObdeRo.App_Code
{
    public class CashDrawerClass
    {

        PosExplorer explorer;
        public static CashDrawer myCashDrawer;

        public CashDrawerClass()
        {


            explorer = new PosExplorer();
            DeviceInfo CashDrawer = explorer.GetDevice(AlnorexGlobleMth.GetCashDrawer());
          
            myCashDrawer = (Microsoft.PointOfService.CashDrawer)explorer.CreateInstance(CashDrawer);
        }

        public static void OpenCashDrawer()
        {
            // The drawer is made here from the current default in PrinterSetting; nothing else
            // constructs this class.
            new CashDrawerClass();
            myCashDrawer.Open();
            try
            {
                // Claim waits up to 1000 ms for exclusive access. If it throws, the outer finally
                // still closes the device.
                myCashDrawer.Claim(1000);
                try
                {
                    // The device is enabled only after Claim succeeds, because an exclusive device
                    // must be claimed before it is enabled.
                    myCashDrawer.DeviceEnabled = true;
                    myCashDrawer.OpenDrawer();
                }
                finally
                {
                    try
                    {
                        myCashDrawer.DeviceEnabled = false;
                    }
                    finally
                    {
                        myCashDrawer.Release();
                    }
                }
            }
            finally
            {
                myCashDrawer.Close();
            }
        }
   

    }

}
