/*
 * Shows walk-in invoices as clickable tiles and prints a receipt for a chosen invoice. On Load,
 * BindWalkingInvoices queries today's InvoiceMaster rows for the session organisation. It puts a
 * tile for each row with InvStatus 'True' into flpClosedBills, with a Print button, and a tile for
 * each row with InvStatus 'False' into flpOpenBills, with an Open button. The All button rebuilds
 * both panels with no date filter, and Go rebuilds only the 'True' panel from a search by bill
 * number or date. Printing runs in this order: PrintFinal fills five SendPrint datasets, binds
 * them to reportViewer1, then Export renders EMF pages into the shared streams list, pageIndex is
 * reset, and Print sends those pages to the printer through PrintPage. Other forms receive their
 * inputs through SessionVariables, which are set before those forms are created.
 */
using ObdeRo.App_Code;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using QRCoder;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using Microsoft.Reporting.WinForms;

namespace ObdeRo.WalkIn
{
    public partial class WalkInTabForm : Form
    {
        #region CONSTRUCTOR
        DataTable PaidInvoicesData = new DataTable();
        DataTable UnPaidInvoicesData = new DataTable();
        /// <summary>
        /// Zero-based position in streams of the next page that PrintPage will draw. It is set back
        /// to 0 after every Export so that a new job starts at its first page, and PrintPage
        /// advances it by one for each page.
        /// </summary>
        private int pageIndex = 0;

        /// <summary>
        /// Only builds the designer controls. No invoice data is read until the Load event calls
        /// BindWalkingInvoices.
        /// </summary>
        public WalkInTabForm()
        {
            InitializeComponent();
        }
        #endregion

        /// <summary>
        /// Each click creates a new NewWalkInForm and shows it modelessly, so several copies can be
        /// open at once and this tab stays usable while they are.
        /// </summary>
        private void btnNewWalkIn_Click(object sender, EventArgs e)
        {
            var NewProductsForm = new NewWalkInForm();
            NewProductsForm.Show();
        }

        /// <summary>
        /// Opens a new ReturnToCard window without blocking, in the same way as the other launch
        /// handlers.
        /// </summary>
        private void btnReturnToCard_Click(object sender, EventArgs e)
        {
            var GiftCard = new ReturnToCard();
            GiftCard.Show();
        }

        /// <summary>
        /// Opens a new WalkInMergeInvoice window modelessly. Nothing is passed to it from this
        /// form.
        /// </summary>
        private void btnMergeInvoice_Click(object sender, EventArgs e)
        {
            var MergeInvoice = new WalkInMergeInvoice();
            MergeInvoice.Show();
        }

        /// <summary>
        /// Unlike the other launch handlers, this one uses ShowDialog. The tab stays blocked until
        /// WalkInVoidReturn closes.
        /// </summary>
        private void btnVoidReturn_Click(object sender, EventArgs e)
        {
            WalkInVoidReturn NewPage = new WalkInVoidReturn();
            NewPage.ShowDialog();
        }

        /// <summary>
        /// Opens WalkInPaymentOption modelessly. No invoice is selected here first, so no session
        /// value is set before the window opens.
        /// </summary>
        private void btnPayOptions_Click(object sender, EventArgs e)
        {
            var ReceivablePayment = new WalkInPaymentOption();
            ReceivablePayment.Show();
        }

        /// <summary>
        /// Opens a new WalkInAdminControl window without blocking this tab.
        /// </summary>
        private void btnAdminControls_Click(object sender, EventArgs e)
        {
            var Policy = new WalkInAdminControl();
            Policy.Show();
        }

        /// <summary>
        /// Opens a new WalkInGiftCard window modelessly.
        /// </summary>
        private void btnGiftCards_Click(object sender, EventArgs e)
        {
            var GiftCard = new WalkInGiftCard();
            GiftCard.Show();
        }

        /// <summary>
        /// Opens a new WalkInModifyInvoice window modelessly.
        /// </summary>
        private void btnModifyInvoice_Click(object sender, EventArgs e)
        {
            WalkInModifyInvoice JDInvoice = new WalkInModifyInvoice();
            JDInvoice.Show();
        }

        /// <summary>
        /// Fills both tile panels once, when the form first loads.
        /// </summary>
        private void WalkInTabForm_Load(object sender, EventArgs e)
        {
            BindWalkingInvoices();

            // Runs a full collection, waits for finalizers queued by that pass, then collects
            // again. The second pass frees objects whose finalizers have only just run.
            GC.Collect();
            GC.WaitForPendingFinalizers();
            GC.Collect();
        }

        /// <summary>
        /// Rebuilds both tile panels from today's walk-in invoices. The first query, with status
        /// 'True', feeds flpClosedBills. The second, with status 'False', feeds flpOpenBills. The
        /// same working table DTTbl is used for both passes. Any exception ends the method at the
        /// catch below, and tiles added before the failure stay on screen.
        /// </summary>
        private void BindWalkingInvoices()
        {
            try
            {
                // A new DataTable has no columns, so this check always passes. It defines the
                // thirteen string columns that the tile loops read by name.
                DataTable DTTbl = new DataTable();

                if (DTTbl.Columns.Count == 0)
                {
                    // The order of these columns must match the positional values passed to
                    // DTTbl.Rows.Add below. Moving one column shifts every later value into the
                    // wrong field.
                    DTTbl.Columns.Add("ID");
                    DTTbl.Columns.Add("Customer");
                    DTTbl.Columns.Add("Token");
                    DTTbl.Columns.Add("InvNo");
                    DTTbl.Columns.Add("CustomerName");
                    DTTbl.Columns.Add("InvDate");
                    DTTbl.Columns.Add("TotalValue");
                    DTTbl.Columns.Add("StartTime");
                    DTTbl.Columns.Add("EndTime");
                    DTTbl.Columns.Add("Duration");
                    DTTbl.Columns.Add("Gratuity");
                    DTTbl.Columns.Add("InvTranType");
                    DTTbl.Columns.Add("PayMode");
                }

                // Limits rows to the session OrgID, InvType 'WalkIn', InvStatus 'True' and today's
                // date. The date is written as two-digit month, two-digit day and four-digit year,
                // separated by slashes. Rows match only when the stored InvDate compares equal to
                // that exact text.
                string SQLCmd = "SELECT * FROM InvoiceMaster WHERE OrgID LIKE '" + SessionVariables.OrgID + "' AND InvType = 'WalkIn' AND InvStatus = 'True' AND InvDate = '" + DateTime.Now.Date.ToString("MM/dd/yyyy") + "'";
                DataTable OpenInvoices = SQLCEHelper.GetDTRecord(SQLCmd);
                // With no matching rows, the else branch clears flpClosedBills, so the panel shows
                // no tiles instead of stale ones.
                if (OpenInvoices.Rows.Count > 0)
                {
                    for (int i = 0; i < OpenInvoices.Rows.Count; i++)
                    {
                        // One extra Customer query runs for each invoice. When no customer row
                        // matches, for example a walk-in sale with no saved customer, CustomerName
                        // stays empty and the tile's name line is blank.
                        string SQLCmds = "SELECT * FROM Customer WHERE ID LIKE '" + OpenInvoices.Rows[i]["Customer"].ToString() + "'";
                        DataTable CustomerDetails = SQLCEHelper.GetDTRecord(SQLCmds);
                        string CustomerName = "";
                        if (CustomerDetails.Rows.Count > 0)
                            CustomerName = CustomerDetails.Rows[0]["FirstName"].ToString();

                        // Token is always "0", and the start, end and duration values are always
                        // "00:00". These cells carry fixed text, not data from the invoice. The
                        // TotalValue cell gets the invoice's GrandTotal column, not its TotalValue
                        // column.
                        DTTbl.Rows.Add(OpenInvoices.Rows[i]["ID"].ToString(),
                                   OpenInvoices.Rows[i]["Customer"].ToString(),
                                   "0",
                                   OpenInvoices.Rows[i]["InvNo"].ToString(),
                                   CustomerName,
                                   OpenInvoices.Rows[i]["InvDate"].ToString(),
                                   OpenInvoices.Rows[i]["GrandTotal"].ToString(),
                                   "00:00",
                                   "00:00",
                                   "00:00",
                                   OpenInvoices.Rows[i]["Gratuity"].ToString(),
                                   OpenInvoices.Rows[i]["InvTranType"].ToString(),
                                   OpenInvoices.Rows[i]["PayMode"].ToString());
                    }

                    // Removes the previous tiles before adding new ones. Without this, each rebind
                    // would append a second copy of every tile.
                    flpClosedBills.Controls.Clear();
                    for (int i = 0; i < DTTbl.Rows.Count; i++)
                    {
                        // Each tile is a 200 by 150 pixel panel. Its 10 pixel margin spaces the
                        // tiles as the FlowLayoutPanel wraps them into rows.
                        Panel panelBalCount = new Panel();
                        panelBalCount.BackColor = Color.FromArgb(0, 188, 212);
                        panelBalCount.Height = 150;
                        panelBalCount.Width = 200;
                        panelBalCount.BorderStyle = BorderStyle.FixedSingle;
                        panelBalCount.Margin = new System.Windows.Forms.Padding(10);

                        Label TBToken = new Label();
                        // Displays the Token cell, which always holds "0" in this pass.
                        TBToken.Text = DTTbl.Rows[i]["Token"].ToString();
                        TBToken.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                        TBToken.ForeColor = Color.White;
                        TBToken.Location = new System.Drawing.Point(5, 5);
                        TBToken.AutoSize = false;
                        TBToken.Width = 90;
                        TBToken.Height = 15;

                        Label TBName = new Label();
                        // The invoice number is shown on a clickable label. panelViewBill_Click
                        // searches InvoiceMaster using this label's Text, so the text must stay
                        // the bare invoice number.
                        TBName.Text = DTTbl.Rows[i]["InvNo"].ToString();
                        TBName.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                        TBName.Location = new System.Drawing.Point(115, 5);
                        TBName.ForeColor = Color.White;
                        TBName.AutoSize = false;
                        TBName.Width = 90;
                        TBName.Height = 15;
                        TBName.Cursor = Cursors.Hand;
                        TBName.Click += new EventHandler(panelViewBill_Click);
                        

                        // An empty 1 pixel high white label that draws a horizontal divider across
                        // the tile. The other empty labels below do the same at lower heights.
                        Label LNameLine = new Label();
                        LNameLine.Text = "";
                        LNameLine.Location = new System.Drawing.Point(5, 22);
                        LNameLine.BackColor = Color.White;
                        LNameLine.AutoSize = false;
                        LNameLine.Width = 190;
                        LNameLine.Height = 1;

                        Label TBCustomer = new Label();
                        TBCustomer.Text = DTTbl.Rows[i]["CustomerName"].ToString();
                        TBCustomer.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                        TBCustomer.Location = new System.Drawing.Point(20, 27);
                        TBCustomer.ForeColor = Color.White;
                        TBCustomer.AutoSize = false;
                        TBCustomer.Width = 150;
                        TBCustomer.Height = 15;
                        TBCustomer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;

                        Label TBDate = new Label();
                        TBDate.Text = DTTbl.Rows[i]["InvDate"].ToString();
                        TBDate.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                        TBDate.Location = new System.Drawing.Point(15, 50);
                        TBDate.ForeColor = Color.White;
                        TBDate.AutoSize = false;
                        TBDate.Width = 90;
                        TBDate.Height = 15;

                        Label TBAmt = new Label();
                        // Shows the value stored in the TotalValue cell, which holds the invoice's
                        // GrandTotal.
                        TBAmt.Text = DTTbl.Rows[i]["TotalValue"].ToString();
                        TBAmt.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                        TBAmt.Location = new System.Drawing.Point(125, 50);
                        TBAmt.ForeColor = Color.White;
                        TBAmt.AutoSize = false;
                        TBAmt.Width = 90;
                        TBAmt.Height = 15;

                        Label LSection2Line = new Label();
                        LSection2Line.Text = "";
                        LSection2Line.Location = new System.Drawing.Point(5, 70);
                        LSection2Line.BackColor = Color.White;
                        LSection2Line.AutoSize = false;
                        LSection2Line.Width = 190;
                        LSection2Line.Height = 1;

                        Label TBStTime = new Label();
                        TBStTime.Text = DTTbl.Rows[i]["StartTime"].ToString();
                        TBStTime.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                        TBStTime.Location = new System.Drawing.Point(5, 75);
                        TBStTime.ForeColor = Color.White;
                        TBStTime.AutoSize = false;
                        TBStTime.Width = 60;
                        TBStTime.Height = 15;


                        Label TBEdTime = new Label();
                        TBEdTime.Text = DTTbl.Rows[i]["EndTime"].ToString();
                        TBEdTime.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                        TBEdTime.Location = new System.Drawing.Point(70, 75);
                        TBEdTime.ForeColor = Color.White;
                        TBEdTime.AutoSize = false;
                        TBEdTime.Width = 60;
                        TBEdTime.Height = 15;


                        Label TBDuration = new Label();
                        TBDuration.Text = DTTbl.Rows[i]["Duration"].ToString();
                        TBDuration.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                        TBDuration.Location = new System.Drawing.Point(140, 75);
                        TBDuration.ForeColor = Color.White;
                        TBDuration.AutoSize = false;
                        TBDuration.Width = 60;
                        TBDuration.Height = 15;

                        Label LRefundLabel = new Label();
                        LRefundLabel.Text = "";
                        LRefundLabel.Location = new System.Drawing.Point(5, 90);
                        LRefundLabel.BackColor = Color.White;
                        LRefundLabel.AutoSize = false;
                        LRefundLabel.Width = 190;
                        LRefundLabel.Height = 1;

                        Label TBGratuity = new Label();
                        // Despite its name, this label shows the InvTranType value, not the
                        // Gratuity cell.
                        TBGratuity.Text = DTTbl.Rows[i]["InvTranType"].ToString();
                        TBGratuity.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                        TBGratuity.Location = new System.Drawing.Point(20, 100);
                        TBGratuity.ForeColor = Color.White;
                        TBGratuity.AutoSize = false;
                        TBGratuity.Width = 150;
                        TBGratuity.Height = 15;
                        TBGratuity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;

                        Label LGratuityLabel = new Label();
                        LGratuityLabel.Text = "";
                        LGratuityLabel.Location = new System.Drawing.Point(5, 120);
                        LGratuityLabel.BackColor = Color.White;
                        LGratuityLabel.AutoSize = false;
                        LGratuityLabel.Width = 190;
                        LGratuityLabel.Height = 2;

                        // Turns the PayMode code into text. "0" gives CASH, "1" CHEQUE, "2" CARD,
                        // "3" GIFT CARD, "4" STORE CREDIT and "5" COMPOSITE. Any other value,
                        // including an empty one, gives "UNSPECIFIED !". For example, a PayMode of
                        // 2 shows as "Pay Mode : CARD".
                        string type = DTTbl.Rows[i]["PayMode"].ToString() == "0" ? "CASH" : DTTbl.Rows[i]["PayMode"].ToString() == "1" ? "CHEQUE" : DTTbl.Rows[i]["PayMode"].ToString() == "2" ? "CARD" : DTTbl.Rows[i]["PayMode"].ToString() == "3" ? "GIFT CARD" : DTTbl.Rows[i]["PayMode"].ToString() == "4" ? "STORE CREDIT" : DTTbl.Rows[i]["PayMode"].ToString() == "5" ? "COMPOSITE" : "UNSPECIFIED !";

                        Label TBGratuityLabel = new Label();
                        TBGratuityLabel.Text = "Pay Mode : " + type;
                        TBGratuityLabel.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                        TBGratuityLabel.ForeColor = Color.White;
                        TBGratuityLabel.Location = new System.Drawing.Point(5, 125);
                        TBGratuityLabel.AutoSize = false;
                        TBGratuityLabel.Width = 100;
                        TBGratuityLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;

                        Button btnViewModify = new Button();
                        btnViewModify.FlatStyle = FlatStyle.Flat;
                        btnViewModify.BackColor = Color.Transparent;
                        btnViewModify.Text = "";
                        btnViewModify.Height = 25;
                        btnViewModify.Width = 25;
                        btnViewModify.Location = new System.Drawing.Point(150, 125);
                        // Image.FromFile resolves this path against the current working directory.
                        // If the file cannot be loaded, the exception goes to the method's catch,
                        // which shows the message and stops building tiles at this one.
                        btnViewModify.BackgroundImage = Image.FromFile("Other/GranSec.png");
                        btnViewModify.BackgroundImageLayout = ImageLayout.Stretch;
                        GraphicsPath buttonPath1 = new GraphicsPath();
                        buttonPath1.AddEllipse(0, 0, 25, 25);
                        btnViewModify.Region = new Region(buttonPath1);

                        Button btnModify = new Button();
                        btnModify.Text = "Print";
                        // The button's Name holds the invoice ID, not its number.
                        // panelCloseBill_Click reads it back from Name and converts it to an
                        // integer for PrintFinal.
                        btnModify.Name = DTTbl.Rows[i]["ID"].ToString();
                        btnModify.FlatStyle = FlatStyle.Flat;
                        btnModify.FlatAppearance.BorderColor = Color.MediumOrchid;
                        btnModify.FlatAppearance.BorderSize = 1;
                        btnModify.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                        btnModify.Location = new System.Drawing.Point(140, 125);
                        btnModify.ForeColor = Color.White;
                        btnModify.AutoSize = false;
                        btnModify.Width = 50;
                        btnModify.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
                        btnModify.Cursor = Cursors.Hand;
                        // Every Print button on a tile shares one handler. The handler tells tiles
                        // apart only through the clicked button's Name.
                        btnModify.Click += new EventHandler(panelCloseBill_Click);

                        btnViewModify.Click += new EventHandler(btnGratuitySection_Click);

                        // Child controls are added in a fixed order. Controls added earlier sit
                        // above later ones wherever they overlap.
                        panelBalCount.Controls.Add(TBToken);
                        panelBalCount.Controls.Add(TBName);
                        panelBalCount.Controls.Add(LNameLine);
                        panelBalCount.Controls.Add(TBCustomer);
                        panelBalCount.Controls.Add(TBDate);
                        panelBalCount.Controls.Add(TBAmt);
                        panelBalCount.Controls.Add(LSection2Line);
                        panelBalCount.Controls.Add(TBStTime);
                        panelBalCount.Controls.Add(TBEdTime);
                        panelBalCount.Controls.Add(TBDuration);
                        panelBalCount.Controls.Add(LRefundLabel);
                        panelBalCount.Controls.Add(TBGratuity);
                        panelBalCount.Controls.Add(LGratuityLabel);
                        panelBalCount.Controls.Add(TBGratuityLabel);
                        panelBalCount.Controls.Add(btnModify);

                        // Adding to the FlowLayoutPanel places the tile after the existing ones.
                        // AutoScroll, set in the designer, adds a scrollbar when the tiles do not
                        // fit.
                        flpClosedBills.Controls.Add(panelBalCount);
                    }

                    // Empties DTTbl so the second pass starts with no rows. Without this, every
                    // status 'True' invoice would also appear as a tile in the open panel.
                    DTTbl.Rows.Clear();
                }
                else
                {
                    flpClosedBills.Controls.Clear();
                }

                // Same filters as the first query, except InvStatus 'False'. These rows become
                // tiles with an Open button in flpOpenBills.
                string SQLCmdNot = "SELECT * FROM InvoiceMaster WHERE OrgID LIKE '" + SessionVariables.OrgID + "' AND InvType = 'WalkIn' AND InvStatus = 'False' AND InvDate = '" + DateTime.Now.Date.ToString("MM/dd/yyyy") + "'";
                DataTable OpenInvoicesNot = SQLCEHelper.GetDTRecord(SQLCmdNot);
                if (OpenInvoicesNot.Rows.Count > 0)
                {
                    for (int i = 0; i < OpenInvoicesNot.Rows.Count; i++)
                    {
                        // Looks up the customer's first name for each invoice in this pass. A
                        // missing customer row again leaves the name empty.
                        string SQLCmds = "SELECT * FROM Customer WHERE ID LIKE '" + OpenInvoicesNot.Rows[i]["Customer"].ToString() + "'";
                        DataTable CustomerDetails = SQLCEHelper.GetDTRecord(SQLCmds);
                        string CustomerName = "";
                        if (CustomerDetails.Rows.Count > 0)
                            CustomerName = CustomerDetails.Rows[0]["FirstName"].ToString();

                        DTTbl.Rows.Add(OpenInvoicesNot.Rows[i]["ID"].ToString(),
                                   OpenInvoicesNot.Rows[i]["Customer"].ToString(),
                                   "0",
                                   OpenInvoicesNot.Rows[i]["InvNo"].ToString(),
                                   CustomerName,
                                   OpenInvoicesNot.Rows[i]["InvDate"].ToString(),
                                   OpenInvoicesNot.Rows[i]["GrandTotal"].ToString(),
                                   "00:00",
                                   "00:00",
                                   "00:00",
                                   OpenInvoicesNot.Rows[i]["Gratuity"].ToString(),
                                   OpenInvoicesNot.Rows[i]["InvTranType"].ToString(),
                                   OpenInvoicesNot.Rows[i]["PayMode"].ToString());
                    }

                    // Clears only the open-bill panel. The tiles just built in flpClosedBills are
                    // not touched.
                    flpOpenBills.Controls.Clear();
                    for (int i = 0; i < DTTbl.Rows.Count; i++)
                    {
                        Panel panelBalCount = new Panel();
                        panelBalCount.BackColor = Color.FromArgb(0, 188, 212);
                        panelBalCount.Height = 150;
                        panelBalCount.Width = 200;
                        panelBalCount.BorderStyle = BorderStyle.FixedSingle;
                        panelBalCount.Margin = new System.Windows.Forms.Padding(10);

                        Label TBToken = new Label();
                        TBToken.Text = DTTbl.Rows[i]["Token"].ToString();
                        TBToken.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                        TBToken.ForeColor = Color.White;
                        TBToken.Location = new System.Drawing.Point(5, 5);
                        TBToken.AutoSize = false;
                        TBToken.Width = 90;
                        TBToken.Height = 15;

                        // In this pass the invoice-number label has no click handler, so an open
                        // tile cannot be opened for viewing from its number. Only its Open button
                        // reacts to a click.
                        Label TBName = new Label();
                        TBName.Text = DTTbl.Rows[i]["InvNo"].ToString();
                        TBName.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                        TBName.Location = new System.Drawing.Point(115, 5);
                        TBName.ForeColor = Color.White;
                        TBName.AutoSize = false;
                        TBName.Width = 90;
                        TBName.Height = 15;

                        Label LNameLine = new Label();
                        LNameLine.Text = "";
                        LNameLine.Location = new System.Drawing.Point(5, 22);
                        LNameLine.BackColor = Color.White;
                        LNameLine.AutoSize = false;
                        LNameLine.Width = 190;
                        LNameLine.Height = 1;

                        Label TBCustomer = new Label();
                        TBCustomer.Text = DTTbl.Rows[i]["CustomerName"].ToString();
                        TBCustomer.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                        TBCustomer.Location = new System.Drawing.Point(20, 27);
                        TBCustomer.ForeColor = Color.White;
                        TBCustomer.AutoSize = false;
                        TBCustomer.Width = 150;
                        TBCustomer.Height = 15;
                        TBCustomer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;

                        Label TBDate = new Label();
                        TBDate.Text = DTTbl.Rows[i]["InvDate"].ToString();
                        TBDate.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                        TBDate.Location = new System.Drawing.Point(15, 50);
                        TBDate.ForeColor = Color.White;
                        TBDate.AutoSize = false;
                        TBDate.Width = 90;
                        TBDate.Height = 15;

                        Label TBAmt = new Label();
                        TBAmt.Text = DTTbl.Rows[i]["TotalValue"].ToString();
                        TBAmt.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                        TBAmt.Location = new System.Drawing.Point(125, 50);
                        TBAmt.ForeColor = Color.White;
                        TBAmt.AutoSize = false;
                        TBAmt.Width = 90;
                        TBAmt.Height = 15;

                        Label LSection2Line = new Label();
                        LSection2Line.Text = "";
                        LSection2Line.Location = new System.Drawing.Point(5, 70);
                        LSection2Line.BackColor = Color.White;
                        LSection2Line.AutoSize = false;
                        LSection2Line.Width = 190;
                        LSection2Line.Height = 1;

                        Label TBStTime = new Label();
                        TBStTime.Text = DTTbl.Rows[i]["StartTime"].ToString();
                        TBStTime.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                        TBStTime.Location = new System.Drawing.Point(5, 75);
                        TBStTime.ForeColor = Color.White;
                        TBStTime.AutoSize = false;
                        TBStTime.Width = 60;
                        TBStTime.Height = 15;


                        Label TBEdTime = new Label();
                        TBEdTime.Text = DTTbl.Rows[i]["EndTime"].ToString();
                        TBEdTime.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                        TBEdTime.Location = new System.Drawing.Point(70, 75);
                        TBEdTime.ForeColor = Color.White;
                        TBEdTime.AutoSize = false;
                        TBEdTime.Width = 60;
                        TBEdTime.Height = 15;


                        Label TBDuration = new Label();
                        TBDuration.Text = DTTbl.Rows[i]["Duration"].ToString();
                        TBDuration.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                        TBDuration.Location = new System.Drawing.Point(140, 75);
                        TBDuration.ForeColor = Color.White;
                        TBDuration.AutoSize = false;
                        TBDuration.Width = 60;
                        TBDuration.Height = 15;

                        Label LRefundLabel = new Label();
                        LRefundLabel.Text = "";
                        LRefundLabel.Location = new System.Drawing.Point(5, 90);
                        LRefundLabel.BackColor = Color.White;
                        LRefundLabel.AutoSize = false;
                        LRefundLabel.Width = 190;
                        LRefundLabel.Height = 1;

                        Label TBGratuity = new Label();
                        TBGratuity.Text = DTTbl.Rows[i]["InvTranType"].ToString();
                        TBGratuity.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                        TBGratuity.Location = new System.Drawing.Point(20, 100);
                        TBGratuity.ForeColor = Color.White;
                        TBGratuity.AutoSize = false;
                        TBGratuity.Width = 150;
                        TBGratuity.Height = 15;
                        TBGratuity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;

                        Label LGratuityLabel = new Label();
                        LGratuityLabel.Text = "";
                        LGratuityLabel.Location = new System.Drawing.Point(5, 120);
                        LGratuityLabel.BackColor = Color.White;
                        LGratuityLabel.AutoSize = false;
                        LGratuityLabel.Width = 190;
                        LGratuityLabel.Height = 2;

                        // Uses the same code-to-text mapping as the first pass. A PayMode of "5",
                        // for example, shows as "Pay Mode : COMPOSITE".
                        string type = DTTbl.Rows[i]["PayMode"].ToString() == "0" ? "CASH" : DTTbl.Rows[i]["PayMode"].ToString() == "1" ? "CHEQUE" : DTTbl.Rows[i]["PayMode"].ToString() == "2" ? "CARD" : DTTbl.Rows[i]["PayMode"].ToString() == "3" ? "GIFT CARD" : DTTbl.Rows[i]["PayMode"].ToString() == "4" ? "STORE CREDIT" : DTTbl.Rows[i]["PayMode"].ToString() == "5" ? "COMPOSITE" : "UNSPECIFIED !";

                        Label TBGratuityLabel = new Label();
                        TBGratuityLabel.Text = "Pay Mode : " + type;
                        TBGratuityLabel.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                        TBGratuityLabel.ForeColor = Color.White;
                        TBGratuityLabel.Location = new System.Drawing.Point(5, 125);
                        TBGratuityLabel.AutoSize = false;
                        TBGratuityLabel.Width = 100;
                        TBGratuityLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;

                        // The Open button stores the invoice ID in its Name, in the same way as
                        // the Print button, but it routes to panelOpenBill_Click instead.
                        Button btnModify = new Button();
                        btnModify.Text = "Open";
                        btnModify.Name = DTTbl.Rows[i]["ID"].ToString();
                        btnModify.FlatStyle = FlatStyle.Flat;
                        btnModify.FlatAppearance.BorderColor = Color.MediumOrchid;
                        btnModify.FlatAppearance.BorderSize = 1;
                        btnModify.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                        btnModify.Location = new System.Drawing.Point(140, 125);
                        btnModify.ForeColor = Color.White;
                        btnModify.AutoSize = false;
                        btnModify.Width = 50;
                        btnModify.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
                        btnModify.Cursor = Cursors.Hand;
                        btnModify.Click += new EventHandler(panelOpenBill_Click);

                        panelBalCount.Controls.Add(TBToken);
                        panelBalCount.Controls.Add(TBName);
                        panelBalCount.Controls.Add(LNameLine);
                        panelBalCount.Controls.Add(TBCustomer);
                        panelBalCount.Controls.Add(TBDate);
                        panelBalCount.Controls.Add(TBAmt);
                        panelBalCount.Controls.Add(LSection2Line);
                        panelBalCount.Controls.Add(TBStTime);
                        panelBalCount.Controls.Add(TBEdTime);
                        panelBalCount.Controls.Add(TBDuration);
                        panelBalCount.Controls.Add(LRefundLabel);
                        panelBalCount.Controls.Add(TBGratuity);
                        panelBalCount.Controls.Add(LGratuityLabel);
                        panelBalCount.Controls.Add(TBGratuityLabel);
                        panelBalCount.Controls.Add(btnModify);

                        // Each open tile is added to flpOpenBills in the order the rows came back
                        // from the query.
                        flpOpenBills.Controls.Add(panelBalCount);
                    }

                    // Clearing the rows here leaves DTTbl empty. The table is local, so it is
                    // released when the method returns.
                    DTTbl.Rows.Clear();
                }
                else
                {
                    // No status 'False' invoices today means the open panel is emptied.
                    flpOpenBills.Controls.Clear();
                }
            }
            catch (Exception ex)
            {
                // Database, image-file and conversion errors all end up here. The user sees the
                // exception's message in an alert box titled "Error".
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        /// <summary>
        /// Attached to the round image button created for each status 'True' tile. Its body is
        /// empty, so a click on that button has no effect.
        /// </summary>
        public void btnGratuitySection_Click(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Prints the receipt for the tile whose Print button was clicked. The invoice ID held in
        /// the button's Name is copied to SessionVariables.PrintInvCode and then passed to
        /// PrintFinal. If Name is not a valid integer, Convert.ToInt32 throws and the empty catch
        /// swallows it, so nothing is printed and no message appears. Errors raised while rendering
        /// or printing are swallowed in the same way.
        /// </summary>
        protected void panelCloseBill_Click(object sender, EventArgs e)
        {
            try
            {
                Button selectedPanel = sender as Button;
                SessionVariables.PrintInvCode = selectedPanel.Name;

                string InvNo = selectedPanel.Name;
                PrintFinal(Convert.ToInt32(InvNo));
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Opens the invoice viewer for a clicked invoice-number label. It looks up InvoiceMaster
        /// by the label's text and stores the first matching row's ID in PrintInvCode before
        /// showing ViewInv modally. With no match, an alert reports that the invoice was not found.
        /// </summary>
        protected void panelViewBill_Click(object sender, EventArgs e)
        {
            try
            {
                Label selectedPanel = sender as Label;

                // LIKE with no wildcard characters acts as an equality test. Any % or _ inside the
                // invoice number would act as a pattern character, and several rows could then
                // match. Only row 0 is used.
                string SQLCmd = "SELECT * FROM InvoiceMaster WHERE InvNo LIKE '" + selectedPanel.Text + "'";
                DataTable Invoices = SQLCEHelper.GetDTRecord(SQLCmd);
                if (Invoices.Rows.Count > 0)
                {
                    SessionVariables.PrintInvCode = Invoices.Rows[0]["ID"].ToString();
                    var ViewBtn = new ViewInv();
                    ViewBtn.ShowDialog();
                }
                else
                {
                    AlnorexGlobleMth.ShowAlertBox("Error", "Invoice ID Not Found");
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Resumes an unfinished invoice in the sales screen. The invoice ID goes into
        /// SessionVariables.InvID and ItemCart is set to "PendingCart" before SaleFrontPage is
        /// created, so both values are in place when that form starts. This tab is then closed, an
        /// existing SaleFrontPage is hidden through the shared helper, and a new one is shown.
        /// </summary>
        protected void panelOpenBill_Click(object sender, EventArgs e)
        {
            try
            {
                Button selectedBtn = sender as Button;
                string InvNo = selectedBtn.Name;
                SessionVariables.InvID = InvNo;
                SessionVariables.ItemCart = "PendingCart";
                // Close runs before the new sales form is created. The rest of the handler still
                // runs afterwards, because closing does not end the current method.
                this.Close();
                AlnorexGlobleMth.HideExistingOpenForm("SaleFrontPage");
                var SaleFrontPage = new SaleFrontPage();
                SaleFrontPage.Show();
            }
            catch (Exception)
            {
            }

        }

        /// <summary>
        /// Builds and prints the receipt report in the same way as PrintFinal, but the invoice ID
        /// and barcode text are literal values instead of a parameter. It does not set
        /// ProcessingMode.
        /// </summary>
        protected void Print(object sender, EventArgs e)
        {
            reportViewer1.LocalReport.ReportPath = @"RDLCReports\InvSendPrint.rdlc";



            reportViewer1.LocalReport.EnableExternalImages = true;
            SendPrint Printds = GetComData();
            SendPrint Invoiceds = GetInvData("163");
            SendPrint InvoiceDetailds = GetInvDetailData("163");
            SendPrint Barcodeds = PrintBarcode("00000163");
            SendPrint VantivCardDetailds;
            VantivCardDetailds = PrintCardData("163");

            // Each builder returns its own SendPrint instance, and each fills only one named
            // table. The Tables[n] index chosen here therefore has to be the position of that
            // named table, 0 for CompanyDetails up to 4 for CardData. Otherwise the report
            // receives an empty table.
            ReportDataSource CompDetails = new ReportDataSource("DataSet1", Printds.Tables[0]);
            ReportDataSource HeadTables = new ReportDataSource("DataSet2", Invoiceds.Tables[1]);
            ReportDataSource DetailTable = new ReportDataSource("DataSet3", InvoiceDetailds.Tables[2]);
            ReportDataSource BarcodeTable = new ReportDataSource("DataSet4", Barcodeds.Tables[3]);
            ReportDataSource VantivCardTable = new ReportDataSource("DataSet5", VantivCardDetailds.Tables[4]);

            // Clearing first stops data sources from an earlier print staying bound alongside the
            // new ones.
            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Add(CompDetails  );
            reportViewer1.LocalReport.DataSources.Add(HeadTables);
            reportViewer1.LocalReport.DataSources.Add(DetailTable);
            reportViewer1.LocalReport.DataSources.Add(BarcodeTable);
            reportViewer1.LocalReport.DataSources.Add(VantivCardTable);

            // Export must fill streams before Print reads them, and pageIndex must be 0 so that
            // printing starts at the first rendered page.
            Export(reportViewer1.LocalReport);
            pageIndex = 0;
            Print();
        }

        /// <summary>
        /// Renders and prints the receipt for the invoice whose InvoiceMaster ID is MID. The five
        /// builders read the company, invoice header, line items, QR image and card payment rows.
        /// Each result is bound under the dataset name the RDLC file expects, DataSet1 to DataSet5.
        /// The report is then exported to EMF page streams and sent to the default printer.
        /// </summary>
        private void PrintFinal(int MID)
        {
            // Local mode makes reportViewer1 use the RDLC file and the data sources supplied here.
            reportViewer1.ProcessingMode = ProcessingMode.Local;
            
            // A relative path, resolved against the current working directory when the report is
            // processed.
            reportViewer1.LocalReport.ReportPath = @"RDLCReports\InvSendPrint.rdlc";
            
            // Needed because the company logo reaches the report as a file path built in
            // GetComData. External images are not loaded unless this is enabled.
            reportViewer1.LocalReport.EnableExternalImages = true;
            
            SendPrint Printds = GetComData();
            
            SendPrint Invoiceds = GetInvData(MID.ToString());
            
            SendPrint InvoiceDetailds = GetInvDetailData(MID.ToString());
            
            // The QR code encodes the invoice number returned by GetInvNo for this ID, not the
            // numeric ID itself.
            SendPrint Barcodeds = PrintBarcode(AlnorexGlobleMth.GetInvNo(MID));
            
            SendPrint VantivCardDetailds;
            
            // Card rows are looked up from the invoice ID. PrintCardData converts it back into an
            // invoice number for the digital-payment tables.
            VantivCardDetailds = PrintCardData(MID.ToString());

            // These names must match the dataset names defined in the RDLC file. A name the report
            // does not know is left unbound.
            ReportDataSource CompDetails = new ReportDataSource("DataSet1", Printds.Tables[0]);
            ReportDataSource HeadTables = new ReportDataSource("DataSet2", Invoiceds.Tables[1]);
            ReportDataSource DetailTable = new ReportDataSource("DataSet3", InvoiceDetailds.Tables[2]);
            ReportDataSource BarcodeTable = new ReportDataSource("DataSet4", Barcodeds.Tables[3]);
            ReportDataSource VantivCardTable = new ReportDataSource("DataSet5", VantivCardDetailds.Tables[4]);


            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Add(CompDetails);
            reportViewer1.LocalReport.DataSources.Add(HeadTables);
            reportViewer1.LocalReport.DataSources.Add(DetailTable);
            reportViewer1.LocalReport.DataSources.Add(BarcodeTable);
            reportViewer1.LocalReport.DataSources.Add(VantivCardTable);

            // Rendering happens here, before any printer is involved. If no pages are produced,
            // Print returns without doing anything.
            Export(reportViewer1.LocalReport);
            pageIndex = 0;
            Print();
        }


        #region -- Print Fuctions --     

        /// <summary>
        /// Builds the CompanyDetails row that forms the receipt header. It follows Company to its
        /// registered Address row, then that address to its Contact row. A row is added only when
        /// all three lookups find data, so any missing link leaves the table empty and the header
        /// blank.
        /// </summary>
        private SendPrint GetComData()
        {
            using (SendPrint ds = new SendPrint())
            {
                var tbl = ds.Tables["CompanyDetails"];

                // The Company row is chosen by the literal ID written into this query, not by the
                // session organisation.
                string SQLCmd = "SELECT * FROM Company WHERE ID LIKE '" + "28" + "'";
                DataTable CompDetails = SQLCEHelper.GetDTRecord(SQLCmd);
                if (CompDetails.Rows.Count > 0)
                {
                    // The RegisteredAddress column of Company holds the ID of the Address row.
                    var SQLCmdRegAdd = "SELECT * FROM Address WHERE ID LIKE '" + CompDetails.Rows[0]["RegisteredAddress"].ToString() + "'";
                    DataTable MainAdd = SQLCEHelper.GetDTRecord(SQLCmdRegAdd);
                    if (MainAdd.Rows.Count > 0)
                    {
                        // The Contact row is found through the address's ContactID. It supplies
                        // only the first mobile number.
                        var SQLCmdDelAdd = "SELECT * FROM Contact WHERE ID LIKE '" + MainAdd.Rows[0]["ContactID"].ToString() + "'";
                        DataTable ContDels = SQLCEHelper.GetDTRecord(SQLCmdDelAdd);
                        if (ContDels.Rows.Count > 0)
                        {
                            // StartupPath is joined to the stored image value with no separator
                            // added. The stored value must begin with a path separator for the
                            // result to form a valid path.
                            string GetImg = Application.StartupPath + CompDetails.Rows[0]["Image"].ToString();

                            // Ten values are added by position: image path, company name, two
                            // address lines, city, state, mobile number, country, zip code and
                            // TINNo. The order must follow the CompanyDetails table's columns.
                            tbl.Rows.Add(GetImg,
                                      CompDetails.Rows[0]["CompanyName"].ToString(),
                                      MainAdd.Rows[0]["Address1"].ToString(),
                                      MainAdd.Rows[0]["Address2"].ToString(),
                                      MainAdd.Rows[0]["City"].ToString(),
                                      MainAdd.Rows[0]["State"].ToString(),
                                      ContDels.Rows[0]["MobileNo1"].ToString(), 
                                      MainAdd.Rows[0]["Country"].ToString(), 
                                      MainAdd.Rows[0]["ZipCode"].ToString(),  
                                      CompDetails.Rows[0]["TINNo"].ToString());
                        }
                    }
                }

                return ds;
            }
        }

        /// <summary>
        /// Builds the single InvoicePrint row for invoice ID MID. It resolves the customer and
        /// cashier names, turns PayMode into text and copies the money and time fields. If no
        /// invoice matches, the table stays empty.
        /// </summary>
        private SendPrint GetInvData(string MID)
        {
            using (SendPrint ds = new SendPrint())
            {
                var tbl = ds.Tables["InvoicePrint"];

                string SQLCmd = "SELECT * FROM InvoiceMaster WHERE ID LIKE '" + MID + "'";
                DataTable CompDetails = SQLCEHelper.GetDTRecord(SQLCmd);
                if (CompDetails.Rows.Count > 0)
                {
                    string CustName = "";
                    string CashName = "";

                    // The name on the receipt falls back in three steps. First comes the
                    // customer's FirstName. If there is no customer row, the EmployeePurchase row
                    // for this invoice gives an employee ID, and the cashier-name helper turns it
                    // into a name. If that row is missing too, the invoice's InvType text is used,
                    // for example "WalkIn".
                    var SQLCmdRegAdd = "SELECT * FROM Customer WHERE ID LIKE '" + CompDetails.Rows[0]["Customer"].ToString() + "'";
                    DataTable MainAdd = SQLCEHelper.GetDTRecord(SQLCmdRegAdd);
                    if (MainAdd.Rows.Count > 0)
                        CustName = MainAdd.Rows[0]["FirstName"].ToString();
                    else
                    {
                        var SQLCmds = "SELECT * FROM EmployeePurchase WHERE InvID='" + CompDetails.Rows[0]["ID"].ToString() + "'";
                        DataTable MainAdd1 = SQLCEHelper.GetDTRecord(SQLCmds);
                        if (MainAdd1.Rows.Count > 0)
                            CustName = AlnorexGlobleMth.GetCashierName(Convert.ToInt32(MainAdd1.Rows[0]["EmpID"].ToString()));
                        else
                            CustName = CompDetails.Rows[0]["InvType"].ToString();
                    }

                    // The cashier's FirstName comes from Employee, matched on the invoice's
                    // Cashier column. It stays empty if there is no such employee.
                    var SQLCmdCash = "SELECT * FROM Employee WHERE ID LIKE '" + CompDetails.Rows[0]["Cashier"].ToString() + "'";
                    DataTable CashierName = SQLCEHelper.GetDTRecord(SQLCmdCash);
                    if (CashierName.Rows.Count > 0)
                        CashName = CashierName.Rows[0]["FirstName"].ToString();

                    string type = "";
                    // Codes 0 to 3 have their own labels. Every other value, including 4 and 5 and
                    // an empty one, prints as "Composite". This differs from the tiles: an invoice
                    // with PayMode 4 shows STORE CREDIT on its tile but Composite on the receipt.
                    switch (CompDetails.Rows[0]["PayMode"].ToString())
                    {
                        case "0": //Cash
                            type = "Cash";
                            break;
                        case "1": // Cheque
                            type = "Cheque";
                            break;
                        case "2": // Card
                            type = "Card";
                            break;
                        case "3": // Gift Card
                            type = "Gift Card";
                            break;
                        default:
                            type = "Composite";
                            break;
                    }

                    // Fourteen values are added by position, in the order of the InvoicePrint
                    // table's columns. Tendered and Returned are copied as stored, with no
                    // arithmetic done here.
                    tbl.Rows.Add(CustName,
                               CashName,
                               CompDetails.Rows[0]["InvDate"].ToString(),
                               CompDetails.Rows[0]["InvNo"].ToString(),
                               CompDetails.Rows[0]["TotalValue"].ToString(),
                               CompDetails.Rows[0]["GrandTotal"].ToString(),
                               CompDetails.Rows[0]["TaxValue"].ToString(),
                               CompDetails.Rows[0]["DiscountValue"].ToString(),
                               CompDetails.Rows[0]["Gratuity"].ToString(),
                               CompDetails.Rows[0]["InvTime"].ToString(),
                               CompDetails.Rows[0]["InvTranType"].ToString(),
                               CompDetails.Rows[0]["Tendered"].ToString(),
                               CompDetails.Rows[0]["Returned"].ToString(),
                               type);
                }

                return ds;
            }
        }

        /// <summary>
        /// Builds one InvoiceDetails report row for each line item of invoice MID, carrying the
        /// item name, quantity, unit value and line total. A line is still added when its item
        /// cannot be found, with an empty name.
        /// </summary>
        private SendPrint GetInvDetailData(string MID)
        {
            using (SendPrint ds = new SendPrint())
            {
                var tbl = ds.Tables["InvoiceDetails"];

                string SQLCmd = "SELECT * FROM InvoiceDetails WHERE InvID LIKE '" + MID + "'";
                DataTable InvDetails = SQLCEHelper.GetDTRecord(SQLCmd);
                if (InvDetails.Rows.Count > 0)
                {
                    for (int i = 0; i < InvDetails.Rows.Count; i++)
                    {
                        string ItmName = "";

                        // An ItemID of "0", "00" or "000" means the line has no catalogue item, so
                        // the name stored on the line itself is used. Any other ID, such as "12",
                        // is looked up in the Item table instead.
                        if (InvDetails.Rows[i]["ItemID"].ToString() == "0" || InvDetails.Rows[i]["ItemID"].ToString() == "00" || InvDetails.Rows[i]["ItemID"].ToString() == "000")
                        {
                            ItmName = InvDetails.Rows[i]["ItemName"].ToString();
                        }
                        else
                        {
                            // One Item query runs for each catalogue line. The name comes from the
                            // first matching row.
                            var SQLCmdProd = "SELECT * FROM Item WHERE ID LIKE '" + InvDetails.Rows[i]["ItemID"].ToString() + "'";
                            DataTable GetItm = SQLCEHelper.GetDTRecord(SQLCmdProd);
                            if (GetItm.Rows.Count > 0)
                                ItmName = GetItm.Rows[0]["Name"].ToString();
                        }

                        tbl.Rows.Add(ItmName,
                               InvDetails.Rows[i]["Qty"].ToString(),
                               InvDetails.Rows[i]["UnitValue"].ToString(),
                               InvDetails.Rows[i]["TotalValue"].ToString());
                    }
                }

                return ds;
            }
        }

        /// <summary>
        /// Builds the QRCode table with one row holding PNG bytes of a QR code that encodes InvNo.
        /// The report reads this image from the byte column.
        /// </summary>
        private SendPrint PrintBarcode(string InvNo)
        {
            using (SendPrint ds = new SendPrint())
            {
                var tbl = ds.Tables["QRCode"];

                string qrCodeText = InvNo;
                QRCodeGenerator qrGenerator = new QRCodeGenerator();
                // QRCoder builds the code with error-correction level Q, one of the four QR
                // levels, which lets damaged codes still be read.
                QRCode qrCode = new QRCode(qrGenerator.CreateQrCode(qrCodeText, QRCodeGenerator.ECCLevel.Q));
                System.Web.UI.WebControls.Image imgBarCode = new System.Web.UI.WebControls.Image();
                imgBarCode.Height = 150;
                imgBarCode.Width = 150;

                // GetGraphic(20) draws each QR module as a 20 by 20 pixel square. The bitmap is
                // disposed once its PNG bytes have been copied out.
                using (Bitmap bitMap = qrCode.GetGraphic(20))
                {
                    using (MemoryStream ms = new MemoryStream())
                    {
                        // The bitmap is encoded as PNG into memory, and ToArray copies the bytes.
                        // The row stores that array directly.
                        bitMap.Save(ms, ImageFormat.Png);
                        byte[] byteImage = ms.ToArray();
                        imgBarCode.ImageUrl = "data:image/png;base64," + Convert.ToBase64String(byteImage);
                        tbl.Rows.Add(byteImage);
                    }
                }

                return ds;
            }
        }

        /// <summary>
        /// Builds the CardData rows for invoice MID. The digital-payment tables are read only when
        /// at least one InvPayment row exists, and PayType always comes from the first payment row.
        /// Which table is used depends on the value returned by GetPayMode. With no payment rows,
        /// the table stays empty and the report shows no card section.
        /// </summary>
        private SendPrint PrintCardData(string MID)
        {
            using (SendPrint ds = new SendPrint())
            {
                var tbl = ds.Tables["CardData"];

                string SQLCmdV = "";
                string SQLCmdPaytype = "SELECT * FROM InvPayment WHERE InvID LIKE '" + MID + "' ";
                DataTable InvDetailsP = SQLCEHelper.GetDTRecord(SQLCmdPaytype);
                if (InvDetailsP.Rows.Count > 0)
                {
                    // When GetPayMode returns the literal compared here, card rows come from this
                    // table, matched on InvCode against the invoice number. Each row supplies its
                    // own gift card balance and transaction type.
                    if (AlnorexGlobleMth.GetPayMode() == "Vantiv")
                    {
                        SQLCmdV = "SELECT * FROM InvoiceDigitalPayment_Vantiv WHERE  InvCode LIKE '" + AlnorexGlobleMth.GetInvNo(Convert.ToInt32(MID)) + "'";
                        DataTable dtinvstatus = SQLCEHelper.GetDTRecord(SQLCmdV);
                        if (dtinvstatus.Rows.Count > 0)
                        {
                            for (int i = 0; i < dtinvstatus.Rows.Count; i++)
                            {
                                tbl.Rows.Add(dtinvstatus.Rows[i]["InvAmt"].ToString(),
                                    dtinvstatus.Rows[i]["CardType"].ToString(),
                                    dtinvstatus.Rows[i]["CardNo"].ToString(),
                                    dtinvstatus.Rows[i]["CardExpDate"].ToString(),
                                    dtinvstatus.Rows[i]["CardHolderName"].ToString(),
                                    dtinvstatus.Rows[i]["RefNo"].ToString(),
                                    dtinvstatus.Rows[i]["GCBalance"].ToString(),
                                    dtinvstatus.Rows[i]["TranType"].ToString(),InvDetailsP.Rows[0]["PayType"].ToString());                                
                            }
                        }
                    }
                    else
                    {
                        // In every other payment mode, rows come from InvoiceDigitalPayment, with
                        // its InvID column compared to the invoice number. The gift card balance
                        // is fixed at "0.0" and the transaction type at a single space.
                        SQLCmdV = "SELECT * FROM InvoiceDigitalPayment WHERE  InvID LIKE '" + AlnorexGlobleMth.GetInvNo(Convert.ToInt32(MID)) + "'";
                        DataTable dtinvstatus = SQLCEHelper.GetDTRecord(SQLCmdV);
                        if (dtinvstatus.Rows.Count > 0)
                        {
                            for (int i = 0; i < dtinvstatus.Rows.Count; i++)
                            {
                                tbl.Rows.Add(dtinvstatus.Rows[i]["InvAmt"].ToString(),
                                  dtinvstatus.Rows[i]["CardType"].ToString(),
                                  dtinvstatus.Rows[i]["AcctNo"].ToString(),
                                  dtinvstatus.Rows[i]["ExpDate"].ToString(),
                                  dtinvstatus.Rows[i]["CardHolderName"].ToString(),
                                  dtinvstatus.Rows[i]["RefNo"].ToString(),
                                  "0.0",
                                  " ",
                                  InvDetailsP.Rows[0]["PayType"].ToString(),
                                  dtinvstatus.Rows[0]["AuthCode"].ToString());
                            }
                        }
                    }
                }                

                return ds;
            }
        }

        /// <summary>
        /// The page streams from the last Export, in page order. CreateStream adds to the list
        /// during rendering, PrintPage reads from it, and Print closes every stream after printing.
        /// </summary>
        private IList<Stream> streams;

        // Routine to provide to the report renderer, in order to
        //    save an image for each page of the report.
        private Stream CreateStream(string name, string fileNameExtension, Encoding encoding,
           string mimeType, bool willSeek)
        {
            Stream stream = new FileStream("Files\\" + name + Guid.NewGuid().ToString("N") + "." + fileNameExtension, FileMode.Create);
            // Recording the stream is what lets PrintPage find the page later. The list index
            // equals the page number counted from 0.
            streams.Add(stream);
            return stream;
        }

        // Export the given report as an EMF (Enhanced Metafile) file.
        private void Export(LocalReport report)
        {
            // Requests EMF output on a page 3.5 inches wide and 11 inches tall with no margins. A
            // receipt longer than 11 inches spills onto further pages, and each page gets its own
            // stream.
            string deviceInfo =
            "<DeviceInfo>" +
            "  <OutputFormat>EMF</OutputFormat>" +
            "  <PageWidth>3.5in</PageWidth>" +
            "  <PageHeight>11in</PageHeight>" +
            "  <MarginTop>0in</MarginTop>" +
            "  <MarginLeft>0in</MarginLeft>" +
            "  <MarginRight>0in</MarginRight>" +
            "  <MarginBottom>0in</MarginBottom>" +
            "</DeviceInfo>";

            // A new list for each export, so pages from an earlier job are never printed again.
            streams = new List<Stream>();
            Warning[] warnings = null;
            // "Image" is the renderer that produces one image stream per page through
            // CreateStream. Rendering warnings are collected but not checked.
            report.Render("Image", deviceInfo, CreateStream, out warnings);
            // Rewinds each stream, because the renderer leaves it positioned at the end. Without
            // this, Metafile would start reading after the page data.
            foreach (Stream stream in streams)
                stream.Position = 0;
        }


        // Handler for PrintPageEvents
        private void PrintPage(object sender, PrintPageEventArgs ev)
        {
            using (Metafile pageImage = new Metafile(streams[pageIndex]))
                ev.Graphics.DrawImage(pageImage, ev.PageBounds);

            // Prepare for the next page. Make sure we haven't hit the end.
            pageIndex++;
            // For example, with two streams the first call draws page 0, moves pageIndex to 1 and
            // sets HasMorePages to true. The second call draws page 1, moves it to 2 and sets
            // HasMorePages to false, which ends the job.
            ev.HasMorePages = (pageIndex < streams.Count);
        }

        /// <summary>
        /// Sends the exported pages to the printer. It does nothing when Export has not run or
        /// produced no pages.
        /// </summary>
        private void Print()
        {
            if (streams == null || streams.Count == 0)
                return;

            // A new PrintDocument uses the system's default printer and page settings, since none
            // are set here.
            PrintDocument printDoc = new PrintDocument();
            printDoc.PrintPage += new PrintPageEventHandler(PrintPage);
            // Print runs synchronously and raises PrintPage until HasMorePages is false. Only
            // after that are the streams closed.
            printDoc.Print();
            foreach (Stream s in streams)
                s.Close();
        }

        #endregion

        /// <summary>
        /// Rebuilds both panels from walk-in invoices of every date, not just today's.
        /// </summary>
        private void btnAll_Click(object sender, EventArgs e)
        {
            BindWalkingInvoices("All");
        }
        /// <summary>
        /// Rebuilds both tile panels for the given Option. Only "All" is handled. Any other value
        /// creates the working table and returns without changing either panel. Within "All", the
        /// two passes match the Load version except that neither query filters on InvDate.
        /// </summary>
        private void BindWalkingInvoices(string Option)
        {
            try
            {
                DataTable DTTbl = new DataTable();

                if (DTTbl.Columns.Count == 0)
                {
                    // Uses the same thirteen positional columns as the Load version. Row values
                    // below must follow this order.
                    DTTbl.Columns.Add("ID");
                    DTTbl.Columns.Add("Customer");
                    DTTbl.Columns.Add("Token");
                    DTTbl.Columns.Add("InvNo");
                    DTTbl.Columns.Add("CustomerName");
                    DTTbl.Columns.Add("InvDate");
                    DTTbl.Columns.Add("TotalValue");
                    DTTbl.Columns.Add("StartTime");
                    DTTbl.Columns.Add("EndTime");
                    DTTbl.Columns.Add("Duration");
                    DTTbl.Columns.Add("Gratuity");
                    DTTbl.Columns.Add("InvTranType");
                    DTTbl.Columns.Add("PayMode");
                }
                switch (Option)
                {
                    case "All":
                        // No InvDate condition here, so status 'True' invoices from every day
                        // appear. A large history means many tiles and one Customer query for each
                        // tile.
                        string SQLCmd = "SELECT * FROM InvoiceMaster WHERE OrgID LIKE '" + SessionVariables.OrgID + "' AND InvType = 'WalkIn' AND InvStatus = 'True' ";
                        DataTable OpenInvoices = SQLCEHelper.GetDTRecord(SQLCmd);
                        if (OpenInvoices.Rows.Count > 0)
                        {
                            for (int i = 0; i < OpenInvoices.Rows.Count; i++)
                            {
                                // The customer lookup for each invoice is the same as at Load.
                                // Missing customers give an empty name.
                                string SQLCmds = "SELECT * FROM Customer WHERE ID LIKE '" + OpenInvoices.Rows[i]["Customer"].ToString() + "'";
                                DataTable CustomerDetails = SQLCEHelper.GetDTRecord(SQLCmds);
                                string CustomerName = "";
                                if (CustomerDetails.Rows.Count > 0)
                                    CustomerName = CustomerDetails.Rows[0]["FirstName"].ToString();

                                DTTbl.Rows.Add(OpenInvoices.Rows[i]["ID"].ToString(),
                                           OpenInvoices.Rows[i]["Customer"].ToString(),
                                           "0",
                                           OpenInvoices.Rows[i]["InvNo"].ToString(),
                                           CustomerName,
                                           OpenInvoices.Rows[i]["InvDate"].ToString(),
                                           OpenInvoices.Rows[i]["GrandTotal"].ToString(),
                                           "00:00",
                                           "00:00",
                                           "00:00",
                                           OpenInvoices.Rows[i]["Gratuity"].ToString(),
                                           OpenInvoices.Rows[i]["InvTranType"].ToString(),
                                           OpenInvoices.Rows[i]["PayMode"].ToString());
                            }

                            // Replaces whatever flpClosedBills held before, whether that was
                            // today's tiles or the results of a Go search.
                            flpClosedBills.Controls.Clear();
                            for (int i = 0; i < DTTbl.Rows.Count; i++)
                            {
                                Panel panelBalCount = new Panel();
                                panelBalCount.BackColor = Color.FromArgb(0, 188, 212);
                                panelBalCount.Height = 150;
                                panelBalCount.Width = 200;
                                panelBalCount.BorderStyle = BorderStyle.FixedSingle;
                                panelBalCount.Margin = new System.Windows.Forms.Padding(10);

                                Label TBToken = new Label();
                                TBToken.Text = DTTbl.Rows[i]["Token"].ToString();
                                TBToken.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                                TBToken.ForeColor = Color.White;
                                TBToken.Location = new System.Drawing.Point(5, 5);
                                TBToken.AutoSize = false;
                                TBToken.Width = 90;
                                TBToken.Height = 15;

                                Label TBName = new Label();
                                TBName.Text = DTTbl.Rows[i]["InvNo"].ToString();
                                TBName.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                                TBName.Location = new System.Drawing.Point(115, 5);
                                TBName.ForeColor = Color.White;
                                TBName.AutoSize = false;
                                TBName.Width = 90;
                                TBName.Height = 15;
                                TBName.Cursor = Cursors.Hand;
                                // Clicking the invoice number opens the viewer for these tiles
                                // too, because panelViewBill_Click looks up any number regardless
                                // of its date.
                                TBName.Click += new EventHandler(panelViewBill_Click);

                                Label LNameLine = new Label();
                                LNameLine.Text = "";
                                LNameLine.Location = new System.Drawing.Point(5, 22);
                                LNameLine.BackColor = Color.White;
                                LNameLine.AutoSize = false;
                                LNameLine.Width = 190;
                                LNameLine.Height = 1;

                                Label TBCustomer = new Label();
                                TBCustomer.Text = DTTbl.Rows[i]["CustomerName"].ToString();
                                TBCustomer.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                                TBCustomer.Location = new System.Drawing.Point(20, 27);
                                TBCustomer.ForeColor = Color.White;
                                TBCustomer.AutoSize = false;
                                TBCustomer.Width = 150;
                                TBCustomer.Height = 15;
                                TBCustomer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;

                                Label TBDate = new Label();
                                TBDate.Text = DTTbl.Rows[i]["InvDate"].ToString();
                                TBDate.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                                TBDate.Location = new System.Drawing.Point(15, 50);
                                TBDate.ForeColor = Color.White;
                                TBDate.AutoSize = false;
                                TBDate.Width = 90;
                                TBDate.Height = 15;

                                Label TBAmt = new Label();
                                TBAmt.Text = DTTbl.Rows[i]["TotalValue"].ToString();
                                TBAmt.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                                TBAmt.Location = new System.Drawing.Point(125, 50);
                                TBAmt.ForeColor = Color.White;
                                TBAmt.AutoSize = false;
                                TBAmt.Width = 90;
                                TBAmt.Height = 15;

                                Label LSection2Line = new Label();
                                LSection2Line.Text = "";
                                LSection2Line.Location = new System.Drawing.Point(5, 70);
                                LSection2Line.BackColor = Color.White;
                                LSection2Line.AutoSize = false;
                                LSection2Line.Width = 190;
                                LSection2Line.Height = 1;

                                Label TBStTime = new Label();
                                TBStTime.Text = DTTbl.Rows[i]["StartTime"].ToString();
                                TBStTime.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                                TBStTime.Location = new System.Drawing.Point(5, 75);
                                TBStTime.ForeColor = Color.White;
                                TBStTime.AutoSize = false;
                                TBStTime.Width = 60;
                                TBStTime.Height = 15;


                                Label TBEdTime = new Label();
                                TBEdTime.Text = DTTbl.Rows[i]["EndTime"].ToString();
                                TBEdTime.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                                TBEdTime.Location = new System.Drawing.Point(70, 75);
                                TBEdTime.ForeColor = Color.White;
                                TBEdTime.AutoSize = false;
                                TBEdTime.Width = 60;
                                TBEdTime.Height = 15;


                                Label TBDuration = new Label();
                                TBDuration.Text = DTTbl.Rows[i]["Duration"].ToString();
                                TBDuration.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                                TBDuration.Location = new System.Drawing.Point(140, 75);
                                TBDuration.ForeColor = Color.White;
                                TBDuration.AutoSize = false;
                                TBDuration.Width = 60;
                                TBDuration.Height = 15;

                                Label LRefundLabel = new Label();
                                LRefundLabel.Text = "";
                                LRefundLabel.Location = new System.Drawing.Point(5, 90);
                                LRefundLabel.BackColor = Color.White;
                                LRefundLabel.AutoSize = false;
                                LRefundLabel.Width = 190;
                                LRefundLabel.Height = 1;

                                Label TBGratuity = new Label();
                                TBGratuity.Text = DTTbl.Rows[i]["InvTranType"].ToString();
                                TBGratuity.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                                TBGratuity.Location = new System.Drawing.Point(20, 100);
                                TBGratuity.ForeColor = Color.White;
                                TBGratuity.AutoSize = false;
                                TBGratuity.Width = 150;
                                TBGratuity.Height = 15;
                                TBGratuity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;

                                Label LGratuityLabel = new Label();
                                LGratuityLabel.Text = "";
                                LGratuityLabel.Location = new System.Drawing.Point(5, 120);
                                LGratuityLabel.BackColor = Color.White;
                                LGratuityLabel.AutoSize = false;
                                LGratuityLabel.Width = 190;
                                LGratuityLabel.Height = 2;

                                // Uses the same PayMode text mapping as elsewhere. An empty
                                // PayMode shows as "Pay Mode : UNSPECIFIED !".
                                string type = DTTbl.Rows[i]["PayMode"].ToString() == "0" ? "CASH" : DTTbl.Rows[i]["PayMode"].ToString() == "1" ? "CHEQUE" : DTTbl.Rows[i]["PayMode"].ToString() == "2" ? "CARD" : DTTbl.Rows[i]["PayMode"].ToString() == "3" ? "GIFT CARD" : DTTbl.Rows[i]["PayMode"].ToString() == "4" ? "STORE CREDIT" : DTTbl.Rows[i]["PayMode"].ToString() == "5" ? "COMPOSITE" : "UNSPECIFIED !";

                                Label TBGratuityLabel = new Label();
                                TBGratuityLabel.Text = "Pay Mode : " + type;
                                TBGratuityLabel.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                                TBGratuityLabel.ForeColor = Color.White;
                                TBGratuityLabel.Location = new System.Drawing.Point(5, 125);
                                TBGratuityLabel.AutoSize = false;
                                TBGratuityLabel.Width = 100;
                                TBGratuityLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;

                                Button btnViewModify = new Button();
                                btnViewModify.FlatStyle = FlatStyle.Flat;
                                btnViewModify.BackColor = Color.Transparent;
                                btnViewModify.Text = "";
                                btnViewModify.Height = 25;
                                btnViewModify.Width = 25;
                                btnViewModify.Location = new System.Drawing.Point(150, 125);
                                // Loads the image file again for each tile. If the file is
                                // missing, the catch below stops the rebuild at that tile.
                                btnViewModify.BackgroundImage = Image.FromFile("Other/GranSec.png");
                                btnViewModify.BackgroundImageLayout = ImageLayout.Stretch;
                                GraphicsPath buttonPath1 = new GraphicsPath();
                                buttonPath1.AddEllipse(0, 0, 25, 25);
                                btnViewModify.Region = new Region(buttonPath1);

                                Button btnModify = new Button();
                                btnModify.Text = "Print";
                                // The invoice ID in Name connects this Print button to PrintFinal
                                // through panelCloseBill_Click.
                                btnModify.Name = DTTbl.Rows[i]["ID"].ToString();
                                btnModify.FlatStyle = FlatStyle.Flat;
                                btnModify.FlatAppearance.BorderColor = Color.MediumOrchid;
                                btnModify.FlatAppearance.BorderSize = 1;
                                btnModify.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                                btnModify.Location = new System.Drawing.Point(140, 125);
                                btnModify.ForeColor = Color.White;
                                btnModify.AutoSize = false;
                                btnModify.Width = 50;
                                btnModify.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
                                btnModify.Cursor = Cursors.Hand;
                                btnModify.Click += new EventHandler(panelCloseBill_Click);

                                btnViewModify.Click += new EventHandler(btnGratuitySection_Click);

                                panelBalCount.Controls.Add(TBToken);
                                panelBalCount.Controls.Add(TBName);
                                panelBalCount.Controls.Add(LNameLine);
                                panelBalCount.Controls.Add(TBCustomer);
                                panelBalCount.Controls.Add(TBDate);
                                panelBalCount.Controls.Add(TBAmt);
                                panelBalCount.Controls.Add(LSection2Line);
                                panelBalCount.Controls.Add(TBStTime);
                                panelBalCount.Controls.Add(TBEdTime);
                                panelBalCount.Controls.Add(TBDuration);
                                panelBalCount.Controls.Add(LRefundLabel);
                                panelBalCount.Controls.Add(TBGratuity);
                                panelBalCount.Controls.Add(LGratuityLabel);
                                panelBalCount.Controls.Add(TBGratuityLabel);
                                panelBalCount.Controls.Add(btnModify);
                                flpClosedBills.Controls.Add(panelBalCount);
                            }

                            // Empties the working table before the status 'False' pass reuses it,
                            // just as the Load version does.
                            DTTbl.Rows.Clear();
                        }
                        else
                        {
                            // With no status 'True' invoices at all, the closed-bill panel is left
                            // empty.
                            flpClosedBills.Controls.Clear();
                        }
                        // Every status 'False' walk-in invoice for the organisation, from any
                        // date.
                        string SQLCmdNot = "SELECT * FROM InvoiceMaster WHERE OrgID LIKE '" + SessionVariables.OrgID + "' AND InvType = 'WalkIn' AND InvStatus = 'False' ";
                        DataTable OpenInvoicesNot = SQLCEHelper.GetDTRecord(SQLCmdNot);
                        if (OpenInvoicesNot.Rows.Count > 0)
                        {
                            for (int i = 0; i < OpenInvoicesNot.Rows.Count; i++)
                            {
                                string SQLCmds = "SELECT * FROM Customer WHERE ID LIKE '" + OpenInvoicesNot.Rows[i]["Customer"].ToString() + "'";
                                DataTable CustomerDetails = SQLCEHelper.GetDTRecord(SQLCmds);
                                string CustomerName = "";
                                if (CustomerDetails.Rows.Count > 0)
                                    CustomerName = CustomerDetails.Rows[0]["FirstName"].ToString();

                                DTTbl.Rows.Add(OpenInvoicesNot.Rows[i]["ID"].ToString(),
                                           OpenInvoicesNot.Rows[i]["Customer"].ToString(),
                                           "0",
                                           OpenInvoicesNot.Rows[i]["InvNo"].ToString(),
                                           CustomerName,
                                           OpenInvoicesNot.Rows[i]["InvDate"].ToString(),
                                           OpenInvoicesNot.Rows[i]["GrandTotal"].ToString(),
                                           "00:00",
                                           "00:00",
                                           "00:00",
                                           OpenInvoicesNot.Rows[i]["Gratuity"].ToString(),
                                           OpenInvoicesNot.Rows[i]["InvTranType"].ToString(),
                                           OpenInvoicesNot.Rows[i]["PayMode"].ToString());
                            }

                            // Replaces the open-bill tiles with the undated set.
                            flpOpenBills.Controls.Clear();
                            for (int i = 0; i < DTTbl.Rows.Count; i++)
                            {
                                Panel panelBalCount = new Panel();
                                panelBalCount.BackColor = Color.FromArgb(0, 188, 212);
                                panelBalCount.Height = 150;
                                panelBalCount.Width = 200;
                                panelBalCount.BorderStyle = BorderStyle.FixedSingle;
                                panelBalCount.Margin = new System.Windows.Forms.Padding(10);

                                Label TBToken = new Label();
                                TBToken.Text = DTTbl.Rows[i]["Token"].ToString();
                                TBToken.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                                TBToken.ForeColor = Color.White;
                                TBToken.Location = new System.Drawing.Point(5, 5);
                                TBToken.AutoSize = false;
                                TBToken.Width = 90;
                                TBToken.Height = 15;

                                Label TBName = new Label();
                                TBName.Text = DTTbl.Rows[i]["InvNo"].ToString();
                                TBName.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                                TBName.Location = new System.Drawing.Point(115, 5);
                                TBName.ForeColor = Color.White;
                                TBName.AutoSize = false;
                                TBName.Width = 90;
                                // This open-tile label has no click handler, just like in the Load
                                // version.
                                TBName.Height = 15;

                                Label LNameLine = new Label();
                                LNameLine.Text = "";
                                LNameLine.Location = new System.Drawing.Point(5, 22);
                                LNameLine.BackColor = Color.White;
                                LNameLine.AutoSize = false;
                                LNameLine.Width = 190;
                                LNameLine.Height = 1;

                                Label TBCustomer = new Label();
                                TBCustomer.Text = DTTbl.Rows[i]["CustomerName"].ToString();
                                TBCustomer.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                                TBCustomer.Location = new System.Drawing.Point(20, 27);
                                TBCustomer.ForeColor = Color.White;
                                TBCustomer.AutoSize = false;
                                TBCustomer.Width = 150;
                                TBCustomer.Height = 15;
                                TBCustomer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;

                                Label TBDate = new Label();
                                TBDate.Text = DTTbl.Rows[i]["InvDate"].ToString();
                                TBDate.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                                TBDate.Location = new System.Drawing.Point(15, 50);
                                TBDate.ForeColor = Color.White;
                                TBDate.AutoSize = false;
                                TBDate.Width = 90;
                                TBDate.Height = 15;

                                Label TBAmt = new Label();
                                TBAmt.Text = DTTbl.Rows[i]["TotalValue"].ToString();
                                TBAmt.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                                TBAmt.Location = new System.Drawing.Point(125, 50);
                                TBAmt.ForeColor = Color.White;
                                TBAmt.AutoSize = false;
                                TBAmt.Width = 90;
                                TBAmt.Height = 15;

                                Label LSection2Line = new Label();
                                LSection2Line.Text = "";
                                LSection2Line.Location = new System.Drawing.Point(5, 70);
                                LSection2Line.BackColor = Color.White;
                                LSection2Line.AutoSize = false;
                                LSection2Line.Width = 190;
                                LSection2Line.Height = 1;

                                Label TBStTime = new Label();
                                TBStTime.Text = DTTbl.Rows[i]["StartTime"].ToString();
                                TBStTime.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                                TBStTime.Location = new System.Drawing.Point(5, 75);
                                TBStTime.ForeColor = Color.White;
                                TBStTime.AutoSize = false;
                                TBStTime.Width = 60;
                                TBStTime.Height = 15;


                                Label TBEdTime = new Label();
                                TBEdTime.Text = DTTbl.Rows[i]["EndTime"].ToString();
                                TBEdTime.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                                TBEdTime.Location = new System.Drawing.Point(70, 75);
                                TBEdTime.ForeColor = Color.White;
                                TBEdTime.AutoSize = false;
                                TBEdTime.Width = 60;
                                TBEdTime.Height = 15;


                                Label TBDuration = new Label();
                                TBDuration.Text = DTTbl.Rows[i]["Duration"].ToString();
                                TBDuration.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                                TBDuration.Location = new System.Drawing.Point(140, 75);
                                TBDuration.ForeColor = Color.White;
                                TBDuration.AutoSize = false;
                                TBDuration.Width = 60;
                                TBDuration.Height = 15;

                                Label LRefundLabel = new Label();
                                LRefundLabel.Text = "";
                                LRefundLabel.Location = new System.Drawing.Point(5, 90);
                                LRefundLabel.BackColor = Color.White;
                                LRefundLabel.AutoSize = false;
                                LRefundLabel.Width = 190;
                                LRefundLabel.Height = 1;

                                Label TBGratuity = new Label();
                                TBGratuity.Text = DTTbl.Rows[i]["InvTranType"].ToString();
                                TBGratuity.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                                TBGratuity.Location = new System.Drawing.Point(20, 100);
                                TBGratuity.ForeColor = Color.White;
                                TBGratuity.AutoSize = false;
                                TBGratuity.Width = 150;
                                TBGratuity.Height = 15;
                                TBGratuity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;

                                Label LGratuityLabel = new Label();
                                LGratuityLabel.Text = "";
                                LGratuityLabel.Location = new System.Drawing.Point(5, 120);
                                LGratuityLabel.BackColor = Color.White;
                                LGratuityLabel.AutoSize = false;
                                LGratuityLabel.Width = 190;
                                LGratuityLabel.Height = 2;

                                string type = DTTbl.Rows[i]["PayMode"].ToString() == "0" ? "CASH" : DTTbl.Rows[i]["PayMode"].ToString() == "1" ? "CHEQUE" : DTTbl.Rows[i]["PayMode"].ToString() == "2" ? "CARD" : DTTbl.Rows[i]["PayMode"].ToString() == "3" ? "GIFT CARD" : DTTbl.Rows[i]["PayMode"].ToString() == "4" ? "STORE CREDIT" : DTTbl.Rows[i]["PayMode"].ToString() == "5" ? "COMPOSITE" : "UNSPECIFIED !";

                                Label TBGratuityLabel = new Label();
                                TBGratuityLabel.Text = "Pay Mode : " + type;
                                TBGratuityLabel.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                                TBGratuityLabel.ForeColor = Color.White;
                                TBGratuityLabel.Location = new System.Drawing.Point(5, 125);
                                TBGratuityLabel.AutoSize = false;
                                TBGratuityLabel.Width = 100;
                                TBGratuityLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;

                                Button btnModify = new Button();
                                btnModify.Text = "Open";
                                // The invoice ID stored here is what panelOpenBill_Click copies
                                // into SessionVariables.InvID.
                                btnModify.Name = DTTbl.Rows[i]["ID"].ToString();
                                btnModify.FlatStyle = FlatStyle.Flat;
                                btnModify.FlatAppearance.BorderColor = Color.MediumOrchid;
                                btnModify.FlatAppearance.BorderSize = 1;
                                btnModify.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                                btnModify.Location = new System.Drawing.Point(140, 125);
                                btnModify.ForeColor = Color.White;
                                btnModify.AutoSize = false;
                                btnModify.Width = 50;
                                btnModify.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
                                btnModify.Cursor = Cursors.Hand;
                                btnModify.Click += new EventHandler(panelOpenBill_Click);

                                panelBalCount.Controls.Add(TBToken);
                                panelBalCount.Controls.Add(TBName);
                                panelBalCount.Controls.Add(LNameLine);
                                panelBalCount.Controls.Add(TBCustomer);
                                panelBalCount.Controls.Add(TBDate);
                                panelBalCount.Controls.Add(TBAmt);
                                panelBalCount.Controls.Add(LSection2Line);
                                panelBalCount.Controls.Add(TBStTime);
                                panelBalCount.Controls.Add(TBEdTime);
                                panelBalCount.Controls.Add(TBDuration);
                                panelBalCount.Controls.Add(LRefundLabel);
                                panelBalCount.Controls.Add(TBGratuity);
                                panelBalCount.Controls.Add(LGratuityLabel);
                                panelBalCount.Controls.Add(TBGratuityLabel);
                                panelBalCount.Controls.Add(btnModify);

                                flpOpenBills.Controls.Add(panelBalCount);
                            }

                            DTTbl.Rows.Clear();
                        }
                        else
                        {
                            // With no status 'False' invoices, the open panel is emptied.
                            flpOpenBills.Controls.Clear();
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                // Errors in either pass are reported through the same alert. Tiles already added
                // stay in place.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message);
            }
        }

        /// <summary>
        /// Switches the search input to the bill-number text box and puts it at the same spot the
        /// date picker uses. The handler runs both when rbBillNo becomes checked and when it
        /// becomes unchecked, because Checked is not tested.
        /// </summary>
        private void rbBillNo_CheckedChanged(object sender, EventArgs e)
        {
            dateTimePicker1.Visible = false;
            TBClosedBillNo.Visible = true;
            TBClosedBillNo.Location = new System.Drawing.Point(393, 11);
            TBClosedBillNo.Focus();
        }

        /// <summary>
        /// Attached to the radio button labelled "Date". It hides the bill-number box and shows the
        /// date picker in its place. Like its partner, it does not test Checked, so it also runs
        /// when the button is unchecked.
        /// </summary>
        private void rbName_CheckedChanged(object sender, EventArgs e)
        {
            TBClosedBillNo.Visible = false;
            dateTimePicker1.Visible = true;
            dateTimePicker1.Location = new System.Drawing.Point(393, 11);
            dateTimePicker1.Focus();
        }

        /// <summary>
        /// Rebuilds flpClosedBills from rows already fetched from InvoiceMaster. The caller's table
        /// must have ID, Customer, InvNo, InvDate, GrandTotal, Gratuity, InvTranType and PayMode
        /// columns. flpOpenBills is never touched. There is no try/catch here, so an exception goes
        /// back to the caller.
        /// </summary>
        public void BindInvoicesViaDateOrNo(DataTable DTTbl)
        {
            // dtTab is the display table, separate from the caller's DTTbl. It adds the fixed
            // Token and time placeholders and the looked-up customer name.
            DataTable dtTab = new DataTable();

            if (dtTab.Columns.Count == 0)
            {
                dtTab.Columns.Add("ID");
                dtTab.Columns.Add("Customer");
                dtTab.Columns.Add("Token");
                dtTab.Columns.Add("InvNo");
                dtTab.Columns.Add("CustomerName");
                dtTab.Columns.Add("InvDate");
                dtTab.Columns.Add("TotalValue");
                dtTab.Columns.Add("StartTime");
                dtTab.Columns.Add("EndTime");
                dtTab.Columns.Add("Duration");
                dtTab.Columns.Add("Gratuity");
                dtTab.Columns.Add("InvTranType");
                dtTab.Columns.Add("PayMode");
            }

            // With no rows, the panel is cleared and the search simply shows nothing. No message
            // is given.
            if (DTTbl.Rows.Count > 0)
            {
                
                for (int i = 0; i < DTTbl.Rows.Count; i++)
                {
                    // Customer names are looked up again here, one query per row of the search
                    // result.
                    string SQLCmds = "SELECT * FROM Customer WHERE ID LIKE '" + DTTbl.Rows[i]["Customer"].ToString() + "'";
                    DataTable CustomerDetails = SQLCEHelper.GetDTRecord(SQLCmds);
                    string CustomerName = "";
                    if (CustomerDetails.Rows.Count > 0)
                        CustomerName = CustomerDetails.Rows[0]["FirstName"].ToString();

                    // GrandTotal from the caller's rows goes into the TotalValue display column,
                    // as in the other binding methods.
                    dtTab.Rows.Add(DTTbl.Rows[i]["ID"].ToString(),
                           DTTbl.Rows[i]["Customer"].ToString(),
                           "0",
                           DTTbl.Rows[i]["InvNo"].ToString(),
                           CustomerName,
                           DTTbl.Rows[i]["InvDate"].ToString(),
                           DTTbl.Rows[i]["GrandTotal"].ToString(),
                           "00:00",
                           "00:00",
                           "00:00",
                           DTTbl.Rows[i]["Gratuity"].ToString(),
                           DTTbl.Rows[i]["InvTranType"].ToString(),
                           DTTbl.Rows[i]["PayMode"].ToString());
                }
                flpClosedBills.Controls.Clear();
                // The panel is hidden while the tiles are added and shown again at the end. If an
                // exception is thrown in between, the panel stays hidden.
                flpClosedBills.Visible = false;
                for (int i = 0; i < dtTab.Rows.Count; i++)
                {
                    Panel panelBalCount = new Panel();
                    panelBalCount.BackColor = Color.FromArgb(0, 188, 212);
                    panelBalCount.Height = 150;
                    panelBalCount.Width = 200;
                    panelBalCount.BorderStyle = BorderStyle.FixedSingle;
                    panelBalCount.Margin = new System.Windows.Forms.Padding(10);

                    Label TBToken = new Label();
                    TBToken.Text = dtTab.Rows[i]["Token"].ToString();
                    TBToken.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                    TBToken.ForeColor = Color.White;
                    TBToken.Location = new System.Drawing.Point(5, 5);
                    TBToken.AutoSize = false;
                    TBToken.Width = 90;
                    TBToken.Height = 15;

                    Label TBName = new Label();
                    TBName.Text = dtTab.Rows[i]["InvNo"].ToString();
                    TBName.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                    TBName.Location = new System.Drawing.Point(115, 5);
                    TBName.ForeColor = Color.White;
                    TBName.AutoSize = false;
                    TBName.Width = 90;
                    TBName.Height = 15;
                    TBName.Cursor = Cursors.Hand;
                    // Search-result tiles keep the clickable invoice number, so the viewer can be
                    // opened from them too.
                    TBName.Click += new EventHandler(panelViewBill_Click);

                    Label LNameLine = new Label();
                    LNameLine.Text = "";
                    LNameLine.Location = new System.Drawing.Point(5, 22);
                    LNameLine.BackColor = Color.White;
                    LNameLine.AutoSize = false;
                    LNameLine.Width = 190;
                    LNameLine.Height = 1;

                    Label TBCustomer = new Label();
                    TBCustomer.Text = dtTab.Rows[i]["CustomerName"].ToString();
                    TBCustomer.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                    TBCustomer.Location = new System.Drawing.Point(20, 27);
                    TBCustomer.ForeColor = Color.White;
                    TBCustomer.AutoSize = false;
                    TBCustomer.Width = 150;
                    TBCustomer.Height = 15;
                    TBCustomer.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;

                    Label TBDate = new Label();
                    TBDate.Text = dtTab.Rows[i]["InvDate"].ToString();
                    TBDate.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                    TBDate.Location = new System.Drawing.Point(15, 50);
                    TBDate.ForeColor = Color.White;
                    TBDate.AutoSize = false;
                    TBDate.Width = 90;
                    TBDate.Height = 15;

                    Label TBAmt = new Label();
                    TBAmt.Text = dtTab.Rows[i]["TotalValue"].ToString();
                    TBAmt.Font = new System.Drawing.Font("Arial", 9, FontStyle.Bold);
                    TBAmt.Location = new System.Drawing.Point(125, 50);
                    TBAmt.ForeColor = Color.White;
                    TBAmt.AutoSize = false;
                    TBAmt.Width = 90;
                    TBAmt.Height = 15;

                    Label LSection2Line = new Label();
                    LSection2Line.Text = "";
                    LSection2Line.Location = new System.Drawing.Point(5, 70);
                    LSection2Line.BackColor = Color.White;
                    LSection2Line.AutoSize = false;
                    LSection2Line.Width = 190;
                    LSection2Line.Height = 1;

                    Label TBStTime = new Label();
                    TBStTime.Text = dtTab.Rows[i]["StartTime"].ToString();
                    TBStTime.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                    TBStTime.Location = new System.Drawing.Point(5, 75);
                    TBStTime.ForeColor = Color.White;
                    TBStTime.AutoSize = false;
                    TBStTime.Width = 60;
                    TBStTime.Height = 15;

                    Label TBEdTime = new Label();
                    TBEdTime.Text = dtTab.Rows[i]["EndTime"].ToString();
                    TBEdTime.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                    TBEdTime.Location = new System.Drawing.Point(70, 75);
                    TBEdTime.ForeColor = Color.White;
                    TBEdTime.AutoSize = false;
                    TBEdTime.Width = 60;
                    TBEdTime.Height = 15;

                    Label TBDuration = new Label();
                    TBDuration.Text = dtTab.Rows[i]["Duration"].ToString();
                    TBDuration.Font = new System.Drawing.Font("Arial", 7, FontStyle.Bold);
                    TBDuration.Location = new System.Drawing.Point(140, 75);
                    TBDuration.ForeColor = Color.White;
                    TBDuration.AutoSize = false;
                    TBDuration.Width = 60;
                    TBDuration.Height = 15;

                    Label LRefundLabel = new Label();
                    LRefundLabel.Text = "";
                    LRefundLabel.Location = new System.Drawing.Point(5, 90);
                    LRefundLabel.BackColor = Color.White;
                    LRefundLabel.AutoSize = false;
                    LRefundLabel.Width = 190;
                    LRefundLabel.Height = 1;

                    Label TBGratuity = new Label();
                    TBGratuity.Text = dtTab.Rows[i]["InvTranType"].ToString();
                    TBGratuity.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                    TBGratuity.Location = new System.Drawing.Point(20, 100);
                    TBGratuity.ForeColor = Color.White;
                    TBGratuity.AutoSize = false;
                    TBGratuity.Width = 150;
                    TBGratuity.Height = 15;
                    TBGratuity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;

                    Label LGratuityLabel = new Label();
                    LGratuityLabel.Text = "";
                    LGratuityLabel.Location = new System.Drawing.Point(5, 120);
                    LGratuityLabel.BackColor = Color.White;
                    LGratuityLabel.AutoSize = false;
                    LGratuityLabel.Width = 190;
                    LGratuityLabel.Height = 2;

                    // Uses the same PayMode mapping as the other tile builders. For example, "3"
                    // shows as "Pay Mode : GIFT CARD".
                    string type = dtTab.Rows[i]["PayMode"].ToString() == "0" ? "CASH" : dtTab.Rows[i]["PayMode"].ToString() == "1" ? "CHEQUE" : dtTab.Rows[i]["PayMode"].ToString() == "2" ? "CARD" : dtTab.Rows[i]["PayMode"].ToString() == "3" ? "GIFT CARD" : dtTab.Rows[i]["PayMode"].ToString() == "4" ? "STORE CREDIT" : dtTab.Rows[i]["PayMode"].ToString() == "5" ? "COMPOSITE" : "UNSPECIFIED !";

                    Label TBGratuityLabel = new Label();
                    TBGratuityLabel.Text = "Pay Mode : " + type;
                    TBGratuityLabel.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                    TBGratuityLabel.ForeColor = Color.White;
                    TBGratuityLabel.Location = new System.Drawing.Point(5, 125);
                    TBGratuityLabel.AutoSize = false;
                    TBGratuityLabel.Width = 100;
                    TBGratuityLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;

                    Button btnViewModify = new Button();
                    btnViewModify.FlatStyle = FlatStyle.Flat;
                    btnViewModify.BackColor = Color.Transparent;
                    btnViewModify.Text = "";
                    btnViewModify.Height = 25;
                    btnViewModify.Width = 25;
                    btnViewModify.Location = new System.Drawing.Point(150, 125);
                    // If this image file is missing, the exception leaves this method uncaught and
                    // goes back to btnGo_Click.
                    btnViewModify.BackgroundImage = Image.FromFile("Other/GranSec.png");
                    btnViewModify.BackgroundImageLayout = ImageLayout.Stretch;
                    GraphicsPath buttonPath1 = new GraphicsPath();
                    buttonPath1.AddEllipse(0, 0, 25, 25);
                    btnViewModify.Region = new Region(buttonPath1);

                    Button btnModify = new Button();
                    btnModify.Text = "Print";
                    // The search-result Print button stores the invoice ID, so printing works the
                    // same way as for the tiles built at Load.
                    btnModify.Name = dtTab.Rows[i]["ID"].ToString();
                    btnModify.FlatStyle = FlatStyle.Flat;
                    btnModify.FlatAppearance.BorderColor = Color.MediumOrchid;
                    btnModify.FlatAppearance.BorderSize = 1;
                    btnModify.Font = new System.Drawing.Font("Arial", 8, FontStyle.Bold);
                    btnModify.Location = new System.Drawing.Point(140, 125);
                    btnModify.ForeColor = Color.White;
                    btnModify.AutoSize = false;
                    btnModify.Width = 50;
                    btnModify.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
                    btnModify.Cursor = Cursors.Hand;
                    btnModify.Click += new EventHandler(panelCloseBill_Click);

                    btnViewModify.Click += new EventHandler(btnGratuitySection_Click);

                    panelBalCount.Controls.Add(TBToken);
                    panelBalCount.Controls.Add(TBName);
                    panelBalCount.Controls.Add(LNameLine);
                    panelBalCount.Controls.Add(TBCustomer);
                    panelBalCount.Controls.Add(TBDate);
                    panelBalCount.Controls.Add(TBAmt);
                    panelBalCount.Controls.Add(LSection2Line);
                    panelBalCount.Controls.Add(TBStTime);
                    panelBalCount.Controls.Add(TBEdTime);
                    panelBalCount.Controls.Add(TBDuration);
                    panelBalCount.Controls.Add(LRefundLabel);
                    panelBalCount.Controls.Add(TBGratuity);
                    panelBalCount.Controls.Add(LGratuityLabel);
                    panelBalCount.Controls.Add(TBGratuityLabel);
                    panelBalCount.Controls.Add(btnModify);
                    flpClosedBills.Controls.Add(panelBalCount);
                }

                // Clears the display table now that every tile has been built from it.
                dtTab.Rows.Clear();
                // Shows the panel again, now that all the search tiles are in place.
                flpClosedBills.Visible = true;
            }
            else
            {
                flpClosedBills.Controls.Clear();
            }
        }

        /// <summary>
        /// Searches status 'True' walk-in invoices by exact bill number or by date, then rebuilds
        /// flpClosedBills from the result. If the chosen input is empty, a message is shown and
        /// SQLCmd stays empty, so the method returns before querying.
        /// </summary>
        private void btnGo_Click(object sender, EventArgs e)
        {
            string invDate, invNo;
            string SQLCmd="";
            if (rbBillNo.Checked == true)
            {
                if (TBClosedBillNo.Text.Trim() != "")
                {
                    // Doubles each single quote so the value stays inside the quoted SQL literal.
                    // For example, A'1 becomes A''1.
                    invNo = TBClosedBillNo.Text.Trim().Replace("'", "''");
                    // Uses = on InvNo rather than LIKE, so only an exact bill number matches. The
                    // date is not restricted, so a match from any day is returned.
                    SQLCmd = "SELECT * FROM InvoiceMaster WHERE OrgID LIKE '" + SessionVariables.OrgID + "' AND InvType = 'WalkIn' AND InvStatus = 'True'  AND InvNo = '" + invNo + "'";
                }
                else
                    MessageBox.Show("Enter Valid Bill No To Search Invoices....");
            }
            else if (rbName.Checked == true)
            {
                // The picker's Text comes from its formatted value, so this branch normally goes
                // on to build the query.
                if (dateTimePicker1.Text.Trim() != "")
                {
                    // Formats the date with two-digit month and day and a four-digit year, the
                    // same form used for today's date at Load. Only invoices whose stored InvDate
                    // has exactly that text match.
                    invDate = dateTimePicker1.Value.ToString("MM/dd/yyyy");
                    SQLCmd = "SELECT * FROM InvoiceMaster WHERE OrgID LIKE '" + SessionVariables.OrgID + "' AND InvType = 'WalkIn' AND InvStatus = 'True'  AND InvDate = '" + invDate + "'";
                }
                else
                    MessageBox.Show("Enter Valid Date To Search Invoices....");
            }
            else            
                MessageBox.Show("Please Select At Least One Option To Search Invoices....");

            // An empty command means validation failed and a message was already shown. Returning
            // here avoids running an empty query.
            if (SQLCmd == "")
                return;

            // The query runs on the UI thread before the waiting form appears.
            DataTable OpenInvoices = SQLCEHelper.GetDTRecord(SQLCmd);
            Thread tobjNewThread;
            // A second thread shows FormWait while the UI thread sleeps for a fixed five seconds.
            // The tiles are built only after that pause, however long the query took. Abort is
            // then called on the waiting-form thread.
            tobjNewThread = new Thread(StartForm);
            tobjNewThread.Start();
            Thread.Sleep(5000);

            BindInvoicesViaDateOrNo(OpenInvoices);
            tobjNewThread.Abort();
        }

        /// <summary>
        /// Runs on the thread started by btnGo_Click. ShowDialog gives FormWait its own message
        /// loop on that thread, and the call blocks until the form closes or the thread ends.
        /// </summary>
        public void StartForm()
        {
            FormWait obf = new FormWait();
            obf.ShowDialog();
        }
    }
}
