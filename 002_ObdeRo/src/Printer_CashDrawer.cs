using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;
using static ObdeRo.App_Code.FormControls;

namespace ObdeRo
{
    /// <summary>
    /// Printer &amp; Drawer Settings: keeps the cash drawer names in PrinterSetting and marks one
    /// of them as the default (IsDefault), which AlnorexGlobleMth.GetCashDrawer hands to the
    /// cash drawer class.
    /// </summary>
    public class Printer_CashDrawer : Form
    {
        public Printer_CashDrawer()
        {
            InitializeComponent();
        }

        private void Printer_CashDrawer_Load(object sender, EventArgs e)
        {
            BindPrinterSetting();
        }

        private void BindPrinterSetting()
        {
            DataTable DTPrinter = SQLCEHelper.GetDTRecord("SELECT ID, CashDrawerName, IsDefault FROM PrinterSetting");
            GVPrinter.DataSource = DTPrinter;
            if (GVPrinter.Columns.Count > 0)
                GVPrinter.Columns[0].Visible = false;
        }

        private void GVPrinter_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0)
                return;
            DataGridViewRow row = GVPrinter.Rows[e.RowIndex];
            HFID.Text = row.Cells[0].Value.ToString();
            TBCashDrawerName.Text = row.Cells[1].Value.ToString();
            CBIsDefault.Checked = Convert.ToBoolean(row.Cells[2].Value);
            btnSave.Text = "Update";
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            string DrawerName = TBCashDrawerName.Text.Trim();
            if (DrawerName == "")
            {
                MessageBox.Show("Enter Cash Drawer Name....");
                return;
            }

            // Only one drawer can be the default, so the flag of every other row is cleared first.
            if (CBIsDefault.Checked)
                InvDetails.ExecuteCe("UPDATE PrinterSetting SET IsDefault=@p0", false);

            int iResult;
            if (HFID.Text == "")
                iResult = InvDetails.ExecuteCe("INSERT INTO PrinterSetting (CashDrawerName, IsDefault) VALUES (@p0, @p1)", DrawerName, CBIsDefault.Checked);
            else
                iResult = InvDetails.ExecuteCe("UPDATE PrinterSetting SET CashDrawerName=@p0, IsDefault=@p1 WHERE ID=@p2", DrawerName, CBIsDefault.Checked, Convert.ToInt32(HFID.Text));

            if (iResult > 0)
            {
                ClearRecord();
                BindPrinterSetting();
            }
            else
                AlnorexGlobleMth.ShowAlertBox("Error", "Printer Setting Not Saved....");
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            ClearRecord();
        }

        private void ClearRecord()
        {
            HFID.Text = "";
            TBCashDrawerName.Text = "";
            CBIsDefault.Checked = false;
            btnSave.Text = "Save";
        }

        private void pictureBoxCloseForm_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        #region Designer
        private TextBox TBCashDrawerName;
        private CheckBox CBIsDefault;
        private Button btnSave;
        private DataGridView GVPrinter;
        private Label HFID;

        private void InitializeComponent()
        {
            this.SuspendLayout();
            NewTitle(this, "Printer & Drawer Settings").Size = new Size(300, 25);
            NewButton(this, "pictureBoxCloseForm", "X", 445, 6, 30, new EventHandler(this.pictureBoxCloseForm_Click));
            NewLabel(this, "label1", "Cash Drawer Name", 12, 50, 130);
            this.TBCashDrawerName = NewText(this, "TBCashDrawerName", 150, 48, 200);
            // 
            // CBIsDefault
            // 
            this.CBIsDefault = new CheckBox();
            this.CBIsDefault.ForeColor = Color.White;
            this.CBIsDefault.Location = new Point(360, 48);
            this.CBIsDefault.Name = "CBIsDefault";
            this.CBIsDefault.Size = new Size(100, 20);
            this.CBIsDefault.Text = "Default";
            this.Controls.Add(this.CBIsDefault);
            this.btnSave = NewButton(this, "btnSave", "Save", 150, 80, 95, new EventHandler(this.btnSave_Click));
            NewButton(this, "btnCancel", "Cancel", 255, 80, 95, new EventHandler(this.btnCancel_Click));
            this.GVPrinter = NewGrid(this, "GVPrinter", 120, 463, 170);
            this.GVPrinter.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None;
            this.GVPrinter.ReadOnly = true;
            this.GVPrinter.CellClick += new DataGridViewCellEventHandler(this.GVPrinter_CellClick);
            // 
            // HFID
            // 
            this.HFID = new Label();
            this.HFID.Name = "HFID";
            this.HFID.Visible = false;
            this.Controls.Add(this.HFID);
            // 
            // Printer_CashDrawer
            // 
            this.BackColor = Color.FromArgb(64, 64, 64);
            this.ClientSize = new Size(487, 302);
            this.FormBorderStyle = FormBorderStyle.None;
            this.Name = "Printer_CashDrawer";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Printer_CashDrawer";
            this.Load += new EventHandler(this.Printer_CashDrawer_Load);
            this.ResumeLayout(false);
        }
        #endregion
    }
}
