using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;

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
                SQLCEParamHelper.Execute("UPDATE PrinterSetting SET IsDefault=@p0", false);

            int iResult;
            if (HFID.Text == "")
                iResult = SQLCEParamHelper.Execute("INSERT INTO PrinterSetting (CashDrawerName, IsDefault) VALUES (@p0, @p1)", DrawerName, CBIsDefault.Checked);
            else
                iResult = SQLCEParamHelper.Execute("UPDATE PrinterSetting SET CashDrawerName=@p0, IsDefault=@p1 WHERE ID=@p2", DrawerName, CBIsDefault.Checked, Convert.ToInt32(HFID.Text));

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
        private Label LBLFormTitle;
        private Label label1;
        private TextBox TBCashDrawerName;
        private CheckBox CBIsDefault;
        private Button btnSave;
        private Button btnCancel;
        private Button pictureBoxCloseForm;
        private DataGridView GVPrinter;
        private Label HFID;

        private void InitializeComponent()
        {
            this.LBLFormTitle = new Label();
            this.label1 = new Label();
            this.TBCashDrawerName = new TextBox();
            this.CBIsDefault = new CheckBox();
            this.btnSave = new Button();
            this.btnCancel = new Button();
            this.pictureBoxCloseForm = new Button();
            this.GVPrinter = new DataGridView();
            this.HFID = new Label();
            ((System.ComponentModel.ISupportInitialize)(this.GVPrinter)).BeginInit();
            this.SuspendLayout();
            // 
            // LBLFormTitle
            // 
            this.LBLFormTitle.Font = new Font("Arial", 12F, FontStyle.Bold);
            this.LBLFormTitle.ForeColor = Color.White;
            this.LBLFormTitle.Location = new Point(12, 9);
            this.LBLFormTitle.Name = "LBLFormTitle";
            this.LBLFormTitle.Size = new Size(300, 25);
            this.LBLFormTitle.Text = "Printer & Drawer Settings";
            // 
            // pictureBoxCloseForm
            // 
            this.pictureBoxCloseForm.FlatStyle = FlatStyle.Flat;
            this.pictureBoxCloseForm.ForeColor = Color.White;
            this.pictureBoxCloseForm.Location = new Point(445, 6);
            this.pictureBoxCloseForm.Name = "pictureBoxCloseForm";
            this.pictureBoxCloseForm.Size = new Size(30, 28);
            this.pictureBoxCloseForm.Text = "X";
            this.pictureBoxCloseForm.Click += new EventHandler(this.pictureBoxCloseForm_Click);
            // 
            // label1
            // 
            this.label1.Font = new Font("Arial", 9.75F);
            this.label1.ForeColor = Color.White;
            this.label1.Location = new Point(12, 50);
            this.label1.Name = "label1";
            this.label1.Size = new Size(130, 20);
            this.label1.Text = "Cash Drawer Name";
            // 
            // TBCashDrawerName
            // 
            this.TBCashDrawerName.Location = new Point(150, 48);
            this.TBCashDrawerName.Name = "TBCashDrawerName";
            this.TBCashDrawerName.Size = new Size(200, 20);
            this.TBCashDrawerName.TabIndex = 0;
            // 
            // CBIsDefault
            // 
            this.CBIsDefault.ForeColor = Color.White;
            this.CBIsDefault.Location = new Point(360, 48);
            this.CBIsDefault.Name = "CBIsDefault";
            this.CBIsDefault.Size = new Size(100, 20);
            this.CBIsDefault.TabIndex = 1;
            this.CBIsDefault.Text = "Default";
            // 
            // btnSave
            // 
            this.btnSave.FlatStyle = FlatStyle.Flat;
            this.btnSave.ForeColor = Color.White;
            this.btnSave.Location = new Point(150, 80);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new Size(95, 28);
            this.btnSave.TabIndex = 2;
            this.btnSave.Text = "Save";
            this.btnSave.Click += new EventHandler(this.btnSave_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.FlatStyle = FlatStyle.Flat;
            this.btnCancel.ForeColor = Color.White;
            this.btnCancel.Location = new Point(255, 80);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new Size(95, 28);
            this.btnCancel.TabIndex = 3;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.Click += new EventHandler(this.btnCancel_Click);
            // 
            // GVPrinter
            // 
            this.GVPrinter.AllowUserToAddRows = false;
            this.GVPrinter.AllowUserToDeleteRows = false;
            this.GVPrinter.BackgroundColor = Color.White;
            this.GVPrinter.Location = new Point(12, 120);
            this.GVPrinter.Name = "GVPrinter";
            this.GVPrinter.ReadOnly = true;
            this.GVPrinter.Size = new Size(463, 170);
            this.GVPrinter.TabIndex = 4;
            this.GVPrinter.CellClick += new DataGridViewCellEventHandler(this.GVPrinter_CellClick);
            // 
            // HFID
            // 
            this.HFID.Name = "HFID";
            this.HFID.Visible = false;
            // 
            // Printer_CashDrawer
            // 
            this.BackColor = Color.FromArgb(64, 64, 64);
            this.ClientSize = new Size(487, 302);
            this.Controls.Add(this.LBLFormTitle);
            this.Controls.Add(this.pictureBoxCloseForm);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.TBCashDrawerName);
            this.Controls.Add(this.CBIsDefault);
            this.Controls.Add(this.btnSave);
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.GVPrinter);
            this.Controls.Add(this.HFID);
            this.FormBorderStyle = FormBorderStyle.None;
            this.Name = "Printer_CashDrawer";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Printer_CashDrawer";
            this.Load += new EventHandler(this.Printer_CashDrawer_Load);
            ((System.ComponentModel.ISupportInitialize)(this.GVPrinter)).EndInit();
            this.ResumeLayout(false);
        }
        #endregion
    }
}
