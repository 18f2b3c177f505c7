/*
 * Builds an end-of-day Z report from the local database for each day between the two date pickers,
 * and prints it. Load and the Generate button call BindZReprot. It walks the days, totals each
 * day's paid invoices by tender into the on-screen labels, snapshots them as rows for the
 * repeater, and refills the category grid through CatWiseSale. Printing renders an RDLC report
 * into one EMF stream per page through Export and CreateStream, then Print and PrintPage draw
 * those streams in order, sharing the streams list and pageIndex, so Export must always run first.
 * The subreport handler rebuilds one day's figures on demand and reuses the same labels as scratch
 * space. timer2 shows or collapses the category and tender panels from the checkbox states.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using System.Text;
using System.Windows.Forms;
using Microsoft.Reporting.WinForms;
using ObdeRo.App_Code;
using System.Linq;

namespace ObdeRo
{
    public partial class ViewZRpt : Form
    {
        /// <summary>
        /// Index into streams of the next page PrintPage will draw. It is reset to 0 before each
        /// Print and advanced once per printed page.
        /// </summary>
        int pageIndex = 0;
        /// <summary>
        /// Full height of PSalesByTender, read at Load after the first bind. timer2_Tick restores
        /// the panel to this height when the tender checkbox is ticked and subtracts it to collapse
        /// the panel.
        /// </summary>
        private int pnlSalesByTenderH;
        /// <summary>
        /// Full height of PCategoryBreakDown, read at Load. timer2_Tick uses it the same way for
        /// the category checkbox.
        /// </summary>
        private int pnlCategoryBreakDownH;

        public ViewZRpt()
        {
            // Creates the controls and wires the Load, click, checkbox and timer handlers.
            // Everything below assumes this has run.
            InitializeComponent();
        }

        private void ViewInvoiceRpt_Load(object sender, EventArgs e)
        {
            // The viewer is laid out at zero size, so it never shows on screen. It serves only as
            // the renderer that the print methods configure.
            reportViewer1.RefreshReport();
            // The pickers start at their default value, so the first bind normally covers a single
            // day.
            BindZReprot();
            // Heights are saved before the timer starts, because the first tick collapses any
            // panel whose checkbox is unticked. Both checkboxes start unticked, so both panels
            // collapse right after loading.
            pnlSalesByTenderH = PSalesByTender.Height;
            pnlCategoryBreakDownH = PCategoryBreakDown.Height;
            timer2.Start();
        }

        /// <summary>
        /// Doubles every single quote so a value can sit inside a '...' literal in the concatenated
        /// SQL. For example, it's becomes it''s. A DBNull value turns into an empty string, while a
        /// null reference throws on ToString.
        /// </summary>
        static string SqlValue(object value)
        {
            return value.ToString().Replace("'", "''");
        }

        /// <summary>
        /// Rebuilds the on-screen Z report for each day from TBStartDate to TBEndDate. It writes
        /// that day's totals into the labels, then snapshots the labels as one row of DTZ. After
        /// the loop the labels show the last day that had paid invoices, or 0.00 when none had.
        /// </summary>
        void BindZReprot()
        {
            // Holds one snapshot row per day that has paid invoices. The 29 columns are in the
            // exact order that GetNewZRptData(DataTable) copies by position, indices 0 to 28. The
            // table is new on every call, so the column check below always passes.
            DataTable DTZ = new DataTable();

            if (DTZ.Columns.Count == 0)
            {
                DTZ.Columns.Add("ReportDate");
                DTZ.Columns.Add("ReportTime");
                DTZ.Columns.Add("StartDate");
                DTZ.Columns.Add("EndDate");
                DTZ.Columns.Add("Register");
                DTZ.Columns.Add("Batch");
                DTZ.Columns.Add("SBTCash");
                DTZ.Columns.Add("SBTCheck");
                DTZ.Columns.Add("SBTCoupon");
                DTZ.Columns.Add("SBTCredit");
                DTZ.Columns.Add("SBTDebit");
                DTZ.Columns.Add("SBTCustChargeAcct");
                DTZ.Columns.Add("SBTLayawayCashAdv");
                DTZ.Columns.Add("SBTTotalSales");
                DTZ.Columns.Add("OTAddToVendor");
                DTZ.Columns.Add("OTAddCashToRegister");
                DTZ.Columns.Add("OTPickUpFromRegister");
                DTZ.Columns.Add("OTPaidOut");
                DTZ.Columns.Add("OTChrgAcctCashRcvd");
                DTZ.Columns.Add("OTChrgAcctCheckRcvd");
                DTZ.Columns.Add("OTChrgAcctCreditRcvd");
                DTZ.Columns.Add("OTChrgAcctDebitRcvd");
                DTZ.Columns.Add("OTChrgAcctGiftCardRcvd");
                DTZ.Columns.Add("OTDebitCashBack");
                DTZ.Columns.Add("OTLottoMachineWinner");
                DTZ.Columns.Add("OTLottoTicketWinner");
                DTZ.Columns.Add("OTOpeningBalance");
                DTZ.Columns.Add("OTNetCash");
                DTZ.Columns.Add("OTCashOnHand");
            }

            // Stays 0 throughout. It is only the source of the 0.00 text for lines that have no
            // data behind them.
            decimal opBal = Convert.ToDecimal(0.00);

            // Both dates are parsed from the pickers' displayed text in the current culture, so
            // they carry no time of day. If the end comes before the start, GetDateRange yields no
            // days, DTZ stays empty and the labels keep whatever they showed before.
            DateTime dt1 = DateTime.Parse(TBStartDate.Text);
            DateTime dt2 = DateTime.Parse(TBEndDate.Text);

            // Each day is handled on its own. Days with no Success invoices add no row; they set
            // the labels (to 0.00) only while no earlier day had sales.
            foreach (DateTime dtRange in GetDateRange(dt1, dt2))
            {
                // Opening balance for this day only. It is 0 unless a StartOfDay row is found.
                decimal upBal = new decimal(0);

                // LIKE without wildcards is an exact text match on the date. In the format, "/" is
                // the current culture's date separator, so only rows stored in that same text form
                // match.
                string sql = "SELECT * FROM StartOfDay WHERE Date LIKE '" + dtRange.ToString("MM/dd/yyyy") + "'";
                DataTable DTSOD = SQLCEHelper.GetDTRecord(sql);
                if (DTSOD.Rows.Count > 0)
                {
                    string DrN = "";
                    string DrSql = "SELECT * FROM Employee WHERE ID LIKE '" + SqlValue(DTSOD.Rows[0]["EmpID"]) + "'";
                    DataTable DTDrD = SQLCEHelper.GetDTRecord(DrSql);
                    if (DTDrD.Rows.Count > 0)
                    {
                        DrN = DTDrD.Rows[0]["FirstName"].ToString() + " " + DTDrD.Rows[0]["LastName"].ToString();
                    }
                    // Only the first StartOfDay row counts. Total goes through ToString and then
                    // decimal parsing, so a DBNull Total becomes an empty string and throws
                    // FormatException.
                    upBal = Convert.ToDecimal(DTSOD.Rows[0]["Total"].ToString());
                }

                // Register and batch are fixed text. The start and end echo the pickers, and the
                // report time is the clock at the moment each day is processed.
                LBLRegister.Text = "Register : 01";
                LBLBatch.Text = "01";
                LBLStartDate.Text = TBStartDate.Text;
                LBLEndDate.Text = TBEndDate.Text;
                LBLReportDate.Text = dtRange.ToString("MM/dd/yyyy");
                LBLReportTime.Text = DateTime.Now.ToString("HH:mm:ss");

                // Only invoices whose PayStatus is exactly 'Success' take part, matched on the
                // same date text as above.
                string inSql = "SELECT * FROM InvoiceMaster WHERE InvDate LIKE '" + dtRange.ToString("MM/dd/yyyy") + "' AND PayStatus = 'Success'";
                DataTable DTInDr = SQLCEHelper.GetDTRecord(inSql);

                // Example: over three days with sales only on the second, day one fills the labels
                // with zeros because DTZ is still empty. Day two overwrites them and adds a row,
                // and day three is skipped because DTZ now has one row.
                if (DTInDr.Rows.Count > 0 || DTZ.Rows.Count == 0)
                {
                    decimal tend = Convert.ToDecimal(0.00);
                    decimal grandTotal = Convert.ToDecimal(0.00);
                    decimal itmDis = Convert.ToDecimal(0.00);
                    decimal taxableAmt = Convert.ToDecimal(0.00);
                    decimal gratTot = Convert.ToDecimal(0.00);
                    decimal dis = Convert.ToDecimal(0.00);
                    decimal tax = Convert.ToDecimal(0.00);
                    decimal coupon = Convert.ToDecimal(0.00);
                    decimal cash = Convert.ToDecimal(0.00);
                    decimal check = Convert.ToDecimal(0.00);

                    decimal cc = Convert.ToDecimal(0.00);
                    decimal dc = Convert.ToDecimal(0.00);

                    decimal ama = Convert.ToDecimal(0.00);
                    decimal msa = Convert.ToDecimal(0.00);
                    decimal vs = Convert.ToDecimal(0.00);
                    decimal dv = Convert.ToDecimal(0.00);

                    decimal cca = Convert.ToDecimal(0.00);
                    decimal cashTend = Convert.ToDecimal(0.00);
                    decimal checkTend = Convert.ToDecimal(0.00);
                    decimal ccTend = Convert.ToDecimal(0.00);
                    decimal dcTend = Convert.ToDecimal(0.00);
                    decimal couponTend = Convert.ToDecimal(0.00);
                    decimal cawb = Convert.ToDecimal(0.00);

                    // Each invoice's GrandTotal goes to at most one bucket, chosen by the PayMode
                    // text: "0" to cash, "1" to check, "2" to card, "3" to coupon, "4" to cca. Any
                    // other value lands in none. Invoice amounts that are DBNull make
                    // Convert.ToDecimal throw.
                    for (int i = 0; i < DTInDr.Rows.Count; i++)
                    {
                        tend += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                        grandTotal += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        itmDis += Convert.ToDecimal(DTInDr.Rows[i]["TotalValue"]);
                        dis += Convert.ToDecimal(DTInDr.Rows[i]["DiscountValue"]);
                        taxableAmt += Convert.ToDecimal(DTInDr.Rows[i]["TotalValue"]);
                        gratTot += Convert.ToDecimal(DTInDr.Rows[i]["Gratuity"]);
                        tax += Convert.ToDecimal(DTInDr.Rows[i]["TaxValue"]);
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "3")
                        {
                            couponTend += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                            coupon += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        }
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "0")
                        {
                            cashTend += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                            cash += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        }
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "1")
                        {
                            checkTend += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                            check += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        }
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "2")
                        {
                            // Card payments are looked up by the invoice's InvNo, not its ID, and
                            // only the first payment row is read. A PayMode "2" invoice with no
                            // payment row is counted in no tender total.
                            string cardSql = "SELECT * FROM InvoiceDigitalPayment WHERE InvID LIKE '" + SqlValue(DTInDr.Rows[i]["InvNo"]) + "'";
                            DataTable DTC = SQLCEHelper.GetDTRecord(cardSql);
                            if (DTC.Rows.Count > 0)
                            {
                                // Only the exact text "Debit" goes to the debit bucket. Every
                                // other CardType, including unknown ones, counts as credit.
                                if (DTC.Rows[0]["CardType"].ToString() == "Debit")
                                {
                                    dcTend += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                                    dc += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                                }
                                else
                                {
                                    ccTend += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                                    cc += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                                    // These per-brand sums take InvAmt from the payment row rather
                                    // than the invoice's GrandTotal.
                                    if (DTC.Rows[0]["CardType"].ToString() == "M/C") msa += Convert.ToDecimal(DTC.Rows[0]["InvAmt"]);
                                    if (DTC.Rows[0]["CardType"].ToString() == "AMEX") ama += Convert.ToDecimal(DTC.Rows[0]["InvAmt"]);
                                    if (DTC.Rows[0]["CardType"].ToString() == "VISA") vs += Convert.ToDecimal(DTC.Rows[0]["InvAmt"]);
                                    if (DTC.Rows[0]["CardType"].ToString() == "Discover") dv += Convert.ToDecimal(DTC.Rows[0]["InvAmt"]);
                                }
                            }
                        }
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "4")
                        {
                            cawb += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                            cca += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        }
                    }

                    string Inno = DTInDr.Rows.Count.ToString();

                    // Amounts are shown with two decimals in the current culture's format.
                    LBLSBTCash.Text = cash.ToString("0.00");
                    LBLSBTCheck.Text = check.ToString("0.00");
                    LBLSBTCoupon.Text = coupon.ToString("0.00");
                    LBLSBTCC.Text = cc.ToString("0.00");
                    LBLSBTDC.Text = dc.ToString("0.00");
                    // Charge-account and layaway lines always show 0.00 here.
                    LBLSBTCustChargeAcc.Text = opBal.ToString("0.00");
                    LBLSBTLayawayCashAdv.Text = opBal.ToString("0.00");
                    // Total sales is the sum of the five tender buckets only, so PayMode "4"
                    // invoices are left out. Example: cash 12.50 plus check 7.50 plus credit 20.00
                    // gives 40.00.
                    LBLSBTTotalSales.Text = (cash + check + coupon + cc + dc).ToString("0.00");

                    LBLOTAddToVendor.Text = opBal.ToString("0.00");
                    // If the day has an EndOfDay row, its Register and Deposit values are shown
                    // exactly as stored, without 0.00 formatting. Otherwise both lines show 0.00.
                    string EODSql = "SELECT * FROM EndOfDay WHERE Date LIKE '" + dtRange.ToString("MM/dd/yyyy") + "'";
                    DataTable DT = SQLCEHelper.GetDTRecord(EODSql);
                    if (DT.Rows.Count > 0)
                    {
                        LBLOTAddCashToRegister.Text = DT.Rows[0]["Register"].ToString();
                        LBLOTPickupFromRegister.Text = DT.Rows[0]["Deposit"].ToString();
                    }
                    else
                    {
                        LBLOTAddCashToRegister.Text = opBal.ToString("0.00");
                        LBLOTPickupFromRegister.Text = opBal.ToString("0.00");
                    }

                    LBLOTPaidOut.Text = opBal.ToString("0.00");
                    LBLOTChrgAcctCashRcvd.Text = opBal.ToString("0.00");
                    LBLOTChrgAcctCheckRcvd.Text = opBal.ToString("0.00");
                    LBLOTChrgAcctCreditRcvd.Text = opBal.ToString("0.00");
                    LBLOTChrgAcctDebitRcvd.Text = opBal.ToString("0.00");
                    LBLOTChrgAcctGiftCardRcvd.Text = opBal.ToString("0.00");
                    LBLOTDebitCardCashBack.Text = opBal.ToString("0.00");
                    LBLOTLottoMachineWinner.Text = opBal.ToString("0.00");
                    LBLOTLottoTicketWinner.Text = opBal.ToString("0.00");
                    // Example: an opening balance of 100.00 and cash sales of 12.50 give net cash
                    // 12.50 and cash on hand 112.50.
                    LBLOTOpeningBalance.Text = upBal.ToString("0.00");
                    LBLOTNetCash.Text = cash.ToString("0.00");
                    LBLOTCashOnHand.Text = (upBal + cash).ToString("0.00");

                    // Only days with paid invoices become rows. The zero-filled pass for an empty
                    // first day only updates the labels.
                    if (DTInDr.Rows.Count > 0)
                    DTZ.Rows.Add(new object[] {
                        LBLReportDate.Text,LBLReportTime.Text,LBLStartDate.Text,LBLEndDate.Text,LBLRegister.Text,LBLBatch.Text,
                        LBLSBTCash.Text,LBLSBTCheck.Text,LBLSBTCoupon.Text,LBLSBTCC.Text,LBLSBTDC.Text,LBLSBTCustChargeAcc.Text,
                        LBLSBTLayawayCashAdv.Text,LBLSBTTotalSales.Text,LBLOTAddToVendor.Text,LBLOTAddCashToRegister.Text,
                        LBLOTPickupFromRegister.Text,LBLOTPaidOut.Text,LBLOTChrgAcctCashRcvd.Text,
                        LBLOTChrgAcctCheckRcvd.Text,LBLOTChrgAcctCreditRcvd.Text,LBLOTChrgAcctDebitRcvd.Text,
                        LBLOTChrgAcctGiftCardRcvd.Text,LBLOTDebitCardCashBack.Text,LBLOTLottoMachineWinner.Text,
                        LBLOTLottoTicketWinner.Text,LBLOTOpeningBalance.Text,LBLOTNetCash.Text,
                        LBLOTCashOnHand.Text
                    });

                    // Runs once per day that sets the labels, and each run rebuilds the category grid
                    // over the whole date range. The grid ends up holding the same full-range
                    // result.
                    CatWiseSale();
                }
            }
            
            // The day rows are copied into the typed NewZReport table, which the repeater then
            // uses as its data source. An empty DTZ gives an empty table.
            RegisterReceiptDataSet DSZData = GetNewZRptData(DTZ);
            dataRepeater1.DataSource = DSZData.Tables["NewZReport"];
        }

        /// <summary>
        /// Copies each row's 29 values, by position, as strings into NewZReport. NewZReport's
        /// column order must therefore match DTZ's.
        /// </summary>
        RegisterReceiptDataSet GetNewZRptData(DataTable DTFinal)
        {
            using (RegisterReceiptDataSet DSRptData = new RegisterReceiptDataSet())
            {
                DataTable dtRpt = DSRptData.Tables["NewZReport"];
                if (DTFinal.Rows.Count > 0)
                {
                    for (int i = 0; i < DTFinal.Rows.Count; i++)
                    {
                        dtRpt.Rows.Add(new object[] {
                            DTFinal.Rows[i][0].ToString(),DTFinal.Rows[i][1].ToString(),DTFinal.Rows[i][2].ToString(),DTFinal.Rows[i][3].ToString(),DTFinal.Rows[i][4].ToString(),
                            DTFinal.Rows[i][5].ToString(),DTFinal.Rows[i][6].ToString(),DTFinal.Rows[i][7].ToString(),DTFinal.Rows[i][8].ToString(),DTFinal.Rows[i][9].ToString(),
                            DTFinal.Rows[i][10].ToString(),DTFinal.Rows[i][11].ToString(),DTFinal.Rows[i][12].ToString(),DTFinal.Rows[i][13].ToString(),DTFinal.Rows[i][14].ToString(),
                            DTFinal.Rows[i][15].ToString(),DTFinal.Rows[i][16].ToString(),DTFinal.Rows[i][17].ToString(),DTFinal.Rows[i][18].ToString(),DTFinal.Rows[i][19].ToString(),
                            DTFinal.Rows[i][20].ToString(),DTFinal.Rows[i][21].ToString(),DTFinal.Rows[i][22].ToString(),DTFinal.Rows[i][23].ToString(),DTFinal.Rows[i][24].ToString(),
                            DTFinal.Rows[i][25].ToString(),DTFinal.Rows[i][26].ToString(),DTFinal.Rows[i][27].ToString(),DTFinal.Rows[i][28].ToString()
                        });
                    }
                }
                return DSRptData;
            }
        }

        /// <summary>
        /// Renders and prints the Z report, then closes the form. If rendering produced no pages,
        /// Print does nothing and the form still closes.
        /// </summary>
        private void btnPrint_Click(object sender, EventArgs e)
        {
            PrintZReceipt();
            Close();
        }

        /// <summary>
        /// Prints today's X report from RDLCReports\XReport.rdlc, a path relative to the working
        /// directory. The data sets are picked by table position, so positions 3 and 4 must be the
        /// tables that GetComData and GetXDetails fill.
        /// </summary>
        internal void PrintXReceipt()
        {
            reportViewer1.ProcessingMode = ProcessingMode.Local;
            reportViewer1.LocalReport.ReportPath = @"RDLCReports\XReport.rdlc";
            // Lets the report load images from file paths, such as the company image path that
            // GetComData builds.
            reportViewer1.LocalReport.EnableExternalImages = true;

            RegisterReceiptDataSet DSR1 = GetComData();
            RegisterReceiptDataSet DSR2 = GetXDetails();

            ReportDataSource rds1 = new ReportDataSource("DataSet1", DSR1.Tables[3]);
            ReportDataSource rds2 = new ReportDataSource("DataSet2", DSR2.Tables[4]);

            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Add(rds1);
            reportViewer1.LocalReport.DataSources.Add(rds2);

            // Export fills streams with the rendered pages. pageIndex must be reset to 0 before
            // Print, so printing starts at the first page.
            Export(reportViewer1.LocalReport);
            pageIndex = 0;
            Print();
        }

        /// <summary>
        /// Prints the Z report from RDLCReports\ZMaster.rdlc. Company data is bound as DataSet2 and
        /// the day list from GetZDetails as DataSet1, both by table position.
        /// </summary>
        private void PrintZReceipt()
        {
            reportViewer1.ProcessingMode = ProcessingMode.Local;
            reportViewer1.LocalReport.ReportPath = @"RDLCReports\ZMaster.rdlc";
            reportViewer1.LocalReport.EnableExternalImages = true;

            RegisterReceiptDataSet DSR1 = GetComData();
            RegisterReceiptDataSet DSR2 = GetZDetails();

            ReportDataSource rds1 = new ReportDataSource("DataSet2", DSR1.Tables[3]);
            ReportDataSource rds2 = new ReportDataSource("DataSet1", DSR2.Tables[10]);

            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Add(rds1);
            reportViewer1.LocalReport.DataSources.Add(rds2);

            // The subreport data is not bound here. Each subreport the engine processes during
            // Render raises this event, and NewZReportProcessing supplies that day's tables.
            reportViewer1.LocalReport.SubreportProcessing += new SubreportProcessingEventHandler(NewZReportProcessing);

            Export(reportViewer1.LocalReport);
            pageIndex = 0;
            Print();
        }

        /// <summary>
        /// Handles the per-day subreport. It reads the first value of the ReportDate parameter,
        /// builds that day's summary row and category totals, and adds them as DataSet1 and
        /// DataSet2, selected by table positions 11 and 6.
        /// </summary>
        void NewZReportProcessing(object sender, SubreportProcessingEventArgs e)
        {
            // The parameter text is parsed in the current culture, so it must be in a form
            // DateTime.Parse accepts.
            DateTime date = DateTime.Parse(e.Parameters["ReportDate"].Values[0].ToString());

            RegisterReceiptDataSet DSR1 = GetNewZRptData(date);
            RegisterReceiptDataSet DSR2 = GetCatSale(date);

            ReportDataSource rds1 = new ReportDataSource("DataSet1", DSR1.Tables[11]);
            ReportDataSource rds2 = new ReportDataSource("DataSet2", DSR2.Tables[6]);

            e.DataSources.Add(rds1);
            e.DataSources.Add(rds2);
        }

        /// <summary>
        /// Builds the summary for a single day, using the same steps as one pass of BindZReprot's
        /// loop. It writes the labels first and then reads them back into the row. As a result,
        /// after printing, the on-screen labels show the last day that had paid invoices.
        /// </summary>
        RegisterReceiptDataSet GetNewZRptData(DateTime date)
        {
            using (RegisterReceiptDataSet DSRptData = new RegisterReceiptDataSet())
            {
                DataTable dtRpt = DSRptData.Tables["NewZReport"];

                decimal zero = Convert.ToDecimal(0.00);

                decimal opBal = new decimal(0);
                string sql = "SELECT * FROM StartOfDay WHERE Date LIKE '" + date.ToString("MM/dd/yyyy") + "'";
                DataTable DTSOD = SQLCEHelper.GetDTRecord(sql);
                if (DTSOD.Rows.Count > 0)
                {
                    string DrN = "";
                    string DrSql = "SELECT * FROM Employee WHERE ID LIKE '" + SqlValue(DTSOD.Rows[0]["EmpID"]) + "'";
                    DataTable DTDrD = SQLCEHelper.GetDTRecord(DrSql);
                    if (DTDrD.Rows.Count > 0)
                    {
                        DrN = DTDrD.Rows[0]["FirstName"].ToString() + " " + DTDrD.Rows[0]["LastName"].ToString();
                    }
                    opBal = Convert.ToDecimal(DTSOD.Rows[0]["Total"].ToString());
                }

                // These writes change the visible labels. The labels act as scratch space for
                // building the row.
                LBLRegister.Text = "Register : 01";
                LBLBatch.Text = "01";
                LBLStartDate.Text = TBStartDate.Text;
                LBLEndDate.Text = TBEndDate.Text;
                LBLReportDate.Text = date.ToString("MM/dd/yyyy");
                LBLReportTime.Text = DateTime.Now.ToString("HH:mm:ss");

                string inSql = "SELECT * FROM InvoiceMaster WHERE InvDate LIKE '" + date.ToString("MM/dd/yyyy") + "' AND PayStatus = 'Success'";
                DataTable DTInDr = SQLCEHelper.GetDTRecord(inSql);

                // A day without paid invoices adds no row, so its subreport gets an empty
                // DataSet1. Unlike BindZReprot, this method has no zero-fill case.
                if (DTInDr.Rows.Count > 0)
                {
                    decimal tend = Convert.ToDecimal(0.00);
                    decimal grandTotal = Convert.ToDecimal(0.00);
                    decimal itmDis = Convert.ToDecimal(0.00);
                    decimal taxableAmt = Convert.ToDecimal(0.00);
                    decimal gratTot = Convert.ToDecimal(0.00);
                    decimal dis = Convert.ToDecimal(0.00);
                    decimal tax = Convert.ToDecimal(0.00);
                    decimal coupon = Convert.ToDecimal(0.00);
                    decimal cash = Convert.ToDecimal(0.00);
                    decimal check = Convert.ToDecimal(0.00);

                    decimal cc = Convert.ToDecimal(0.00);
                    decimal dc = Convert.ToDecimal(0.00);

                    decimal ama = Convert.ToDecimal(0.00);
                    decimal msa = Convert.ToDecimal(0.00);
                    decimal vs = Convert.ToDecimal(0.00);
                    decimal dv = Convert.ToDecimal(0.00);

                    decimal cca = Convert.ToDecimal(0.00);
                    decimal cashTend = Convert.ToDecimal(0.00);
                    decimal checkTend = Convert.ToDecimal(0.00);
                    decimal ccTend = Convert.ToDecimal(0.00);
                    decimal dcTend = Convert.ToDecimal(0.00);
                    decimal couponTend = Convert.ToDecimal(0.00);
                    decimal cawb = Convert.ToDecimal(0.00);

                    for (int i = 0; i < DTInDr.Rows.Count; i++)
                    {
                        tend += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                        grandTotal += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        itmDis += Convert.ToDecimal(DTInDr.Rows[i]["TotalValue"]);
                        dis += Convert.ToDecimal(DTInDr.Rows[i]["DiscountValue"]);
                        taxableAmt += Convert.ToDecimal(DTInDr.Rows[i]["TotalValue"]);
                        gratTot += Convert.ToDecimal(DTInDr.Rows[i]["Gratuity"]);
                        tax += Convert.ToDecimal(DTInDr.Rows[i]["TaxValue"]);
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "3")
                        {
                            couponTend += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                            coupon += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        }
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "0")
                        {
                            cashTend += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                            cash += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        }
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "1")
                        {
                            checkTend += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                            check += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        }
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "2")
                        {
                            string cardSql = "SELECT * FROM InvoiceDigitalPayment WHERE InvID LIKE '" + SqlValue(DTInDr.Rows[i]["InvNo"]) + "'";
                            DataTable DTC = SQLCEHelper.GetDTRecord(cardSql);
                            if (DTC.Rows.Count > 0)
                            {
                                if (DTC.Rows[0]["CardType"].ToString() == "Debit")
                                {
                                    dcTend += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                                    dc += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                                }
                                else
                                {
                                    ccTend += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                                    cc += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                                    if (DTC.Rows[0]["CardType"].ToString() == "M/C") msa += Convert.ToDecimal(DTC.Rows[0]["InvAmt"]);
                                    if (DTC.Rows[0]["CardType"].ToString() == "AMEX") ama += Convert.ToDecimal(DTC.Rows[0]["InvAmt"]);
                                    if (DTC.Rows[0]["CardType"].ToString() == "VISA") vs += Convert.ToDecimal(DTC.Rows[0]["InvAmt"]);
                                    if (DTC.Rows[0]["CardType"].ToString() == "Discover") dv += Convert.ToDecimal(DTC.Rows[0]["InvAmt"]);
                                }
                            }
                        }
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "4")
                        {
                            cawb += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                            cca += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        }
                    }

                    string Inno = DTInDr.Rows.Count.ToString();

                    LBLSBTCash.Text = cash.ToString("0.00");
                    LBLSBTCheck.Text = check.ToString("0.00");
                    LBLSBTCoupon.Text = coupon.ToString("0.00");
                    LBLSBTCC.Text = cc.ToString("0.00");
                    LBLSBTDC.Text = dc.ToString("0.00");
                    LBLSBTCustChargeAcc.Text = zero.ToString("0.00");
                    LBLSBTLayawayCashAdv.Text = zero.ToString("0.00");
                    LBLSBTTotalSales.Text = (cash + check + coupon + cc + dc).ToString("0.00");

                    LBLOTAddToVendor.Text = zero.ToString("0.00");
                    string EODSql = "SELECT * FROM EndOfDay WHERE Date LIKE '" + date.ToString("MM/dd/yyyy") + "'";
                    DataTable DT = SQLCEHelper.GetDTRecord(EODSql);
                    if (DT.Rows.Count > 0)
                    {
                        LBLOTAddCashToRegister.Text = DT.Rows[0]["Register"].ToString();
                        LBLOTPickupFromRegister.Text = DT.Rows[0]["Deposit"].ToString();
                    }
                    else
                    {
                        LBLOTAddCashToRegister.Text = zero.ToString("0.00");
                        LBLOTPickupFromRegister.Text = zero.ToString("0.00");
                    }

                    LBLOTPaidOut.Text = zero.ToString("0.00");
                    LBLOTChrgAcctCashRcvd.Text = zero.ToString("0.00");
                    LBLOTChrgAcctCheckRcvd.Text = zero.ToString("0.00");
                    LBLOTChrgAcctCreditRcvd.Text = zero.ToString("0.00");
                    LBLOTChrgAcctDebitRcvd.Text = zero.ToString("0.00");
                    LBLOTChrgAcctGiftCardRcvd.Text = zero.ToString("0.00");
                    LBLOTDebitCardCashBack.Text = zero.ToString("0.00");
                    LBLOTLottoMachineWinner.Text = zero.ToString("0.00");
                    LBLOTLottoTicketWinner.Text = zero.ToString("0.00");
                    LBLOTOpeningBalance.Text = opBal.ToString("0.00");
                    LBLOTNetCash.Text = cash.ToString("0.00");
                    LBLOTCashOnHand.Text = (opBal + cash).ToString("0.00");

                    // The values are in the same 29-column order as BindZReprot's snapshot rows.
                    dtRpt.Rows.Add(new object[] {
                        LBLReportDate.Text,LBLReportTime.Text,LBLStartDate.Text,LBLEndDate.Text,LBLRegister.Text,LBLBatch.Text,
                        LBLSBTCash.Text,LBLSBTCheck.Text,LBLSBTCoupon.Text,LBLSBTCC.Text,LBLSBTDC.Text,LBLSBTCustChargeAcc.Text,
                        LBLSBTLayawayCashAdv.Text,LBLSBTTotalSales.Text,LBLOTAddToVendor.Text,LBLOTAddCashToRegister.Text,
                        LBLOTPickupFromRegister.Text,LBLOTPaidOut.Text,LBLOTChrgAcctCashRcvd.Text,
                        LBLOTChrgAcctCheckRcvd.Text,LBLOTChrgAcctCreditRcvd.Text,LBLOTChrgAcctDebitRcvd.Text,
                        LBLOTChrgAcctGiftCardRcvd.Text,LBLOTDebitCardCashBack.Text,LBLOTLottoMachineWinner.Text,
                        LBLOTLottoTicketWinner.Text,LBLOTOpeningBalance.Text,LBLOTNetCash.Text,
                        LBLOTCashOnHand.Text
                    });
                }

                return DSRptData;
            }
        }

        /// <summary>
        /// Per-category quantity and net sale for one day. Each paid invoice's detail lines are
        /// matched by invoice ID, each line's item by ItemID, and the item's category by ID. A line
        /// that fails any lookup is dropped. The raw lines are then summed per category name.
        /// </summary>
        RegisterReceiptDataSet GetCatSale(DateTime date)
        {
            using (RegisterReceiptDataSet DSRpt = new RegisterReceiptDataSet())
            {
                DataTable dtRpt = DSRpt.Tables["CateWiseSale"];

                DataTable dt = new DataTable();
                if (dt.Columns.Count == 0)
                {
                    dt.Columns.Add("Category");
                    dt.Columns.Add("Qty");
                    dt.Columns.Add("NetSale");
                }

                string Sql1 = "SELECT * FROM InvoiceMaster WHERE InvDate LIKE '" + date.ToString("MM/dd/yyyy") + "' AND PayStatus = 'Success'";
                DataTable DT = SQLCEHelper.GetDTRecord(Sql1);
                if (DT.Rows.Count > 0)
                {
                    for (int i = 0; i < DT.Rows.Count; i++)
                    {
                        string Invdet = "SELECT * FROM InvoiceDetails WHERE InvID LIKE '" + SqlValue(DT.Rows[i]["ID"]) + "'";
                        DataTable DTdet = SQLCEHelper.GetDTRecord(Invdet);
                        if (DTdet.Rows.Count > 0)
                        {
                            for (int j = 0; j < DTdet.Rows.Count; j++)
                            {
                                string ItemSql = "SELECT * FROM Item WHERE ID LIKE '" + SqlValue(DTdet.Rows[j]["ItemID"]) + "'";
                                DataTable itmdt = SQLCEHelper.GetDTRecord(ItemSql);
                                if (itmdt.Rows.Count > 0)
                                {
                                    string CatSql = "SELECT * FROM ItemCategories WHERE ID LIKE '" + SqlValue(itmdt.Rows[0]["Category"]) + "'";
                                    DataTable CatDt = SQLCEHelper.GetDTRecord(CatSql);
                                    if (CatDt.Rows.Count > 0)
                                    {
                                        // Qty and FinalValue are copied as text.
                                        // FilterCategorySale turns them back into decimals for the
                                        // totals.
                                        dt.Rows.Add(new object[] { CatDt.Rows[0]["Name"].ToString(), DTdet.Rows[j]["Qty"].ToString(), DTdet.Rows[j]["FinalValue"].ToString() });
                                    }
                                }
                            }
                        }
                    }
                }

                // If summing fails, this is a table with no columns and no rows, so nothing is
                // added to the report.
                DataTable dt1 = FilterCategorySale(dt);

                for (int i = 0; i < dt1.Rows.Count; i++)
                {
                    dtRpt.Rows.Add(new object[] { dt1.Rows[i]["Category"].ToString(), dt1.Rows[i]["Qty"].ToString(), dt1.Rows[i]["NetSale"].ToString() });
                }
                return DSRpt;
            }
        }

        /// <summary>
        /// Builds the company header row from the Company record with the fixed ID 28, its
        /// registered Address and that address's Contact. A row is added only when all three are
        /// found. Otherwise the table stays empty and the report gets no header data.
        /// </summary>
        RegisterReceiptDataSet GetComData()
        {
            using (RegisterReceiptDataSet DSSS = new RegisterReceiptDataSet())
            {
                DataTable dtComDetails = DSSS.Tables["CompanyDetails"];
                string Sql = "SELECT * FROM Company WHERE ID LIKE '" + 28 + "'";
                DataTable DT = SQLCEHelper.GetDTRecord(Sql);
                if (DT.Rows.Count > 0)
                {
                    string ComSql1 = "SELECT * FROM Address WHERE ID LIKE '" + SqlValue(DT.Rows[0]["RegisteredAddress"]) + "'";
                    DataTable DTComSQL1 = SQLCEHelper.GetDTRecord(ComSql1);
                    if (DTComSQL1.Rows.Count > 0)
                    {
                        string ComSql2 = "SELECT * FROM Contact WHERE ID LIKE '" + SqlValue(DTComSQL1.Rows[0]["ContactID"]) + "'";
                        DataTable DTComSQL2 = SQLCEHelper.GetDTRecord(ComSql2);
                        if (DTComSQL2.Rows.Count > 0)
                        {
                            // No separator is inserted, so the stored Image value must supply any
                            // leading backslash for the path to resolve.
                            string image = Application.StartupPath + DT.Rows[0]["Image"].ToString();
                            // The column order is image path, name, Address1, Address2, City,
                            // State, MobileNo1, Country, ZipCode, TINNo. It must match the
                            // CompanyDetails table.
                            dtComDetails.Rows.Add(new object[] { image, DT.Rows[0]["CompanyName"].ToString(), DTComSQL1.Rows[0]["Address1"].ToString(),
                        DTComSQL1.Rows[0]["Address2"].ToString(), DTComSQL1.Rows[0]["City"].ToString(), DTComSQL1.Rows[0]["State"].ToString(),DTComSQL2.Rows[0]["MobileNo1"].ToString(),
                        DTComSQL1.Rows[0]["Country"].ToString(), DTComSQL1.Rows[0]["ZipCode"].ToString(), DT.Rows[0]["TINNo"].ToString() });
                        }
                    }
                }
                return DSSS;
            }
        }

        /// <summary>
        /// Builds today's X report row from the current clock date: the opening details from
        /// StartOfDay and the totals from paid invoices. A row is added only when today has at
        /// least one paid invoice.
        /// </summary>
        internal RegisterReceiptDataSet GetXDetails()
        {
            using (RegisterReceiptDataSet DSRpt = new RegisterReceiptDataSet())
            {
                DataTable dtRpt = DSRpt.Tables["XReport"];
                decimal opBal = Convert.ToDecimal(0.00);
                string openDate = "";
                string openEmp = "";
                string openAmt = "";
                string RN = " Register : 01";
                string Shift = "Shift : 01";
                string reportDate = DateTime.Now.ToString("dddd, dd MMMM yyyy HH:mm:ss");
                string sql = "SELECT * FROM StartOfDay WHERE Date LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "'";
                DataTable DTSOD = SQLCEHelper.GetDTRecord(sql);
                if (DTSOD.Rows.Count > 0)
                {
                    string DrN = "";
                    string DrSql = "SELECT * FROM Employee WHERE ID LIKE '" + SqlValue(DTSOD.Rows[0]["EmpID"]) + "'";
                    DataTable DTDrD = SQLCEHelper.GetDTRecord(DrSql);
                    if (DTDrD.Rows.Count > 0)
                    {
                        DrN = DTDrD.Rows[0]["FirstName"].ToString() + " " + DTDrD.Rows[0]["LastName"].ToString();
                    }
                    // Opening date, employee name and amount stay empty strings when there is no
                    // StartOfDay row for today.
                    openDate = DTSOD.Rows[0]["DateTime"].ToString();
                    openEmp = DrN;
                    openAmt = DTSOD.Rows[0]["Total"].ToString();
                }

                string inSql = "SELECT * FROM InvoiceMaster WHERE  InvDate LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' AND PayStatus = 'Success'";
                DataTable DTInDr = SQLCEHelper.GetDTRecord(inSql);

                if (DTInDr.Rows.Count > 0)
                {
                    decimal tend = Convert.ToDecimal(0.00);
                    decimal grandTotal = Convert.ToDecimal(0.00);
                    decimal itmDis = Convert.ToDecimal(0.00);
                    decimal dis = Convert.ToDecimal(0.00);
                    decimal taxableAmt = Convert.ToDecimal(0.00);
                    decimal gratTot = Convert.ToDecimal(0.00);
                    decimal tax = Convert.ToDecimal(0.00);
                    decimal grandTotalcoupon = Convert.ToDecimal(0.00);
                    decimal grandTotalcash = Convert.ToDecimal(0.00);
                    decimal grandTotalcheck = Convert.ToDecimal(0.00);
                    decimal grandTotalcard = Convert.ToDecimal(0.00);

                    for (int i = 0; i < DTInDr.Rows.Count; i++)
                    {
                        tend += Convert.ToDecimal(DTInDr.Rows[i]["Tendered"]);
                        grandTotal += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        itmDis += Convert.ToDecimal(DTInDr.Rows[i]["TotalValue"]);
                        dis += Convert.ToDecimal(DTInDr.Rows[i]["DiscountValue"]);
                        taxableAmt += Convert.ToDecimal(DTInDr.Rows[i]["TotalValue"]);
                        gratTot += Convert.ToDecimal(DTInDr.Rows[i]["Gratuity"]);
                        tax += Convert.ToDecimal(DTInDr.Rows[i]["TaxValue"]);
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "3")
                        {
                            grandTotalcoupon += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        }
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "0")
                        {
                            grandTotalcash += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        }
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "1")
                        {
                            grandTotalcheck += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        }
                        // Cards are not split into debit and credit here. Every PayMode "2"
                        // invoice counts toward the card total.
                        if (DTInDr.Rows[i]["PayMode"].ToString() == "2")
                        {
                            grandTotalcard += Convert.ToDecimal(DTInDr.Rows[i]["GrandTotal"]);
                        }
                    }

                    string invCount = DTInDr.Rows.Count.ToString();
                    string amountIn = tend.ToString("0.00");
                    string salesTotal = grandTotal.ToString("0.00");
                    string amountOut = opBal.ToString("0.00");
                    string returnInvNo = opBal.ToString("0.00");
                    string returnQty = opBal.ToString("0.00");
                    string returnAmt = opBal.ToString("0.00");
                    string net = opBal.ToString("0.00");
                    string totalSalesValue = itmDis.ToString("0.00");
                    string Disc = dis.ToString("0.00");
                    string refund = opBal.ToString("0.00");
                    string gross = taxableAmt.ToString("0.00");
                    string adjustment = opBal.ToString("0.00");
                    string gratuity = gratTot.ToString("0.00");
                    string taxText = tax.ToString("0.00");
                    string gcoup = grandTotalcoupon.ToString("0.00");
                    string gcash = grandTotalcash.ToString("0.00");
                    string gcheck = grandTotalcheck.ToString("0.00");
                    string gcard = grandTotalcard.ToString("0.00");
                    string opbal = opBal.ToString("0.00");
                    // An empty or missing opening amount counts as 0. Example: an opening of
                    // "150.00" and invoice grand totals of 42.00 give a total of 192.00.
                    decimal gtot = openAmt != "" && openAmt != null ? Convert.ToDecimal(openAmt) : 0;
                    string tot = (gtot + grandTotal).ToString("0.00");
                    string closeInvNo = opBal.ToString("0.00");

                    // The 29 values are positional and must match the XReport table's column
                    // order.
                    dtRpt.Rows.Add(new object[] {
                        RN,Shift,openDate,openEmp,openAmt,invCount,amountIn,salesTotal,amountOut,returnInvNo,returnQty,returnAmt,net,totalSalesValue,Disc,refund,
                        gross,adjustment,gratuity,taxText,gcoup,gcash,gcheck,gcard,opbal,opbal,tot,closeInvNo,reportDate
                    });
                }
                return DSRpt;
            }
        }

        /// <summary>
        /// One NewZMaster row per day in the picker range, each holding that day's date.
        /// PrintZReceipt hands these rows to the report as DataSet1. A reversed range gives no rows
        /// and so no days.
        /// </summary>
        RegisterReceiptDataSet GetZDetails()
        {
            using (RegisterReceiptDataSet DSRpt = new RegisterReceiptDataSet())
            {
                DataTable dtRpt = DSRpt.Tables["NewZMaster"];
                DateTime dt1 = DateTime.Parse(TBStartDate.Text);
                DateTime dt2 = DateTime.Parse(TBEndDate.Text);

                foreach (DateTime dtRange in GetDateRange(dt1, dt2))
                {
                    dtRpt.Rows.Add(new object[] { dtRange });
                }
                return DSRpt;
            }
        }

        /// <summary>
        /// Quantity and net sale per category of this organisation, over the lines of its invoices.
        /// </summary>
        RegisterReceiptDataSet GetCatInvDetails()
        {
            using (RegisterReceiptDataSet DSRpt = new RegisterReceiptDataSet())
            {
                DataTable dtRpt = DSRpt.Tables["CateWiseSale"];
                decimal opBal = new decimal(0);
                DataTable dt = new DataTable();
                dt.Columns.Clear();
                if (dt.Columns.Count == 0)
                {
                    dt.Columns.Add("CatName");
                    dt.Columns.Add("Qty");
                    dt.Columns.Add("NetSale");
                }

                string Sql = "SELECT * FROM ItemCategories WHERE OrgID = '" + SessionVariables.OrgID + "'";
                DataTable catDT = SQLCEHelper.GetDTRecord(Sql);

                // Invoices are filtered only by organisation, with no date or PayStatus condition.
                string Sql1 = "SELECT * FROM InvoiceMaster WHERE OrgID='" + SessionVariables.OrgID + "'";
                DataTable DTInvm = SQLCEHelper.GetDTRecord(Sql1);

                // One row per category of the query above that has lines on those invoices.
                DataTable DTLines = SQLCEHelper.GetDTRecord("SELECT * FROM InvoiceDetails");
                DataTable DTItems = SQLCEHelper.GetDTRecord("SELECT * FROM Item");
                foreach (DataRow cat in catDT.Rows)
                {
                    // Keeps the lines whose InvID matches one of those invoices and whose item
                    // belongs to this category. Every check rescans DTInvm and DTItems, so the
                    // work grows with categories times lines times (invoices plus items).
                    var lines = DTLines.AsEnumerable().Where(d => DTInvm.AsEnumerable().Any(m => m["ID"].ToString() == d["InvID"].ToString())
                        && DTItems.AsEnumerable().Any(i => i["ID"].ToString() == d["ItemID"].ToString() && i["Category"].ToString() == cat["ID"].ToString())).ToList();
                    // A category without lines gets no row. The sums are formatted with two
                    // decimals, and a DBNull Qty or FinalValue throws.
                    if (lines.Count > 0)
                        dtRpt.Rows.Add(new object[] { cat["Name"].ToString(), lines.Sum(d => Convert.ToDecimal(d["Qty"])).ToString("0.00"), lines.Sum(d => Convert.ToDecimal(d["FinalValue"])).ToString("0.00") });
                }
                return DSRpt;
            }
        }

        private void Export(LocalReport report)
        {
            // Renders each page as an EMF image 3.5 inches wide and 11 inches tall with no
            // margins.
            string deviceInfo = "<DeviceInfo>" + "  <OutputFormat>EMF</OutputFormat>" + "  <PageWidth>3.5in</PageWidth>" + "  <PageHeight>11in</PageHeight>" + "  <MarginTop>0in</MarginTop>" + "  <MarginLeft>0in</MarginLeft>" + "  <MarginRight>0in</MarginRight>" + "  <MarginBottom>0in</MarginBottom>" + "</DeviceInfo>";
            // Streams left from an earlier render are closed before the list is replaced.
            if (streams != null)
                foreach (Stream s in streams)
                    s.Close();
            streams = new List<Stream>();
            Warning[] warnings;
            // The renderer calls CreateStream once per page, in page order, and writes each page
            // into the stream it returns.
            report.Render("Image", deviceInfo, CreateStream, out warnings);
            // Each stream is rewound so PrintPage can read its metafile from the start.
            foreach (Stream stream in streams)
                stream.Position = 0;
        }

        /// <summary>
        /// Writes each page to the Files folder under the working directory, which must already
        /// exist. The GUID suffix gives each page its own file.
        /// </summary>
        private Stream CreateStream(string name, string fileNameExtension, Encoding encoding, string mimeType, bool willSeek)
        {
            Stream stream = new FileStream("Files\\" + name + Guid.NewGuid().ToString("N") + "." + fileNameExtension, FileMode.Create);
            // The list order is the page order that PrintPage indexes with pageIndex.
            streams.Add(stream);
            return stream;
        }

        /// <summary>
        /// Draws one stored page scaled to the full page bounds and asks for another page while any
        /// remain. Example: with three streams, the third call leaves pageIndex at 3, and 3 &lt; 3
        /// ends the job.
        /// </summary>
        private void PrintPage(object sender, PrintPageEventArgs ev)
        {
            Metafile pageImage = new Metafile(streams[pageIndex]);
            ev.Graphics.DrawImage(pageImage, ev.PageBounds);
            pageIndex++;
            ev.HasMorePages = (pageIndex < streams.Count);
        }

        /// <summary>
        /// Filled by Export and set back to null by Print. It is null between print jobs.
        /// </summary>
        private IList<Stream> streams;
        /// <summary>
        /// Sends the rendered pages to the default printer through a new PrintDocument. It returns
        /// at once if Export produced nothing.
        /// </summary>
        private void Print()
        {
            if (streams == null || streams.Count == 0)
                return;
            PrintDocument printDoc = new PrintDocument();

            printDoc.PrintPage += new PrintPageEventHandler(PrintPage);
            printDoc.Print();
            // Closing the streams does not delete the page files already written under Files.
            foreach (Stream s in streams)
                s.Close();
            streams = null;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Rebuilds the on-screen report from the current picker dates.
        /// </summary>
        private void btnApplyFilter_Click(object sender, EventArgs e)
        {
            BindZReprot();
        }

        /// <summary>
        /// The timer does not read this checkbox itself. Starting it re-applies the tender and
        /// category panel states.
        /// </summary>
        private void CBDisplayCardDetail_CheckedChanged(object sender, EventArgs e)
        {
            timer2.Start();
        }

        private void CBDisplayGrandTotalCardOnly_CheckedChanged(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// When a checkbox is ticked, its panel is set back to the saved height, and the height
        /// test stops the timer on the same tick. When it is unticked and the panel is at full
        /// height, H minus H gives 0 and 0 &lt;= H stops the timer. Either way, in these cases the
        /// change finishes in one tick.
        /// </summary>
        private void timer2_Tick(object sender, EventArgs e)
        {
            // The category checkbox has no handler of its own. Its state is read whenever Load or
            // either of the two handlers above starts the timer.
            if (CBShowDepBreakDown.Checked)
            {
                PCategoryBreakDown.Height = pnlCategoryBreakDownH;
                if (PCategoryBreakDown.Height >= pnlCategoryBreakDownH) timer2.Stop();
            }
            else
            {
                PCategoryBreakDown.Height = PCategoryBreakDown.Height - pnlCategoryBreakDownH;
                if (PCategoryBreakDown.Height <= pnlCategoryBreakDownH) timer2.Stop();
            }

            // Panels are docked at the top, so collapsing this one moves the drawer and category
            // panels up.
            if (CBSeperateByTender.Checked)
            {
                PSalesByTender.Height = pnlSalesByTenderH;
                if (PSalesByTender.Height >= pnlSalesByTenderH) timer2.Stop();
            }
            else
            {
                PSalesByTender.Height = PSalesByTender.Height - pnlSalesByTenderH;
                if (PSalesByTender.Height <= pnlSalesByTenderH) timer2.Stop();
            }
        }

        /// <summary>
        /// Starts the timer so the tender panel follows this checkbox on the next tick.
        /// </summary>
        private void CBSeperateByTender_CheckedChanged(object sender, EventArgs e)
        {
            timer2.Start();
        }

        /// <summary>
        /// The Generate button rebuilds the labels, the repeater rows and the category grid for the
        /// selected range.
        /// </summary>
        private void btnFilter_Click(object sender, EventArgs e)
        {
            BindZReprot();
        }

        /// <summary>
        /// Lists every day from the start to the end, both included. A start after the end gives an
        /// empty list, and equal dates give one day. Example: a start on Monday and an end on
        /// Wednesday give three dates.
        /// </summary>
        List<DateTime> GetDateRange(DateTime StartingDate, DateTime EndingDate)
        {
            if (StartingDate > EndingDate) 
                return new List<DateTime>();

            List<DateTime> lDate = new List<DateTime>();

            DateTime TmpDate = StartingDate;

            // Whole days are added starting from the start's time of day. If the end has an
            // earlier clock time than the start, the end day itself is left out.
            do{
                lDate.Add(TmpDate);
                TmpDate = TmpDate.AddDays(1);
            }while(TmpDate <= EndingDate);

            return lDate;
        }

        /// <summary>
        /// Collects every line of every paid invoice across the whole picker range, resolved to its
        /// category name as in GetCatSale. The grid shows the per-category totals.
        /// </summary>
        void CatWiseSale()
        {
            DataTable dt = new DataTable();
            if (dt.Columns.Count == 0)
            {
                // The columns are typed as string because the values are copied as text.
                // FilterCategorySale parses them as decimals.
                dt.Columns.Add("Category", typeof(string));
                dt.Columns.Add("Qty", typeof(string));
                dt.Columns.Add("NetSale", typeof(string));
            }

            DateTime dt1 = DateTime.Parse(TBStartDate.Text);
            DateTime dt2 = DateTime.Parse(TBEndDate.Text);

            foreach (DateTime dtRange in GetDateRange(dt1, dt2))
            {
                string Sql1 = "SELECT * FROM InvoiceMaster WHERE InvDate LIKE '" + dtRange.ToString("MM/dd/yyyy") + "' AND PayStatus = 'Success'";
                DataTable DT = SQLCEHelper.GetDTRecord(Sql1);
                if (DT.Rows.Count > 0)
                {
                    for (int i = 0; i < DT.Rows.Count; i++)
                    {
                        string Invdet = "SELECT * FROM InvoiceDetails WHERE InvID LIKE '" + SqlValue(DT.Rows[i]["ID"]) + "'";
                        DataTable DTdet = SQLCEHelper.GetDTRecord(Invdet);
                        if (DTdet.Rows.Count > 0)
                        {
                            for (int j = 0; j < DTdet.Rows.Count; j++)
                            {
                                string ItemSql = "SELECT * FROM Item WHERE ID LIKE '" + SqlValue(DTdet.Rows[j]["ItemID"]) + "'";
                                DataTable itmdt = SQLCEHelper.GetDTRecord(ItemSql);
                                if (itmdt.Rows.Count > 0)
                                {
                                    string CatSql = "SELECT * FROM ItemCategories WHERE ID LIKE '" + SqlValue(itmdt.Rows[0]["Category"]) + "'";
                                    DataTable CatDt = SQLCEHelper.GetDTRecord(CatSql);
                                    if (CatDt.Rows.Count > 0)
                                    {
                                        dt.Rows.Add(new object[] { CatDt.Rows[0]["Name"].ToString(), DTdet.Rows[j]["Qty"].ToString(), DTdet.Rows[j]["FinalValue"].ToString() });
                                    }
                                }
                            }
                        }
                    }
                }
            }

            // Each call replaces the grid's data source with a freshly summed table.
            dataGridViewCB.DataSource = FilterCategorySale(dt);
        }

        private void label70_Click(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Groups rows by the Category text and sums Qty and NetSale as decimals, giving one row
        /// per name in the input's column layout. Example: (Drinks, 2, 3.00), (Snacks, 1, 1.50) and
        /// (Drinks, 1, 1.50) give Drinks 3.00 and 4.50, and Snacks 1.00 and 1.50.
        /// </summary>
        DataTable FilterCategorySale(DataTable dt)
        {
            try
            {
                // Clone copies the input's columns without its rows, so the result keeps the
                // caller's column names and types.
                DataTable dt2 = dt.Clone();
                // Takes the distinct category names from the input and turns each into a string.
                var distinctIds = dt.DefaultView.ToTable(true, "Category").Rows.OfType<DataRow>().Select(k => string.Format("{0}", k[0])).ToArray();

                foreach (string name in distinctIds)
                {
                    // Doubling single quotes lets a category name containing an apostrophe match
                    // in the Select filter expression.
                    DataRow[] rows = dt.Select("Category = '" + name.Replace("'", "''") + "'");
                    decimal Qty = new decimal(0);
                    decimal sale = new decimal(0);

                    foreach (DataRow r in rows)
                    {
                        Qty = Qty + Convert.ToDecimal(r["Qty"].ToString());
                        sale = sale + Convert.ToDecimal(r["NetSale"].ToString());
                    }

                    // Quantities are formatted like money as well, so a Qty of 3 is shown as 3.00.
                    dt2.Rows.Add(new object[] { name, Qty.ToString("0.00"), sale.ToString("0.00") });
                }
                return dt2;
            }
            catch (Exception)
            {
                // Any failure, such as a non-numeric Qty or a missing Category column, discards
                // all rows. It returns a table with no columns.
                return new DataTable();
            }
        }
    }
}
