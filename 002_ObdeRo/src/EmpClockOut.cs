/*
 * Shows the session employee's name, designation, round photo and the current time, then clocks
 * that employee out of the current shift. Load fills the labels through BindEmpDetails. Proceed
 * checks PhyCountItems for unfinished rows and asks for confirmation, then LoginProcess closes the
 * newest open register entry and removes the employee from LoggedEmp, after which
 * UpdateEventHandler is raised and the form closes. Every query keys on SessionVariables.EmpID, so
 * it must be set before the form loads.
 */
using ObdeRo.App_Code;
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Windows.Forms;

namespace ObdeRo
{
    public class EmpClockOut : Form
    {
        #region Declaration
            public delegate void updatedelegate(object sender, UpdateEventArgs Args);
            /// <summary>
            /// The owner must subscribe before Proceed is clicked, because the handler is invoked
            /// directly with no null check.
            /// </summary>
            public event updatedelegate UpdateEventHandler;
        #endregion

        private System.Windows.Forms.Label lblClockInTime;
        private System.Windows.Forms.Label lblEmpPost;
        private System.Windows.Forms.Label lblEmpName;
        private System.Windows.Forms.PictureBox pictureBox1;
        private System.Windows.Forms.RadioButton rbClockIn;
        private System.Windows.Forms.RadioButton rbClockOut;
        private System.Windows.Forms.Label lblClockInHeader;
        private System.Windows.Forms.Button btnLogin;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.PictureBox pictureBox2;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label1;
        private System.ComponentModel.IContainer components = null;

        public EmpClockOut(SaleFrontPage SFrontPage)
        {
            this.InitializeComponent();
            GraphicsPath graphPath = new GraphicsPath();
            // The ellipse is built from the size at construction time, so resizing pictureBox1
            // later will not reshape the round clip.
            graphPath.AddEllipse(0, 0, pictureBox1.Width, pictureBox1.Height);
            pictureBox1.Region = new System.Drawing.Region(graphPath);
        }

        public class UpdateEventArgs : EventArgs
        {
            /// <summary>
            /// This form never sets Data, so the event arguments are sent empty.
            /// </summary>
            public string Data { get; set; }
        }

        private void ClockInOut_Load(object sender, EventArgs e)
        {
            BindEmpDetails();
            // This time is captured once at load; LoginProcess reads the clock again, so the
            // stored clock-out time can differ from the time shown.
            lblClockInTime.Text = "Clock Time: " + DateTime.Now;
        }

        private void BindEmpDetails()
        {
            try
            {
                string qr = "SELECT * FROM [Employee] WHERE ID LIKE '" + SessionVariables.EmpID + "'";
                DataTable dt = App_Code.SQLCEHelper.GetDTRecord(qr);
                // When no employee row matches, the labels keep "..." and the designer image
                // stays.
                if (dt.Rows.Count > 0)
                {
                    string qrpost = "SELECT * FROM [EmployeeDesignation] WHERE ID LIKE '" + dt.Rows[0]["Designation"].ToString() + "'";
                    DataTable dtpost = App_Code.SQLCEHelper.GetDTRecord(qrpost);
                    lblEmpName.Text = dt.Rows[0]["FirstName"].ToString() + " " + dt.Rows[0]["LastName"].ToString();
                    // This line needs a matching designation row; without one, Rows[0] throws and
                    // the catch below shows the message.
                    lblEmpPost.Text = dtpost.Rows[0]["Name"].ToString();


                    if (pictureBox1.Image != null)
                    {
                        pictureBox1.Image.Dispose();
                        pictureBox1.Image = null;
                    }
                    string qrimage = "SELECT * FROM EmployeeImageInfo WHERE EmpID='" + SessionVariables.EmpID + "'";
                    DataTable dtimage = App_Code.SQLCEHelper.GetDTRecord(qrimage);
                    if (dtimage.Rows.Count > 0)
                    {
                        byte[] imgData = (byte[])dtimage.Rows[0]["FileData"];
                        // The stream is left open because GDI+ reads from it for as long as the
                        // image is in use.
                        MemoryStream ms = new MemoryStream(imgData);
                        pictureBox1.Image = Image.FromStream(ms);
                    }
                    else
                    {
                        pictureBox1.Image = pictureBox1.InitialImage;
                    }
                }

            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        private void btnLogin_Click(object sender, EventArgs e)
        {
            // Concatenating false writes 'False', so this finds physical-count items not yet
            // updated.
            string qrvalidation = "SELECT * FROM PhyCountItems WHERE EmpID='" + SessionVariables.EmpID + "' AND UpdateStatus='" + false + "'";
            DataTable dtvalidation = App_Code.SQLCEHelper.GetDTRecord(qrvalidation);
            if (dtvalidation.Rows.Count > 0)
            {
                DialogResult Resultnext = MessageBox.Show("You have Not Update Your PhyCount Item Yet. Do You Want To Continue Clock Out ? ", "Are You Sure", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk);
                if (Resultnext.Equals(DialogResult.Yes))
                {
                    LoginProcess();
                    UpdateEventArgs updateEventArgs = new UpdateEventArgs();
                    this.UpdateEventHandler.Invoke(this, updateEventArgs);
                    this.Close();
                }
                else
                {
                    // Choosing No closes the form without clocking out and without raising the
                    // event.
                    this.Close();
                }
            }
            else
            {
                LoginProcess();
                UpdateEventArgs updateEventArgs = new UpdateEventArgs();
                this.UpdateEventHandler.Invoke(this, updateEventArgs);
                this.Close();
            }
        }

        private void LoginProcess()
        {
            try
            {
                // Sorting by ID descending puts the newest open entry for the current shift in row
                // 0. Only that one entry is closed, even when several are open.
                string queryTemp = "SELECT * FROM EmployeeRegister WHERE ClockOutStatus='0' AND EmpID='" + SessionVariables.EmpID + "' AND ShiftID='" + AlnorexGlobleMth.CurrShiftID() + "' Order By ID DESC ";
                DataTable dtTemp = App_Code.SQLCEHelper.GetDTRecord(queryTemp);
                if (dtTemp.Rows.Count > 0)
                {
                    // Only the time of day is stored, for example 17:42:05, and true and false are
                    // written as 'True' and 'False'.
                    string qrInsertDocSeries = "UPDATE [EmployeeRegister]  SET ClockOutTime='" + DateTime.Now.ToString("HH:mm:ss") + "', ClockOutStatus='" + true + "', OT='" + false + "' WHERE EmpID='" + SessionVariables.EmpID + "' AND ID='" + dtTemp.Rows[0]["ID"].ToString() + "'";
                    int resultStatus1 = App_Code.SQLCEHelper.UpdateRecord(qrInsertDocSeries);
                    // The employee is removed from the logged list only when an open entry was
                    // found and updated.
                    App_Code.LoggedEmp.DeletDTTable(SessionVariables.EmpID);
                }
            }
            catch (Exception ex)
            {
                // The error is only shown, so btnLogin_Click still raises the event and closes the
                // form afterwards.
                App_Code.AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        private void pictureBox2_Click(object sender, EventArgs e)
        {
            // The close icon leaves without clocking out and without raising UpdateEventHandler.
            Close();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(EmpClockOut));
            this.pictureBox1 = new System.Windows.Forms.PictureBox();
            this.lblClockInTime = new System.Windows.Forms.Label();
            this.lblEmpPost = new System.Windows.Forms.Label();
            this.lblEmpName = new System.Windows.Forms.Label();
            this.rbClockIn = new System.Windows.Forms.RadioButton();
            this.rbClockOut = new System.Windows.Forms.RadioButton();
            this.lblClockInHeader = new System.Windows.Forms.Label();
            this.btnLogin = new System.Windows.Forms.Button();
            this.panel3 = new System.Windows.Forms.Panel();
            this.pictureBox2 = new System.Windows.Forms.PictureBox();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.panel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).BeginInit();
            this.SuspendLayout();
            // 
            // pictureBox1
            // 
            this.pictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Top;
            this.pictureBox1.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox1.Image")));
            this.pictureBox1.InitialImage = global::ObdeRo.Properties.Resources.ObderoLogo;
            this.pictureBox1.Location = new System.Drawing.Point(56, 49);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new System.Drawing.Size(180, 180);
            this.pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pictureBox1.TabIndex = 0;
            this.pictureBox1.TabStop = false;
            // 
            // lblClockInTime
            // 
            this.lblClockInTime.BackColor = System.Drawing.Color.White;
            this.lblClockInTime.Font = new System.Drawing.Font("Arial", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblClockInTime.Location = new System.Drawing.Point(16, 331);
            this.lblClockInTime.Margin = new System.Windows.Forms.Padding(3, 6, 3, 6);
            this.lblClockInTime.Name = "lblClockInTime";
            this.lblClockInTime.Size = new System.Drawing.Size(261, 26);
            this.lblClockInTime.TabIndex = 5;
            this.lblClockInTime.Text = "...";
            this.lblClockInTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblEmpPost
            // 
            this.lblEmpPost.BackColor = System.Drawing.Color.White;
            this.lblEmpPost.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblEmpPost.Location = new System.Drawing.Point(16, 290);
            this.lblEmpPost.Margin = new System.Windows.Forms.Padding(3, 6, 3, 6);
            this.lblEmpPost.Name = "lblEmpPost";
            this.lblEmpPost.Size = new System.Drawing.Size(261, 26);
            this.lblEmpPost.TabIndex = 4;
            this.lblEmpPost.Text = "...";
            this.lblEmpPost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblEmpName
            // 
            this.lblEmpName.BackColor = System.Drawing.Color.White;
            this.lblEmpName.Font = new System.Drawing.Font("Arial", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblEmpName.Location = new System.Drawing.Point(16, 250);
            this.lblEmpName.Margin = new System.Windows.Forms.Padding(3, 6, 3, 6);
            this.lblEmpName.Name = "lblEmpName";
            this.lblEmpName.Size = new System.Drawing.Size(261, 26);
            this.lblEmpName.TabIndex = 3;
            this.lblEmpName.Text = "...";
            this.lblEmpName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // rbClockIn
            // 
            this.rbClockIn.BackColor = System.Drawing.Color.White;
            this.rbClockIn.Enabled = false;
            this.rbClockIn.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.rbClockIn.Location = new System.Drawing.Point(58, 370);
            this.rbClockIn.Margin = new System.Windows.Forms.Padding(15, 3, 3, 3);
            this.rbClockIn.Name = "rbClockIn";
            this.rbClockIn.Size = new System.Drawing.Size(78, 29);
            this.rbClockIn.TabIndex = 0;
            this.rbClockIn.Text = "Clock In";
            this.rbClockIn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.rbClockIn.UseVisualStyleBackColor = false;
            // 
            // rbClockOut
            // 
            this.rbClockOut.BackColor = System.Drawing.Color.WhiteSmoke;
            this.rbClockOut.Checked = true;
            this.rbClockOut.Enabled = false;
            this.rbClockOut.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.rbClockOut.Location = new System.Drawing.Point(149, 370);
            this.rbClockOut.Name = "rbClockOut";
            this.rbClockOut.Size = new System.Drawing.Size(84, 29);
            this.rbClockOut.TabIndex = 1;
            this.rbClockOut.TabStop = true;
            this.rbClockOut.Text = "Clock Out";
            this.rbClockOut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.rbClockOut.UseVisualStyleBackColor = false;
            // 
            // lblClockInHeader
            // 
            this.lblClockInHeader.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblClockInHeader.Location = new System.Drawing.Point(49, 1);
            this.lblClockInHeader.Margin = new System.Windows.Forms.Padding(0);
            this.lblClockInHeader.Name = "lblClockInHeader";
            this.lblClockInHeader.Size = new System.Drawing.Size(190, 34);
            this.lblClockInHeader.TabIndex = 2;
            this.lblClockInHeader.Text = "Employee Clock-Out";
            this.lblClockInHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // btnLogin
            // 
            this.btnLogin.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(188)))), ((int)(((byte)(212)))));
            this.btnLogin.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnLogin.Font = new System.Drawing.Font("Arial", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnLogin.ForeColor = System.Drawing.Color.White;
            this.btnLogin.Location = new System.Drawing.Point(56, 426);
            this.btnLogin.Margin = new System.Windows.Forms.Padding(6);
            this.btnLogin.Name = "btnLogin";
            this.btnLogin.Size = new System.Drawing.Size(180, 42);
            this.btnLogin.TabIndex = 4;
            this.btnLogin.Text = "Proceed...";
            this.btnLogin.UseVisualStyleBackColor = false;
            this.btnLogin.Click += new System.EventHandler(this.btnLogin_Click);
            // 
            // panel3
            // 
            this.panel3.BackColor = System.Drawing.Color.White;
            this.panel3.Controls.Add(this.pictureBox2);
            this.panel3.Controls.Add(this.label2);
            this.panel3.Controls.Add(this.label1);
            this.panel3.Controls.Add(this.rbClockIn);
            this.panel3.Controls.Add(this.btnLogin);
            this.panel3.Controls.Add(this.rbClockOut);
            this.panel3.Controls.Add(this.lblClockInTime);
            this.panel3.Controls.Add(this.pictureBox1);
            this.panel3.Controls.Add(this.lblEmpPost);
            this.panel3.Controls.Add(this.lblClockInHeader);
            this.panel3.Controls.Add(this.lblEmpName);
            this.panel3.Location = new System.Drawing.Point(6, 5);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(291, 480);
            this.panel3.TabIndex = 2;
            // 
            // pictureBox2
            // 
            this.pictureBox2.Image = global::ObdeRo.Properties.Resources.CloseBtn;
            this.pictureBox2.Location = new System.Drawing.Point(256, 1);
            this.pictureBox2.Name = "pictureBox2";
            this.pictureBox2.Size = new System.Drawing.Size(34, 31);
            this.pictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.pictureBox2.TabIndex = 8;
            this.pictureBox2.TabStop = false;
            this.pictureBox2.Click += new System.EventHandler(this.pictureBox2_Click);
            // 
            // label2
            // 
            this.label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label2.Location = new System.Drawing.Point(16, 40);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(258, 1);
            this.label2.TabIndex = 7;
            this.label2.Text = "label2";
            // 
            // label1
            // 
            this.label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label1.Location = new System.Drawing.Point(19, 419);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(258, 1);
            this.label1.TabIndex = 6;
            this.label1.Text = "label1";
            // 
            // EmpClockOut
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Salmon;
            this.ClientSize = new System.Drawing.Size(303, 491);
            this.Controls.Add(this.panel3);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "EmpClockOut";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "ClockInOut";
            this.Load += new System.EventHandler(this.ClockInOut_Load);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox1)).EndInit();
            this.panel3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.pictureBox2)).EndInit();
            this.ResumeLayout(false);

        }
    }
}
