using System;
using System.Data;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo
{
    /// <summary>
    /// Chooses which PaymentType of the organisation is the default (IsDefault), then raises
    /// UpdateEventHandler so SaleFrontPage shows the new pay mode.
    /// </summary>
    public partial class DefaultPaymentSetting : Form
    {
        public DefaultPaymentSetting(SaleFrontPage SFP)
        {
            InitializeComponent();
        }

        public class UpdateEventArgs : EventArgs
        {
            private string data;
            public string Data
            { get { return data; } set { data = value; } }
        }

        public delegate void updatedelegate(object sender, UpdateEventArgs Args);

        public event updatedelegate UpdateEventHandler;

        private void DefaultPaymentSetting_Load(object sender, EventArgs e)
        {
            DataTable DT = InvDetails.GetCeTable("SELECT ID, PaymentType, IsDefault FROM PaymentType WHERE OrgID=@p0", SessionVariables.OrgID);
            CBPaymentType.DisplayMember = "PaymentType";
            CBPaymentType.ValueMember = "ID";
            CBPaymentType.DataSource = DT;
            for (int i = 0; i < DT.Rows.Count; i++)
                if (DT.Rows[i]["IsDefault"].ToString() == "True" || DT.Rows[i]["IsDefault"].ToString() == "1")
                    CBPaymentType.SelectedIndex = i;
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            if (CBPaymentType.SelectedValue == null)
                return;
            InvDetails.ExecuteCe("UPDATE PaymentType SET IsDefault=@p0 WHERE OrgID=@p1", false, SessionVariables.OrgID);
            int Result = InvDetails.ExecuteCe("UPDATE PaymentType SET IsDefault=@p0 WHERE ID=@p1", true, CBPaymentType.SelectedValue.ToString());
            if (Result > 0)
                SyncTasks.AutoSync_PaymentType();
            if (UpdateEventHandler != null)
                UpdateEventHandler(this, new UpdateEventArgs());
            this.Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }
    }
}
