using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo
{
    /// <summary>
    /// Closes today's open shift (sales screen link "Close Shift"). The cash in the drawer is
    /// counted in ShiftCloseCashInHand; Close Shift then saves the count as the shift's 'Close'
    /// ShiftCashDetails row and closes its ShiftRegister row with the closing time, the employee
    /// and the counted amount.
    /// </summary>
    public class ShiftClose : Form
    {
        private string ShiftRegisterID;
        private int[] Counts;
        private decimal Counted;
        private Label LBLShift;
        private Label LBLExpected;
        private Label LBLCounted;
        private Button BtnCount;
        private Button BtnCloseShift;

        public ShiftClose()
        {
            InitializeComponent();
        }

        private void ShiftClose_Load(object sender, EventArgs e)
        {
            DataTable dt = InvDetails.GetCeTable("SELECT * FROM ShiftRegister WHERE Date=@p0 AND CloseStatus <> 1 ORDER BY ID DESC", DateTime.Now.ToString("MM/dd/yyyy"));
            if (dt.Rows.Count == 0)
            {
                LBLShift.Text = "No open shift today.";
                BtnCount.Enabled = BtnCloseShift.Enabled = false;
                return;
            }
            DataRow row = dt.Rows[0];
            ShiftRegisterID = row["ID"].ToString();
            decimal expected = Amount(row["Opening"]) + Amount(row["Billing"]) + Amount(row["CashIn"]) - Amount(row["CashOut"]);
            LBLShift.Text = "Shift " + row["ShiftID"] + " opened " + row["Date"] + " " + row["OpeningTime"];
            LBLExpected.Text = "Expected in register : " + expected.ToString("0.00");
        }

        private void BtnCount_Click(object sender, EventArgs e)
        {
            using (ShiftCloseCashInHand count = new ShiftCloseCashInHand())
            {
                if (count.ShowDialog() == DialogResult.OK)
                {
                    Counts = count.Counts;
                    Counted = count.Total;
                    LBLCounted.Text = "Counted : " + Counted.ToString("0.00");
                }
            }
        }

        private void BtnCloseShift_Click(object sender, EventArgs e)
        {
            if (Counts == null)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", "Count the cash in the register first.");
                return;
            }
            int inserted = InvDetails.ExecuteCe(@"INSERT INTO ShiftCashDetails (Type,Hundred,Fifty,Twenty,Ten,Five,One,Half,Quater,Dime,Nickel,Penny,Total)
                VALUES ('Close',@p0,@p1,@p2,@p3,@p4,@p5,0,@p6,@p7,@p8,@p9,@p10)",
                Counts[0], Counts[1], Counts[2], Counts[3], Counts[4], Counts[5], Counts[6], Counts[7], Counts[8], Counts[9], Counted);
            if (inserted == 0)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", "Failed to insert ShiftClose Cash Details !");
                return;
            }
            string cashDetailID = InvDetails.GetCeTable("SELECT MAX(ID) AS ID FROM ShiftCashDetails").Rows[0]["ID"].ToString();
            int updated = InvDetails.ExecuteCe(@"UPDATE ShiftRegister SET ClosingTime=@p0, CloseBy=@p1, Closing=@p2, CloseCashDetailID=@p3,
                AmtInRegister=@p2, AmtToDeposite=0, CloseStatus=1 WHERE ID=@p4",
                DateTime.Now.ToString("HH:mm:ss"), SessionVariables.EmpID, Counted, cashDetailID, ShiftRegisterID);
            SyncTasks.AutoSync_ShiftCashDetails();
            SyncTasks.AutoSync_ShiftRegister();
            if (updated > 0)
            {
                MessageBox.Show("Shift closed with " + Counted.ToString("0.00") + " in the register.");
                Close();
            }
            else
                AlnorexGlobleMth.ShowAlertBox("Error", "Shift Register Close Details Not Save Successfully");
        }

        private static decimal Amount(object value)
        {
            decimal amount;
            decimal.TryParse(value.ToString(), out amount);
            return amount;
        }

        private void InitializeComponent()
        {
            Color green = Color.FromArgb(0, 141, 53);
            this.SuspendLayout();
            this.Controls.Add(new Label { Text = "Close Shift", Location = new Point(10, 8), Size = new Size(400, 27),
                Font = new Font("Microsoft Sans Serif", 11F, FontStyle.Bold), ForeColor = green });
            this.LBLShift = new Label { Name = "LBLShift", Location = new Point(20, 50), Size = new Size(420, 24), ForeColor = green };
            this.LBLExpected = new Label { Name = "LBLExpected", Location = new Point(20, 80), Size = new Size(420, 24), ForeColor = green };
            this.LBLCounted = new Label { Name = "LBLCounted", Text = "Counted : -", Location = new Point(20, 110), Size = new Size(420, 24), ForeColor = green };
            this.BtnCount = new Button { Name = "BtnCount", Text = "Count Cash", Location = new Point(20, 150), Size = new Size(130, 33), FlatStyle = FlatStyle.Flat, ForeColor = green };
            this.BtnCloseShift = new Button { Name = "BtnCloseShift", Text = "Close Shift", Location = new Point(160, 150), Size = new Size(130, 33), FlatStyle = FlatStyle.Flat, ForeColor = green };
            Button cancel = new Button { Name = "BtnCancel", Text = "Cancel", Location = new Point(300, 150), Size = new Size(130, 33), FlatStyle = FlatStyle.Flat, ForeColor = green, DialogResult = DialogResult.Cancel };
            this.BtnCount.Click += new EventHandler(this.BtnCount_Click);
            this.BtnCloseShift.Click += new EventHandler(this.BtnCloseShift_Click);
            this.Controls.AddRange(new Control[] { LBLShift, LBLExpected, LBLCounted, BtnCount, BtnCloseShift, cancel });
            this.BackColor = Color.White;
            this.ClientSize = new Size(460, 205);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = this.MinimizeBox = false;
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Close Shift";
            this.Load += new EventHandler(this.ShiftClose_Load);
            this.ResumeLayout(false);
        }
    }
}
