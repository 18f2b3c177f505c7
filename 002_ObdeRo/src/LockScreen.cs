using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo
{
    /// <summary>
    /// Unlocks a locked employee by PIN. When SessionVariables.LockEmpID names a locked employee of
    /// the strip, only that employee's PIN opens it; otherwise (nobody active) any signed-in
    /// employee's PIN does. The open EmployeeLockTiming row is closed, the employee becomes the
    /// active one and UpdateEventHandler is raised.
    /// </summary>
    public class LockScreen : Form
    {
        #region UPDATEDELEGATE PART

        public class UpdateEventArgs : EventArgs
        {
            private string data;

            public string Data
            {
                get { return data; }
                set { data = value; }
            }
        }

        public delegate void updatedelegate(object sender, UpdateEventArgs Args);

        private updatedelegate UpdateEvent;
        public event updatedelegate UpdateEventHandler
        {
            add { UpdateEvent += value; }
            remove { UpdateEvent -= value; }
        }

        #endregion

        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label LBLPIN;
        private System.Windows.Forms.TextBox TBPIN;
        private System.Windows.Forms.Label LBLPINError;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.ComponentModel.IContainer components = null;

        public LockScreen(SaleFrontPage SFrontPage)
        {
            InitializeComponent();
        }

        private void LockScreen_Load(object sender, EventArgs e)
        {
            TBPIN.Focus();
        }

        private void TBPIN_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
                ProcessPinData(TBPIN.Text.Trim());
            else if (e.KeyCode == Keys.Escape)
            {
                TBPIN.Text = "";
                TBPIN.Focus();
            }
        }

        private void ProcessPinData(string PINNo)
        {
            if (PINNo.Length != 4)
            {
                LBLPINError.Text = "Enter Complete PIN No";
                TBPIN.Focus();
                return;
            }

            string UnlockID = "";
            string LockEmpID = SessionVariables.LockEmpID;
            string[] LockedEmp = LockEmpID == null ? new string[6] : LoggedEmp.SelectDTTable(LockEmpID);
            if (LockedEmp[0] != null && LockedEmp[4] == "")
            {
                if (LockedEmp[1] == PINNo)
                    UnlockID = LockedEmp[0];
            }
            else
            {
                DataTable DTTempEmp = LoggedEmp.TempEmpDT;
                for (int i = 0; i < DTTempEmp.Rows.Count; i++)
                {
                    if (DTTempEmp.Rows[i]["PINNo"].ToString() == PINNo)
                        UnlockID = DTTempEmp.Rows[i]["ID"].ToString();
                }
            }

            if (UnlockID == "")
            {
                LBLPINError.Text = "Entered PIN No Not Valid";
                TBPIN.Text = "";
                TBPIN.Focus();
                return;
            }

            CloseLockTiming(UnlockID);
            LoggedEmp.UpdateActiveStatus(UnlockID);
            SessionVariables.EmpID = UnlockID;
            SessionVariables.LockEmpID = "";

            UpdateEventArgs args = new UpdateEventArgs();
            args.Data = UnlockID;
            if (UpdateEvent != null)
                UpdateEvent(this, args);
            this.Close();
        }

        /// <summary>
        /// Closes the employee's open lock row (LBLockScreen wrote LockInTime): LockOutTime now,
        /// LockOutStatus true, NotWorkingTime the time spent locked.
        /// </summary>
        private static void CloseLockTiming(string EmpID)
        {
            DateTime Now = DateTime.Now;
            DataTable DT = SQLCEParamHelper.GetTable("SELECT * FROM EmployeeLockTiming WHERE EmpID=@p0 AND LockOutStatus='0'", EmpID);
            string NotWorking = "";
            if (DT.Rows.Count > 0)
            {
                DateTime LockIn;
                if (DateTime.TryParse(DT.Rows[DT.Rows.Count - 1]["LockInTime"].ToString(), out LockIn))
                {
                    TimeSpan Span = Now.TimeOfDay - LockIn.TimeOfDay;
                    if (Span < TimeSpan.Zero)
                        Span = Span.Add(TimeSpan.FromDays(1));
                    NotWorking = new TimeSpan(Span.Hours, Span.Minutes, Span.Seconds).ToString();
                }
            }
            SQLCEParamHelper.Execute("UPDATE EmployeeLockTiming SET LockOutTime=@p0, LockOutStatus=@p1, NotWorkingTime=@p2 WHERE EmpID=@p3 AND LockOutStatus='0'",
                Now.ToString("HH:mm:ss"), true, NotWorking, EmpID);
        }

        private void pictureBox1_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.panel1 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.LBLPIN = new System.Windows.Forms.Label();
            this.TBPIN = new System.Windows.Forms.TextBox();
            this.LBLPINError = new System.Windows.Forms.Label();
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.White;
            this.panel1.Controls.Add(this.pictureBox1);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.LBLPIN);
            this.panel1.Controls.Add(this.TBPIN);
            this.panel1.Controls.Add(this.LBLPINError);
            this.panel1.Location = new System.Drawing.Point(6, 6);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(346, 170);
            this.panel1.TabIndex = 0;
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 15.25F);
            this.label1.Location = new System.Drawing.Point(13, 4);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(293, 33);
            this.label1.TabIndex = 0;
            this.label1.Text = "Screen Locked";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // LBLPIN
            // 
            this.LBLPIN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.LBLPIN.Location = new System.Drawing.Point(16, 62);
            this.LBLPIN.Name = "LBLPIN";
            this.LBLPIN.Size = new System.Drawing.Size(80, 30);
            this.LBLPIN.TabIndex = 1;
            this.LBLPIN.Text = "PIN No : ";
            this.LBLPIN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // TBPIN
            // 
            this.TBPIN.Font = new System.Drawing.Font("Microsoft Sans Serif", 10.25F, System.Drawing.FontStyle.Bold);
            this.TBPIN.Location = new System.Drawing.Point(102, 64);
            this.TBPIN.MaxLength = 4;
            this.TBPIN.Name = "TBPIN";
            this.TBPIN.PasswordChar = '*';
            this.TBPIN.Size = new System.Drawing.Size(218, 23);
            this.TBPIN.TabIndex = 2;
            this.TBPIN.KeyDown += new System.Windows.Forms.KeyEventHandler(this.TBPIN_KeyDown);
            // 
            // LBLPINError
            // 
            this.LBLPINError.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.LBLPINError.ForeColor = System.Drawing.Color.Red;
            this.LBLPINError.Location = new System.Drawing.Point(16, 110);
            this.LBLPINError.Name = "LBLPINError";
            this.LBLPINError.Size = new System.Drawing.Size(306, 42);
            this.LBLPINError.TabIndex = 3;
            this.LBLPINError.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Image = global::ObdeRo.Properties.Resources.CloseBtn;
            this.pictureBox1.Location = new System.Drawing.Point(310, 0);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(36, 31);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pictureBox1.TabIndex = 4;
            this.pictureBox1.TabStop = false;
            this.pictureBox1.Click += new System.EventHandler(this.pictureBox1_Click);
            // 
            // LockScreen
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Salmon;
            this.ClientSize = new System.Drawing.Size(357, 182);
            this.Controls.Add(this.panel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "LockScreen";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "LockScreen";
            this.Load += new System.EventHandler(this.LockScreen_Load);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
