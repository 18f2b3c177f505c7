using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo
{
    /// <summary>
    /// Switches the active employee: the PIN must be the one of SaleFrontPage.SwitchEmpID (the
    /// employee whose icon was clicked on the strip); that employee then becomes the active one
    /// and UpdateEventHandler is raised.
    /// </summary>
    public class EmpCheckPIN : Form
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

        public EmpCheckPIN(SaleFrontPage SFrontPage)
        {
            InitializeComponent();
        }

        private void EmpCheckPIN_Load(object sender, EventArgs e)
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
            string[] SwitchEmp = LoggedEmp.SelectDTTable(SaleFrontPage.SwitchEmpID);
            if (SwitchEmp[0] != null && SwitchEmp[1] == PINNo)
                UnlockID = SwitchEmp[0];

            if (UnlockID == "")
            {
                LBLPINError.Text = "Entered PIN No Not Valid";
                TBPIN.Text = "";
                TBPIN.Focus();
                return;
            }

            LoggedEmp.UpdateActiveStatus(UnlockID);
            SessionVariables.EmpID = UnlockID;

            UpdateEventArgs args = new UpdateEventArgs();
            args.Data = UnlockID;
            if (UpdateEvent != null)
                UpdateEvent(this, args);
            this.Close();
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
            this.label1.Text = "Switch Employee";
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
            this.Name = "EmpCheckPIN";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "EmpCheckPIN";
            this.Load += new System.EventHandler(this.EmpCheckPIN_Load);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
