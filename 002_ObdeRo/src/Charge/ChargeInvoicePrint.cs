/*
 * Prints one invoice as a narrow paged image sent straight to the default printer, without showing
 * a report on screen. The print button reads the invoice ID from SessionVariables and passes it to
 * PrintFinal. PrintFinal calls five helpers, each of which runs SQL through SQLCEHelper and fills
 * one table of a fresh SendPrint dataset. It binds those tables to the RDLC report and renders it
 * into EMF page files through CreateStream. Print then feeds the pages one at a time to PrintPage,
 * which shares the streams list and pageIndex with Export. Every button raises UpdateEventHandler
 * through RefreshDT and then closes the form.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using ObdeRo.App_Code;
using ObdeRo.BLL;
using System.Data;
using System.Drawing;
using Microsoft.Reporting.WinForms;
using System.Drawing.Printing;
using System.Data.SqlClient;
using System.IO;
using System.Text;
using QRCoder;
using System.Drawing.Imaging;
using System.Web.UI.WebControls;

namespace ObdeRo.Charge
{
    public partial class ChargeInvoicePrint : Form
    {
        /// <summary>
        /// Holds one EMF stream per rendered page. Export sets it, CreateStream adds to it,
        /// PrintPage reads it and Print disposes it.
        /// </summary>
        private IList<Stream> streams;
        /// <summary>
        /// Index of the next page for PrintPage to draw. It must be 0 before Print starts, or pages
        /// are skipped.
        /// </summary>
        private int pageIndex = 0;

        /// <summary>
        /// The four constructors differ only in the caller type they accept. None of them stores
        /// its argument, so the form behaves the same whichever caller opens it.
        /// </summary>
        public ChargeInvoicePrint(NewChargeForm CF)
        {
            InitializeComponent();
        }

        public ChargeInvoicePrint(PendingAmount CF)
        {
            InitializeComponent();
        }

        public ChargeInvoicePrint(FormShowChange CF)
        {
            InitializeComponent();
        }

        public ChargeInvoicePrint(SplitInvChoice CF)
        {
            InitializeComponent();
        }

        /// <summary>
        /// Signature for handlers that UpdateEventHandler notifies when the form finishes.
        /// </summary>
        public delegate void updatedelegate(object sender, UpdateEventArgs Args);

        public event updatedelegate UpdateEventHandler;

        /// <summary>
        /// Raises UpdateEventHandler with a new args object whose Data is left null. Every button
        /// calls it just before Close, so subscribers are notified whichever choice the user makes.
        /// </summary>
        private void RefreshDT()
        {
            UpdateEventArgs Args = new UpdateEventArgs();
            UpdateEventHandler(this, Args);
        }

        /// <summary>
        /// Event payload with a single string, which this form never sets.
        /// </summary>
        public class UpdateEventArgs : EventArgs
        {
            private string data;
            public string Data
            { get { return data; } set { data = value; } }
        }

        /// <summary>
        /// Skips printing. It only notifies subscribers and closes.
        /// </summary>
        private void btnNotPrint_Click(object sender, EventArgs e)
        {

            RefreshDT();
            this.Close();
        }

        private void btnPrintInvoice_Click(object sender, EventArgs e)
        {
            string gid = SessionVariables.InvID;
            // this is the form where the report is showing and the report for the offline is created in this form
            int val = 0;
            // int.Parse throws a FormatException if InvID is null or not numeric. In that case
            // nothing prints, and the form neither notifies nor closes.
            val = int.Parse(gid);
            // Printing runs synchronously on the UI thread, so the form stays open until the print
            // job has been queued.
            PrintFinal(val);
            RefreshDT();
            this.Close();
        }

        /// <summary>
        /// Shows an alert instead of sending anything, then notifies and closes just as the other
        /// buttons do.
        /// </summary>
        private void btnMailInvoice_Click(object sender, EventArgs e)
        {
            AlnorexGlobleMth.ShowAlertBox("Alert", "This Functionality not implemented yet.............. ");
            RefreshDT();
            this.Close();
        }

        /// <summary>
        /// Behaves the same as the mail button: an alert, a notification, then Close.
        /// </summary>
        private void btnTextInvoice_Click(object sender, EventArgs e)
        {
            AlnorexGlobleMth.ShowAlertBox("Alert", "This Functionality not implemented yet.............. ");
            RefreshDT();
            this.Close();
        }

        #region Offline Print Method
        /// <summary>
        /// Builds and prints the report for invoice ID MID. The order matters: data sources must be
        /// bound before Export renders, and pageIndex must be reset before Print walks the pages.
        /// </summary>
        private void PrintFinal(int MID)
        {
            SendPrint ds1, ds2, ds3, ds4, ds5;
            // Local mode renders from the RDLC file and the data supplied here, with no report
            // server involved.
            reportViewer1.ProcessingMode = ProcessingMode.Local;
            // The path is relative, so it resolves against the current working directory, not the
            // executable's folder.
            reportViewer1.LocalReport.ReportPath = @"RDLCReports\InvSendPrint.rdlc";
            // Allows the report to load the company image from the file path that GetComData
            // stores.
            reportViewer1.LocalReport.EnableExternalImages = true;

            ds1 = GetComData();
            ds2 = GetInvData(MID.ToString());
            ds3 = GetInvDetailData(MID.ToString());
            // The QR code encodes the invoice number returned by GetInvNo, not the numeric ID MID.
            ds4 = PrintBarcode(AlnorexGlobleMth.GetInvNo(MID));
            ds5 = PrintCardData(MID.ToString());

            // Each source reads its own dataset's table at positions 0 to 4. The names DataSet1 to
            // DataSet5 must match the dataset names declared inside the RDLC.
            ReportDataSource reportDataSource1 = new ReportDataSource("DataSet1", ds1.Tables[0]);
            ReportDataSource reportDataSource2 = new ReportDataSource("DataSet2", ds2.Tables[1]);
            ReportDataSource reportDataSource3 = new ReportDataSource("DataSet3", ds3.Tables[2]);
            ReportDataSource reportDataSource4 = new ReportDataSource("DataSet4", ds4.Tables[3]);
            ReportDataSource reportDataSource5 = new ReportDataSource("DataSet5", ds5.Tables[4]);

            this.reportViewer1.LocalReport.DataSources.Clear();
            this.reportViewer1.LocalReport.DataSources.Clear();
            this.reportViewer1.LocalReport.DataSources.Add(reportDataSource1);
            this.reportViewer1.LocalReport.DataSources.Add(reportDataSource2);
            this.reportViewer1.LocalReport.DataSources.Add(reportDataSource3);
            this.reportViewer1.LocalReport.DataSources.Add(reportDataSource4);
            this.reportViewer1.LocalReport.DataSources.Add(reportDataSource5);

            // Renders every page to a file stream before any printing starts.
            Export(reportViewer1.LocalReport);
            pageIndex = 0;
            Print();
        }

        /// <summary>
        /// Adds one row to the CompanyDetails table, for company record 28. The row is added only
        /// if the company, its registered address and that address's contact are all found; if any
        /// lookup is empty, the table stays empty.
        /// </summary>
        private SendPrint GetComData()
        {
            using(SendPrint ds = new SendPrint())
            {
                DataTable dtCompany = ds.Tables["CompanyDetails"];

                //  Get Company's details.
                string Company = "SELECT * FROM Company WHERE ID LIKE '"+ 28 + "'";
                DataTable dtCompanyDetails = SQLCEHelper.GetDTRecord(Company);

                if (dtCompanyDetails.Rows.Count > 0)
                {
                    // The address is found through the company's RegisteredAddress column, and the
                    // contact through that address's ContactID.
                    string Address = "SELECT * FROM Address WHERE ID LIKE '" + dtCompanyDetails.Rows[0]["RegisteredAddress"].ToString() + "'";
                    DataTable dtAddressDetail = SQLCEHelper.GetDTRecord(Address);

                    if (dtAddressDetail.Rows.Count > 0)
                    {
                        //  Get the contact no
                        string Contact = "SELECT * FROM Contact WHERE ID LIKE '" + dtAddressDetail.Rows[0]["ContactID"].ToString() + "'";
                        DataTable dtContact = SQLCEHelper.GetDTRecord(Contact);

                        if (dtContact.Rows.Count > 0)
                        {

                            // The stored Image value is appended to StartupPath with no separator
                            // added, so it must carry its own leading path separator.
                            string img = Application.StartupPath + dtCompanyDetails.Rows[0]["Image"].ToString();
                            // The value order must match the column order of the CompanyDetails
                            // table, since Rows.Add fills columns by position.
                            dtCompany.Rows.Add(new object[] {img,
                                                        dtCompanyDetails.Rows[0]["CompanyName"].ToString(),
                                                        dtAddressDetail.Rows[0]["Address1"].ToString(),
                                                        dtAddressDetail.Rows[0]["Address2"].ToString(),
                                                        dtAddressDetail.Rows[0]["City"].ToString(),
                                                        dtAddressDetail.Rows[0]["State"].ToString(),
                                                        dtContact.Rows[0]["MobileNo1"].ToString(),
                                                        dtAddressDetail.Rows[0]["Country"].ToString(),
                                                        dtAddressDetail.Rows[0]["ZipCode"].ToString(),
                                                        dtCompanyDetails.Rows[0]["TINNo"].ToString()
                                                        });
                        }
                    }
                }

                return ds;
            }
        }

        /// <summary>
        /// Fills InvoicePrint with at most one row, built from the InvoiceMaster record for MID. If
        /// no master row matches, the table is returned empty.
        /// </summary>
        private SendPrint GetInvData(string MID)
        {
            using (SendPrint ds = new SendPrint())
            {
                DataTable dtInvMaster = ds.Tables["InvoicePrint"];   //   InvoiceMaster

                //  GET Invoice mater records
                string strInv = "SELECT * FROM InvoiceMaster WHERE ID LIKE '" + MID + "'";
                DataTable dtInvMasterDetails = SQLCEHelper.GetDTRecord(strInv);

                if (dtInvMasterDetails.Rows.Count > 0)
                {
                    // Both names default to an empty string when no lookup matches.
                    string CustomerName = "", Cashier = "";

                    //  Get Customer name
                    string CLREs = "SELECT * FROM Customer WHERE ID LIKE '" + dtInvMasterDetails.Rows[0]["Customer"].ToString() + "'";
                    DataTable dtCLRecord = SQLCEHelper.GetDTRecord(CLREs);

                    // The customer name falls back in stages. It tries the Customer table first,
                    // then the name of the employee linked through EmployeePurchase, and finally
                    // the invoice's InvType text.
                    if (dtCLRecord.Rows.Count > 0) CustomerName = dtCLRecord.Rows[0]["FirstName"].ToString();
                    else
                    {
                        string EmpName = "SELECT * FROM EmployeePurchase WHERE InvID='" + dtInvMasterDetails.Rows[0]["ID"].ToString() + "'";
                        DataTable dtEmpName = SQLCEHelper.GetDTRecord(EmpName);

                        if (dtEmpName.Rows.Count > 0)
                            CustomerName = AlnorexGlobleMth.GetCashierName(Convert.ToInt32(dtEmpName.Rows[0]["EmpID"].ToString()));
                        else CustomerName = dtInvMasterDetails.Rows[0]["InvType"].ToString();
                    }

                    //  Get Cashier's name
                    string CsREs = "SELECT * FROM Employee WHERE ID LIKE '" + dtInvMasterDetails.Rows[0]["Cashier"].ToString() + "'";
                    DataTable dtCsRecord = SQLCEHelper.GetDTRecord(CsREs);

                    if (dtCsRecord.Rows.Count > 0) Cashier = dtCsRecord.Rows[0]["FirstName"].ToString();

                    //  Get Payment's type
                    string Mode = "";

                    // PayMode is compared as text. For example, "2" gives "Card", while anything
                    // outside "0" to "3", including an empty value, gives "Composite".
                    switch (dtInvMasterDetails.Rows[0]["PayMode"].ToString())
                    {
                        case "0": Mode = "Cash"; break;
                        case "1": Mode = "Cheque"; break;
                        case "2": Mode = "Card"; break;
                        case "3": Mode = "Gift Card"; break;
                        default: Mode = "Composite"; break;
                    }

                    // The fourteen values fill the InvoicePrint columns in positional order,
                    // ending with the payment mode name.
                    dtInvMaster.Rows.Add(new object[]{
                                                        CustomerName,
                                                        Cashier,
                                                        dtInvMasterDetails.Rows[0]["InvDate"].ToString(),
                                                        dtInvMasterDetails.Rows[0]["InvNo"].ToString(),
                                                        dtInvMasterDetails.Rows[0]["TotalValue"].ToString(),
                                                        dtInvMasterDetails.Rows[0]["GrandTotal"].ToString(),
                                                        dtInvMasterDetails.Rows[0]["TaxValue"].ToString(),
                                                        dtInvMasterDetails.Rows[0]["DiscountValue"].ToString(),
                                                        dtInvMasterDetails.Rows[0]["Gratuity"].ToString(),
                                                        dtInvMasterDetails.Rows[0]["InvTime"].ToString(),
                                                        dtInvMasterDetails.Rows[0]["InvTranType"].ToString(),
                                                        dtInvMasterDetails.Rows[0]["Tendered"].ToString(),
                                                        dtInvMasterDetails.Rows[0]["Returned"].ToString(),
                                                        Mode
                                                    });
                }

                return ds;

            }
        }

        /// <summary>
        /// Adds one InvoiceDetails row for each detail line of the invoice, in the order the query
        /// returns them.
        /// </summary>
        private SendPrint GetInvDetailData(string MID)
        {
            using(SendPrint ds = new SendPrint())
            {
                DataTable InvDetails = ds.Tables["InvoiceDetails"];

                string strDetails = "SELECT * FROM InvoiceDetails WHERE InvID LIKE '"+MID+"'";
                DataTable dtDetails = SQLCEHelper.GetDTRecord(strDetails);
                
                if(dtDetails.Rows.Count > 0)
                {
                    for(int i = 0; i < dtDetails.Rows.Count; i++)
                    {
                        string ItemName = "";

                        // The comparison is an exact string match. For example, "00" becomes "Gift
                        // Card" and does not match "0". Every other ItemID is looked up in the
                        // Item table.
                        if (dtDetails.Rows[i]["ItemID"].ToString() == "0")
                            ItemName = "Non-Inventory";
                        else if (dtDetails.Rows[i]["ItemID"].ToString() == "00")
                            ItemName = "Gift Card";
                        else if (dtDetails.Rows[i]["ItemID"].ToString() == "000")
                            ItemName = "Gift Voucher";
                        else
                        {
                            //  Get Item's Name
                            string Item = "SELECT * FROM Item WHERE ID LIKE '" + dtDetails.Rows[i]["ItemID"].ToString() + "'";
                            DataTable dtItem = SQLCEHelper.GetDTRecord(Item);

                            // If the item is not found, ItemName stays empty, but the line is
                            // still added.
                            if (dtItem.Rows.Count > 0) ItemName = dtItem.Rows[0]["Name"].ToString();
                        }

                        InvDetails.Rows.Add(new object[]{
                                                            ItemName,
                                                            dtDetails.Rows[i]["Qty"].ToString(),
                                                            dtDetails.Rows[i]["UnitValue"].ToString(),
                                                            dtDetails.Rows[i]["TotalValue"].ToString()
                                                        });
                    }
                }

                return ds;

            }
        }

        /// <summary>
        /// Encodes the invoice number as a QR code and stores the PNG bytes as a single row of the
        /// QRCode table.
        /// </summary>
        private SendPrint PrintBarcode(string InvNo)
        {
            using (SendPrint ds = new SendPrint())
            {
                DataTable dtQRCode = ds.Tables["QRCode"];

                string qrcode = InvNo;
                QRCodeGenerator qrcodeGenerator = new QRCodeGenerator();
                // ECC level Q lets the code still scan with roughly a quarter of it damaged.
                QRCode qrcode2 = new QRCode(qrcodeGenerator.CreateQrCode(qrcode, QRCodeGenerator.ECCLevel.Q));

                System.Web.UI.WebControls.Image imgBarCode = new System.Web.UI.WebControls.Image();
                imgBarCode.Height = 150;
                imgBarCode.Width = 150;
                // GetGraphic(20) draws each QR module 20 pixels wide. For example, a 25-module
                // code becomes a 500×500 bitmap.
                using (Bitmap bitMap = qrcode2.GetGraphic(20))
                {
                    using (MemoryStream ms = new MemoryStream())
                    {
                        bitMap.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                        Byte[] byteImage = ms.ToArray();
                        imgBarCode.ImageUrl = "data:image/png;base64," + Convert.ToBase64String(byteImage);
                        // The report reads the image from these raw PNG bytes.
                        dtQRCode.Rows.Add(new object[] { byteImage });
                    }
                }

                return ds;
            }
        }

        /// <summary>
        /// Fills CardData with the card payment records for invoice MID, and only if the invoice
        /// has at least one InvPayment row.
        /// </summary>
        private SendPrint PrintCardData(string MID)
        {
            using(SendPrint ds = new SendPrint())
            {
                DataTable dtCard = ds.Tables["CardData"];

                string strT = "";

                string InvSt = "SELECT * FROM InvPayment WHERE InvID LIKE '" + MID + "' ";
                DataTable dtInv = SQLCEHelper.GetDTRecord(InvSt);

                if (dtInv.Rows.Count > 0)
                {
                    // The payment table is chosen by the configured pay mode name. One exact name
                    // selects InvoiceDigitalPayment_Vantiv, keyed by InvCode, and any other value
                    // selects InvoiceDigitalPayment.
                    if (AlnorexGlobleMth.GetPayMode() == "Vantiv")
                    {
                        strT = "SELECT * FROM InvoiceDigitalPayment_Vantiv WHERE  InvCode LIKE '" + AlnorexGlobleMth.GetInvNo(int.Parse(MID)) + "'";
                        DataTable dtCRecords = SQLCEHelper.GetDTRecord(strT);

                       if (dtCRecords.Rows.Count > 0)
                       {
                           for (int i = 0; i < dtCRecords.Rows.Count; i++)
                           {
                               // PayType always comes from the first InvPayment row, so every card
                               // row shows the same value.
                               dtCard.Rows.Add(new object[]{
                                                            dtCRecords.Rows[i]["InvAmt"].ToString(),
                                                            dtCRecords.Rows[i]["CardType"].ToString(),
                                                            dtCRecords.Rows[i]["CardNo"].ToString(),
                                                            dtCRecords.Rows[i]["CardExpDate"].ToString(),
                                                            dtCRecords.Rows[i]["CardHolderName"].ToString(),
                                                            dtCRecords.Rows[i]["RefNo"].ToString(),
                                                            dtCRecords.Rows[i]["GCBalance"].ToString(),
                                                            dtCRecords.Rows[i]["TranType"].ToString(),
                                                            dtInv.Rows[0]["PayType"].ToString()
                                                        });
                           }
                       }
                    }
                   else
                    {
                        // This branch matches the InvID column against the invoice number from
                        // GetInvNo, not against the numeric MID.
                        strT = "SELECT * FROM InvoiceDigitalPayment WHERE  InvID LIKE '" + AlnorexGlobleMth.GetInvNo(int.Parse(MID)) + "'";
                        DataTable dtCRecords = SQLCEHelper.GetDTRecord(strT);

                       if (dtCRecords.Rows.Count > 0)
                       {
                            for (int i = 0; i < dtCRecords.Rows.Count; i++)
                            {
                                // This table has no gift-card balance or transaction type, so
                                // fixed placeholders "0.0" and a single space fill those
                                // positions, followed by AuthCode.
                                dtCard.Rows.Add(new object[]{
                                                            dtCRecords.Rows[i]["InvAmt"].ToString(),
                                                            dtCRecords.Rows[i]["CardType"].ToString(),
                                                            dtCRecords.Rows[i]["AcctNo"].ToString(),
                                                            dtCRecords.Rows[i]["ExpDate"].ToString(),
                                                            dtCRecords.Rows[i]["CardHolderName"].ToString(),
                                                            dtCRecords.Rows[i]["RefNo"].ToString(),
                                                            "0.0",
                                                            " ",
                                                            dtInv.Rows[0]["PayType"].ToString(),
                                                            dtCRecords.Rows[i]["AuthCode"].ToString()
                                                        });
                            }
                       }
                    }
                }

                return ds;
            }
        }
        #endregion

        #region Method Image Print

        /// <summary>
        /// Renders the bound report through the Image renderer. CreateStream receives one stream
        /// per page, and each stream is rewound afterwards so that Metafile can read it from the
        /// start.
        /// </summary>
        private void Export(LocalReport report)
        {
            // EMF output with a 3.5 × 11 inch page and no margins. A report longer than 11 inches
            // spills onto further pages.
            string deviceInfo = "<DeviceInfo>" +
                "  <OutputFormat>EMF</OutputFormat>" +
                "  <PageWidth>3.5in</PageWidth>" +
                "  <PageHeight>11in</PageHeight>" +
                "  <MarginTop>0in</MarginTop>" +
                "  <MarginLeft>0in</MarginLeft>" +
                "  <MarginRight>0in</MarginRight>" +
                "  <MarginBottom>0in</MarginBottom>" +
                "</DeviceInfo>";

            streams = new List<Stream>();

            Warning[] warnings;

            // Render calls CreateStream once for each page it produces. The warnings are collected
            // but never examined.
            report.Render("Image", deviceInfo, CreateStream, out warnings);
            foreach (Stream stream in streams)
            {
                // Rewinding is needed because rendering leaves each stream positioned at its end.
                stream.Position = 0;
            }
        }

        /// <summary>
        /// A FileMode.Create failure, such as a missing Files folder, throws out of Render, and no
        /// page is printed.
        /// </summary>
        private Stream CreateStream(string name, string fileNameExtension, Encoding encoding, string mimeType, bool willSeek)
        {
            // The name joins the report's stream name with a new GUID, so each stream gets its own
            // file. A "Files" folder must already exist under the working directory.
            Stream stream = new FileStream("Files\\"+name + Guid.NewGuid().ToString("N")+"." + fileNameExtension, FileMode.Create);
            streams.Add(stream);
            return stream;
        }

        /// <summary>
        /// Draws one page per call, scaled to fill the full page bounds. For example, with 3
        /// streams, pageIndex goes 1, 2, 3 and HasMorePages is true, true, then false.
        /// </summary>
        private void PrintPage(object sender, PrintPageEventArgs ev)
        {
            // The Metafile is disposed after each page. The underlying stream stays open until
            // Print disposes it.
            using (Metafile pageImage = new Metafile(streams[pageIndex]))
            {
                ev.Graphics.DrawImage(pageImage, ev.PageBounds);
            }
            pageIndex++;
            ev.HasMorePages = (pageIndex < streams.Count);
        }

        /// <summary>
        /// Prints all rendered pages as one job on the default printer. If no pages were rendered,
        /// it returns without printing.
        /// </summary>
        private void Print()
        {
            if (streams == null || streams.Count == 0)
            {
                return;
            }

            try
            {
                using (PrintDocument printDocument = new PrintDocument())
                {
                    printDocument.PrintPage += new PrintPageEventHandler(PrintPage);
                    printDocument.Print();
                }
            }
            finally
            {
                // The finally block disposes the page streams even if printing throws. The files
                // themselves are left on disk in the Files folder.
                foreach (Stream stream in streams)
                {
                    stream.Dispose();
                }
            }
        }
        #endregion
    }
}
