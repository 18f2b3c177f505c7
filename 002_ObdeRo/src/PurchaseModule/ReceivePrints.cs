/*
 * Shows the print of one ReceiveMaster record. On load it reads the receive number from
 * SessionVariables and queries the local database for the receive header, its supplier, its
 * business location, a fixed company row and the received items. Each of these is copied into its
 * own table of a new ReceiveMaster dataset. PrintPOReceive hands those tables to the ReportViewer
 * by data source name, and Export then renders the report page by page into EMF files whose open
 * streams are kept in the streams list. Print and PrintPage can send those pages to the printer in
 * order, using pageIndex as the shared page cursor.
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



namespace ObdeRo.PurchaseModule
{
    public class ReceivePrints : Form
    {
        private ReportViewer reportViewer1;
        private IContainer components = null;
        private BindingSource companyDetailsBindingSource;
        private ReceiveMaster receiveMaster;
        private BindingSource supplierDetailsBindingSource;
        private BindingSource businessLocationDetailsBindingSource;
        private BindingSource receiveMasterDetailsBindingSource;
        private BindingSource receiveProductsDetailsBindingSource;

        /// <summary>
        /// Holds one stream per rendered page, in page order. CreateStream fills it during Export
        /// and PrintPage reads it; Export replaces the list on each call.
        /// </summary>
        IList<Stream> streams;
        /// <summary>
        /// Index into streams of the next page PrintPage draws; PrintPage advances it by one for
        /// each page.
        /// </summary>
        int pageIndex = 0;

        #region Constructor
        public ReceivePrints()
        {
            InitializeComponent();
        }
        #endregion

        #region Events
        private void ReceivePrints_Load(object sender, EventArgs e)
        {
            this.reportViewer1.RefreshReport();
            // ReceiveNo must hold an integer string. For example, "015" parses to 15 and is later
            // turned back into "15" for the lookups, while null or non-numeric text throws here.
            string MID = SessionVariables.ReceiveNo;
            this.PrintPOReceive(int.Parse(MID));
        }
        #endregion

        #region Prints
        private void PrintPOReceive(int MID)
        {
            // Local mode renders from the RDLC file named below, with the data supplied in code.
            // EnableExternalImages lets the report load the company image from the file path built
            // in GetComData.
            reportViewer1.ProcessingMode = ProcessingMode.Local;
            reportViewer1.LocalReport.ReportPath = "RDLCReports\\ReceivePOPrint.rdlc";
            reportViewer1.LocalReport.EnableExternalImages = true;

            // "0" is the fallback when no ReceiveMaster row matches, so the supplier and location
            // lookups then search for ID '0'.
            string SuppID = "0";
            string BLID = "0";
            // MID is an int, so its text has no quote characters and is concatenated without
            // Quote.
            string Qurey = "SELECT * FROM ReceiveMaster WHERE ID LIKE '" + MID + "'";
            DataTable dtMaster = SQLCEHelper.GetDTRecord(Qurey);
            if (dtMaster.Rows.Count > 0)
            {
                SuppID = dtMaster.Rows[0]["Supplier"].ToString();
                BLID = dtMaster.Rows[0]["BusinessLocation"].ToString();
            } 

            // Each helper builds its own ReceiveMaster and fills only one table in it, leaving the
            // others empty. A helper that finds nothing returns its table empty, and the report
            // shows that section blank rather than failing.
            ReceiveMaster ComData = this.GetComData();
            ReceiveMaster SupData = this.GetSupData(SuppID);
            ReceiveMaster BLData = this.GetBLData(BLID);
            ReceiveMaster RecData = this.GetReceiveMaster(MID.ToString());
            ReceiveMaster RecProData = this.GetReceiveProducts(MID.ToString());

            // The indexes 0 to 4 must match the positions of CompanyDetails, SupplierDetails,
            // BusinessLocationDetails, ReceiveMasterDetails and ReceiveProductsDetails in the
            // dataset. The names must match the dataset names in the RDLC, otherwise the report
            // reads an empty table or fails to bind.
            ReportDataSource DSCom = new ReportDataSource("DSCompany", ComData.Tables[0]);
            ReportDataSource DSSup = new ReportDataSource("DSSupplier", SupData.Tables[1]);
            ReportDataSource DSBL = new ReportDataSource("DSBL", BLData.Tables[2]);
            ReportDataSource DSInv = new ReportDataSource("DSReceiveMaster", RecData.Tables[3]);
            ReportDataSource DSInvPro = new ReportDataSource("DSReceiveProducts", RecProData.Tables[4]);
            
            // Clearing removes the designer-bound sources added in InitializeComponent, which use
            // the same names, so the filled tables replace them instead of sitting beside them.
            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.LocalReport.DataSources.Clear();
            reportViewer1.RefreshReport();
            reportViewer1.LocalReport.DataSources.Add(DSCom);
            reportViewer1.LocalReport.DataSources.Add(DSSup);
            reportViewer1.LocalReport.DataSources.Add(DSBL);
            reportViewer1.LocalReport.DataSources.Add(DSInv);
            reportViewer1.LocalReport.DataSources.Add(DSInvPro);

            // Export renders the pages to files first, and the final refresh then shows the report
            // in the viewer.
            Export(reportViewer1.LocalReport);
            reportViewer1.RefreshReport();
        }
        #endregion

        #region Get Datas

        /// <summary>
        /// Doubles every single quote so the value can sit inside a '...' SQL literal: O'Neil
        /// becomes O''Neil. A null value comes back null, and concatenating it yields the literal
        /// ''.
        /// </summary>
        private static string Quote(string value)
        {
            return value == null ? value : value.Replace("'", "''");
        }

        #region Company Data
        /// <summary>
        /// Follows Company, then Address through RegisteredAddress, then Contact through ContactID,
        /// using the first row of each; a row is added only when all three are found. Values are
        /// passed by position, so their order must match the CompanyDetails columns.
        /// </summary>
        private ReceiveMaster GetComData()
        {
            using (ReceiveMaster data = new ReceiveMaster())
            {
                DataTable dtCompany = data.Tables["CompanyDetails"];             

                // The company ID is fixed: int.Parse("28") always yields 28, whatever the session
                // holds.
                string Qurey = "SELECT * FROM Company WHERE ID LIKE '" + int.Parse("28") + "'";
                DataTable dtOrg = SQLCEHelper.GetDTRecord(Qurey);

                if (dtOrg.Rows.Count > 0)
                {                    
                    string Qurey1 = "SELECT * FROM Address WHERE ID LIKE '" + Quote(dtOrg.Rows[0]["RegisteredAddress"].ToString()) + "'";
                    DataTable dtAdd = SQLCEHelper.GetDTRecord(Qurey1);

                    if (dtAdd.Rows.Count > 0)
                    {
                        string Qurey2 = "SELECT * FROM Contact WHERE ID LIKE '" + Quote(dtAdd.Rows[0]["ContactID"].ToString()) + "'";
                        DataTable dtCon = SQLCEHelper.GetDTRecord(Qurey2);

                        if (dtCon.Rows.Count > 0)
                        {
                            // StartupPath has no trailing separator and none is added here, so the
                            // stored Image value must begin with one. For example,
                            // "\Images\logo.png" under C:\App gives C:\App\Images\logo.png.
                            string img = Application.StartupPath + dtOrg.Rows[0]["Image"].ToString();

                            dtCompany.Rows.Add(img,
                                               dtOrg.Rows[0]["CompanyName"].ToString(),
                                               dtAdd.Rows[0]["Address1"].ToString(),
                                               dtAdd.Rows[0]["Address2"].ToString(),
                                               dtAdd.Rows[0]["City"].ToString(),
                                               dtAdd.Rows[0]["State"].ToString(),
                                               dtCon.Rows[0]["MobileNo1"].ToString(),
                                               dtAdd.Rows[0]["Country"].ToString(),
                                               dtAdd.Rows[0]["ZipCode"].ToString(),
                                               dtOrg.Rows[0]["TINNo"].ToString());
                        }
                    }                    
                }
                return data;
            }
        }
        #endregion

        #region Sup Data
        /// <summary>
        /// Uses the same three-step lookup as GetComData, keyed by the supplier ID from the receive
        /// header. It fills seven SupplierDetails columns by position, without country or TIN.
        /// </summary>
        private ReceiveMaster GetSupData(string MID)
        {
            using (ReceiveMaster data = new ReceiveMaster())
            {
                DataTable dtSup = data.Tables["SupplierDetails"];
                string Qurey = "SELECT * FROM Supplier WHERE ID LIKE '" + Quote(MID) + "'";
                DataTable dtSupp = SQLCEHelper.GetDTRecord(Qurey);

                if (dtSupp.Rows.Count > 0)
                {
                    string Qurey1 = "SELECT * FROM Address WHERE ID LIKE '" + Quote(dtSupp.Rows[0]["RegisteredAddress"].ToString()) + "'";
                    DataTable dtAdd = SQLCEHelper.GetDTRecord(Qurey1);

                    if (dtAdd.Rows.Count > 0)
                    {
                        string Qurey2 = "SELECT * FROM Contact WHERE ID LIKE '" + Quote(dtAdd.Rows[0]["ContactID"].ToString()) + "'";
                        DataTable dtCon = SQLCEHelper.GetDTRecord(Qurey2);

                        if (dtCon.Rows.Count > 0)
                        {
                            dtSup.Rows.Add(dtSupp.Rows[0]["Name"].ToString(),
                                               dtAdd.Rows[0]["Address1"].ToString(),
                                               dtAdd.Rows[0]["Address2"].ToString(),
                                               dtAdd.Rows[0]["City"].ToString(),
                                               dtAdd.Rows[0]["State"].ToString(),
                                               dtCon.Rows[0]["MobileNo1"].ToString(),
                                               dtAdd.Rows[0]["ZipCode"].ToString());
                        }
                    }
                }
                return data;
            }
        }
        #endregion

        #region BL Data
        /// <summary>
        /// Uses the same lookup chain for the business location ID from the receive header, filling
        /// BusinessLocationDetails with the same seven-column layout as the supplier.
        /// </summary>
        private ReceiveMaster GetBLData(string MID)
        {
            using (ReceiveMaster data = new ReceiveMaster())
            {
                DataTable dtBL = data.Tables["BusinessLocationDetails"];
                string Qurey = "SELECT * FROM BusinessLocation WHERE ID LIKE '" + Quote(MID) + "'";
                DataTable dtBLL = SQLCEHelper.GetDTRecord(Qurey);

                if (dtBLL.Rows.Count > 0)
                {
                    string Qurey1 = "SELECT * FROM Address WHERE ID LIKE '" + Quote(dtBLL.Rows[0]["RegisteredAddress"].ToString()) + "'";
                    DataTable dtAdd = SQLCEHelper.GetDTRecord(Qurey1);

                    if (dtAdd.Rows.Count > 0)
                    {
                        string Qurey2 = "SELECT * FROM Contact WHERE ID LIKE '" + Quote(dtAdd.Rows[0]["ContactID"].ToString()) + "'";
                        DataTable dtCon = SQLCEHelper.GetDTRecord(Qurey2);

                        if (dtCon.Rows.Count > 0)
                        {
                            dtBL.Rows.Add(dtBLL.Rows[0]["BusinessLocationName"].ToString(),
                                               dtAdd.Rows[0]["Address1"].ToString(),
                                               dtAdd.Rows[0]["Address2"].ToString(),
                                               dtAdd.Rows[0]["City"].ToString(),
                                               dtAdd.Rows[0]["State"].ToString(),
                                               dtCon.Rows[0]["MobileNo1"].ToString(),
                                               dtAdd.Rows[0]["ZipCode"].ToString());
                        }
                    }
                }
                return data;
            }
        }
        #endregion

        #region Receive Master Data
        /// <summary>
        /// Copies fifteen columns of the first matching ReceiveMaster row, in the positional order
        /// of ReceiveMasterDetails. Each value arrives as its ToString() text, so any formatting of
        /// non-text columns happens in the report.
        /// </summary>
        private ReceiveMaster GetReceiveMaster(string RecNo)
        {
            using (ReceiveMaster data = new ReceiveMaster())
            {
                DataTable dtReceiveM = data.Tables["ReceiveMasterDetails"];

                string Qurey = "SELECT * FROM ReceiveMaster WHERE ID LIKE '" + Quote(RecNo) + "'";
                DataTable dtrec = SQLCEHelper.GetDTRecord(Qurey);

                if (dtrec.Rows.Count > 0)
                {
                    dtReceiveM.Rows.Add(dtrec.Rows[0]["ID"].ToString(),
                                       dtrec.Rows[0]["OrgID"].ToString(),
                                       dtrec.Rows[0]["RecItemCode"].ToString(),
                                       dtrec.Rows[0]["BusinessLocation"].ToString(),
                                       dtrec.Rows[0]["RecItemDate"].ToString(),
                                       dtrec.Rows[0]["RecOnDate"].ToString(),
                                       dtrec.Rows[0]["RecViaPO"].ToString(),
                                       dtrec.Rows[0]["PONumber"].ToString(),
                                       dtrec.Rows[0]["Supplier"].ToString(),
                                       dtrec.Rows[0]["SupplierInvoiceNo"].ToString(),
                                       dtrec.Rows[0]["PaymentTerm"].ToString(),
                                       dtrec.Rows[0]["SupplierInvoiceDate"].ToString(),
                                       dtrec.Rows[0]["Godown"].ToString(),
                                       dtrec.Rows[0]["ReceivingEmp"].ToString(),
                                       dtrec.Rows[0]["NumberOfPackages"].ToString());
                }
                return data;
            }
        }
        #endregion

        #region Receive Products Details
        /// <summary>
        /// Loads every ReceiveProducts row for the receive number, then runs one Item query per row
        /// by PID to get barcode and name. A line whose item is missing is skipped: with three
        /// stored lines and one unknown PID, two rows reach the report.
        /// </summary>
        private ReceiveMaster GetReceiveProducts(string MID)
        {
            using (ReceiveMaster data = new ReceiveMaster())
            {
                DataTable recProDetails = data.Tables["ReceiveProductsDetails"];
                string Qurey = "SELECT * FROM ReceiveProducts WHERE MID LIKE '" + Quote(MID) + "'";
                DataTable dtRecPro = SQLCEHelper.GetDTRecord(Qurey);

                if (dtRecPro.Rows.Count > 0)
                {
                    for (int i = 0; i < dtRecPro.Rows.Count; i++)
                    {
                        string Qurey1 = "SELECT * FROM Item WHERE ID LIKE '" + Quote(dtRecPro.Rows[i]["PID"].ToString()) + "'";
                        DataTable dtItem = SQLCEHelper.GetDTRecord(Qurey1);
                        if (dtItem.Rows.Count > 0)
                        {
                            recProDetails.Rows.Add(dtItem.Rows[0]["Barcode"].ToString(),
                                                   dtItem.Rows[0]["Name"].ToString(),
                                                   dtRecPro.Rows[i]["CSQty"].ToString(),
                                                   dtRecPro.Rows[i]["BTLSQty"].ToString());
                        }                  
                    }
                }
                return data;
            }
        }
        #endregion        

        #endregion

        #region Rec. To Print

        /// <summary>
        /// Renders the whole report as EMF images on an 11 by 8 inch page with no margins. The
        /// renderer calls CreateStream once per page, so streams ends up holding the pages in
        /// order. Positions are then rewound to 0 because writing left each stream at its end, and
        /// PrintPage reads from the start.
        /// </summary>
        private void Export(LocalReport report)
        {
            string deviceInfo =
              "<DeviceInfo>" +
              "  <OutputFormat>EMF</OutputFormat>" +
              "  <PageWidth>11in</PageWidth>" +
              "  <PageHeight>8in</PageHeight>" +
              "  <MarginTop>0in</MarginTop>" +
              "  <MarginLeft>0in</MarginLeft>" +
              "  <MarginRight>0in</MarginRight>" +
              "  <MarginBottom>0in</MarginBottom>" +
              "</DeviceInfo>";

            streams = new List<Stream>();
            Warning[] warnings;
            report.Render("Image", deviceInfo, CreateStream, out warnings);
            foreach (Stream stream in streams)
            {
                stream.Position = 0;
            }

        }

        /// <summary>
        /// File names combine the page name with a new GUID in a relative Files folder, which must
        /// exist, so each page gets its own file.
        /// </summary>
        private Stream CreateStream(string name, string fileNameExtension, Encoding encoding,
           string mimeType, bool willSeek)
        {
            // FileMode.Create overwrites any existing file. The "N" format gives 32 hex digits
            // without hyphens, appended straight after the page name.
            Stream stream = new FileStream("Files\\" + name + Guid.NewGuid().ToString("N") + "." + fileNameExtension, FileMode.Create);
            streams.Add(stream);
            return stream;
        }

        /// <summary>
        /// Draws streams[pageIndex] scaled to the full page bounds, then advances pageIndex. With
        /// three pages the calls draw 0, 1 and 2; after the third, pageIndex is 3, so HasMorePages
        /// turns false and the job ends.
        /// </summary>
        private void PrintPage(object sender, PrintPageEventArgs ev)
        {
            // Draw the report content
            using (Metafile pageImage = new Metafile(streams[pageIndex]))
                ev.Graphics.DrawImage(pageImage, ev.PageBounds);

            // Prepare for the next page. Make sure we haven't hit the end.
            pageIndex++;
            ev.HasMorePages = (pageIndex < streams.Count);
        }

        /// <summary>
        /// Does nothing when there are no rendered pages. Otherwise it prints to the default
        /// printer through PrintDocument, which raises PrintPage until HasMorePages is false, and
        /// closes every page stream once Print returns.
        /// </summary>
        private void Print()
        {
            if (streams == null || streams.Count == 0)
                return;

            PrintDocument printDoc = new PrintDocument();
            printDoc.PrintPage += new PrintPageEventHandler(PrintPage);
            printDoc.Print();
            foreach (Stream s in streams)
                s.Close();
        }
        #endregion

        #region Designer
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer-generated layout: the viewer fills the form and starts with five data sources
        /// bound through BindingSources to the form's own receiveMaster dataset, which
        /// PrintPOReceive clears and replaces at load. This method also wires ReceivePrints_Load to
        /// the Load event.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            Microsoft.Reporting.WinForms.ReportDataSource reportDataSource1 = new Microsoft.Reporting.WinForms.ReportDataSource();
            Microsoft.Reporting.WinForms.ReportDataSource reportDataSource2 = new Microsoft.Reporting.WinForms.ReportDataSource();
            Microsoft.Reporting.WinForms.ReportDataSource reportDataSource3 = new Microsoft.Reporting.WinForms.ReportDataSource();
            Microsoft.Reporting.WinForms.ReportDataSource reportDataSource4 = new Microsoft.Reporting.WinForms.ReportDataSource();
            Microsoft.Reporting.WinForms.ReportDataSource reportDataSource5 = new Microsoft.Reporting.WinForms.ReportDataSource();
            this.reportViewer1 = new Microsoft.Reporting.WinForms.ReportViewer();
            this.receiveMaster = new ObdeRo.PurchaseModule.ReceiveMaster();
            this.companyDetailsBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.supplierDetailsBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.businessLocationDetailsBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.receiveMasterDetailsBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.receiveProductsDetailsBindingSource = new System.Windows.Forms.BindingSource(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.receiveMaster)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.companyDetailsBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.supplierDetailsBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.businessLocationDetailsBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.receiveMasterDetailsBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.receiveProductsDetailsBindingSource)).BeginInit();
            this.SuspendLayout();
            // 
            // reportViewer1
            // 
            this.reportViewer1.Dock = System.Windows.Forms.DockStyle.Fill;
            reportDataSource1.Name = "DSCompany";
            reportDataSource1.Value = this.companyDetailsBindingSource;
            reportDataSource2.Name = "DSSupplier";
            reportDataSource2.Value = this.supplierDetailsBindingSource;
            reportDataSource3.Name = "DSBL";
            reportDataSource3.Value = this.businessLocationDetailsBindingSource;
            reportDataSource4.Name = "DSReceiveMaster";
            reportDataSource4.Value = this.receiveMasterDetailsBindingSource;
            reportDataSource5.Name = "DSReceiveProducts";
            reportDataSource5.Value = this.receiveProductsDetailsBindingSource;
            this.reportViewer1.LocalReport.DataSources.Add(reportDataSource1);
            this.reportViewer1.LocalReport.DataSources.Add(reportDataSource2);
            this.reportViewer1.LocalReport.DataSources.Add(reportDataSource3);
            this.reportViewer1.LocalReport.DataSources.Add(reportDataSource4);
            this.reportViewer1.LocalReport.DataSources.Add(reportDataSource5);
            this.reportViewer1.LocalReport.ReportEmbeddedResource = "ObdeRo.RDLCReports.ReceivePOPrint.rdlc";
            this.reportViewer1.Location = new System.Drawing.Point(0, 0);
            this.reportViewer1.Name = "reportViewer1";
            this.reportViewer1.Size = new System.Drawing.Size(1275, 543);
            this.reportViewer1.TabIndex = 0;
            // 
            // receiveMaster
            // 
            this.receiveMaster.DataSetName = "ReceiveMaster";
            this.receiveMaster.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // companyDetailsBindingSource
            // 
            this.companyDetailsBindingSource.DataMember = "CompanyDetails";
            this.companyDetailsBindingSource.DataSource = this.receiveMaster;
            // 
            // supplierDetailsBindingSource
            // 
            this.supplierDetailsBindingSource.DataMember = "SupplierDetails";
            this.supplierDetailsBindingSource.DataSource = this.receiveMaster;
            // 
            // businessLocationDetailsBindingSource
            // 
            this.businessLocationDetailsBindingSource.DataMember = "BusinessLocationDetails";
            this.businessLocationDetailsBindingSource.DataSource = this.receiveMaster;
            // 
            // receiveMasterDetailsBindingSource
            // 
            this.receiveMasterDetailsBindingSource.DataMember = "ReceiveMasterDetails";
            this.receiveMasterDetailsBindingSource.DataSource = this.receiveMaster;
            // 
            // receiveProductsDetailsBindingSource
            // 
            this.receiveProductsDetailsBindingSource.DataMember = "ReceiveProductsDetails";
            this.receiveProductsDetailsBindingSource.DataSource = this.receiveMaster;
            // 
            // ReceivePrints
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1275, 543);
            this.Controls.Add(this.reportViewer1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Name = "ReceivePrints";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "ReceivePrints";
            this.Load += new System.EventHandler(this.ReceivePrints_Load);
            ((System.ComponentModel.ISupportInitialize)(this.receiveMaster)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.companyDetailsBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.supplierDetailsBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.businessLocationDetailsBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.receiveMasterDetailsBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.receiveProductsDetailsBindingSource)).EndInit();
            this.ResumeLayout(false);
        }

        #endregion
    }
}
