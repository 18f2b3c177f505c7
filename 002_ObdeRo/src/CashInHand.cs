using System;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo
{
    /// <summary>
    /// Count of the cash in the register drawer, note by note. OK returns DialogResult.OK with
    /// Counts (in the order of Values) and Total. The Reserve and Safe buttons open the reserve and
    /// safe counts for the same hand-over.
    /// </summary>
    public class CashInHand : Form
    {
        public static readonly decimal[] Values = { 100m, 50m, 20m, 10m, 5m, 1m, 0.25m, 0.10m, 0.05m, 0.01m };
        static readonly string[] Names = { "100", "50", "20", "10", "5", "1", "Quarter", "Dime", "Nickel", "Penny" };

        public readonly TextBox[] TBCount = new TextBox[10];
        protected Label LBLFormTitle;
        private Label LBLTotal;
        private Label LBLReserve;
        private Label LBLSafe;

        public CashInHand()
        {
            InitializeComponent();
        }

        public int[] Counts
        {
            get
            {
                int[] counts = new int[TBCount.Length];
                for (int i = 0; i < TBCount.Length; i++)
                    int.TryParse(TBCount[i].Text, out counts[i]);
                return counts;
            }
        }

        public decimal Total
        {
            get
            {
                decimal total = 0;
                int[] counts = Counts;
                for (int i = 0; i < counts.Length; i++)
                    total += counts[i] * Values[i];
                return total;
            }
        }

        private void TBCount_TextChanged(object sender, EventArgs e)
        {
            LBLTotal.Text = "Total : " + Total.ToString("0.00");
        }

        private void BtnReserve_Click(object sender, EventArgs e)
        {
            ReserveAmtCount count = new ReserveAmtCount(this);
            count.UpdateEventHandler += (s, a) => LBLReserve.Text = "Reserve : " + SessionVariables.ReserveAmtValue.ToString("0.00");
            count.ShowDialog();
        }

        private void BtnSafe_Click(object sender, EventArgs e)
        {
            RegistersAccount.SafeAmtCount count = new RegistersAccount.SafeAmtCount(this);
            count.UpdateEventHandler += (s, a) => LBLSafe.Text = "Safe : " + SessionVariables.SafeAmtValue.ToString("0.00");
            count.ShowDialog();
        }

        private void BtnOK_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.OK;
        }

        private void InitializeComponent()
        {
            Color green = Color.FromArgb(0, 141, 53);
            this.SuspendLayout();
            this.LBLFormTitle = new Label { Name = "LBLFormTitle", Text = "Cash In Hand", Location = new Point(10, 8), Size = new Size(400, 27),
                Font = new Font("Microsoft Sans Serif", 11F, FontStyle.Bold), ForeColor = green };
            this.Controls.Add(this.LBLFormTitle);
            for (int i = 0; i < TBCount.Length; i++)
            {
                int x = 20 + (i % 2) * 230, y = 50 + (i / 2) * 45;
                this.Controls.Add(new Label { Text = Names[i], Location = new Point(x, y + 4), Size = new Size(90, 24),
                    Font = new Font("Segoe UI", 12F), ForeColor = green });
                TBCount[i] = new TextBox { Name = "TBCount_" + Names[i], Text = "0", Location = new Point(x + 100, y), Size = new Size(90, 29),
                    Font = new Font("Microsoft Sans Serif", 14F), TextAlign = HorizontalAlignment.Center };
                TBCount[i].TextChanged += new EventHandler(this.TBCount_TextChanged);
                this.Controls.Add(TBCount[i]);
            }
            this.LBLTotal = new Label { Name = "LBLTotal", Text = "Total : 0.00", Location = new Point(20, 280), Size = new Size(420, 28),
                Font = new Font("Microsoft Sans Serif", 12F, FontStyle.Bold), ForeColor = green };
            this.LBLReserve = new Label { Name = "LBLReserve", Location = new Point(20, 312), Size = new Size(200, 24), ForeColor = green };
            this.LBLSafe = new Label { Name = "LBLSafe", Location = new Point(240, 312), Size = new Size(200, 24), ForeColor = green };
            this.Controls.Add(this.LBLTotal);
            this.Controls.Add(this.LBLReserve);
            this.Controls.Add(this.LBLSafe);
            string[] texts = { "Reserve Count", "Safe Count", "OK", "Cancel" };
            EventHandler[] handlers = { BtnReserve_Click, BtnSafe_Click, BtnOK_Click, null };
            for (int i = 0; i < texts.Length; i++)
            {
                Button button = new Button { Name = "Btn" + texts[i].Replace(" ", ""), Text = texts[i], Location = new Point(20 + i * 110, 345),
                    Size = new Size(100, 33), FlatStyle = FlatStyle.Flat, ForeColor = green, Cursor = Cursors.Hand };
                if (handlers[i] != null)
                    button.Click += handlers[i];
                else
                    button.DialogResult = DialogResult.Cancel;
                this.Controls.Add(button);
            }
            this.BackColor = Color.White;
            this.ClientSize = new Size(470, 395);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = this.MinimizeBox = false;
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Cash In Hand";
            this.ResumeLayout(false);
        }
    }

    /// <summary>
    /// The cash-in-hand count taken when a shift is closed (ShiftClose).
    /// </summary>
    public class ShiftCloseCashInHand : CashInHand
    {
        public ShiftCloseCashInHand()
        {
            LBLFormTitle.Text = Text = "Shift Close - Cash In Hand";
        }
    }
}
