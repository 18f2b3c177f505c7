/*
 * A borderless dialog that collects a manager access code and a reason, checks the code against
 * the ManagerAccessCode app setting and records the reason in the AdminAccessReason table through
 * SQLCEHelper. After a successful insert it emails a notice over SMTP configured from app
 * settings, raises UpdateEventHandler and closes. Any exception in that path ends in a message
 * box, and the form stays open.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using ObdeRo.App_Code;
using System.Net.Mail;
using System.Net;

namespace ObdeRo
{
    public class EmpManagerAccessReason : Form
    {
        /// <summary>
        /// Backing store for UpdateEventHandler; BtnSubmit_Click invokes it only after the row is
        /// inserted and the mail is sent.
        /// </summary>
        private updatedelegate updateHandler;

        private Panel panel2;
        private Label LBLReasonError;
        private TextBox TBReason;
        private Label LBLReasonTxt;
        private Label LBLMsg2;
        private Label LBLMsg1;
        private Button BtnSubmit;
        private Label label1;
        private PictureBox pictureBox1;
        private Label label8;
        private Label lblEndOfDay;
        private Label label2;
        private TextBox TBAccessCode;
        private IContainer components = null;

        public EmpManagerAccessReason()
        {
            InitializeComponent();
        }

        public event updatedelegate UpdateEventHandler
        {
            // Lock-free add: combine with the current list and swap only if the field is
            // unchanged, otherwise retry, so concurrent subscriptions never overwrite each other.
            add
            {
                updatedelegate updatedelegate = this.updateHandler;
                updatedelegate updatedelegate2;
                do
                {
                    updatedelegate2 = updatedelegate;
                    updatedelegate updatedelegate3 = (updatedelegate)Delegate.Combine(updatedelegate2, value);
                    updatedelegate = System.Threading.Interlocked.CompareExchange<updatedelegate>(ref this.updateHandler, updatedelegate3, updatedelegate2);
                } while (updatedelegate != updatedelegate2);
            }
            // Same compare-exchange loop as add, but removing the handler from the list.
            remove
            {
                updatedelegate updatedelegate = this.updateHandler;
                updatedelegate updatedelegate2;
                do
                {
                    updatedelegate2 = updatedelegate;
                    updatedelegate updatedelegate3 = (updatedelegate)Delegate.Remove(updatedelegate2, value);
                    updatedelegate = System.Threading.Interlocked.CompareExchange<updatedelegate>(ref this.updateHandler, updatedelegate3, updatedelegate2);
                } while (updatedelegate != updatedelegate2);
            }
        }

        public EmpManagerAccessReason(SaleFrontPage PI)
        {
            InitializeComponent();
        }



        /// <summary>
        /// Hover inverts the button to a blue fill with white text; MouseLeave restores the
        /// designer's transparent fill with blue text.
        /// </summary>
        private void BtnSubmit_MouseEnter(object sender, EventArgs e)
        {
            BtnSubmit.BackColor = Color.FromArgb(1, 90, 174);
            BtnSubmit.ForeColor = Color.White;
        }

        private void BtnSubmit_MouseLeave(object sender, EventArgs e)
        {
            BtnSubmit.BackColor = Color.Transparent;
            BtnSubmit.ForeColor = Color.FromArgb(1, 90, 174);
        }

        /// <summary>
        /// With FormBorderStyle.None there is no title bar, so this image is the only close
        /// control.
        /// </summary>
        private void pictureBox1_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Checks run in order: code, reason, insert, mail, event, close; any failure stops the
        /// later steps.
        /// </summary>
        private void BtnSubmit_Click(object sender, EventArgs e)
        {
            try
            {
                // Empty input is rejected before the comparison, and the match with the setting is
                // exact and case-sensitive.
                if (!string.IsNullOrEmpty(TBAccessCode.Text) && TBAccessCode.Text == System.Configuration.ConfigurationManager.AppSettings["ManagerAccessCode"])
                {
                    // Trim makes a spaces-only reason count as blank; the error goes to
                    // LBLReasonError and the form stays open.
                    if (TBReason.Text.Trim() == "")
                    {
                        LBLReasonError.Text = "A valid Reason is compulsary...";
                        return;
                    }
                    // Single quotes in the reason are doubled to stay inside the SQL literal, e.g.
                    // O'Neil becomes O''Neil; the time is stored to the minute on a 24-hour clock,
                    // so 2:05 PM gives 14:05.
                    string Query = "INSERT INTO AdminAccessReason (EmpID,AccessReason,AccessOn) VALUES ('" + Convert.ToInt32(SessionVariables.EmpID) + "','" + TBReason.Text.Replace("'", "''") + "','" + DateTime.Now.ToString("MM/dd/yyyy HH:mm") + "') ";
                       int b = SQLCEHelper.InsertRecord(Query);
                    // Only a positive affected-row count goes on; otherwise "Insertion Error" is
                    // shown and no mail is sent.
                    if (b > 0)
                    {
                        String email = "manager1@store.example,manager2@store.example";
                        String newemail = "alerts@store.example";

                        MailMessage newMail = new MailMessage(newemail, email);
                        newMail.IsBodyHtml = false;

                        // The body joins the cashier name looked up from the session EmpID with
                        // the unescaped reason text.
                        String message = "Administration Panel Access Details  :\r\n Employee Name : " + AlnorexGlobleMth.GetCashierName(Convert.ToInt32(SessionVariables.EmpID.ToString())) + "\r\nReason for Access :" + TBReason.Text.ToString();
                        newMail.Subject = "Manager Panel Access Reason";
                        newMail.Body = message;
                        newMail.BodyEncoding = System.Text.Encoding.UTF8;
                        // Server, port, SSL flag and login all come from app settings, so mail
                        // behaviour changes without a rebuild.
                        SmtpClient smtpClient = new SmtpClient(System.Configuration.ConfigurationManager.AppSettings["MailServer"], Convert.ToInt32(System.Configuration.ConfigurationManager.AppSettings["MailPort"]));
                        NetworkCredential loginInfo = new NetworkCredential(System.Configuration.ConfigurationManager.AppSettings["MailUser"], System.Configuration.ConfigurationManager.AppSettings["MailPassword"]);
                        smtpClient.EnableSsl = Convert.ToBoolean(System.Configuration.ConfigurationManager.AppSettings["MailEnableSsl"]);
                        smtpClient.UseDefaultCredentials = false;
                        smtpClient.Credentials = loginInfo;
                        // A send failure reaches the outer catch after the row is already saved,
                        // so the record stays, the event is not raised and the dialog remains
                        // open.
                        try
                        {
                            smtpClient.Send(newMail);
                        }
                        catch (Exception Ex1)
                        {
                            throw Ex1;
                        }
                        MessageBox.Show("Mail Sent to Admin Regarding this Access ...");

                        // Data is left unset, so subscribers get only the signal, not a value.
                        UpdateEventArgs e1 = new UpdateEventArgs();
                        this.updateHandler(this, e1);
                        this.Close();
                    }
                    else
                    {
                        MessageBox.Show("Insertion Error");
                    }
                }
                else
                {
                    MessageBox.Show("Access Code Invalid Or Empty !");
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout: every control sits on one white panel inset 4 pixels on a blue form,
        /// which gives the blue border, and the access code box masks input with '#'.
        /// </summary>
        private void InitializeComponent()
        {
            this.panel2 = new Panel();
            this.LBLReasonError = new Label();
            this.TBReason = new TextBox();
            this.LBLReasonTxt = new Label();
            this.LBLMsg2 = new Label();
            this.LBLMsg1 = new Label();
            this.BtnSubmit = new Button();
            this.label1 = new Label();
            this.label8 = new Label();
            this.lblEndOfDay = new Label();
            this.pictureBox1 = new PictureBox();
            this.label2 = new Label();
            this.TBAccessCode = new TextBox();
            this.panel2.SuspendLayout();
            ((ISupportInitialize)(this.pictureBox1)).BeginInit();
            this.SuspendLayout();
            // 
            // panel2
            // 
            this.panel2.BackColor = Color.White;
            this.panel2.Controls.Add(this.TBAccessCode);
            this.panel2.Controls.Add(this.LBLReasonError);
            this.panel2.Controls.Add(this.TBReason);
            this.panel2.Controls.Add(this.label2);
            this.panel2.Controls.Add(this.LBLReasonTxt);
            this.panel2.Controls.Add(this.LBLMsg2);
            this.panel2.Controls.Add(this.LBLMsg1);
            this.panel2.Controls.Add(this.BtnSubmit);
            this.panel2.Controls.Add(this.label1);
            this.panel2.Controls.Add(this.pictureBox1);
            this.panel2.Controls.Add(this.label8);
            this.panel2.Controls.Add(this.lblEndOfDay);
            this.panel2.Location = new Point(4, 4);
            this.panel2.Margin = new Padding(0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new Size(588, 347);
            this.panel2.TabIndex = 1;
            // 
            // LBLReasonError
            // 
            this.LBLReasonError.Font = new Font("Calibri", 11F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.LBLReasonError.ForeColor = Color.Red;
            this.LBLReasonError.Location = new Point(14, 252);
            this.LBLReasonError.Name = "LBLReasonError";
            this.LBLReasonError.Size = new Size(214, 27);
            this.LBLReasonError.TabIndex = 58;
            this.LBLReasonError.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // TBReason
            // 
            this.TBReason.BorderStyle = BorderStyle.FixedSingle;
            this.TBReason.ForeColor = Color.Black;
            this.TBReason.Location = new Point(246, 194);
            this.TBReason.Multiline = true;
            this.TBReason.Name = "TBReason";
            this.TBReason.ScrollBars = ScrollBars.Vertical;
            this.TBReason.Size = new Size(324, 85);
            this.TBReason.TabIndex = 57;
            // 
            // LBLReasonTxt
            // 
            this.LBLReasonTxt.Font = new Font("Calibri", 11F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.LBLReasonTxt.ForeColor = Color.FromArgb(1, 90, 174);
            this.LBLReasonTxt.Location = new Point(14, 194);
            this.LBLReasonTxt.Name = "LBLReasonTxt";
            this.LBLReasonTxt.Size = new Size(214, 23);
            this.LBLReasonTxt.TabIndex = 56;
            this.LBLReasonTxt.Text = "Reason To Access";
            this.LBLReasonTxt.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // LBLMsg2
            // 
            this.LBLMsg2.Font = new Font("Calibri", 11F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.LBLMsg2.ForeColor = Color.FromArgb(1, 90, 174);
            this.LBLMsg2.Location = new Point(15, 95);
            this.LBLMsg2.Name = "LBLMsg2";
            this.LBLMsg2.Size = new Size(555, 23);
            this.LBLMsg2.TabIndex = 55;
            this.LBLMsg2.Text = "Still Want to Access then You have To Provide Access Code.";
            this.LBLMsg2.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // LBLMsg1
            // 
            this.LBLMsg1.Font = new Font("Calibri", 11F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.LBLMsg1.ForeColor = Color.Maroon;
            this.LBLMsg1.Location = new Point(14, 61);
            this.LBLMsg1.Name = "LBLMsg1";
            this.LBLMsg1.Size = new Size(556, 23);
            this.LBLMsg1.TabIndex = 54;
            this.LBLMsg1.Text = "You Have Not Administration Permission To Access This Functionality ";
            this.LBLMsg1.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // BtnSubmit
            // 
            this.BtnSubmit.Cursor = Cursors.Hand;
            this.BtnSubmit.FlatStyle = FlatStyle.Flat;
            this.BtnSubmit.Font = new Font("Microsoft Sans Serif", 9.75F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.BtnSubmit.ForeColor = Color.FromArgb(1, 90, 174);
            this.BtnSubmit.Location = new Point(435, 304);
            this.BtnSubmit.Name = "BtnSubmit";
            this.BtnSubmit.Size = new Size(135, 30);
            this.BtnSubmit.TabIndex = 53;
            this.BtnSubmit.Text = "Submit";
            this.BtnSubmit.UseVisualStyleBackColor = true;
            this.BtnSubmit.Click += new EventHandler(this.BtnSubmit_Click);
            // 
            // label1
            // 
            this.label1.BackColor = Color.FromArgb(1, 90, 174);
            this.label1.BorderStyle = BorderStyle.Fixed3D;
            this.label1.ForeColor = Color.LightGray;
            this.label1.Location = new Point(17, 294);
            this.label1.Margin = new Padding(0);
            this.label1.Name = "label1";
            this.label1.Size = new Size(559, 3);
            this.label1.TabIndex = 52;
            // 
            // label8
            // 
            this.label8.BackColor = Color.FromArgb(1, 90, 174);
            this.label8.BorderStyle = BorderStyle.Fixed3D;
            this.label8.ForeColor = Color.LightGray;
            this.label8.Location = new Point(17, 39);
            this.label8.Margin = new Padding(0);
            this.label8.Name = "label8";
            this.label8.Size = new Size(558, 3);
            this.label8.TabIndex = 47;
            // 
            // lblEndOfDay
            // 
            this.lblEndOfDay.Font = new Font("Arial", 15.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.lblEndOfDay.ForeColor = Color.FromArgb(1, 90, 174);
            this.lblEndOfDay.Location = new Point(14, 4);
            this.lblEndOfDay.Margin = new Padding(0);
            this.lblEndOfDay.Name = "lblEndOfDay";
            this.lblEndOfDay.Size = new Size(534, 29);
            this.lblEndOfDay.TabIndex = 0;
            this.lblEndOfDay.Text = "Employee Administration Access ";
            this.lblEndOfDay.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // pictureBox1
            // 
            this.pictureBox1.Image = ObdeRo.Properties.Resources.CloseBtn;
            this.pictureBox1.Location = new Point(551, 0);
            this.pictureBox1.Name = "pictureBox1";
            this.pictureBox1.Size = new Size(36, 32);
            this.pictureBox1.SizeMode = PictureBoxSizeMode.Zoom;
            this.pictureBox1.TabIndex = 48;
            this.pictureBox1.TabStop = false;
            this.pictureBox1.Click += new EventHandler(this.pictureBox1_Click);
            // 
            // label2
            // 
            this.label2.Font = new Font("Calibri", 11F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.label2.ForeColor = Color.FromArgb(1, 90, 174);
            this.label2.Location = new Point(14, 139);
            this.label2.Name = "label2";
            this.label2.Size = new Size(214, 23);
            this.label2.TabIndex = 56;
            this.label2.Text = "Access Code ";
            this.label2.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // TBAccessCode
            // 
            this.TBAccessCode.BackColor = Color.White;
            this.TBAccessCode.BorderStyle = BorderStyle.FixedSingle;
            this.TBAccessCode.Font = new Font("Times New Roman", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            this.TBAccessCode.Location = new Point(246, 139);
            this.TBAccessCode.Margin = new Padding(0);
            this.TBAccessCode.MaximumSize = new Size(0, 25);
            this.TBAccessCode.MinimumSize = new Size(120, 25);
            this.TBAccessCode.Name = "TBAccessCode";
            this.TBAccessCode.PasswordChar = '#';
            this.TBAccessCode.Size = new Size(324, 25);
            this.TBAccessCode.TabIndex = 59;
            // 
            // EmpManagerAccessReason
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.BackColor = Color.FromArgb(1, 90, 174);
            this.ClientSize = new Size(596, 355);
            this.Controls.Add(this.panel2);
            this.FormBorderStyle = FormBorderStyle.None;
            this.Name = "EmpManagerAccessReason";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "EmpManagerAccessReason";
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            ((ISupportInitialize)(this.pictureBox1)).EndInit();
            this.ResumeLayout(false);
        }

        /// <summary>
        /// Payload type for UpdateEventHandler; its optional Data string is not set by this form.
        /// </summary>
        public class UpdateEventArgs : EventArgs
        {
            private string data;

            public string Data
            {
                get { return data; }
                set { data = value; }
            }

            public UpdateEventArgs()
            {
            }
        }

        public delegate void updatedelegate(object sender, UpdateEventArgs Args);
    }
}
