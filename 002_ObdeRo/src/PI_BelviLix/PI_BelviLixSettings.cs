using System;
using System.Data;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo.PI_BelviLix
{
    /// <summary>
    /// Edits the BelviLix terminal and gateway settings (the first PaymentSetting_BelviLix row,
    /// added when the table has none), then syncs the table.
    /// </summary>
    public partial class PI_BelviLixSettings : Form
    {
        public PI_BelviLixSettings()
        {
            InitializeComponent();
        }

        private void PI_BelviLixSettings_Load(object sender, EventArgs e)
        {
            DataTable DT = InvDetails.GetCeTable("SELECT * FROM PaymentSetting_BelviLix ORDER BY ID");
            if (DT.Rows.Count > 0)
            {
                TBMerchantDBA.Text = DT.Rows[0]["MerchantDBA"].ToString();
                TBxKey.Text = DT.Rows[0]["xKey"].ToString();
                TBxVersion.Text = DT.Rows[0]["xVersion"].ToString();
                TBxSoftName.Text = DT.Rows[0]["xSoftName"].ToString();
                TBxSoftVersion.Text = DT.Rows[0]["xSoftVersion"].ToString();
                TBDeviceName.Text = DT.Rows[0]["DeviceName"].ToString();
                TBTimeOut.Text = DT.Rows[0]["TimeOut"].ToString();
                TBComPort.Text = DT.Rows[0]["ComPort"].ToString();
                TBComBaud.Text = DT.Rows[0]["ComBaud"].ToString();
                TBComParity.Text = DT.Rows[0]["ComParity"].ToString();
                TBComDatabits.Text = DT.Rows[0]["ComDatabits"].ToString();
                TBIPAddress.Text = DT.Rows[0]["IPAddress"].ToString();
                TBIPPort.Text = DT.Rows[0]["IPPort"].ToString();
                CBDeviceType.Text = DT.Rows[0]["DeviceType"].ToString();
                CBEnbleAmountConfirmationPrompt.Checked = DT.Rows[0]["EnbleAmountConfirmationPrompt"].ToString() == "True";
                CBEnableCashback.Checked = DT.Rows[0]["EnableCashback"].ToString() == "True";
                CBEnableTipPrompt.Checked = DT.Rows[0]["EnableTipPrompt"].ToString() == "True";
                CBEnableDeviceInsertSwipeTap.Checked = DT.Rows[0]["EnableDeviceInsertSwipeTap"].ToString() == "True";
                CBEnableDeviceKeyedEntry.Checked = DT.Rows[0]["EnableDeviceKeyedEntry"].ToString() == "True";
                CBEnableDevicePin.Checked = DT.Rows[0]["EnableDevicePin"].ToString() == "True";
                CBEnableDevicePrompt.Checked = DT.Rows[0]["EnableDevicePrompt"].ToString() == "True";
                CBEnableDeviceSignature.Checked = DT.Rows[0]["EnableDeviceSignature"].ToString() == "True";
                CBEnableSilentMode.Checked = DT.Rows[0]["EnableSilentMode"].ToString() == "True";
            }
        }

        private void btnSubmit_Click(object sender, EventArgs e)
        {
            int T;
            object TimeOut = int.TryParse(TBTimeOut.Text.Trim(), out T) ? (object)T : DBNull.Value;
            object[] Values = new object[] { TBMerchantDBA.Text, TBxKey.Text, TBxVersion.Text, TBxSoftName.Text, TBxSoftVersion.Text, TBDeviceName.Text, TimeOut, TBComPort.Text, TBComBaud.Text, TBComParity.Text, TBComDatabits.Text, TBIPAddress.Text, TBIPPort.Text, CBDeviceType.Text, CBEnbleAmountConfirmationPrompt.Checked, CBEnableCashback.Checked, CBEnableTipPrompt.Checked, CBEnableDeviceInsertSwipeTap.Checked, CBEnableDeviceKeyedEntry.Checked, CBEnableDevicePin.Checked, CBEnableDevicePrompt.Checked, CBEnableDeviceSignature.Checked, CBEnableSilentMode.Checked };
            DataTable DT = InvDetails.GetCeTable("SELECT ID FROM PaymentSetting_BelviLix ORDER BY ID");
            int Result;
            if (DT.Rows.Count > 0)
            {
                object[] WithID = new object[Values.Length + 1];
                Values.CopyTo(WithID, 0);
                WithID[Values.Length] = DT.Rows[0]["ID"];
                Result = InvDetails.ExecuteCe("UPDATE PaymentSetting_BelviLix SET MerchantDBA=@p0,xKey=@p1,xVersion=@p2,xSoftName=@p3,xSoftVersion=@p4,DeviceName=@p5,TimeOut=@p6,ComPort=@p7,ComBaud=@p8,ComParity=@p9,ComDatabits=@p10,IPAddress=@p11,IPPort=@p12,DeviceType=@p13,EnbleAmountConfirmationPrompt=@p14,EnableCashback=@p15,EnableTipPrompt=@p16,EnableDeviceInsertSwipeTap=@p17,EnableDeviceKeyedEntry=@p18,EnableDevicePin=@p19,EnableDevicePrompt=@p20,EnableDeviceSignature=@p21,EnableSilentMode=@p22 WHERE ID=@p23", WithID);
            }
            else
                Result = InvDetails.ExecuteCe("INSERT INTO PaymentSetting_BelviLix (MerchantDBA,xKey,xVersion,xSoftName,xSoftVersion,DeviceName,TimeOut,ComPort,ComBaud,ComParity,ComDatabits,IPAddress,IPPort,DeviceType,EnbleAmountConfirmationPrompt,EnableCashback,EnableTipPrompt,EnableDeviceInsertSwipeTap,EnableDeviceKeyedEntry,EnableDevicePin,EnableDevicePrompt,EnableDeviceSignature,EnableSilentMode) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14,@p15,@p16,@p17,@p18,@p19,@p20,@p21,@p22)", Values);

            if (Result > 0)
            {
                AlnorexGlobleMth.ShowAlertBox("Success", "Record Successfully Updated !");
                SyncTasks.AutoSync_PaymentSetting_BelviLix();
            }
            else
            {
                AlnorexGlobleMth.ShowAlertBox("Error", "Some Technical Error Occour !!!");
            }
        }
    }
}
