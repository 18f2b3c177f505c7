using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo
{
    /// <summary>
    /// Front and login page. A 4-digit PIN and the password are checked against Employee the way
    /// EmpClockIn checks them; the session is then set and Start of Day (no shift open today) or
    /// the sales screen opens. Many forms create one as a field, so the constructor does no work.
    /// </summary>
    public class ObdeRoFrontPage : Form
    {
        /// <summary>
        /// The company ID the forms read (Company ID 28 at SaleFrontPage.cs:751, StartOfDay.cs:896,
        /// EndOfDay.cs:846, ViewZRpt.cs:676), used as the session's OrgID.
        /// </summary>
        private const string CompanyID = "28";

        private System.Windows.Forms.TextBox TBPIN;
        private System.Windows.Forms.TextBox TBPass;
        private System.Windows.Forms.Label LBLError;

        public ObdeRoFrontPage()
        {
            InitializeComponent();
        }

        private void ObdeRoFrontPage_Load(object sender, EventArgs e)
        {
            TBPIN.Focus();
        }

        private void TBPIN_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
                TBPass.Focus();
        }

        private void TBPass_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
                BtnLogin_Click(sender, e);
        }

        private void BtnLogin_Click(object sender, EventArgs e)
        {
            try
            {
                string PINNo = TBPIN.Text.Trim();
                if (PINNo.Length != 4)
                {
                    ShowError("Enter Complete PIN No", TBPIN);
                    return;
                }
                DataTable DTRecord = EmpClockIn.GetEmployeeByPIN(PINNo);
                if (DTRecord.Rows.Count == 0)
                {
                    ShowError("Entered PIN No Not Valid", TBPIN);
                    return;
                }

                bool todayIsWeekOff;
                string todayShift = EmpClockIn.GetTodayShift(DTRecord.Rows[0]["ID"].ToString(), out todayIsWeekOff);
                if (todayIsWeekOff)
                {
                    AlnorexGlobleMth.ShowAlertBox("Error", "Today Is Your Off You Can Not Login");
                    ShowError("", TBPIN);
                    return;
                }
                if (todayShift == "")
                {
                    ShowError("Shift Not Assign For This Employee", TBPIN);
                    return;
                }

                if (TBPass.Text.Trim().Length == 0)
                {
                    ShowError("Enter Password First ! ", TBPass);
                    return;
                }
                string[] EmpRec = EmpClockIn.GetEmpRecord(PINNo, TBPass.Text.Trim());
                if (EmpRec == null)
                {
                    TBPass.Text = "";
                    ShowError("Invalid Password", TBPass);
                    return;
                }

                StartSession(EmpRec, todayShift);
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        private void ShowError(string Msg, TextBox Box)
        {
            LBLError.Text = Msg;
            Box.Focus();
        }

        /// <summary>
        /// Sets the session of the employee, then opens the sales screen when today's shift is
        /// already open (the employee gets an open EmployeeRegister row in it if none is there),
        /// else Start of Day.
        /// </summary>
        private void StartSession(string[] EmpRec, string todayShift)
        {
            SessionVariables.OrgID = CompanyID;
            DataTable DTBL = InvDetails.GetCeTable("SELECT ID FROM BusinessLocation WHERE CompanyID=@p0 ORDER BY ID", CompanyID);
            SessionVariables.BLID = DTBL.Rows.Count > 0 ? DTBL.Rows[0]["ID"].ToString() : "";
            SessionVariables.WorkingShift = todayShift;
            // No table in the local database holds shift times (EmployeeShiftSetting holds only the
            // shift code), so the working day ends at midnight.
            SessionVariables.EmpEndShiftTime = DateTime.Today.AddDays(1).AddSeconds(-1).ToString();
            SessionVariables.EmpID = EmpRec[0];

            if (LoggedEmp.SelectDTTable(EmpRec[0])[0] == null)
                LoggedEmp.InsertDTTable(EmpRec);
            LoggedEmp.UpdateActiveStatus(EmpRec[0]);

            Form Next;
            string ShiftRID = AlnorexGlobleMth.CurrShiftID();
            if (ShiftRID != "")
            {
                DataTable DTReg = InvDetails.GetCeTable("SELECT ID FROM [EmployeeRegister] WHERE EmpID=@p0 AND ShiftID=@p1 AND ClockOutStatus='0'", EmpRec[0], ShiftRID);
                if (DTReg.Rows.Count == 0)
                {
                    InvDetails.ExecuteCe("INSERT INTO [EmployeeRegister] (ShiftID,EmpID,Date,ClockInTime,Billing,TotalBilling,VoidRtn,CashIn,CashOut,ClockOutTime,ClockOutStatus,Status,OT) VALUES (@p0,@p1,@p2,@p3,'0.00','0.00','0.00','0.00','0.00','',@p4,@p5,@p6)",
                        ShiftRID, EmpRec[0], DateTime.Now.ToString("MM/dd/yyyy"), DateTime.Now.ToString("HH:mm:ss"), false, true, false);
                }
                Next = new SaleFrontPage();
            }
            else
            {
                Next = new StartOfDay();
            }

            TBPIN.Text = "";
            TBPass.Text = "";
            LBLError.Text = "";
            AlnorexGlobleMth.showform(Next);
            this.Close();
        }

        private void InitializeComponent()
        {
            System.Windows.Forms.Panel panel1 = new System.Windows.Forms.Panel();
            System.Windows.Forms.PictureBox PBLogo = new System.Windows.Forms.PictureBox();
            System.Windows.Forms.Label label1 = new System.Windows.Forms.Label();
            this.TBPIN = EmpPopup.SecretBox("TBPIN", 99, 128, this.TBPIN_KeyDown);
            this.TBPIN.MaxLength = 4;
            this.TBPass = EmpPopup.SecretBox("TBPass", 99, 168, this.TBPass_KeyDown);
            System.Windows.Forms.Button BtnLogin = EmpPopup.GreenButton("BtnLogin", "Login", 13, 208, 320, this.BtnLogin_Click);
            this.LBLError = EmpPopup.ErrorLabel("LBLError", 13, 252, 320, 36);
            ((System.ComponentModel.ISupportInitialize)(PBLogo)).BeginInit();
            this.SuspendLayout();
            // 
            // panel1
            // 
            panel1.Anchor = System.Windows.Forms.AnchorStyles.None;
            panel1.BackColor = System.Drawing.Color.White;
            panel1.Controls.Add(PBLogo);
            panel1.Controls.Add(label1);
            panel1.Controls.Add(EmpPopup.FieldLabel("LBLPIN", "PIN No : ", 13, 126));
            panel1.Controls.Add(this.TBPIN);
            panel1.Controls.Add(EmpPopup.FieldLabel("LBLPass", "Password : ", 13, 166));
            panel1.Controls.Add(this.TBPass);
            panel1.Controls.Add(BtnLogin);
            panel1.Controls.Add(this.LBLError);
            panel1.Location = new System.Drawing.Point(12, 12);
            panel1.Name = "panel1";
            panel1.Size = new System.Drawing.Size(346, 300);
            // 
            // PBLogo
            // 
            PBLogo.Image = global::ObdeRo.Properties.Resources.ObderoLogo;
            PBLogo.Location = new System.Drawing.Point(141, 10);
            PBLogo.Name = "PBLogo";
            PBLogo.Size = new System.Drawing.Size(64, 64);
            PBLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            PBLogo.TabStop = false;
            // 
            // label1
            // 
            label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 15.25F);
            label1.Location = new System.Drawing.Point(13, 80);
            label1.Name = "label1";
            label1.Size = new System.Drawing.Size(320, 33);
            label1.Text = "Employee Login";
            label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // BtnLogin
            // 
            BtnLogin.FlatAppearance.BorderSize = 0;
            BtnLogin.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.25F, System.Drawing.FontStyle.Bold);
            // 
            // ObdeRoFrontPage
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(0, 188, 212);
            this.ClientSize = new System.Drawing.Size(370, 324);
            this.Controls.Add(panel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.Name = "ObdeRoFrontPage";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Login";
            this.Load += new System.EventHandler(this.ObdeRoFrontPage_Load);
            ((System.ComponentModel.ISupportInitialize)(PBLogo)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
