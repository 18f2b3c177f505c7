namespace ObdeRo
{
    partial class ViewZRpt
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.LBLInvRptName = new System.Windows.Forms.Label();
            this.btnCancel = new System.Windows.Forms.Button();
            this.btnPrint = new System.Windows.Forms.Button();
            this.panel1 = new System.Windows.Forms.Panel();
            this.dataRepeater1 = new Microsoft.VisualBasic.PowerPacks.DataRepeater();
            this.panel4 = new System.Windows.Forms.Panel();
            this.PCategoryBreakDown = new System.Windows.Forms.Panel();
            this.dataGridViewCB = new System.Windows.Forms.DataGridView();
            this.label88 = new System.Windows.Forms.Label();
            this.label153 = new System.Windows.Forms.Label();
            this.PDrawerReco = new System.Windows.Forms.Panel();
            this.label86 = new System.Windows.Forms.Label();
            this.LBLOTNetCash = new System.Windows.Forms.Label();
            this.label53 = new System.Windows.Forms.Label();
            this.label56 = new System.Windows.Forms.Label();
            this.label67 = new System.Windows.Forms.Label();
            this.label68 = new System.Windows.Forms.Label();
            this.label69 = new System.Windows.Forms.Label();
            this.label70 = new System.Windows.Forms.Label();
            this.label71 = new System.Windows.Forms.Label();
            this.label72 = new System.Windows.Forms.Label();
            this.label73 = new System.Windows.Forms.Label();
            this.label78 = new System.Windows.Forms.Label();
            this.label79 = new System.Windows.Forms.Label();
            this.label80 = new System.Windows.Forms.Label();
            this.LBLOTDebitCardCashBack = new System.Windows.Forms.Label();
            this.label82 = new System.Windows.Forms.Label();
            this.label83 = new System.Windows.Forms.Label();
            this.LBLOTOpeningBalance = new System.Windows.Forms.Label();
            this.LBLOTPaidOut = new System.Windows.Forms.Label();
            this.LBLOTLottoMachineWinner = new System.Windows.Forms.Label();
            this.label84 = new System.Windows.Forms.Label();
            this.LBLOTChrgAcctCreditRcvd = new System.Windows.Forms.Label();
            this.LBLOTCashOnHand = new System.Windows.Forms.Label();
            this.LBLOTChrgAcctCashRcvd = new System.Windows.Forms.Label();
            this.LBLOTLottoTicketWinner = new System.Windows.Forms.Label();
            this.LBLOTAddToVendor = new System.Windows.Forms.Label();
            this.LBLOTChrgAcctDebitRcvd = new System.Windows.Forms.Label();
            this.LBLOTChrgAcctCheckRcvd = new System.Windows.Forms.Label();
            this.LBLOTChrgAcctGiftCardRcvd = new System.Windows.Forms.Label();
            this.LBLOTAddCashToRegister = new System.Windows.Forms.Label();
            this.LBLOTPickupFromRegister = new System.Windows.Forms.Label();
            this.label132 = new System.Windows.Forms.Label();
            this.PSalesByTender = new System.Windows.Forms.Panel();
            this.label48 = new System.Windows.Forms.Label();
            this.LBLSBTLayawayCashAdv = new System.Windows.Forms.Label();
            this.label74 = new System.Windows.Forms.Label();
            this.label123 = new System.Windows.Forms.Label();
            this.label122 = new System.Windows.Forms.Label();
            this.label75 = new System.Windows.Forms.Label();
            this.label46 = new System.Windows.Forms.Label();
            this.label85 = new System.Windows.Forms.Label();
            this.label76 = new System.Windows.Forms.Label();
            this.LBLSBTCC = new System.Windows.Forms.Label();
            this.label77 = new System.Windows.Forms.Label();
            this.LBLSBTDC = new System.Windows.Forms.Label();
            this.LBLSBTTotalSales = new System.Windows.Forms.Label();
            this.LBLSBTCash = new System.Windows.Forms.Label();
            this.LBLSBTCustChargeAcc = new System.Windows.Forms.Label();
            this.LBLSBTCheck = new System.Windows.Forms.Label();
            this.LBLSBTCoupon = new System.Windows.Forms.Label();
            this.label81 = new System.Windows.Forms.Label();
            this.PReg = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.LBLBatch = new System.Windows.Forms.Label();
            this.label107 = new System.Windows.Forms.Label();
            this.label108 = new System.Windows.Forms.Label();
            this.LBLReportDate = new System.Windows.Forms.Label();
            this.LBLReportTime = new System.Windows.Forms.Label();
            this.label117 = new System.Windows.Forms.Label();
            this.label109 = new System.Windows.Forms.Label();
            this.LBLRegister = new System.Windows.Forms.Label();
            this.LBLStartDate = new System.Windows.Forms.Label();
            this.label115 = new System.Windows.Forms.Label();
            this.label111 = new System.Windows.Forms.Label();
            this.LBLEndDate = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnFilter = new System.Windows.Forms.Button();
            this.TBEndDate = new System.Windows.Forms.DateTimePicker();
            this.TBStartDate = new System.Windows.Forms.DateTimePicker();
            this.label30 = new System.Windows.Forms.Label();
            this.label29 = new System.Windows.Forms.Label();
            this.label25 = new System.Windows.Forms.Label();
            this.label26 = new System.Windows.Forms.Label();
            this.CBSeperateByTender = new System.Windows.Forms.CheckBox();
            this.CBDisplayGrandTotalCardOnly = new System.Windows.Forms.CheckBox();
            this.CBDisplayCardDetail = new System.Windows.Forms.CheckBox();
            this.CBDisplayCheckDetails = new System.Windows.Forms.CheckBox();
            this.label21 = new System.Windows.Forms.Label();
            this.label22 = new System.Windows.Forms.Label();
            this.CBShowDepBreakDown = new System.Windows.Forms.CheckBox();
            this.label18 = new System.Windows.Forms.Label();
            this.label14 = new System.Windows.Forms.Label();
            this.reportViewer1 = new Microsoft.Reporting.WinForms.ReportViewer();
            this.timer2 = new System.Windows.Forms.Timer(this.components);
            this.cateWiseSaleBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.registerReceiptDataSet = new ObdeRo.RegisterReceiptDataSet();
            this.panel1.SuspendLayout();
            this.dataRepeater1.ItemTemplate.SuspendLayout();
            this.dataRepeater1.SuspendLayout();
            this.panel4.SuspendLayout();
            this.PCategoryBreakDown.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewCB)).BeginInit();
            this.PDrawerReco.SuspendLayout();
            this.PSalesByTender.SuspendLayout();
            this.PReg.SuspendLayout();
            this.panel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.cateWiseSaleBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.registerReceiptDataSet)).BeginInit();
            this.SuspendLayout();
            // 
            // LBLInvRptName
            // 
            this.LBLInvRptName.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLInvRptName.Location = new System.Drawing.Point(107, 14);
            this.LBLInvRptName.Name = "LBLInvRptName";
            this.LBLInvRptName.Size = new System.Drawing.Size(585, 28);
            this.LBLInvRptName.TabIndex = 0;
            this.LBLInvRptName.Text = "Z - Report";
            this.LBLInvRptName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // btnCancel
            // 
            this.btnCancel.BackColor = System.Drawing.Color.White;
            this.btnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCancel.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnCancel.ForeColor = System.Drawing.Color.FromArgb(217, 83, 79);
            this.btnCancel.Location = new System.Drawing.Point(12, 12);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Padding = new System.Windows.Forms.Padding(2);
            this.btnCancel.Size = new System.Drawing.Size(89, 32);
            this.btnCancel.TabIndex = 23;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = false;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // btnPrint
            // 
            this.btnPrint.BackColor = System.Drawing.Color.White;
            this.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnPrint.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnPrint.ForeColor = System.Drawing.Color.FromArgb(0, 188, 212);
            this.btnPrint.Location = new System.Drawing.Point(698, 14);
            this.btnPrint.Name = "btnPrint";
            this.btnPrint.Padding = new System.Windows.Forms.Padding(2);
            this.btnPrint.Size = new System.Drawing.Size(89, 32);
            this.btnPrint.TabIndex = 24;
            this.btnPrint.Text = "Print";
            this.btnPrint.UseVisualStyleBackColor = false;
            this.btnPrint.Click += new System.EventHandler(this.btnPrint_Click);
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.White;
            this.panel1.Controls.Add(this.dataRepeater1);
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.reportViewer1);
            this.panel1.Controls.Add(this.btnCancel);
            this.panel1.Controls.Add(this.LBLInvRptName);
            this.panel1.Controls.Add(this.btnPrint);
            this.panel1.Location = new System.Drawing.Point(5, 5);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(798, 442);
            this.panel1.TabIndex = 25;
            // 
            // dataRepeater1
            // 
            this.dataRepeater1.AllowUserToAddItems = false;
            this.dataRepeater1.AllowUserToDeleteItems = false;
            this.dataRepeater1.ItemHeaderVisible = false;
            // 
            // dataRepeater1.ItemTemplate
            // 
            this.dataRepeater1.ItemTemplate.Controls.Add(this.panel4);
            this.dataRepeater1.ItemTemplate.Size = new System.Drawing.Size(571, 360);
            this.dataRepeater1.Location = new System.Drawing.Point(208, 62);
            this.dataRepeater1.Name = "dataRepeater1";
            this.dataRepeater1.Size = new System.Drawing.Size(579, 371);
            this.dataRepeater1.TabIndex = 28;
            this.dataRepeater1.Text = "dataRepeater1";
            // 
            // panel4
            // 
            this.panel4.AutoScroll = true;
            this.panel4.Controls.Add(this.PCategoryBreakDown);
            this.panel4.Controls.Add(this.PDrawerReco);
            this.panel4.Controls.Add(this.PSalesByTender);
            this.panel4.Controls.Add(this.PReg);
            this.panel4.Location = new System.Drawing.Point(-2, -3);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(524, 356);
            this.panel4.TabIndex = 29;
            // 
            // PCategoryBreakDown
            // 
            this.PCategoryBreakDown.Controls.Add(this.dataGridViewCB);
            this.PCategoryBreakDown.Controls.Add(this.label88);
            this.PCategoryBreakDown.Controls.Add(this.label153);
            this.PCategoryBreakDown.Dock = System.Windows.Forms.DockStyle.Top;
            this.PCategoryBreakDown.Location = new System.Drawing.Point(0, 885);
            this.PCategoryBreakDown.Name = "PCategoryBreakDown";
            this.PCategoryBreakDown.Size = new System.Drawing.Size(507, 121);
            this.PCategoryBreakDown.TabIndex = 35;
            // 
            // dataGridViewCB
            // 
            this.dataGridViewCB.AllowUserToAddRows = false;
            this.dataGridViewCB.AllowUserToDeleteRows = false;
            this.dataGridViewCB.BackgroundColor = System.Drawing.Color.White;
            this.dataGridViewCB.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dataGridViewCB.Location = new System.Drawing.Point(1, 27);
            this.dataGridViewCB.Name = "dataGridViewCB";
            this.dataGridViewCB.ReadOnly = true;
            this.dataGridViewCB.Size = new System.Drawing.Size(502, 91);
            this.dataGridViewCB.TabIndex = 4;
            // 
            // label88
            // 
            this.label88.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label88.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label88.Location = new System.Drawing.Point(0, 1);
            this.label88.Name = "label88";
            this.label88.Size = new System.Drawing.Size(503, 23);
            this.label88.TabIndex = 1;
            this.label88.Text = "CATEGORY BREAKDOWN";
            this.label88.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label153
            // 
            this.label153.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label153.Location = new System.Drawing.Point(0, 26);
            this.label153.Name = "label153";
            this.label153.Size = new System.Drawing.Size(503, 1);
            this.label153.TabIndex = 3;
            this.label153.Text = "..........";
            this.label153.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // PDrawerReco
            // 
            this.PDrawerReco.Controls.Add(this.label86);
            this.PDrawerReco.Controls.Add(this.LBLOTNetCash);
            this.PDrawerReco.Controls.Add(this.label53);
            this.PDrawerReco.Controls.Add(this.label56);
            this.PDrawerReco.Controls.Add(this.label67);
            this.PDrawerReco.Controls.Add(this.label68);
            this.PDrawerReco.Controls.Add(this.label69);
            this.PDrawerReco.Controls.Add(this.label70);
            this.PDrawerReco.Controls.Add(this.label71);
            this.PDrawerReco.Controls.Add(this.label72);
            this.PDrawerReco.Controls.Add(this.label73);
            this.PDrawerReco.Controls.Add(this.label78);
            this.PDrawerReco.Controls.Add(this.label79);
            this.PDrawerReco.Controls.Add(this.label80);
            this.PDrawerReco.Controls.Add(this.LBLOTDebitCardCashBack);
            this.PDrawerReco.Controls.Add(this.label82);
            this.PDrawerReco.Controls.Add(this.label83);
            this.PDrawerReco.Controls.Add(this.LBLOTOpeningBalance);
            this.PDrawerReco.Controls.Add(this.LBLOTPaidOut);
            this.PDrawerReco.Controls.Add(this.LBLOTLottoMachineWinner);
            this.PDrawerReco.Controls.Add(this.label84);
            this.PDrawerReco.Controls.Add(this.LBLOTChrgAcctCreditRcvd);
            this.PDrawerReco.Controls.Add(this.LBLOTCashOnHand);
            this.PDrawerReco.Controls.Add(this.LBLOTChrgAcctCashRcvd);
            this.PDrawerReco.Controls.Add(this.LBLOTLottoTicketWinner);
            this.PDrawerReco.Controls.Add(this.LBLOTAddToVendor);
            this.PDrawerReco.Controls.Add(this.LBLOTChrgAcctDebitRcvd);
            this.PDrawerReco.Controls.Add(this.LBLOTChrgAcctCheckRcvd);
            this.PDrawerReco.Controls.Add(this.LBLOTChrgAcctGiftCardRcvd);
            this.PDrawerReco.Controls.Add(this.LBLOTAddCashToRegister);
            this.PDrawerReco.Controls.Add(this.LBLOTPickupFromRegister);
            this.PDrawerReco.Controls.Add(this.label132);
            this.PDrawerReco.Dock = System.Windows.Forms.DockStyle.Top;
            this.PDrawerReco.Location = new System.Drawing.Point(0, 445);
            this.PDrawerReco.Name = "PDrawerReco";
            this.PDrawerReco.Size = new System.Drawing.Size(507, 440);
            this.PDrawerReco.TabIndex = 34;
            // 
            // label86
            // 
            this.label86.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label86.Location = new System.Drawing.Point(0, 383);
            this.label86.Name = "label86";
            this.label86.Size = new System.Drawing.Size(318, 23);
            this.label86.TabIndex = 5;
            this.label86.Text = "Net Cash :";
            this.label86.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLOTNetCash
            // 
            this.LBLOTNetCash.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTNetCash.Location = new System.Drawing.Point(349, 383);
            this.LBLOTNetCash.Name = "LBLOTNetCash";
            this.LBLOTNetCash.Size = new System.Drawing.Size(154, 23);
            this.LBLOTNetCash.TabIndex = 4;
            this.LBLOTNetCash.Text = "..........";
            this.LBLOTNetCash.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label53
            // 
            this.label53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label53.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label53.Location = new System.Drawing.Point(0, 1);
            this.label53.Name = "label53";
            this.label53.Size = new System.Drawing.Size(503, 23);
            this.label53.TabIndex = 1;
            this.label53.Text = "OTHER TRANSACTIONS";
            this.label53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label56
            // 
            this.label56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label56.Location = new System.Drawing.Point(0, 275);
            this.label56.Name = "label56";
            this.label56.Size = new System.Drawing.Size(318, 23);
            this.label56.TabIndex = 1;
            this.label56.Text = "Debit Card Cashback (-) :";
            this.label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label67
            // 
            this.label67.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label67.Location = new System.Drawing.Point(0, 113);
            this.label67.Name = "label67";
            this.label67.Size = new System.Drawing.Size(318, 23);
            this.label67.TabIndex = 1;
            this.label67.Text = "Paid Out (-) :";
            this.label67.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label68
            // 
            this.label68.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label68.Location = new System.Drawing.Point(0, 356);
            this.label68.Name = "label68";
            this.label68.Size = new System.Drawing.Size(318, 23);
            this.label68.TabIndex = 1;
            this.label68.Text = "Opening Balance :";
            this.label68.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label69
            // 
            this.label69.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label69.Location = new System.Drawing.Point(0, 302);
            this.label69.Name = "label69";
            this.label69.Size = new System.Drawing.Size(318, 23);
            this.label69.TabIndex = 1;
            this.label69.Text = "Lotto Machine WInner (-) :";
            this.label69.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label70
            // 
            this.label70.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label70.Location = new System.Drawing.Point(0, 140);
            this.label70.Name = "label70";
            this.label70.Size = new System.Drawing.Size(318, 23);
            this.label70.TabIndex = 1;
            this.label70.Text = "Chrg Acct Cash Rcvd (+) :";
            this.label70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.label70.Click += new System.EventHandler(this.label70_Click);
            // 
            // label71
            // 
            this.label71.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label71.Location = new System.Drawing.Point(0, 411);
            this.label71.Name = "label71";
            this.label71.Size = new System.Drawing.Size(318, 23);
            this.label71.TabIndex = 1;
            this.label71.Text = "Cash On Hand :";
            this.label71.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label72
            // 
            this.label72.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label72.Location = new System.Drawing.Point(0, 194);
            this.label72.Name = "label72";
            this.label72.Size = new System.Drawing.Size(318, 23);
            this.label72.TabIndex = 1;
            this.label72.Text = "Chrg Acct Credit Rcvd :";
            this.label72.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label73
            // 
            this.label73.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label73.Location = new System.Drawing.Point(0, 329);
            this.label73.Name = "label73";
            this.label73.Size = new System.Drawing.Size(318, 23);
            this.label73.TabIndex = 1;
            this.label73.Text = "Lotto Ticket Winner (-) :";
            this.label73.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label78
            // 
            this.label78.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label78.Location = new System.Drawing.Point(0, 32);
            this.label78.Name = "label78";
            this.label78.Size = new System.Drawing.Size(318, 23);
            this.label78.TabIndex = 1;
            this.label78.Text = "Adj to Vendor";
            this.label78.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label79
            // 
            this.label79.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label79.Location = new System.Drawing.Point(0, 221);
            this.label79.Name = "label79";
            this.label79.Size = new System.Drawing.Size(318, 23);
            this.label79.TabIndex = 1;
            this.label79.Text = "Chrg Acct Debit Rcvd :";
            this.label79.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label80
            // 
            this.label80.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label80.Location = new System.Drawing.Point(0, 167);
            this.label80.Name = "label80";
            this.label80.Size = new System.Drawing.Size(318, 23);
            this.label80.TabIndex = 1;
            this.label80.Text = "Chrg Acct Check Rcvd :";
            this.label80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLOTDebitCardCashBack
            // 
            this.LBLOTDebitCardCashBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTDebitCardCashBack.Location = new System.Drawing.Point(349, 275);
            this.LBLOTDebitCardCashBack.Name = "LBLOTDebitCardCashBack";
            this.LBLOTDebitCardCashBack.Size = new System.Drawing.Size(154, 23);
            this.LBLOTDebitCardCashBack.TabIndex = 1;
            this.LBLOTDebitCardCashBack.Text = "..........";
            this.LBLOTDebitCardCashBack.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label82
            // 
            this.label82.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label82.Location = new System.Drawing.Point(0, 59);
            this.label82.Name = "label82";
            this.label82.Size = new System.Drawing.Size(318, 23);
            this.label82.TabIndex = 1;
            this.label82.Text = "Add Cash to Register";
            this.label82.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label83
            // 
            this.label83.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label83.Location = new System.Drawing.Point(0, 248);
            this.label83.Name = "label83";
            this.label83.Size = new System.Drawing.Size(318, 23);
            this.label83.TabIndex = 1;
            this.label83.Text = "Charg Acct Gift Card Rcvd :";
            this.label83.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLOTOpeningBalance
            // 
            this.LBLOTOpeningBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTOpeningBalance.Location = new System.Drawing.Point(349, 356);
            this.LBLOTOpeningBalance.Name = "LBLOTOpeningBalance";
            this.LBLOTOpeningBalance.Size = new System.Drawing.Size(154, 23);
            this.LBLOTOpeningBalance.TabIndex = 1;
            this.LBLOTOpeningBalance.Text = "..........";
            this.LBLOTOpeningBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOTPaidOut
            // 
            this.LBLOTPaidOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTPaidOut.Location = new System.Drawing.Point(349, 113);
            this.LBLOTPaidOut.Name = "LBLOTPaidOut";
            this.LBLOTPaidOut.Size = new System.Drawing.Size(154, 23);
            this.LBLOTPaidOut.TabIndex = 1;
            this.LBLOTPaidOut.Text = "..........";
            this.LBLOTPaidOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOTLottoMachineWinner
            // 
            this.LBLOTLottoMachineWinner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTLottoMachineWinner.Location = new System.Drawing.Point(349, 302);
            this.LBLOTLottoMachineWinner.Name = "LBLOTLottoMachineWinner";
            this.LBLOTLottoMachineWinner.Size = new System.Drawing.Size(154, 23);
            this.LBLOTLottoMachineWinner.TabIndex = 1;
            this.LBLOTLottoMachineWinner.Text = "..........";
            this.LBLOTLottoMachineWinner.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label84
            // 
            this.label84.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label84.Location = new System.Drawing.Point(0, 86);
            this.label84.Name = "label84";
            this.label84.Size = new System.Drawing.Size(318, 23);
            this.label84.TabIndex = 1;
            this.label84.Text = "Pickup From Register";
            this.label84.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLOTChrgAcctCreditRcvd
            // 
            this.LBLOTChrgAcctCreditRcvd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTChrgAcctCreditRcvd.Location = new System.Drawing.Point(349, 194);
            this.LBLOTChrgAcctCreditRcvd.Name = "LBLOTChrgAcctCreditRcvd";
            this.LBLOTChrgAcctCreditRcvd.Size = new System.Drawing.Size(154, 23);
            this.LBLOTChrgAcctCreditRcvd.TabIndex = 1;
            this.LBLOTChrgAcctCreditRcvd.Text = "..........";
            this.LBLOTChrgAcctCreditRcvd.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOTCashOnHand
            // 
            this.LBLOTCashOnHand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTCashOnHand.Location = new System.Drawing.Point(349, 411);
            this.LBLOTCashOnHand.Name = "LBLOTCashOnHand";
            this.LBLOTCashOnHand.Size = new System.Drawing.Size(154, 23);
            this.LBLOTCashOnHand.TabIndex = 1;
            this.LBLOTCashOnHand.Text = "..........";
            this.LBLOTCashOnHand.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOTChrgAcctCashRcvd
            // 
            this.LBLOTChrgAcctCashRcvd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTChrgAcctCashRcvd.Location = new System.Drawing.Point(349, 140);
            this.LBLOTChrgAcctCashRcvd.Name = "LBLOTChrgAcctCashRcvd";
            this.LBLOTChrgAcctCashRcvd.Size = new System.Drawing.Size(154, 23);
            this.LBLOTChrgAcctCashRcvd.TabIndex = 1;
            this.LBLOTChrgAcctCashRcvd.Text = "..........";
            this.LBLOTChrgAcctCashRcvd.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOTLottoTicketWinner
            // 
            this.LBLOTLottoTicketWinner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTLottoTicketWinner.Location = new System.Drawing.Point(349, 329);
            this.LBLOTLottoTicketWinner.Name = "LBLOTLottoTicketWinner";
            this.LBLOTLottoTicketWinner.Size = new System.Drawing.Size(154, 23);
            this.LBLOTLottoTicketWinner.TabIndex = 1;
            this.LBLOTLottoTicketWinner.Text = "..........";
            this.LBLOTLottoTicketWinner.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOTAddToVendor
            // 
            this.LBLOTAddToVendor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTAddToVendor.Location = new System.Drawing.Point(349, 32);
            this.LBLOTAddToVendor.Name = "LBLOTAddToVendor";
            this.LBLOTAddToVendor.Size = new System.Drawing.Size(154, 23);
            this.LBLOTAddToVendor.TabIndex = 1;
            this.LBLOTAddToVendor.Text = "..........";
            this.LBLOTAddToVendor.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOTChrgAcctDebitRcvd
            // 
            this.LBLOTChrgAcctDebitRcvd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTChrgAcctDebitRcvd.Location = new System.Drawing.Point(349, 221);
            this.LBLOTChrgAcctDebitRcvd.Name = "LBLOTChrgAcctDebitRcvd";
            this.LBLOTChrgAcctDebitRcvd.Size = new System.Drawing.Size(154, 23);
            this.LBLOTChrgAcctDebitRcvd.TabIndex = 1;
            this.LBLOTChrgAcctDebitRcvd.Text = "..........";
            this.LBLOTChrgAcctDebitRcvd.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOTChrgAcctCheckRcvd
            // 
            this.LBLOTChrgAcctCheckRcvd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTChrgAcctCheckRcvd.Location = new System.Drawing.Point(349, 167);
            this.LBLOTChrgAcctCheckRcvd.Name = "LBLOTChrgAcctCheckRcvd";
            this.LBLOTChrgAcctCheckRcvd.Size = new System.Drawing.Size(154, 23);
            this.LBLOTChrgAcctCheckRcvd.TabIndex = 1;
            this.LBLOTChrgAcctCheckRcvd.Text = "..........";
            this.LBLOTChrgAcctCheckRcvd.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOTChrgAcctGiftCardRcvd
            // 
            this.LBLOTChrgAcctGiftCardRcvd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTChrgAcctGiftCardRcvd.Location = new System.Drawing.Point(349, 248);
            this.LBLOTChrgAcctGiftCardRcvd.Name = "LBLOTChrgAcctGiftCardRcvd";
            this.LBLOTChrgAcctGiftCardRcvd.Size = new System.Drawing.Size(154, 23);
            this.LBLOTChrgAcctGiftCardRcvd.TabIndex = 1;
            this.LBLOTChrgAcctGiftCardRcvd.Text = "..........";
            this.LBLOTChrgAcctGiftCardRcvd.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOTAddCashToRegister
            // 
            this.LBLOTAddCashToRegister.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTAddCashToRegister.Location = new System.Drawing.Point(349, 59);
            this.LBLOTAddCashToRegister.Name = "LBLOTAddCashToRegister";
            this.LBLOTAddCashToRegister.Size = new System.Drawing.Size(154, 23);
            this.LBLOTAddCashToRegister.TabIndex = 1;
            this.LBLOTAddCashToRegister.Text = "..........";
            this.LBLOTAddCashToRegister.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOTPickupFromRegister
            // 
            this.LBLOTPickupFromRegister.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOTPickupFromRegister.Location = new System.Drawing.Point(349, 86);
            this.LBLOTPickupFromRegister.Name = "LBLOTPickupFromRegister";
            this.LBLOTPickupFromRegister.Size = new System.Drawing.Size(154, 23);
            this.LBLOTPickupFromRegister.TabIndex = 1;
            this.LBLOTPickupFromRegister.Text = "..........";
            this.LBLOTPickupFromRegister.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label132
            // 
            this.label132.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label132.Location = new System.Drawing.Point(0, 26);
            this.label132.Name = "label132";
            this.label132.Size = new System.Drawing.Size(503, 1);
            this.label132.TabIndex = 3;
            this.label132.Text = "..........";
            this.label132.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // PSalesByTender
            // 
            this.PSalesByTender.Controls.Add(this.label48);
            this.PSalesByTender.Controls.Add(this.LBLSBTLayawayCashAdv);
            this.PSalesByTender.Controls.Add(this.label74);
            this.PSalesByTender.Controls.Add(this.label123);
            this.PSalesByTender.Controls.Add(this.label122);
            this.PSalesByTender.Controls.Add(this.label75);
            this.PSalesByTender.Controls.Add(this.label46);
            this.PSalesByTender.Controls.Add(this.label85);
            this.PSalesByTender.Controls.Add(this.label76);
            this.PSalesByTender.Controls.Add(this.LBLSBTCC);
            this.PSalesByTender.Controls.Add(this.label77);
            this.PSalesByTender.Controls.Add(this.LBLSBTDC);
            this.PSalesByTender.Controls.Add(this.LBLSBTTotalSales);
            this.PSalesByTender.Controls.Add(this.LBLSBTCash);
            this.PSalesByTender.Controls.Add(this.LBLSBTCustChargeAcc);
            this.PSalesByTender.Controls.Add(this.LBLSBTCheck);
            this.PSalesByTender.Controls.Add(this.LBLSBTCoupon);
            this.PSalesByTender.Controls.Add(this.label81);
            this.PSalesByTender.Dock = System.Windows.Forms.DockStyle.Top;
            this.PSalesByTender.Location = new System.Drawing.Point(0, 195);
            this.PSalesByTender.Name = "PSalesByTender";
            this.PSalesByTender.Size = new System.Drawing.Size(507, 250);
            this.PSalesByTender.TabIndex = 33;
            // 
            // label48
            // 
            this.label48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label48.Location = new System.Drawing.Point(0, 194);
            this.label48.Name = "label48";
            this.label48.Size = new System.Drawing.Size(318, 23);
            this.label48.TabIndex = 5;
            this.label48.Text = "Layaway Cash Adv (+) :";
            this.label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLSBTLayawayCashAdv
            // 
            this.LBLSBTLayawayCashAdv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLSBTLayawayCashAdv.Location = new System.Drawing.Point(349, 194);
            this.LBLSBTLayawayCashAdv.Name = "LBLSBTLayawayCashAdv";
            this.LBLSBTLayawayCashAdv.Size = new System.Drawing.Size(154, 23);
            this.LBLSBTLayawayCashAdv.TabIndex = 4;
            this.LBLSBTLayawayCashAdv.Text = "..........";
            this.LBLSBTLayawayCashAdv.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label74
            // 
            this.label74.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label74.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label74.Location = new System.Drawing.Point(0, 1);
            this.label74.Name = "label74";
            this.label74.Size = new System.Drawing.Size(503, 23);
            this.label74.TabIndex = 1;
            this.label74.Text = "SALES BY TENDER";
            this.label74.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label123
            // 
            this.label123.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label123.Location = new System.Drawing.Point(0, 113);
            this.label123.Name = "label123";
            this.label123.Size = new System.Drawing.Size(318, 23);
            this.label123.TabIndex = 1;
            this.label123.Text = "Credit Card (+) :";
            this.label123.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label122
            // 
            this.label122.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label122.Location = new System.Drawing.Point(0, 140);
            this.label122.Name = "label122";
            this.label122.Size = new System.Drawing.Size(318, 23);
            this.label122.TabIndex = 1;
            this.label122.Text = "Debit Card (+) :";
            this.label122.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label75
            // 
            this.label75.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label75.Location = new System.Drawing.Point(0, 32);
            this.label75.Name = "label75";
            this.label75.Size = new System.Drawing.Size(318, 23);
            this.label75.TabIndex = 1;
            this.label75.Text = "Cash (+) :";
            this.label75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label46
            // 
            this.label46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label46.Location = new System.Drawing.Point(0, 224);
            this.label46.Name = "label46";
            this.label46.Size = new System.Drawing.Size(318, 23);
            this.label46.TabIndex = 1;
            this.label46.Text = "Total Sales :";
            this.label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label85
            // 
            this.label85.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label85.Location = new System.Drawing.Point(0, 167);
            this.label85.Name = "label85";
            this.label85.Size = new System.Drawing.Size(318, 23);
            this.label85.TabIndex = 1;
            this.label85.Text = "Cust Charge Acct (+) :";
            this.label85.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label76
            // 
            this.label76.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label76.Location = new System.Drawing.Point(0, 59);
            this.label76.Name = "label76";
            this.label76.Size = new System.Drawing.Size(318, 23);
            this.label76.TabIndex = 1;
            this.label76.Text = "Check (+) :";
            this.label76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLSBTCC
            // 
            this.LBLSBTCC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLSBTCC.Location = new System.Drawing.Point(349, 113);
            this.LBLSBTCC.Name = "LBLSBTCC";
            this.LBLSBTCC.Size = new System.Drawing.Size(154, 23);
            this.LBLSBTCC.TabIndex = 1;
            this.LBLSBTCC.Text = "..........";
            this.LBLSBTCC.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label77
            // 
            this.label77.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label77.Location = new System.Drawing.Point(0, 86);
            this.label77.Name = "label77";
            this.label77.Size = new System.Drawing.Size(318, 23);
            this.label77.TabIndex = 1;
            this.label77.Text = "Coupon (+) :";
            this.label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLSBTDC
            // 
            this.LBLSBTDC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLSBTDC.Location = new System.Drawing.Point(349, 140);
            this.LBLSBTDC.Name = "LBLSBTDC";
            this.LBLSBTDC.Size = new System.Drawing.Size(154, 23);
            this.LBLSBTDC.TabIndex = 1;
            this.LBLSBTDC.Text = "..........";
            this.LBLSBTDC.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLSBTTotalSales
            // 
            this.LBLSBTTotalSales.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLSBTTotalSales.Location = new System.Drawing.Point(349, 224);
            this.LBLSBTTotalSales.Name = "LBLSBTTotalSales";
            this.LBLSBTTotalSales.Size = new System.Drawing.Size(154, 23);
            this.LBLSBTTotalSales.TabIndex = 1;
            this.LBLSBTTotalSales.Text = "..........";
            this.LBLSBTTotalSales.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLSBTCash
            // 
            this.LBLSBTCash.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLSBTCash.Location = new System.Drawing.Point(349, 32);
            this.LBLSBTCash.Name = "LBLSBTCash";
            this.LBLSBTCash.Size = new System.Drawing.Size(154, 23);
            this.LBLSBTCash.TabIndex = 1;
            this.LBLSBTCash.Text = "..........";
            this.LBLSBTCash.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLSBTCustChargeAcc
            // 
            this.LBLSBTCustChargeAcc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLSBTCustChargeAcc.Location = new System.Drawing.Point(349, 167);
            this.LBLSBTCustChargeAcc.Name = "LBLSBTCustChargeAcc";
            this.LBLSBTCustChargeAcc.Size = new System.Drawing.Size(154, 23);
            this.LBLSBTCustChargeAcc.TabIndex = 1;
            this.LBLSBTCustChargeAcc.Text = "..........";
            this.LBLSBTCustChargeAcc.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLSBTCheck
            // 
            this.LBLSBTCheck.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLSBTCheck.Location = new System.Drawing.Point(349, 59);
            this.LBLSBTCheck.Name = "LBLSBTCheck";
            this.LBLSBTCheck.Size = new System.Drawing.Size(154, 23);
            this.LBLSBTCheck.TabIndex = 1;
            this.LBLSBTCheck.Text = "..........";
            this.LBLSBTCheck.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLSBTCoupon
            // 
            this.LBLSBTCoupon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLSBTCoupon.Location = new System.Drawing.Point(349, 86);
            this.LBLSBTCoupon.Name = "LBLSBTCoupon";
            this.LBLSBTCoupon.Size = new System.Drawing.Size(154, 23);
            this.LBLSBTCoupon.TabIndex = 1;
            this.LBLSBTCoupon.Text = "..........";
            this.LBLSBTCoupon.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label81
            // 
            this.label81.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label81.Location = new System.Drawing.Point(0, 26);
            this.label81.Name = "label81";
            this.label81.Size = new System.Drawing.Size(503, 1);
            this.label81.TabIndex = 3;
            this.label81.Text = "..........";
            this.label81.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // PReg
            // 
            this.PReg.Controls.Add(this.label1);
            this.PReg.Controls.Add(this.LBLBatch);
            this.PReg.Controls.Add(this.label107);
            this.PReg.Controls.Add(this.label108);
            this.PReg.Controls.Add(this.LBLReportDate);
            this.PReg.Controls.Add(this.LBLReportTime);
            this.PReg.Controls.Add(this.label117);
            this.PReg.Controls.Add(this.label109);
            this.PReg.Controls.Add(this.LBLRegister);
            this.PReg.Controls.Add(this.LBLStartDate);
            this.PReg.Controls.Add(this.label115);
            this.PReg.Controls.Add(this.label111);
            this.PReg.Controls.Add(this.LBLEndDate);
            this.PReg.Dock = System.Windows.Forms.DockStyle.Top;
            this.PReg.Location = new System.Drawing.Point(0, 0);
            this.PReg.Name = "PReg";
            this.PReg.Size = new System.Drawing.Size(507, 195);
            this.PReg.TabIndex = 28;
            // 
            // label1
            // 
            this.label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label1.Location = new System.Drawing.Point(1, 171);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(318, 23);
            this.label1.TabIndex = 34;
            this.label1.Text = "Batch :";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLBatch
            // 
            this.LBLBatch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLBatch.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLBatch.Location = new System.Drawing.Point(351, 171);
            this.LBLBatch.Name = "LBLBatch";
            this.LBLBatch.Size = new System.Drawing.Size(153, 23);
            this.LBLBatch.TabIndex = 33;
            this.LBLBatch.Text = "..........";
            this.LBLBatch.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label107
            // 
            this.label107.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label107.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label107.Location = new System.Drawing.Point(0, 0);
            this.label107.Name = "label107";
            this.label107.Size = new System.Drawing.Size(503, 23);
            this.label107.TabIndex = 30;
            this.label107.Text = "Z - Report ";
            this.label107.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label108
            // 
            this.label108.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label108.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label108.Location = new System.Drawing.Point(0, 27);
            this.label108.Name = "label108";
            this.label108.Size = new System.Drawing.Size(132, 23);
            this.label108.TabIndex = 31;
            this.label108.Text = "Report Date :";
            this.label108.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLReportDate
            // 
            this.LBLReportDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLReportDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLReportDate.Location = new System.Drawing.Point(138, 27);
            this.LBLReportDate.Name = "LBLReportDate";
            this.LBLReportDate.Size = new System.Drawing.Size(365, 23);
            this.LBLReportDate.TabIndex = 31;
            this.LBLReportDate.Text = "..........";
            this.LBLReportDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLReportTime
            // 
            this.LBLReportTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLReportTime.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLReportTime.Location = new System.Drawing.Point(350, 54);
            this.LBLReportTime.Name = "LBLReportTime";
            this.LBLReportTime.Size = new System.Drawing.Size(153, 23);
            this.LBLReportTime.TabIndex = 31;
            this.LBLReportTime.Text = "..........";
            this.LBLReportTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label117
            // 
            this.label117.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label117.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label117.Location = new System.Drawing.Point(0, 145);
            this.label117.Name = "label117";
            this.label117.Size = new System.Drawing.Size(318, 23);
            this.label117.TabIndex = 32;
            this.label117.Text = "Register # :";
            this.label117.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label109
            // 
            this.label109.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label109.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label109.Location = new System.Drawing.Point(0, 54);
            this.label109.Name = "label109";
            this.label109.Size = new System.Drawing.Size(318, 23);
            this.label109.TabIndex = 32;
            this.label109.Text = "Report Time :";
            this.label109.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLRegister
            // 
            this.LBLRegister.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLRegister.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLRegister.Location = new System.Drawing.Point(350, 145);
            this.LBLRegister.Name = "LBLRegister";
            this.LBLRegister.Size = new System.Drawing.Size(153, 23);
            this.LBLRegister.TabIndex = 31;
            this.LBLRegister.Text = "..........";
            this.LBLRegister.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLStartDate
            // 
            this.LBLStartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLStartDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLStartDate.Location = new System.Drawing.Point(350, 91);
            this.LBLStartDate.Name = "LBLStartDate";
            this.LBLStartDate.Size = new System.Drawing.Size(153, 23);
            this.LBLStartDate.TabIndex = 31;
            this.LBLStartDate.Text = "..........";
            this.LBLStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label115
            // 
            this.label115.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label115.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label115.Location = new System.Drawing.Point(0, 118);
            this.label115.Name = "label115";
            this.label115.Size = new System.Drawing.Size(318, 23);
            this.label115.TabIndex = 32;
            this.label115.Text = "End Date :";
            this.label115.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label111
            // 
            this.label111.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label111.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label111.Location = new System.Drawing.Point(0, 91);
            this.label111.Name = "label111";
            this.label111.Size = new System.Drawing.Size(318, 23);
            this.label111.TabIndex = 32;
            this.label111.Text = "Start Date :";
            this.label111.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLEndDate
            // 
            this.LBLEndDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLEndDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLEndDate.Location = new System.Drawing.Point(350, 118);
            this.LBLEndDate.Name = "LBLEndDate";
            this.LBLEndDate.Size = new System.Drawing.Size(153, 23);
            this.LBLEndDate.TabIndex = 31;
            this.LBLEndDate.Text = "..........";
            this.LBLEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // panel3
            // 
            this.panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel3.Controls.Add(this.btnFilter);
            this.panel3.Controls.Add(this.TBEndDate);
            this.panel3.Controls.Add(this.TBStartDate);
            this.panel3.Controls.Add(this.label30);
            this.panel3.Controls.Add(this.label29);
            this.panel3.Controls.Add(this.label25);
            this.panel3.Controls.Add(this.label26);
            this.panel3.Controls.Add(this.CBSeperateByTender);
            this.panel3.Controls.Add(this.CBDisplayGrandTotalCardOnly);
            this.panel3.Controls.Add(this.CBDisplayCardDetail);
            this.panel3.Controls.Add(this.CBDisplayCheckDetails);
            this.panel3.Controls.Add(this.label21);
            this.panel3.Controls.Add(this.label22);
            this.panel3.Controls.Add(this.CBShowDepBreakDown);
            this.panel3.Controls.Add(this.label18);
            this.panel3.Controls.Add(this.label14);
            this.panel3.Location = new System.Drawing.Point(7, 62);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(195, 371);
            this.panel3.TabIndex = 27;
            // 
            // btnFilter
            // 
            this.btnFilter.BackColor = System.Drawing.Color.White;
            this.btnFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnFilter.Font = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnFilter.ForeColor = System.Drawing.Color.Blue;
            this.btnFilter.Location = new System.Drawing.Point(33, 332);
            this.btnFilter.Name = "btnFilter";
            this.btnFilter.Size = new System.Drawing.Size(119, 26);
            this.btnFilter.TabIndex = 30;
            this.btnFilter.Text = "Generate";
            this.btnFilter.UseVisualStyleBackColor = false;
            this.btnFilter.Click += new System.EventHandler(this.btnFilter_Click);
            // 
            // TBEndDate
            // 
            this.TBEndDate.Location = new System.Drawing.Point(1, 86);
            this.TBEndDate.Name = "TBEndDate";
            this.TBEndDate.Size = new System.Drawing.Size(190, 20);
            this.TBEndDate.TabIndex = 15;
            // 
            // TBStartDate
            // 
            this.TBStartDate.Location = new System.Drawing.Point(2, 45);
            this.TBStartDate.Name = "TBStartDate";
            this.TBStartDate.Size = new System.Drawing.Size(190, 20);
            this.TBStartDate.TabIndex = 14;
            // 
            // label30
            // 
            this.label30.AutoSize = true;
            this.label30.Location = new System.Drawing.Point(6, 68);
            this.label30.Name = "label30";
            this.label30.Size = new System.Drawing.Size(58, 13);
            this.label30.TabIndex = 13;
            this.label30.Text = "End Date :";
            // 
            // label29
            // 
            this.label29.AutoSize = true;
            this.label29.Location = new System.Drawing.Point(6, 29);
            this.label29.Name = "label29";
            this.label29.Size = new System.Drawing.Size(61, 13);
            this.label29.TabIndex = 11;
            this.label29.Text = "Start Date :";
            // 
            // label25
            // 
            this.label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label25.Location = new System.Drawing.Point(4, 25);
            this.label25.Name = "label25";
            this.label25.Size = new System.Drawing.Size(183, 1);
            this.label25.TabIndex = 10;
            this.label25.Text = "label25";
            // 
            // label26
            // 
            this.label26.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label26.Location = new System.Drawing.Point(3, 3);
            this.label26.Name = "label26";
            this.label26.Size = new System.Drawing.Size(187, 23);
            this.label26.TabIndex = 9;
            this.label26.Text = "Date Range";
            // 
            // CBSeperateByTender
            // 
            this.CBSeperateByTender.Location = new System.Drawing.Point(7, 276);
            this.CBSeperateByTender.Name = "CBSeperateByTender";
            this.CBSeperateByTender.Size = new System.Drawing.Size(180, 35);
            this.CBSeperateByTender.TabIndex = 8;
            this.CBSeperateByTender.Text = "Separate by Tender (Credit , Debit , etc...)";
            this.CBSeperateByTender.UseVisualStyleBackColor = true;
            this.CBSeperateByTender.CheckedChanged += new System.EventHandler(this.CBSeperateByTender_CheckedChanged);
            // 
            // CBDisplayGrandTotalCardOnly
            // 
            this.CBDisplayGrandTotalCardOnly.AutoSize = true;
            this.CBDisplayGrandTotalCardOnly.Enabled = false;
            this.CBDisplayGrandTotalCardOnly.Location = new System.Drawing.Point(7, 255);
            this.CBDisplayGrandTotalCardOnly.Name = "CBDisplayGrandTotalCardOnly";
            this.CBDisplayGrandTotalCardOnly.Size = new System.Drawing.Size(184, 17);
            this.CBDisplayGrandTotalCardOnly.TabIndex = 7;
            this.CBDisplayGrandTotalCardOnly.Text = "Display Grand Totals (Cards Only)";
            this.CBDisplayGrandTotalCardOnly.UseVisualStyleBackColor = true;
            this.CBDisplayGrandTotalCardOnly.CheckedChanged += new System.EventHandler(this.CBDisplayGrandTotalCardOnly_CheckedChanged);
            // 
            // CBDisplayCardDetail
            // 
            this.CBDisplayCardDetail.AutoSize = true;
            this.CBDisplayCardDetail.Enabled = false;
            this.CBDisplayCardDetail.Location = new System.Drawing.Point(7, 234);
            this.CBDisplayCardDetail.Name = "CBDisplayCardDetail";
            this.CBDisplayCardDetail.Size = new System.Drawing.Size(120, 17);
            this.CBDisplayCardDetail.TabIndex = 6;
            this.CBDisplayCardDetail.Text = "Display Card Details";
            this.CBDisplayCardDetail.UseVisualStyleBackColor = true;
            this.CBDisplayCardDetail.CheckedChanged += new System.EventHandler(this.CBDisplayCardDetail_CheckedChanged);
            // 
            // CBDisplayCheckDetails
            // 
            this.CBDisplayCheckDetails.AutoSize = true;
            this.CBDisplayCheckDetails.Enabled = false;
            this.CBDisplayCheckDetails.Location = new System.Drawing.Point(7, 211);
            this.CBDisplayCheckDetails.Name = "CBDisplayCheckDetails";
            this.CBDisplayCheckDetails.Size = new System.Drawing.Size(129, 17);
            this.CBDisplayCheckDetails.TabIndex = 5;
            this.CBDisplayCheckDetails.Text = "Display Check Details";
            this.CBDisplayCheckDetails.UseVisualStyleBackColor = true;
            // 
            // label21
            // 
            this.label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label21.Location = new System.Drawing.Point(4, 201);
            this.label21.Name = "label21";
            this.label21.Size = new System.Drawing.Size(183, 1);
            this.label21.TabIndex = 4;
            this.label21.Text = "label21";
            // 
            // label22
            // 
            this.label22.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label22.Location = new System.Drawing.Point(3, 179);
            this.label22.Name = "label22";
            this.label22.Size = new System.Drawing.Size(187, 23);
            this.label22.TabIndex = 3;
            this.label22.Text = "Card / Check Details";
            // 
            // CBShowDepBreakDown
            // 
            this.CBShowDepBreakDown.AutoSize = true;
            this.CBShowDepBreakDown.Location = new System.Drawing.Point(7, 148);
            this.CBShowDepBreakDown.Name = "CBShowDepBreakDown";
            this.CBShowDepBreakDown.Size = new System.Drawing.Size(157, 17);
            this.CBShowDepBreakDown.TabIndex = 2;
            this.CBShowDepBreakDown.Text = "Show Category BreakDown";
            this.CBShowDepBreakDown.UseVisualStyleBackColor = true;
            // 
            // label18
            // 
            this.label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label18.Location = new System.Drawing.Point(4, 138);
            this.label18.Name = "label18";
            this.label18.Size = new System.Drawing.Size(183, 1);
            this.label18.TabIndex = 1;
            this.label18.Text = "label18";
            // 
            // label14
            // 
            this.label14.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label14.Location = new System.Drawing.Point(3, 116);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(187, 23);
            this.label14.TabIndex = 0;
            this.label14.Text = "Z Report Filteration....";
            // 
            // reportViewer1
            // 
            this.reportViewer1.Location = new System.Drawing.Point(12, 56);
            this.reportViewer1.Name = "reportViewer1";
            this.reportViewer1.Size = new System.Drawing.Size(0, 0);
            this.reportViewer1.TabIndex = 26;
            // 
            // timer2
            // 
            this.timer2.Tick += new System.EventHandler(this.timer2_Tick);
            // 
            // cateWiseSaleBindingSource
            // 
            this.cateWiseSaleBindingSource.DataMember = "CateWiseSale";
            this.cateWiseSaleBindingSource.DataSource = this.registerReceiptDataSet;
            // 
            // registerReceiptDataSet
            // 
            this.registerReceiptDataSet.DataSetName = "RegisterReceiptDataSet";
            this.registerReceiptDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // ViewZRpt
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Salmon;
            this.ClientSize = new System.Drawing.Size(810, 453);
            this.Controls.Add(this.panel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "ViewZRpt";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "ViewInvoiceRpt";
            this.Load += new System.EventHandler(this.ViewInvoiceRpt_Load);
            this.panel1.ResumeLayout(false);
            this.dataRepeater1.ItemTemplate.ResumeLayout(false);
            this.dataRepeater1.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.PCategoryBreakDown.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dataGridViewCB)).EndInit();
            this.PDrawerReco.ResumeLayout(false);
            this.PSalesByTender.ResumeLayout(false);
            this.PReg.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.cateWiseSaleBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.registerReceiptDataSet)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Label LBLInvRptName;
        private System.Windows.Forms.Button btnCancel;
        private System.Windows.Forms.Button btnPrint;
        private System.Windows.Forms.Panel panel1;
        private Microsoft.Reporting.WinForms.ReportViewer reportViewer1;
        private System.Windows.Forms.BindingSource cateWiseSaleBindingSource;
        private RegisterReceiptDataSet registerReceiptDataSet;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.CheckBox CBSeperateByTender;
        private System.Windows.Forms.CheckBox CBDisplayGrandTotalCardOnly;
        private System.Windows.Forms.CheckBox CBDisplayCardDetail;
        private System.Windows.Forms.CheckBox CBDisplayCheckDetails;
        private System.Windows.Forms.Label label21;
        private System.Windows.Forms.Label label22;
        private System.Windows.Forms.CheckBox CBShowDepBreakDown;
        private System.Windows.Forms.Label label18;
        private System.Windows.Forms.Label label14;
        private System.Windows.Forms.Label label30;
        private System.Windows.Forms.Label label29;
        private System.Windows.Forms.Label label25;
        private System.Windows.Forms.Label label26;
        private System.Windows.Forms.Timer timer2;
        private System.Windows.Forms.DateTimePicker TBEndDate;
        private System.Windows.Forms.DateTimePicker TBStartDate;
        private System.Windows.Forms.Button btnFilter;
        private Microsoft.VisualBasic.PowerPacks.DataRepeater dataRepeater1;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel PReg;
        private System.Windows.Forms.Label label107;
        private System.Windows.Forms.Label label108;
        private System.Windows.Forms.Label LBLReportDate;
        private System.Windows.Forms.Label LBLReportTime;
        private System.Windows.Forms.Label label117;
        private System.Windows.Forms.Label label109;
        private System.Windows.Forms.Label LBLRegister;
        private System.Windows.Forms.Label LBLStartDate;
        private System.Windows.Forms.Label label115;
        private System.Windows.Forms.Label label111;
        private System.Windows.Forms.Label LBLEndDate;
        private System.Windows.Forms.Panel PSalesByTender;
        private System.Windows.Forms.Label label48;
        private System.Windows.Forms.Label LBLSBTLayawayCashAdv;
        private System.Windows.Forms.Label label74;
        private System.Windows.Forms.Label label123;
        private System.Windows.Forms.Label label122;
        private System.Windows.Forms.Label label75;
        private System.Windows.Forms.Label label46;
        private System.Windows.Forms.Label label85;
        private System.Windows.Forms.Label label76;
        private System.Windows.Forms.Label LBLSBTCC;
        private System.Windows.Forms.Label label77;
        private System.Windows.Forms.Label LBLSBTDC;
        private System.Windows.Forms.Label LBLSBTTotalSales;
        private System.Windows.Forms.Label LBLSBTCash;
        private System.Windows.Forms.Label LBLSBTCustChargeAcc;
        private System.Windows.Forms.Label LBLSBTCheck;
        private System.Windows.Forms.Label LBLSBTCoupon;
        private System.Windows.Forms.Label label81;
        private System.Windows.Forms.Panel PDrawerReco;
        private System.Windows.Forms.Label label53;
        private System.Windows.Forms.Label label56;
        private System.Windows.Forms.Label label67;
        private System.Windows.Forms.Label label68;
        private System.Windows.Forms.Label label69;
        private System.Windows.Forms.Label label70;
        private System.Windows.Forms.Label label71;
        private System.Windows.Forms.Label label72;
        private System.Windows.Forms.Label label73;
        private System.Windows.Forms.Label label78;
        private System.Windows.Forms.Label label79;
        private System.Windows.Forms.Label label80;
        private System.Windows.Forms.Label LBLOTDebitCardCashBack;
        private System.Windows.Forms.Label label82;
        private System.Windows.Forms.Label label83;
        private System.Windows.Forms.Label LBLOTOpeningBalance;
        private System.Windows.Forms.Label LBLOTPaidOut;
        private System.Windows.Forms.Label LBLOTLottoMachineWinner;
        private System.Windows.Forms.Label label84;
        private System.Windows.Forms.Label LBLOTChrgAcctCreditRcvd;
        private System.Windows.Forms.Label LBLOTCashOnHand;
        private System.Windows.Forms.Label LBLOTChrgAcctCashRcvd;
        private System.Windows.Forms.Label LBLOTLottoTicketWinner;
        private System.Windows.Forms.Label LBLOTAddToVendor;
        private System.Windows.Forms.Label LBLOTChrgAcctDebitRcvd;
        private System.Windows.Forms.Label LBLOTChrgAcctCheckRcvd;
        private System.Windows.Forms.Label LBLOTChrgAcctGiftCardRcvd;
        private System.Windows.Forms.Label LBLOTAddCashToRegister;
        private System.Windows.Forms.Label LBLOTPickupFromRegister;
        private System.Windows.Forms.Label label132;
        private System.Windows.Forms.Label label86;
        private System.Windows.Forms.Label LBLOTNetCash;
        private System.Windows.Forms.Panel PCategoryBreakDown;
        private System.Windows.Forms.DataGridView dataGridViewCB;
        private System.Windows.Forms.Label label88;
        private System.Windows.Forms.Label label153;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label LBLBatch;
    }
}
