/*
 * Copies payment-device connection settings onto a gateway request. LoadDeviceSettings reads the
 * first row of PaymentSetting_BelviLix and sets the device name and timeout. It then sets the
 * serial-port fields when DeviceType is "USB" or the network fields when it is "IP". With no row,
 * it uses this object's own fields instead, which the constructor sets to empty strings and a zero
 * timeout.
 */
using System;

using System.Data;
using ObdeRo.App_Code;

namespace ObdeRo.PI_BelviLix
{
    class BelviLixDeviceSettings
    {
        public string DeviceType;

        public int TimeOut;

        public string DeviceName;

        public string ComPort;

        public string ComBaud;

        public string ComParity;

        public string ComDatabits;

        public string IPAddress;

        public string IPPort;

        public BelviLixDeviceSettings()
        {
            DeviceType = "";
            TimeOut = 0;
            DeviceName = "";
            ComPort = "";
            ComBaud = "";
            ComParity = "";
            ComDatabits = "";
            IPAddress = "";
            IPPort = "";
        }

        public void LoadDeviceSettings(PaymentEngine.xTransaction.Request Request, string DevType)
        {
            string sql = "SELECT * FROM PaymentSetting_BelviLix";
            DataTable dt = ObdeRo.App_Code.SQLCEHelper.GetDTRecord(sql);

            if (dt.Rows.Count > 0)
            {
                Request.Settings.Device_Name = dt.Rows[0]["DeviceName"].ToString();
                // An empty TimeOut cell gives 0, and that includes a NULL cell, which ToString
                // turns into "". Otherwise "30" becomes 30, and text that isn't an integer throws
                // FormatException.
                int i1 = (!string.IsNullOrEmpty(dt.Rows[0]["TimeOut"].ToString()))?Convert.ToInt32(dt.Rows[0]["TimeOut"].ToString()):0;
                Request.Settings.Device_Timeout = i1;


                // Matching is exact and case-sensitive, so a stored "usb" or any other type sets
                // only the name and timeout.
                switch (dt.Rows[0]["DeviceType"].ToString())
                {
                    case "USB":
                        Request.Settings.Device_COM_Port = dt.Rows[0]["ComPort"].ToString();
                        Request.Settings.Device_COM_Baud = dt.Rows[0]["ComBaud"].ToString();
                        Request.Settings.Device_COM_Parity = dt.Rows[0]["ComParity"].ToString();
                        Request.Settings.Device_COM_DataBits = dt.Rows[0]["ComDatabits"].ToString();
                        break;
                    case "IP":
                        Request.Settings.Device_IP_Address = dt.Rows[0]["IPAddress"].ToString();
                        Request.Settings.Device_IP_Port = dt.Rows[0]["IPPort"].ToString();
                        break;
                }


            }
            else
            {
                // DevType is used only when the table is empty, and it stays in the DeviceType
                // field afterwards. When a row exists, the stored type decides and DevType is
                // ignored.
                DeviceType = DevType;
                Request.Settings.Device_Name = DeviceName;
                Request.Settings.Device_Timeout = TimeOut;

                switch (DeviceType)
                {
                    case "USB":
                        Request.Settings.Device_COM_Port = ComPort;
                        Request.Settings.Device_COM_Baud = ComBaud;
                        Request.Settings.Device_COM_Parity = ComParity;
                        Request.Settings.Device_COM_DataBits = ComDatabits;
                        break;
                    case "IP":
                        Request.Settings.Device_IP_Address = IPAddress;
                        Request.Settings.Device_IP_Port = IPPort;
                        break;
                }


            }

        }

    }
}
