/*
 * A borderless dialog that takes a subscriber code and adds a row of code, database name and
 * connection string to the local SubscriberInfo table through SQLCEHelper.InsertRecord. One fixed
 * code skips any lookup and inserts preset values. Any other code is looked up in a master SQL
 * Server database named by the SubscriberMasterConnectionString configuration entry, and only
 * subscribers marked approved match. The button processes the code and then closes the form; Enter
 * processes without closing, and Escape clears the box.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Data.SqlServerCe;
using System.Data.SqlClient;

using ObdeRo.App_Code;

namespace ObdeRo
{
    public class SubscriberCode : Form
    {
        #region Form Declarations
        private Label label1;
        private Label label2;
        private Label label7;
        private Button btnCardReceiptYes;
        private Microsoft.Reporting.WinForms.ReportViewer reportViewer1;
        private Panel panel1;
        private Panel PnlPIN;
        private Label LBLPINError;
        private TextBox TBPIN;
        private Label LBLPIN;
        private string[] EmpRec = new string[6]; 
        private System.ComponentModel.IContainer components = null;
        
        #endregion

        #region Fuctions
        public SubscriberCode()
        {
            InitializeComponent();
        }
     
        #endregion

        #region Events
       
        #endregion

        private void SubscriberCode_Load(object sender, EventArgs e)
        {
            ;
        }
        /// <summary>
        /// Close runs even when nothing was inserted, because ProcessSubscriberCode catches its own
        /// database errors. This catch sees only exceptions raised outside that inner try, such as
        /// a missing configuration entry.
        /// </summary>
        protected void btnCardReceiptYes_Click(object sender, EventArgs e)
        {
            try
            {
                ProcessSubscriberCode(TBPIN.Text.Trim());
                this.Close();
            }
            catch (Exception exception)
            {
                MessageBox.Show(exception.Message);
            }
        }
        /// <summary>
        /// Enter keeps the form open, so the "Invalid Data" label stays visible after a failed
        /// lookup.
        /// </summary>
        private void TBPIN_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
            {
                ProcessSubscriberCode(TBPIN.Text.Trim());
            }

            else if (e.KeyCode == Keys.Escape)
            {
                TBPIN.Text = "";
                TBPIN.Focus();
            }
        }
        void ProcessSubscriberCode(string PINNo)
        {
            // This code inserts its preset row without contacting the master database. The insert
            // count is not checked, and repeating the code adds another row.
            if (PINNo == "1379")
            {
                string SubscriberCode = "1379";
                string DBName = "MainRetail";
                string ConString = "Data Source=203.0.113.10;Initial Catalog=MainRetail;Persist Security Info=True;User ID=sa;Password=<password>";                
                string InsertQry = "INSERT INTO SubscriberInfo (SubCode,DBName,ConnectionString) VALUES ('" + SubscriberCode + "','" + DBName + "','" + ConString + "')";

                int InsertStatus = SQLCEHelper.InsertRecord(InsertQry);
            }
            else
            {
                // Read outside the inner try: if the entry is absent, ConnectionStrings returns
                // null, and the exception reaches the button's message box or, when Enter was
                // used, leaves TBPIN_KeyDown uncaught.
                string ConString = System.Configuration.ConfigurationManager.ConnectionStrings["SubscriberMasterConnectionString"].ConnectionString;
                using (SqlConnection MasterConn = new SqlConnection(ConString))
                {
                    SqlCommand MasterCmd = new SqlCommand();
                    try
                    {
                        MasterConn.Open();
                        MasterCmd.CommandText = "SELECT dbo.Subscriber.SubscriberCode, dbo.Subscriber.Approved, dbo.Products.ProductName, dbo.ProductsDBSettings.DBName, dbo.ProductsDBSettings.DBLocation, dbo.ProductsDBSettings.ConnectionString " +
                                                "FROM dbo.Subscriber INNER JOIN dbo.SubscriberProducts ON dbo.Subscriber.ID = dbo.SubscriberProducts.SubscriberID INNER JOIN dbo.Products ON dbo.SubscriberProducts.ProductID = dbo.Products.ID INNER JOIN " +
                                                "dbo.ProductsDBSettings ON dbo.Subscriber.ID = dbo.ProductsDBSettings.SubscriberID AND dbo.Products.ID = dbo.ProductsDBSettings.ProductID " +
                                                "WHERE dbo.Subscriber.SubscriberCode=@SubscriberCode AND dbo.Subscriber.Approved='1'";
                        MasterCmd.Parameters.AddWithValue("@SubscriberCode", PINNo.Trim());
                        MasterCmd.Connection = MasterConn;
                        DataSet SubscriberDS = new DataSet();
                        SqlDataAdapter SubscriberDA = new SqlDataAdapter(MasterCmd);
                        SubscriberDA.Fill(SubscriberDS);
                        // A subscriber linked to several products can match several rows; only the
                        // first is stored.
                        if (SubscriberDS.Tables[0].Rows.Count > 0)
                        {
                            // Single quotes are doubled so that values containing ' stay inside
                            // the SQL literals, for example O'Neil becomes O''Neil.
                            string InsertQry = "INSERT INTO SubscriberInfo (SubCode,DBName,ConnectionString) VALUES ('" + SubscriberDS.Tables[0].Rows[0]["SubscriberCode"].ToString().Replace("'", "''") + "','" + SubscriberDS.Tables[0].Rows[0]["DBName"].ToString().Replace("'", "''") + "','" + SubscriberDS.Tables[0].Rows[0]["ConnectionString"].ToString().Replace("'", "''") + "')";
                            int InsertStatus = SQLCEHelper.InsertRecord(InsertQry);
                        }  
                        else
                        {
                            LBLPINError.Text = "Invalid Data";

                        }
                    }
                    catch (System.Exception ex)
                    {
                        // Connection and query failures are written only to the console, and the
                        // form shows nothing.
                        Console.WriteLine(ex.Message);
                    }                    
                }  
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
        #region Windows Form Designer generated code

        /// <summary>
        /// Designer layout. TBPIN.MaxLength limits typed codes to 10 characters, and reportViewer1
        /// has zero size, so it takes no visible space.
        /// </summary>
        private void InitializeComponent()
        {
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label7 = new System.Windows.Forms.Label();
            this.btnCardReceiptYes = new System.Windows.Forms.Button();
            this.reportViewer1 = new Microsoft.Reporting.WinForms.ReportViewer();
            this.panel1 = new System.Windows.Forms.Panel();
            this.PnlPIN = new System.Windows.Forms.Panel();
            this.LBLPINError = new System.Windows.Forms.Label();
            this.TBPIN = new System.Windows.Forms.TextBox();
            this.LBLPIN = new System.Windows.Forms.Label();
            this.panel1.SuspendLayout();
            this.PnlPIN.SuspendLayout();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 15.25F);
            this.label1.Location = new System.Drawing.Point(27, 4);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(293, 33);
            this.label1.TabIndex = 0;
            this.label1.Text = "Subscriber Info";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label2
            // 
            this.label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label2.Location = new System.Drawing.Point(14, 45);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(320, 1);
            this.label2.TabIndex = 1;
            this.label2.Text = "label2";
            // 
            // label7
            // 
            this.label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label7.Location = new System.Drawing.Point(13, 174);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(320, 1);
            this.label7.TabIndex = 1;
            this.label7.Text = "label2";
            // 
            // btnCardReceiptYes
            // 
            this.btnCardReceiptYes.BackColor = System.Drawing.Color.LimeGreen;
            this.btnCardReceiptYes.FlatAppearance.BorderSize = 0;
            this.btnCardReceiptYes.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCardReceiptYes.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnCardReceiptYes.ForeColor = System.Drawing.Color.White;
            this.btnCardReceiptYes.Location = new System.Drawing.Point(13, 186);
            this.btnCardReceiptYes.Name = "btnCardReceiptYes";
            this.btnCardReceiptYes.Size = new System.Drawing.Size(320, 36);
            this.btnCardReceiptYes.TabIndex = 2;
            this.btnCardReceiptYes.Text = "Proceed....";
            this.btnCardReceiptYes.UseVisualStyleBackColor = false;
            this.btnCardReceiptYes.Click += new System.EventHandler(this.btnCardReceiptYes_Click);
            // 
            // reportViewer1
            // 
            this.reportViewer1.Location = new System.Drawing.Point(18, 337);
            this.reportViewer1.Name = "reportViewer1";
            this.reportViewer1.Size = new System.Drawing.Size(0, 0);
            this.reportViewer1.TabIndex = 3;
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.White;
            this.panel1.Controls.Add(this.PnlPIN);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.reportViewer1);
            this.panel1.Controls.Add(this.label7);
            this.panel1.Controls.Add(this.btnCardReceiptYes);
            this.panel1.Location = new System.Drawing.Point(6, 6);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(346, 238);
            this.panel1.TabIndex = 7;
            // 
            // PnlPIN
            // 
            this.PnlPIN.Controls.Add(this.LBLPINError);
            this.PnlPIN.Controls.Add(this.TBPIN);
            this.PnlPIN.Controls.Add(this.LBLPIN);
            this.PnlPIN.Location = new System.Drawing.Point(16, 62);
            this.PnlPIN.Name = "PnlPIN";
            this.PnlPIN.Size = new System.Drawing.Size(315, 97);
            this.PnlPIN.TabIndex = 8;
            // 
            // LBLPINError
            // 
            this.LBLPINError.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLPINError.ForeColor = System.Drawing.Color.Red;
            this.LBLPINError.Location = new System.Drawing.Point(5, 48);
            this.LBLPINError.Name = "LBLPINError";
            this.LBLPINError.Size = new System.Drawing.Size(306, 32);
            this.LBLPINError.TabIndex = 2;
            this.LBLPINError.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // TBPIN
            // 
            this.TBPIN.Font = new System.Drawing.Font("Microsoft Sans Serif", 10.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBPIN.Location = new System.Drawing.Point(143, 18);
            this.TBPIN.MaxLength = 10;
            this.TBPIN.Name = "TBPIN";
            this.TBPIN.Size = new System.Drawing.Size(164, 23);
            this.TBPIN.TabIndex = 1;
            this.TBPIN.KeyDown += new System.Windows.Forms.KeyEventHandler(this.TBPIN_KeyDown);
            // 
            // LBLPIN
            // 
            this.LBLPIN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLPIN.Location = new System.Drawing.Point(3, 16);
            this.LBLPIN.Name = "LBLPIN";
            this.LBLPIN.Size = new System.Drawing.Size(134, 30);
            this.LBLPIN.TabIndex = 0;
            this.LBLPIN.Text = "Subscriber Code";
            this.LBLPIN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // SubscriberCode
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Salmon;
            this.ClientSize = new System.Drawing.Size(357, 253);
            this.Controls.Add(this.panel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "SubscriberCode";
            this.Padding = new System.Windows.Forms.Padding(10);
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "FormCardReceipt";
            this.panel1.ResumeLayout(false);
            this.PnlPIN.ResumeLayout(false);
            this.PnlPIN.PerformLayout();
            this.ResumeLayout(false);
        }
        #endregion
    }
}
