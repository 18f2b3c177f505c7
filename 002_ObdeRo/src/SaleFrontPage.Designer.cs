namespace ObdeRo
{
    partial class SaleFrontPage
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

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(SaleFrontPage));
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.PurchaseToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.purchaseOrderToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.PurchaseReceiveToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.PurchaseReturnToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.PrintertoolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.btnDelivery = new System.Windows.Forms.Button();
            this.btnWalkIn = new System.Windows.Forms.Button();
            this.label1 = new System.Windows.Forms.Label();
            this.tableLayoutPanel4 = new System.Windows.Forms.TableLayoutPanel();
            this.BtnRecItems = new System.Windows.Forms.Button();
            this.btnOpenTab = new System.Windows.Forms.Button();
            this.button1 = new System.Windows.Forms.Button();
            this.label2 = new System.Windows.Forms.Label();
            this.LBLPayMode = new System.Windows.Forms.Label();
            this.btnMyTasks = new System.Windows.Forms.Button();
            this.tableLayoutPanel7 = new System.Windows.Forms.TableLayoutPanel();
            this.statusStrip1 = new System.Windows.Forms.StatusStrip();
            this.toolStripStatusLabel1 = new System.Windows.Forms.ToolStripStatusLabel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.tableLayoutPanel5 = new System.Windows.Forms.TableLayoutPanel();
            this.LBXReport = new System.Windows.Forms.Button();
            this.LBZReport = new System.Windows.Forms.Button();
            this.LBCashOut = new System.Windows.Forms.Button();
            this.LBClockIn = new System.Windows.Forms.Button();
            this.LBClockOut = new System.Windows.Forms.Button();
            this.LBCloseShift = new System.Windows.Forms.Button();
            this.LBEOD = new System.Windows.Forms.Button();
            this.LBLockScreen = new System.Windows.Forms.Button();
            this.LBMSync = new System.Windows.Forms.Button();
            this.LBOvertime = new System.Windows.Forms.Button();
            this.LBReserveAmt = new System.Windows.Forms.Button();
            this.LBTimeCounter = new System.Windows.Forms.Button();
            this.tableLayoutPanel3 = new System.Windows.Forms.TableLayoutPanel();
            this.reportViewer1 = new Microsoft.Reporting.WinForms.ReportViewer();
            this.tableLayoutPanel6 = new System.Windows.Forms.TableLayoutPanel();
            this.flowLayoutPanel1 = new System.Windows.Forms.FlowLayoutPanel();
            this.timer1 = new System.Windows.Forms.Timer(this.components);
            this.tableLayoutPanel1.SuspendLayout();
            this.tableLayoutPanel2.SuspendLayout();
            this.menuStrip1.SuspendLayout();
            this.tableLayoutPanel4.SuspendLayout();
            this.tableLayoutPanel7.SuspendLayout();
            this.statusStrip1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.tableLayoutPanel5.SuspendLayout();
            this.tableLayoutPanel3.SuspendLayout();
            this.tableLayoutPanel6.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.BackColor = System.Drawing.Color.SandyBrown;
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Controls.Add(this.tableLayoutPanel2, 0, 0);
            this.tableLayoutPanel1.Controls.Add(this.tableLayoutPanel7, 0, 3);
            this.tableLayoutPanel1.Controls.Add(this.tableLayoutPanel3, 0, 2);
            this.tableLayoutPanel1.Controls.Add(this.tableLayoutPanel6, 0, 1);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 4;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.6594F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.099683F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70.38235F));
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 14.85856F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(1148, 748);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.BackColor = System.Drawing.Color.RosyBrown;
            this.tableLayoutPanel2.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("tableLayoutPanel2.BackgroundImage")));
            this.tableLayoutPanel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.tableLayoutPanel2.ColumnCount = 10;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.575758F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.575758F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.575758F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.575758F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.575758F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.20202F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.070707F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.14141F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.10101F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.60606F));
            this.tableLayoutPanel2.Controls.Add(this.menuStrip1, 9, 0);
            this.tableLayoutPanel2.Controls.Add(this.btnDelivery, 1, 0);
            this.tableLayoutPanel2.Controls.Add(this.btnWalkIn, 0, 0);
            this.tableLayoutPanel2.Controls.Add(this.label1, 5, 0);
            this.tableLayoutPanel2.Controls.Add(this.tableLayoutPanel4, 8, 0);
            this.tableLayoutPanel2.Controls.Add(this.btnOpenTab, 2, 0);
            this.tableLayoutPanel2.Controls.Add(this.button1, 3, 0);
            this.tableLayoutPanel2.Controls.Add(this.label2, 6, 0);
            this.tableLayoutPanel2.Controls.Add(this.LBLPayMode, 7, 0);
            this.tableLayoutPanel2.Controls.Add(this.btnMyTasks, 4, 0);
            this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel2.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel2.Margin = new System.Windows.Forms.Padding(0);
            this.tableLayoutPanel2.MaximumSize = new System.Drawing.Size(0, 55);
            this.tableLayoutPanel2.MinimumSize = new System.Drawing.Size(0, 58);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 1;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(1148, 58);
            this.tableLayoutPanel2.TabIndex = 0;
            // 
            // menuStrip1
            // 
            this.menuStrip1.BackColor = System.Drawing.Color.Transparent;
            this.menuStrip1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.menuStrip1.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.menuStrip1.ImageScalingSize = new System.Drawing.Size(24, 24);
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.PurchaseToolStripMenuItem});
            this.menuStrip1.Location = new System.Drawing.Point(1019, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(129, 58);
            this.menuStrip1.TabIndex = 17;
            this.menuStrip1.Text = "Alex Morgan";
            this.menuStrip1.Visible = true;
            // 
            // PurchaseToolStripMenuItem
            // 
            this.PurchaseToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.purchaseOrderToolStripMenuItem,
            this.PurchaseReceiveToolStripMenuItem,
            this.PurchaseReturnToolStripMenuItem,
            this.PrintertoolStripMenuItem});
            this.PurchaseToolStripMenuItem.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.PurchaseToolStripMenuItem.ForeColor = System.Drawing.Color.White;
            this.PurchaseToolStripMenuItem.Name = "PurchaseToolStripMenuItem";
            this.PurchaseToolStripMenuItem.Size = new System.Drawing.Size(130, 54);
            this.PurchaseToolStripMenuItem.Text = "Purchase Module";
            // 
            // purchaseOrderToolStripMenuItem
            // 
            this.purchaseOrderToolStripMenuItem.BackColor = System.Drawing.Color.Gray;
            this.purchaseOrderToolStripMenuItem.ForeColor = System.Drawing.Color.White;
            this.purchaseOrderToolStripMenuItem.Name = "purchaseOrderToolStripMenuItem";
            this.purchaseOrderToolStripMenuItem.Size = new System.Drawing.Size(228, 22);
            this.purchaseOrderToolStripMenuItem.Text = "Purchase Order";
            this.purchaseOrderToolStripMenuItem.Click += new System.EventHandler(this.purchaseOrderToolStripMenuItem_Click);
            // 
            // PurchaseReceiveToolStripMenuItem
            // 
            this.PurchaseReceiveToolStripMenuItem.BackColor = System.Drawing.Color.Gray;
            this.PurchaseReceiveToolStripMenuItem.ForeColor = System.Drawing.Color.White;
            this.PurchaseReceiveToolStripMenuItem.Name = "PurchaseReceiveToolStripMenuItem";
            this.PurchaseReceiveToolStripMenuItem.Size = new System.Drawing.Size(228, 22);
            this.PurchaseReceiveToolStripMenuItem.Text = "Purchase Receive";
            this.PurchaseReceiveToolStripMenuItem.Click += new System.EventHandler(this.PurchaseReceiveToolStripMenuItem_Click);
            // 
            // PurchaseReturnToolStripMenuItem
            // 
            this.PurchaseReturnToolStripMenuItem.BackColor = System.Drawing.Color.Gray;
            this.PurchaseReturnToolStripMenuItem.ForeColor = System.Drawing.Color.White;
            this.PurchaseReturnToolStripMenuItem.Name = "PurchaseReturnToolStripMenuItem";
            this.PurchaseReturnToolStripMenuItem.Size = new System.Drawing.Size(228, 22);
            this.PurchaseReturnToolStripMenuItem.Text = "Purchase Return";
            this.PurchaseReturnToolStripMenuItem.Click += new System.EventHandler(this.PurchaseReturnToolStripMenuItem_Click);
            // 
            // PrintertoolStripMenuItem
            // 
            this.PrintertoolStripMenuItem.BackColor = System.Drawing.Color.Gray;
            this.PrintertoolStripMenuItem.ForeColor = System.Drawing.Color.White;
            this.PrintertoolStripMenuItem.Name = "PrintertoolStripMenuItem";
            this.PrintertoolStripMenuItem.Size = new System.Drawing.Size(228, 22);
            this.PrintertoolStripMenuItem.Text = "Printer & Drawer Settings";
            this.PrintertoolStripMenuItem.Click += new System.EventHandler(this.PrintertoolStripMenuItem_Click);
            // 
            // btnDelivery
            // 
            this.btnDelivery.BackColor = System.Drawing.Color.Transparent;
            this.btnDelivery.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.btnDelivery.Cursor = System.Windows.Forms.Cursors.Hand;
            this.btnDelivery.Dock = System.Windows.Forms.DockStyle.Fill;
            this.btnDelivery.FlatAppearance.BorderSize = 0;
            this.btnDelivery.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnDelivery.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnDelivery.ForeColor = System.Drawing.Color.White;
            this.btnDelivery.Location = new System.Drawing.Point(86, 0);
            this.btnDelivery.Margin = new System.Windows.Forms.Padding(0);
            this.btnDelivery.Name = "btnDelivery";
            this.btnDelivery.Size = new System.Drawing.Size(86, 58);
            this.btnDelivery.TabIndex = 2;
            this.btnDelivery.Text = "Delivery";
            this.btnDelivery.UseVisualStyleBackColor = false;
            this.btnDelivery.Visible = false;
            this.btnDelivery.Click += new System.EventHandler(this.button3_Click);
            this.btnDelivery.MouseEnter += new System.EventHandler(this.btnDelivery_MouseEnter);
            this.btnDelivery.MouseLeave += new System.EventHandler(this.btnDelivery_MouseLeave);
            // 
            // btnWalkIn
            // 
            this.btnWalkIn.BackColor = System.Drawing.Color.Transparent;
            this.btnWalkIn.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.btnWalkIn.Cursor = System.Windows.Forms.Cursors.Hand;
            this.btnWalkIn.Dock = System.Windows.Forms.DockStyle.Fill;
            this.btnWalkIn.FlatAppearance.BorderSize = 0;
            this.btnWalkIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnWalkIn.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnWalkIn.ForeColor = System.Drawing.Color.White;
            this.btnWalkIn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnWalkIn.Location = new System.Drawing.Point(0, 0);
            this.btnWalkIn.Margin = new System.Windows.Forms.Padding(0);
            this.btnWalkIn.Name = "btnWalkIn";
            this.btnWalkIn.Size = new System.Drawing.Size(86, 58);
            this.btnWalkIn.TabIndex = 0;
            this.btnWalkIn.Text = "Walk In";
            this.btnWalkIn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText;
            this.btnWalkIn.UseVisualStyleBackColor = false;
            this.btnWalkIn.Click += new System.EventHandler(this.button1_Click);
            this.btnWalkIn.MouseEnter += new System.EventHandler(this.btnWalkIn_MouseEnter);
            this.btnWalkIn.MouseLeave += new System.EventHandler(this.btnWalkIn_MouseLeave);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.BackColor = System.Drawing.Color.Transparent;
            this.label1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label1.ForeColor = System.Drawing.Color.White;
            this.label1.Location = new System.Drawing.Point(433, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(225, 58);
            this.label1.TabIndex = 6;
            this.label1.Text = "OBDERO";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // tableLayoutPanel4
            // 
            this.tableLayoutPanel4.BackColor = System.Drawing.Color.Transparent;
            this.tableLayoutPanel4.ColumnCount = 1;
            this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel4.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel4.Controls.Add(this.BtnRecItems, 0, 0);
            this.tableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel4.Location = new System.Drawing.Point(904, 0);
            this.tableLayoutPanel4.Margin = new System.Windows.Forms.Padding(0);
            this.tableLayoutPanel4.Name = "tableLayoutPanel4";
            this.tableLayoutPanel4.RowCount = 1;
            this.tableLayoutPanel4.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel4.Size = new System.Drawing.Size(115, 58);
            this.tableLayoutPanel4.TabIndex = 15;
            // 
            // BtnRecItems
            // 
            this.BtnRecItems.BackColor = System.Drawing.Color.Transparent;
            this.BtnRecItems.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.BtnRecItems.Cursor = System.Windows.Forms.Cursors.Hand;
            this.BtnRecItems.Dock = System.Windows.Forms.DockStyle.Fill;
            this.BtnRecItems.FlatAppearance.BorderSize = 0;
            this.BtnRecItems.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnRecItems.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.BtnRecItems.ForeColor = System.Drawing.Color.White;
            this.BtnRecItems.Location = new System.Drawing.Point(0, 0);
            this.BtnRecItems.Margin = new System.Windows.Forms.Padding(0);
            this.BtnRecItems.Name = "BtnRecItems";
            this.BtnRecItems.Size = new System.Drawing.Size(115, 58);
            this.BtnRecItems.TabIndex = 19;
            this.BtnRecItems.Text = "Receive Items";
            this.BtnRecItems.UseVisualStyleBackColor = false;
            this.BtnRecItems.Click += new System.EventHandler(this.BtnRecItems_Click);
            this.BtnRecItems.MouseEnter += new System.EventHandler(this.BtnRecItems_MouseEnter);
            this.BtnRecItems.MouseLeave += new System.EventHandler(this.BtnRecItems_MouseLeave);
            // 
            // btnOpenTab
            // 
            this.btnOpenTab.BackColor = System.Drawing.Color.Transparent;
            this.btnOpenTab.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.btnOpenTab.Cursor = System.Windows.Forms.Cursors.Hand;
            this.btnOpenTab.Dock = System.Windows.Forms.DockStyle.Fill;
            this.btnOpenTab.FlatAppearance.BorderSize = 0;
            this.btnOpenTab.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnOpenTab.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnOpenTab.ForeColor = System.Drawing.Color.White;
            this.btnOpenTab.Location = new System.Drawing.Point(172, 0);
            this.btnOpenTab.Margin = new System.Windows.Forms.Padding(0);
            this.btnOpenTab.Name = "btnOpenTab";
            this.btnOpenTab.Size = new System.Drawing.Size(86, 58);
            this.btnOpenTab.TabIndex = 5;
            this.btnOpenTab.Text = "Open BIlls";
            this.btnOpenTab.UseVisualStyleBackColor = false;
            this.btnOpenTab.Click += new System.EventHandler(this.btnOpenTab_Click);
            this.btnOpenTab.MouseEnter += new System.EventHandler(this.btnOpenTab_MouseEnter);
            this.btnOpenTab.MouseLeave += new System.EventHandler(this.btnOpenTab_MouseLeave);
            // 
            // button1
            // 
            this.button1.BackColor = System.Drawing.Color.Transparent;
            this.button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.button1.Cursor = System.Windows.Forms.Cursors.Hand;
            this.button1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.button1.FlatAppearance.BorderSize = 0;
            this.button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.button1.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.button1.ForeColor = System.Drawing.Color.White;
            this.button1.Location = new System.Drawing.Point(258, 0);
            this.button1.Margin = new System.Windows.Forms.Padding(0);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(86, 58);
            this.button1.TabIndex = 5;
            this.button1.Text = "Manager Tab";
            this.button1.UseVisualStyleBackColor = false;
            this.button1.Click += new System.EventHandler(this.button1_Click_1);
            this.button1.MouseEnter += new System.EventHandler(this.button1_MouseEnter);
            this.button1.MouseLeave += new System.EventHandler(this.button1_MouseLeave);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.BackColor = System.Drawing.Color.Transparent;
            this.label2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label2.ForeColor = System.Drawing.Color.White;
            this.label2.Location = new System.Drawing.Point(664, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(75, 58);
            this.label2.TabIndex = 16;
            this.label2.Text = "Pay Mode";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.label2.Click += new System.EventHandler(this.label2_Click);
            // 
            // LBLPayMode
            // 
            this.LBLPayMode.AutoSize = true;
            this.LBLPayMode.BackColor = System.Drawing.Color.Transparent;
            this.LBLPayMode.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LBLPayMode.Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLPayMode.ForeColor = System.Drawing.Color.White;
            this.LBLPayMode.Location = new System.Drawing.Point(745, 0);
            this.LBLPayMode.Name = "LBLPayMode";
            this.LBLPayMode.Size = new System.Drawing.Size(156, 58);
            this.LBLPayMode.TabIndex = 17;
            this.LBLPayMode.Text = "....";
            this.LBLPayMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.LBLPayMode.Click += new System.EventHandler(this.LBLPayMode_Click);
            // 
            // btnMyTasks
            // 
            this.btnMyTasks.BackColor = System.Drawing.Color.Transparent;
            this.btnMyTasks.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.btnMyTasks.Cursor = System.Windows.Forms.Cursors.Hand;
            this.btnMyTasks.Dock = System.Windows.Forms.DockStyle.Fill;
            this.btnMyTasks.FlatAppearance.BorderSize = 0;
            this.btnMyTasks.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnMyTasks.Font = new System.Drawing.Font("Arial", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnMyTasks.ForeColor = System.Drawing.Color.White;
            this.btnMyTasks.Location = new System.Drawing.Point(344, 0);
            this.btnMyTasks.Margin = new System.Windows.Forms.Padding(0);
            this.btnMyTasks.Name = "btnMyTasks";
            this.btnMyTasks.Size = new System.Drawing.Size(86, 58);
            this.btnMyTasks.TabIndex = 18;
            this.btnMyTasks.Text = "My Tasks";
            this.btnMyTasks.UseVisualStyleBackColor = false;
            this.btnMyTasks.Click += new System.EventHandler(this.btnMyTasks_Click);
            this.btnMyTasks.MouseEnter += new System.EventHandler(this.btnMyTasks_MouseEnter);
            this.btnMyTasks.MouseLeave += new System.EventHandler(this.btnMyTasks_MouseLeave);
            // 
            // tableLayoutPanel7
            // 
            this.tableLayoutPanel7.ColumnCount = 1;
            this.tableLayoutPanel7.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel7.Controls.Add(this.statusStrip1, 0, 1);
            this.tableLayoutPanel7.Controls.Add(this.panel1, 0, 0);
            this.tableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel7.Location = new System.Drawing.Point(3, 639);
            this.tableLayoutPanel7.Name = "tableLayoutPanel7";
            this.tableLayoutPanel7.RowCount = 2;
            this.tableLayoutPanel7.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 70F));
            this.tableLayoutPanel7.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 30F));
            this.tableLayoutPanel7.Size = new System.Drawing.Size(1142, 106);
            this.tableLayoutPanel7.TabIndex = 3;
            this.tableLayoutPanel7.Paint += new System.Windows.Forms.PaintEventHandler(this.tableLayoutPanel7_Paint);
            // 
            // statusStrip1
            // 
            this.statusStrip1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("statusStrip1.BackgroundImage")));
            this.statusStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.statusStrip1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.statusStrip1.ImageScalingSize = new System.Drawing.Size(24, 24);
            this.statusStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripStatusLabel1});
            this.statusStrip1.Location = new System.Drawing.Point(0, 74);
            this.statusStrip1.Name = "statusStrip1";
            this.statusStrip1.Size = new System.Drawing.Size(1142, 32);
            this.statusStrip1.TabIndex = 3;
            this.statusStrip1.Text = "statusStrip1";
            // 
            // toolStripStatusLabel1
            // 
            this.toolStripStatusLabel1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("toolStripStatusLabel1.BackgroundImage")));
            this.toolStripStatusLabel1.Name = "toolStripStatusLabel1";
            this.toolStripStatusLabel1.Padding = new System.Windows.Forms.Padding(5);
            this.toolStripStatusLabel1.Size = new System.Drawing.Size(162, 27);
            this.toolStripStatusLabel1.Text = "Copyright ObdeRo @ 2019";
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.White;
            this.panel1.Controls.Add(this.tableLayoutPanel5);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(3, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1136, 68);
            this.panel1.TabIndex = 4;
            // 
            // tableLayoutPanel5
            // 
            this.tableLayoutPanel5.BackColor = System.Drawing.Color.Transparent;
            this.tableLayoutPanel5.ColumnCount = 12;
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.738519F));
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.738519F));
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.738519F));
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.738519F));
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.738519F));
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.738519F));
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.738519F));
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.738519F));
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.738519F));
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.738519F));
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.738519F));
            this.tableLayoutPanel5.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 7.735425F));
            this.tableLayoutPanel5.Controls.Add(this.LBXReport, 0, 0);
            this.tableLayoutPanel5.Controls.Add(this.LBZReport, 1, 0);
            this.tableLayoutPanel5.Controls.Add(this.LBCashOut, 2, 0);
            this.tableLayoutPanel5.Controls.Add(this.LBClockIn, 3, 0);
            this.tableLayoutPanel5.Controls.Add(this.LBClockOut, 4, 0);
            this.tableLayoutPanel5.Controls.Add(this.LBCloseShift, 5, 0);
            this.tableLayoutPanel5.Controls.Add(this.LBEOD, 6, 0);
            this.tableLayoutPanel5.Controls.Add(this.LBLockScreen, 7, 0);
            this.tableLayoutPanel5.Controls.Add(this.LBMSync, 8, 0);
            this.tableLayoutPanel5.Controls.Add(this.LBOvertime, 9, 0);
            this.tableLayoutPanel5.Controls.Add(this.LBReserveAmt, 10, 0);
            this.tableLayoutPanel5.Controls.Add(this.LBTimeCounter, 11, 0);
            this.tableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel5.Font = new System.Drawing.Font("Segoe UI", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.tableLayoutPanel5.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel5.Name = "tableLayoutPanel5";
            this.tableLayoutPanel5.Padding = new System.Windows.Forms.Padding(10);
            this.tableLayoutPanel5.RowCount = 1;
            this.tableLayoutPanel5.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel5.Size = new System.Drawing.Size(1136, 68);
            this.tableLayoutPanel5.TabIndex = 24;
            this.tableLayoutPanel5.Paint += new System.Windows.Forms.PaintEventHandler(this.tableLayoutPanel5_Paint);
            // 
            // LBXReport
            // 
            this.LBXReport.BackColor = System.Drawing.Color.White;
            this.LBXReport.Cursor = System.Windows.Forms.Cursors.Hand;
            this.LBXReport.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LBXReport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.LBXReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBXReport.Font = new System.Drawing.Font("Segoe UI Semibold", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBXReport.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(232)))), ((int)(((byte)(5)))), ((int)(((byte)(33)))));
            this.LBXReport.Location = new System.Drawing.Point(13, 13);
            this.LBXReport.Name = "LBXReport";
            this.LBXReport.Padding = new System.Windows.Forms.Padding(5);
            this.LBXReport.Size = new System.Drawing.Size(87, 42);
            this.LBXReport.TabIndex = 18;
            this.LBXReport.Text = "X Report";
            this.LBXReport.UseVisualStyleBackColor = false;
            this.LBXReport.Click += new System.EventHandler(this.LBXReport_Click);
            this.LBXReport.MouseEnter += new System.EventHandler(this.LBXReport_MouseEnter);
            this.LBXReport.MouseLeave += new System.EventHandler(this.LBXReport_MouseLeave);
            // 
            // LBZReport
            // 
            this.LBZReport.BackColor = System.Drawing.Color.White;
            this.LBZReport.Cursor = System.Windows.Forms.Cursors.Hand;
            this.LBZReport.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LBZReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBZReport.Font = new System.Drawing.Font("Segoe UI Semibold", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBZReport.ForeColor = System.Drawing.Color.Olive;
            this.LBZReport.Location = new System.Drawing.Point(106, 13);
            this.LBZReport.Name = "LBZReport";
            this.LBZReport.Padding = new System.Windows.Forms.Padding(5);
            this.LBZReport.Size = new System.Drawing.Size(87, 42);
            this.LBZReport.TabIndex = 22;
            this.LBZReport.Text = "Z - Report";
            this.LBZReport.UseVisualStyleBackColor = false;
            this.LBZReport.Click += new System.EventHandler(this.LBZReport_Click);
            this.LBZReport.MouseEnter += new System.EventHandler(this.LBZReport_MouseEnter);
            this.LBZReport.MouseLeave += new System.EventHandler(this.LBZReport_MouseLeave);
            // 
            // LBCashOut
            // 
            this.LBCashOut.BackColor = System.Drawing.Color.White;
            this.LBCashOut.Cursor = System.Windows.Forms.Cursors.Hand;
            this.LBCashOut.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LBCashOut.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.LBCashOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBCashOut.Font = new System.Drawing.Font("Segoe UI Semibold", 10F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBCashOut.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(141)))), ((int)(((byte)(53)))));
            this.LBCashOut.Location = new System.Drawing.Point(199, 13);
            this.LBCashOut.Name = "LBCashOut";
            this.LBCashOut.Padding = new System.Windows.Forms.Padding(5);
            this.LBCashOut.Size = new System.Drawing.Size(87, 42);
            this.LBCashOut.TabIndex = 25;
            this.LBCashOut.Text = "Cash IN - OUT";
            this.LBCashOut.UseVisualStyleBackColor = false;
            this.LBCashOut.Click += new System.EventHandler(this.LBCashOut_Click);
            this.LBCashOut.MouseEnter += new System.EventHandler(this.LBCashOut_MouseEnter);
            this.LBCashOut.MouseLeave += new System.EventHandler(this.LBCashOut_MouseLeave);
            // 
            // LBClockIn
            // 
            this.LBClockIn.BackColor = System.Drawing.Color.White;
            this.LBClockIn.Cursor = System.Windows.Forms.Cursors.Hand;
            this.LBClockIn.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LBClockIn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.LBClockIn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBClockIn.Font = new System.Drawing.Font("Segoe UI Semibold", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBClockIn.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(246)))), ((int)(((byte)(78)))), ((int)(((byte)(156)))));
            this.LBClockIn.Location = new System.Drawing.Point(292, 13);
            this.LBClockIn.MinimumSize = new System.Drawing.Size(0, 15);
            this.LBClockIn.Name = "LBClockIn";
            this.LBClockIn.Padding = new System.Windows.Forms.Padding(5);
            this.LBClockIn.Size = new System.Drawing.Size(87, 42);
            this.LBClockIn.TabIndex = 21;
            this.LBClockIn.Text = "Clock IN";
            this.LBClockIn.UseVisualStyleBackColor = false;
            this.LBClockIn.Click += new System.EventHandler(this.LBClockIn_Click);
            this.LBClockIn.MouseEnter += new System.EventHandler(this.LBClockIn_MouseEnter);
            this.LBClockIn.MouseLeave += new System.EventHandler(this.LBClockIn_MouseLeave);
            // 
            // LBClockOut
            // 
            this.LBClockOut.BackColor = System.Drawing.Color.White;
            this.LBClockOut.Cursor = System.Windows.Forms.Cursors.Hand;
            this.LBClockOut.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LBClockOut.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.LBClockOut.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBClockOut.Font = new System.Drawing.Font("Segoe UI Semibold", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBClockOut.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(1)))), ((int)(((byte)(90)))), ((int)(((byte)(174)))));
            this.LBClockOut.Location = new System.Drawing.Point(385, 13);
            this.LBClockOut.MinimumSize = new System.Drawing.Size(0, 15);
            this.LBClockOut.Name = "LBClockOut";
            this.LBClockOut.Padding = new System.Windows.Forms.Padding(5);
            this.LBClockOut.Size = new System.Drawing.Size(87, 42);
            this.LBClockOut.TabIndex = 21;
            this.LBClockOut.Text = "Clock Out";
            this.LBClockOut.UseVisualStyleBackColor = false;
            this.LBClockOut.Click += new System.EventHandler(this.LBClockOut_Click);
            this.LBClockOut.MouseEnter += new System.EventHandler(this.LBClockOut_MouseEnter);
            this.LBClockOut.MouseLeave += new System.EventHandler(this.LBClockOut_MouseLeave);
            // 
            // LBCloseShift
            // 
            this.LBCloseShift.BackColor = System.Drawing.Color.White;
            this.LBCloseShift.Cursor = System.Windows.Forms.Cursors.Hand;
            this.LBCloseShift.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LBCloseShift.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.LBCloseShift.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBCloseShift.Font = new System.Drawing.Font("Segoe UI Semibold", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBCloseShift.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(111)))), ((int)(((byte)(54)))), ((int)(((byte)(45)))));
            this.LBCloseShift.Location = new System.Drawing.Point(478, 13);
            this.LBCloseShift.Name = "LBCloseShift";
            this.LBCloseShift.Padding = new System.Windows.Forms.Padding(5);
            this.LBCloseShift.Size = new System.Drawing.Size(87, 42);
            this.LBCloseShift.TabIndex = 19;
            this.LBCloseShift.Text = "Close Shift";
            this.LBCloseShift.UseVisualStyleBackColor = false;
            this.LBCloseShift.Click += new System.EventHandler(this.LBCloseShift_Click);
            this.LBCloseShift.MouseEnter += new System.EventHandler(this.LBCloseShift_MouseEnter);
            this.LBCloseShift.MouseLeave += new System.EventHandler(this.LBCloseShift_MouseLeave);
            // 
            // LBEOD
            // 
            this.LBEOD.BackColor = System.Drawing.Color.White;
            this.LBEOD.Cursor = System.Windows.Forms.Cursors.Hand;
            this.LBEOD.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LBEOD.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBEOD.Font = new System.Drawing.Font("Segoe UI Semibold", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBEOD.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(18)))), ((int)(((byte)(20)))), ((int)(((byte)(19)))));
            this.LBEOD.Location = new System.Drawing.Point(571, 13);
            this.LBEOD.Name = "LBEOD";
            this.LBEOD.Padding = new System.Windows.Forms.Padding(5);
            this.LBEOD.Size = new System.Drawing.Size(87, 42);
            this.LBEOD.TabIndex = 23;
            this.LBEOD.Text = "End Of Day";
            this.LBEOD.UseVisualStyleBackColor = false;
            this.LBEOD.Click += new System.EventHandler(this.LBEOD_Click);
            this.LBEOD.MouseEnter += new System.EventHandler(this.LBEOD_MouseEnter);
            this.LBEOD.MouseLeave += new System.EventHandler(this.LBEOD_MouseLeave);
            // 
            // LBLockScreen
            // 
            this.LBLockScreen.BackColor = System.Drawing.Color.White;
            this.LBLockScreen.Cursor = System.Windows.Forms.Cursors.Hand;
            this.LBLockScreen.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LBLockScreen.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.LBLockScreen.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBLockScreen.Font = new System.Drawing.Font("Segoe UI Semibold", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBLockScreen.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(1)))), ((int)(((byte)(185)))), ((int)(((byte)(237)))));
            this.LBLockScreen.Location = new System.Drawing.Point(664, 13);
            this.LBLockScreen.Name = "LBLockScreen";
            this.LBLockScreen.Padding = new System.Windows.Forms.Padding(5);
            this.LBLockScreen.Size = new System.Drawing.Size(87, 42);
            this.LBLockScreen.TabIndex = 20;
            this.LBLockScreen.Text = "Lock Screen";
            this.LBLockScreen.UseVisualStyleBackColor = false;
            this.LBLockScreen.Click += new System.EventHandler(this.LBLockScreen_Click);
            this.LBLockScreen.MouseEnter += new System.EventHandler(this.LBLockScreen_MouseEnter);
            this.LBLockScreen.MouseLeave += new System.EventHandler(this.LBLockScreen_MouseLeave);
            // 
            // LBMSync
            // 
            this.LBMSync.BackColor = System.Drawing.Color.White;
            this.LBMSync.Cursor = System.Windows.Forms.Cursors.Hand;
            this.LBMSync.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LBMSync.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.LBMSync.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBMSync.Font = new System.Drawing.Font("Segoe UI Semibold", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBMSync.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(64)))), ((int)(((byte)(0)))));
            this.LBMSync.Location = new System.Drawing.Point(757, 13);
            this.LBMSync.Name = "LBMSync";
            this.LBMSync.Padding = new System.Windows.Forms.Padding(5);
            this.LBMSync.Size = new System.Drawing.Size(87, 42);
            this.LBMSync.TabIndex = 24;
            this.LBMSync.Text = "Manual Sync";
            this.LBMSync.UseVisualStyleBackColor = false;
            this.LBMSync.Click += new System.EventHandler(this.LBMSync_Click);
            this.LBMSync.MouseEnter += new System.EventHandler(this.LBMSync_MouseEnter);
            this.LBMSync.MouseLeave += new System.EventHandler(this.LBMSync_MouseLeave);
            // 
            // LBOvertime
            // 
            this.LBOvertime.BackColor = System.Drawing.Color.White;
            this.LBOvertime.Cursor = System.Windows.Forms.Cursors.Hand;
            this.LBOvertime.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LBOvertime.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.LBOvertime.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBOvertime.Font = new System.Drawing.Font("Segoe UI Semibold", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBOvertime.ForeColor = System.Drawing.Color.FromArgb(((int)(((byte)(99)))), ((int)(((byte)(55)))), ((int)(((byte)(150)))));
            this.LBOvertime.Location = new System.Drawing.Point(850, 13);
            this.LBOvertime.MinimumSize = new System.Drawing.Size(0, 15);
            this.LBOvertime.Name = "LBOvertime";
            this.LBOvertime.Padding = new System.Windows.Forms.Padding(5);
            this.LBOvertime.Size = new System.Drawing.Size(87, 42);
            this.LBOvertime.TabIndex = 21;
            this.LBOvertime.Text = "Carry Over Shift";
            this.LBOvertime.UseVisualStyleBackColor = false;
            this.LBOvertime.Click += new System.EventHandler(this.LBOvertime_Click);
            this.LBOvertime.MouseEnter += new System.EventHandler(this.LBOvertime_MouseEnter);
            this.LBOvertime.MouseLeave += new System.EventHandler(this.LBOvertime_MouseLeave);
            // 
            // LBReserveAmt
            // 
            this.LBReserveAmt.BackColor = System.Drawing.Color.White;
            this.LBReserveAmt.Cursor = System.Windows.Forms.Cursors.Hand;
            this.LBReserveAmt.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LBReserveAmt.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.LBReserveAmt.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBReserveAmt.Font = new System.Drawing.Font("Segoe UI Semibold", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBReserveAmt.ForeColor = System.Drawing.Color.Red;
            this.LBReserveAmt.Location = new System.Drawing.Point(943, 13);
            this.LBReserveAmt.MinimumSize = new System.Drawing.Size(0, 15);
            this.LBReserveAmt.Name = "LBReserveAmt";
            this.LBReserveAmt.Padding = new System.Windows.Forms.Padding(5);
            this.LBReserveAmt.Size = new System.Drawing.Size(87, 42);
            this.LBReserveAmt.TabIndex = 21;
            this.LBReserveAmt.Text = "Reserve Amount";
            this.LBReserveAmt.UseCompatibleTextRendering = true;
            this.LBReserveAmt.UseVisualStyleBackColor = false;
            this.LBReserveAmt.Click += new System.EventHandler(this.LBReserveAmt_Click);
            this.LBReserveAmt.MouseEnter += new System.EventHandler(this.LBReserveAmt_MouseEnter);
            this.LBReserveAmt.MouseLeave += new System.EventHandler(this.LBReserveAmt_MouseLeave);
            // 
            // LBTimeCounter
            // 
            this.LBTimeCounter.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(184)))), ((int)(((byte)(92)))), ((int)(((byte)(43)))));
            this.LBTimeCounter.Dock = System.Windows.Forms.DockStyle.Fill;
            this.LBTimeCounter.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightBlue;
            this.LBTimeCounter.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.LBTimeCounter.Font = new System.Drawing.Font("Segoe UI", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.LBTimeCounter.ForeColor = System.Drawing.Color.White;
            this.LBTimeCounter.Location = new System.Drawing.Point(1036, 13);
            this.LBTimeCounter.MinimumSize = new System.Drawing.Size(0, 15);
            this.LBTimeCounter.Name = "LBTimeCounter";
            this.LBTimeCounter.Padding = new System.Windows.Forms.Padding(5);
            this.LBTimeCounter.Size = new System.Drawing.Size(87, 42);
            this.LBTimeCounter.TabIndex = 21;
            this.LBTimeCounter.Text = "HH:MM:SS";
            this.LBTimeCounter.UseVisualStyleBackColor = false;
            // 
            // tableLayoutPanel3
            // 
            this.tableLayoutPanel3.BackColor = System.Drawing.Color.Transparent;
            this.tableLayoutPanel3.ColumnCount = 1;
            this.tableLayoutPanel3.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel3.Controls.Add(this.reportViewer1, 0, 0);
            this.tableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel3.Location = new System.Drawing.Point(0, 110);
            this.tableLayoutPanel3.Margin = new System.Windows.Forms.Padding(0);
            this.tableLayoutPanel3.Name = "tableLayoutPanel3";
            this.tableLayoutPanel3.RowCount = 1;
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel3.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 526F));
            this.tableLayoutPanel3.Size = new System.Drawing.Size(1148, 526);
            this.tableLayoutPanel3.TabIndex = 4;
            this.tableLayoutPanel3.Paint += new System.Windows.Forms.PaintEventHandler(this.tableLayoutPanel3_Paint);
            // 
            // reportViewer1
            // 
            this.reportViewer1.Location = new System.Drawing.Point(3, 3);
            this.reportViewer1.Name = "reportViewer1";
            this.reportViewer1.Size = new System.Drawing.Size(0, 0);
            this.reportViewer1.TabIndex = 0;
            // 
            // tableLayoutPanel6
            // 
            this.tableLayoutPanel6.ColumnCount = 1;
            this.tableLayoutPanel6.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel6.Controls.Add(this.flowLayoutPanel1, 0, 0);
            this.tableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel6.Location = new System.Drawing.Point(3, 45);
            this.tableLayoutPanel6.Name = "tableLayoutPanel6";
            this.tableLayoutPanel6.RowCount = 1;
            this.tableLayoutPanel6.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.tableLayoutPanel6.Size = new System.Drawing.Size(1142, 62);
            this.tableLayoutPanel6.TabIndex = 5;
            // 
            // flowLayoutPanel1
            // 
            this.flowLayoutPanel1.AutoScroll = true;
            this.flowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.flowLayoutPanel1.Location = new System.Drawing.Point(3, 3);
            this.flowLayoutPanel1.Name = "flowLayoutPanel1";
            this.flowLayoutPanel1.Size = new System.Drawing.Size(1136, 56);
            this.flowLayoutPanel1.TabIndex = 0;
            this.flowLayoutPanel1.WrapContents = false;
            // 
            // timer1
            // 
            this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
            // 
            // SaleFrontPage
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1148, 748);
            this.Controls.Add(this.tableLayoutPanel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "SaleFrontPage";
            this.Text = "SaleFrontPage";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.Load += new System.EventHandler(this.SaleFrontPage_Load);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.tableLayoutPanel2.ResumeLayout(false);
            this.tableLayoutPanel2.PerformLayout();
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.tableLayoutPanel4.ResumeLayout(false);
            this.tableLayoutPanel7.ResumeLayout(false);
            this.tableLayoutPanel7.PerformLayout();
            this.statusStrip1.ResumeLayout(false);
            this.statusStrip1.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.tableLayoutPanel5.ResumeLayout(false);
            this.tableLayoutPanel3.ResumeLayout(false);
            this.tableLayoutPanel6.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.Button btnWalkIn;
        private System.Windows.Forms.Button btnOpenTab;
        private System.Windows.Forms.Button btnDelivery;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel7;
        private System.Windows.Forms.StatusStrip statusStrip1;
        private System.Windows.Forms.ToolStripStatusLabel toolStripStatusLabel1;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel3;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel4;
        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem PurchaseToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem purchaseOrderToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem PurchaseReceiveToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem PurchaseReturnToolStripMenuItem;
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label LBLPayMode;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel5;
        private System.Windows.Forms.Button LBXReport;
        private System.Windows.Forms.Button LBEOD;
        private System.Windows.Forms.Button LBCloseShift;
        private System.Windows.Forms.Button LBLockScreen;
        private System.Windows.Forms.Button LBZReport;
        private System.Windows.Forms.Timer timer1;
        private Microsoft.Reporting.WinForms.ReportViewer reportViewer1;
        private System.Windows.Forms.Button btnMyTasks;
        private System.Windows.Forms.Button LBMSync;
        private System.Windows.Forms.Button LBCashOut;
        private System.Windows.Forms.Button LBTimeCounter;
        private System.Windows.Forms.Button LBClockIn;
        private System.Windows.Forms.Button LBClockOut;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel6;
        private System.Windows.Forms.FlowLayoutPanel flowLayoutPanel1;
        private System.Windows.Forms.Button LBOvertime;
        private System.Windows.Forms.Button LBReserveAmt;
        private System.Windows.Forms.Button BtnRecItems;
        private System.Windows.Forms.ToolStripMenuItem PrintertoolStripMenuItem;
    }
}
