using System;
using System.Collections.Generic;
using System.Text;
using System.Data;
using System.Data.SqlClient;
using Microsoft.ApplicationBlocks.Data;
using System.Windows.Forms;
using System.Drawing;
using System.IO;
using System.Data.SqlServerCe;
using System.Xml;
using PaymentEngine;
using JWS.Infrastructure.Helpers;

namespace ObdeRo.App_Code
{
    class AlnorexGlobleMth
{
        public static DataTable LaterSyncDT = new DataTable();
        /// <summary>
        /// Any exception, including a timeout or a DNS failure, counts as offline. Opening the
        /// response stream is enough, and its body is never read.
        /// </summary>
        public static bool CheckForInternetConnection()
        {
            try
            {
                using (var client = new System.Net.WebClient())
                {
                    using (var stream = client.OpenRead(System.Configuration.ConfigurationManager.AppSettings["InternetCheckUrl"]))
                    {
                        return true;
                    }
                }
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// A fresh table replaces the old one, so rows queued so far are discarded. The column
        /// check always passes on the new table.
        /// </summary>
        public static void CreateLaterSyncTable()
        {
            LaterSyncDT = new DataTable();
            if (LaterSyncDT.Columns.Count == 0)
            {
                LaterSyncDT.Columns.Add("Name", typeof(string));
            }
        }

        /// <summary>
        /// The initial table has no columns, so it is made on first use when CreateLaterSyncTable
        /// has not run. Background syncs queue from several threads at once, hence the lock.
        /// </summary>
        public static void InsertLaterSyncTable(string Item)
        {
            lock (LaterSyncLock)
            {
                if (LaterSyncDT.Columns.Count == 0) CreateLaterSyncTable();
                LaterSyncDT.Rows.Add(Item);
            }
        }
        private static readonly object LaterSyncLock = new object();

        /// <summary>
        /// The button the user clicks is not returned, so the Yes/No and Retry/Cancel choices have
        /// no effect. An unknown AlertType shows nothing.
        /// </summary>
        public static void ShowAlertBox(string AlertType, string AlertMsg)
        {
            try
            {
                switch (AlertType)
                {
                    case "Exclamation":
                        MessageBox.Show(AlertMsg, "Exclamation...", MessageBoxButtons.YesNo, MessageBoxIcon.Warning);
                        break;

                    case "Warning":
                        MessageBox.Show(AlertMsg, "Warning...", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning);
                        break;

                    case "Error":
                        MessageBox.Show(AlertMsg, "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error);
                        break;

                    case "Stop":
                        MessageBox.Show(AlertMsg, "Stop...", MessageBoxButtons.RetryCancel, MessageBoxIcon.Error);
                        break;

                    case "Success":
                        MessageBox.Show(AlertMsg, "Attention....", MessageBoxButtons.OK, MessageBoxIcon.None);
                        break;

                    case "Alert":
                        MessageBox.Show(AlertMsg, "Attention....", MessageBoxButtons.OK, MessageBoxIcon.None);
                        break;
                }
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }

        public static DataSet GetEmployeeDetails(string EmpID)
        {
            try
            {
                SqlParameter[] param = new SqlParameter[3];

                param[0] = new SqlParameter("@Action", "SELECT_View_Employee_Details");
                param[1] = new SqlParameter("@ID", EmpID);

                DataSet dsView = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.StoredProcedure, "SP_Employee_CRUD", param);
                return dsView;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public static string GetInvCode()
        {
            try
            {
                string Code = "INV";
                string PrevCode = "";
                int Autono = 1;
                // The newest row by ID decides the next number, so the sequence follows insertion
                // order, not the highest InvNo.
                string Query = "SELECT InvNo From InvoiceMaster Order By ID DESC ";
                // Unlike the other numbering helpers, this one reads the local SQL Server Compact
                // store through SQLCEHelper, not the server connection.
                DataTable DS1 = SQLCEHelper.GetDTRecord(Query);
                if (DS1.Rows.Count > 0)
                {
                    PrevCode = DS1.Rows[0]["InvNo"].ToString();
                    // InvNo is read back as a plain number, so it must hold digits only. Example:
                    // "000000041" becomes 42 and is padded back to nine digits as "000000042".
                    Autono = Convert.ToInt32(PrevCode) + 1;
                    // The pad count is 9 minus the digit count, so from 1,000,000,000 on it is
                    // negative and new string throws. The catch then returns "...".
                    string str1 = new string('0', 9 - Autono.ToString().Length);
                    Code = str1 + Autono.ToString();
                    return Code.ToString();
                }
                else
                {
                    return "000000001";
                }
            }
            catch (Exception ex)
            {
                return "...";
            }
        }

        public static string GetLastInvCode()
        {
            try
            {
                string Query = "SELECT InvNo From InvoiceMaster Order By ID DESC ";
                DataSet DS1 = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, Query);
                if (DS1.Tables[0].Rows.Count > 0)
                {
                    return DS1.Tables[0].Rows[0]["InvNo"].ToString();
                }
                else
                {
                    return "...";
                }
            }
            catch (Exception ex)
            {
                return "...";
            }
        }

        public static string GetTokenCode()
        {
            try
            { 
                return "Token00001";
            }
            catch (Exception ex)
            { 
                return "...";
            }
        }

        public static string GetCustomerCode()
        {
            try
            {
                string Code = "CUST";
                string PrevCode = "";
                int Autono = 1;
                string Query = "SELECT CustomerCode From Customer Order By ID DESC ";
                DataSet DS1 = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, Query);
                if (DS1.Tables[0].Rows.Count > 0)
                {
                    PrevCode = DS1.Tables[0].Rows[0]["CustomerCode"].ToString();
                    // The prefix holds exactly one 'T', so words[1] is the numeric tail. Example:
                    // "CUST00007" splits into "CUS" and "00007", giving 8 and the code
                    // "CUST00008".
                    string[] words = PrevCode.Split('T');
                    Autono = Convert.ToInt32(words[1]) + 1;
                    // The pad is 5 minus the digit count. Past 99999 it goes negative, new string
                    // throws, and the caller gets "..." from the catch.
                    string str1 = new string('0', (5 - Autono.ToString().Length));
                    Code = Code + str1 + Autono.ToString();
                    return Code.ToString();
                }
                else
                {
                    return "CUST00001";
                }
            }
            catch (Exception ex)
            {
                return "...";
            }
        }

        public static string GetWalkInTokenCode()
        {
            try
            {
                string Code = "BillNo";
                string PrevCode = "";
                int Autono = 1;
                string Query = "SELECT TokenCode From Token Order By ID DESC ";
                DataSet DS1 = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, Query);
                if (DS1.Tables[0].Rows.Count > 0)
                {
                    PrevCode = DS1.Tables[0].Rows[0]["TokenCode"].ToString();
                    // "BillNo" contains a single 'o', so the split leaves the number in words[1].
                    // Example: "BillNo00012" becomes "BillNo00013".
                    string[] words = PrevCode.Split('o');
                    Autono = Convert.ToInt32(words[1]) + 1;
                    string str1 = new string('0', (5 - Autono.ToString().Length));
                    Code = Code + str1 + Autono.ToString();
                    return Code.ToString();
                }
                else
                {
                    return "BillNo00001";
                }
            }
            catch (Exception ex)
            {
                return "...";
            }
        }

        /// <summary>
        /// When no payment type is flagged as default, this fixed name is returned instead.
        /// </summary>
        public static string GetPayMode()
        {
            string PaymentName = "";
            string SQL = "SELECT * FROM PaymentType WHERE IsDefault LIKE '1'";
            DataTable DTPayType = SQLCEHelper.GetDTRecord(SQL);
            if (DTPayType.Rows.Count > 0)
            {
                PaymentName = DTPayType.Rows[0]["PaymentType"].ToString();
                return PaymentName;
            }
            else
                return "WorldPay ActiveX";
        }

        public static string GetGiftInvCode()
        {
            try
            {
                string Code = "GiftInv";
                string PrevCode = "";
                int Autono = 1;
                // Only these transaction codes share the gift invoice sequence. Rows with any
                // other TranCode are ignored when the next number is worked out.
                string Query = "SELECT InvCode From GiftCardInvoice WHERE TranCode IN ('Issue','VoidIssue','Balance','Reload','VoidReload') Order By ID DESC ";
                DataSet DS1 = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, Query);
                if (DS1.Tables[0].Rows.Count > 0)
                {
                    PrevCode = DS1.Tables[0].Rows[0]["InvCode"].ToString();
                    // "GiftInv" contains a single 'v', so the split leaves the number in words[1].
                    // Example: "GiftInv00003" becomes "GiftInv00004".
                    string[] words = PrevCode.Split('v');
                    Autono = Convert.ToInt32(words[1]) + 1;
                    string str1 = new string('0', (5 - Autono.ToString().Length));
                    Code = Code + str1 + Autono.ToString();
                    return Code.ToString();
                }
                else
                {
                    return "GiftInv00001";
                }
            }
            catch (Exception ex)
            {
                return "...";
            }
        }

        public static string GetCardReturnInvCode()
        {
            try
            {
                string Code = "CardReturn";
                string PrevCode = "";
                int Autono = 1;
                string Query = "SELECT RetInvCode From ReturnToCard Order By ID DESC ";
                DataSet DS1 = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, Query);
                if (DS1.Tables[0].Rows.Count > 0)
                {
                    PrevCode = DS1.Tables[0].Rows[0]["RetInvCode"].ToString();
                    // "CardReturn" contains a single lowercase 'n', at its end, so words[1] is the
                    // number. Example: "CardReturn00004" becomes "CardReturn00005".
                    string[] words = PrevCode.Split('n');
                    Autono = Convert.ToInt32(words[1]) + 1;
                    string str1 = new string('0', (5 - Autono.ToString().Length));
                    Code = Code + str1 + Autono.ToString();
                    return Code.ToString();
                }
                else
                {
                    return "CardReturn00001";
                }
            }
            catch (Exception ex)
            {
                return "...";
            }
        }

        public static string GetTicketNo()
        {
            try
            {
                string Code = "Ticket";
                string PrevCode = "";
                int Autono = 1;
                string Query = "SELECT TicketNo From TicketManager Order By ID DESC ";
                DataSet DS1 = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, Query);
                if (DS1.Tables[0].Rows.Count > 0)
                {
                    PrevCode = DS1.Tables[0].Rows[0]["TicketNo"].ToString();
                    // The split is case-sensitive, and the only lowercase 't' in "Ticket" is its
                    // last letter. Example: "Ticket00009" becomes "Ticket00010".
                    string[] words = PrevCode.Split('t');
                    Autono = Convert.ToInt32(words[1]) + 1;
                    string str1 = new string('0', (5 - Autono.ToString().Length));
                    Code = Code + str1 + Autono.ToString();
                    return Code.ToString();
                }
                else
                {
                    return "Ticket00001";
                }
            }
            catch (Exception ex)
            {
                return "...";
            }
        }

        public static int GetOrderNo()
        {
            try
            {
                // The stored OrderNo must parse as an int. If it does not, the catch returns 0.
                int PrevNo = 0;
                int Autono = 1;
                int OrderNo = 0;
                string Query = "SELECT OrderNo From TicketOrder Order By ID DESC ";
                DataSet DS1 = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, Query);
                if (DS1.Tables[0].Rows.Count > 0)
                {
                    PrevNo = Convert.ToInt32(DS1.Tables[0].Rows[0]["OrderNo"].ToString());
                    Autono = PrevNo + 1;
                    OrderNo = Autono;
                    return OrderNo;
                }
                else
                {
                    return 1;
                }
            }
            catch (Exception ex)
            {
                // 0 marks a failure. A real order number always starts at 1 on an empty table.
                return 0;
            }
        }

        public static string GetCustomerName(int CustID)
        {
            try
            {
                string CustName = "";
                string SQL = "SELECT ([FirstName]+' '+[LastName]) AS [CustomerName] FROM [Customer] WHERE [ID]='" + CustID + "'";
                DataSet Ds = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, SQL);
                DataTable DS = Ds.Tables[0];
                if (DS.Rows.Count > 0)
                {
                    CustName = DS.Rows[0]["CustomerName"].ToString();
                }
                return CustName;
            }
            catch (Exception ex)
            {
                return "";
            }
        }

        public static string GetInvNo(int InvID)
        {
            try
            {
                string InvNo = "";
                string SQL = "SELECT * FROM [InvoiceMaster] WHERE [ID] LIKE '" + InvID + "'";
                DataTable DS = SQLCEHelper.GetDTRecord(SQL);
                if (DS.Rows.Count > 0)
                {
                    InvNo = DS.Rows[0]["InvNo"].ToString();
                }
                return InvNo;
            }
            catch (Exception ex)
            {
                return "";
            }
        }

        public static int GetInvID(string InvCode)
        {
            try
            {
                int InvID = 0;
                string SQL = "SELECT * FROM [InvoiceMaster] WHERE [InvNo]=@InvNo";
                // A null code is sent as an empty string because a null SqlParameter value would
                // be dropped from the command. 0 means not found or failed.
                DataSet Ds = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, SQL, new SqlParameter("@InvNo", InvCode ?? ""));
                DataTable DS = Ds.Tables[0];
                if (DS.Rows.Count > 0)
                {
                    InvID = Convert.ToInt32(DS.Rows[0]["ID"].ToString());
                }
                return InvID;
            }
            catch (Exception ex)
            {
                return 0;
            }
        }

        public static string getInvGCNo(string InvCode, string InvAmt)
        {
            try
            {
                string GCNo = "";
                string SQL = "SELECT * FROM [InvoiceDigitalPayment_Vantiv] WHERE [InvCode]=@InvCode AND InvAmt=@InvAmt";
                // Both values are matched as strings, so InvAmt must be formatted exactly as it is
                // stored.
                DataSet Ds = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, SQL, new SqlParameter("@InvCode", InvCode ?? ""), new SqlParameter("@InvAmt", InvAmt ?? ""));
                DataTable DS = Ds.Tables[0];
                if (DS.Rows.Count > 0)
                {
                    GCNo = DS.Rows[0]["CardNo"].ToString();
                }
                return GCNo;
            }
            catch (Exception ex)
            {
                return "";
            }
        }

        public static string GetCashierName(int EmpID)
{
            try
            {
                string Username = "";
                string SQL = "SELECT [FirstName],[LastName] FROM [Employee] WHERE [ID]='" + EmpID + "'";
                DataTable DS = SQLCEHelper.GetDTRecord(SQL);
                if (DS.Rows.Count > 0)
                    Username = DS.Rows[0]["FirstName"].ToString() + " " + DS.Rows[0]["LastName"].ToString();
                return Username;
            }
            catch (Exception ex)
            {
                return "";
            }
        }

        public static DataTable GetVantivSetting()
        {
            DataTable DT = new DataTable();
            try
            {
                string SQL = "SELECT * FROM [PaymentSetting_Vantiv]";
                DataSet Ds = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, SQL);
                DT = Ds.Tables[0];
                if (DT.Rows.Count > 0)
                {
                    return DT;
                }
                else
                {
                    return DT;
                }
            }
            catch (Exception ex)
            {
                return DT;
            }
        }


        public static int UpdateInvPayStatus(string InvCode, string InvUpdatedStatus)
        {
            try
            {
                string SQL = "UPDATE InvoiceMaster SET InvTranType=@InvTranType WHERE ID=@ID";
                // The ID parameter is given the invoice code text, so SQL Server has to convert it
                // to match ID. The result is the number of rows updated, or 0 on failure.
                int ret = SqlHelper.ExecuteNonQuery(Connection.connect(), CommandType.Text, SQL, new SqlParameter("@InvTranType", InvUpdatedStatus ?? ""), new SqlParameter("@ID", InvCode ?? ""));
                return ret;
            }
            catch (Exception ex)
            {
                return 0;
            }
        }

        public static string GetInvAmount(string InvNo)
        {
            try
            {
                string InvAmount = "";
                string SQL = "SELECT GrandTotal FROM InvoiceMaster WHERE InvNo=@InvNo";
                DataSet Ds = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, SQL, new SqlParameter("@InvNo", InvNo ?? ""));
                // An empty string means no invoice matched or the lookup failed. Callers cannot
                // tell these two cases apart.
                if (Ds.Tables[0].Rows.Count > 0)
                {
                    InvAmount = Ds.Tables[0].Rows[0]["GrandTotal"].ToString();
                }
                else
                    InvAmount = "";
                return InvAmount;
            }
            catch(Exception ex)
            {
                return "";
            }
        }

        public static DataTable GetRecUsingID(string DBTable, int ID)
        {
            DataTable DT = new DataTable();
            return DT;
        }

        public static void ExportXML(string Request, string Response, string TransactionType)
        {
            try
            {
                // Each transaction type always writes to the same two file names, so a later call
                // of the same type overwrites the earlier files.
                string Parent = @"C:\ObdeRo\RetailSetup\XMLTransactions\";
                string Child = "XMLTransactions";
                // The folder must exist before Save, because XmlDocument.Save does not create
                // directories.
                if (!System.IO.Directory.Exists(@"C:\ObdeRo\RetailSetup\" + Child))
                    System.IO.Directory.CreateDirectory(@"C:\ObdeRo\RetailSetup\" + Child);
                string ReqName = TransactionType + "_Req.xml";
                string ResName = TransactionType + "_Res.xml";

                string xmlRequest = XMLHelper.CreateXML(Request, ReqName);
                string xmlResponse = XMLHelper.CreateXML(Response, ResName);

                XmlDocument dReq = new XmlDocument();
                // LoadXml makes sure the text is well-formed before anything is written. Any
                // failure is swallowed, so the caller is never told that a file was not saved.
                dReq.LoadXml(xmlRequest);
                dReq.Save(Parent + ReqName);

                XmlDocument dRes = new XmlDocument();
                dRes.LoadXml(xmlResponse);
                dRes.Save(Parent + ResName);
            }
            catch (Exception ex)
            {

            }
        }

        /// <summary>
        /// Every open form whose Name matches is hidden, not only the first. Forms stay open and
        /// keep their state.
        /// </summary>
        public static void HideExistingOpenForm(string FormName)
        {
            FormCollection fc = Application.OpenForms;
            foreach (Form frm in fc)
            {
                //iterate through
                if (frm.Name == FormName)
                {
                    frm.Hide();
                }
            }
        }

        /// <summary>
        /// Every matching form is shown and raised in turn, so the last match in OpenForms ends up
        /// on top.
        /// </summary>
        public static void BindExistingOpenForm(string FormName)
        {
            FormCollection fc = Application.OpenForms;
            foreach (Form frm in fc)
            {
                //iterate through
                if (frm.Name == FormName)
                {
                    frm.Show();
                    frm.BringToFront();
                }
            }
        }

        /// <summary>
        /// Open forms are matched by runtime type, not by name. If a visible one is found it is
        /// restored from minimized and raised, and frmobj is never shown. Only the first match is
        /// handled. A hidden one (End of Day hides the sales screen) does not count, so frmobj shows.
        /// </summary>
        public static void showform(Form frmobj)
        {
            Type t = null;
            t = frmobj.GetType();
            bool fnd = false;
            foreach (Form f in Application.OpenForms)
            {
                if (f.GetType() == t && f.Visible)
                {
                    fnd = true;
                    f.WindowState = FormWindowState.Normal;
                    f.BringToFront();
                    break;
                }
            }
            if (!fnd)
            {
                frmobj.Show();
            }
        }

        /// <param name="list">The IList being enhanced</param>
        /// <param name="type">The type of the items of the IList</param>
        /// <param name="valueMember">The name of the ValueMember property of the type</param>
        /// <param name="displayMember">The name of the DisplayMember property of the type</param>
        /// <param name="displayText">The value of the DisplayMember property of the added item</param>
        public static void AddItem(System.Collections.IList list, Type type, string valueMember, string displayMember, string displayText)
        {
            // The item type needs a public parameterless constructor. Its value property must
            // accept an int, because it is set to -1 as a placeholder key.
            object newItem = Activator.CreateInstance(type);

            System.Reflection.PropertyInfo displayProperty = type.GetProperty(displayMember);
            displayProperty.SetValue(newItem, displayText, null);

            System.Reflection.PropertyInfo valueProperty = type.GetProperty(valueMember);
            valueProperty.SetValue(newItem, -1, null);

            // The placeholder is inserted at index 0, so it appears above every real entry in a
            // bound list.
            list.Insert(0, newItem);
        }

        public static void BindImageBox(PictureBox ImgBox, string ImgFrom)
        {
            try
            {
                string Link = "https://retail.pos-vendor.example/";
                string Img = "";
                string SQL = "";
                switch (ImgFrom)
                {
                    case "Emp":
                        SQL = "SELECT * FROM View_Employee_Details WHERE View_Employee_Details.ID='" + Convert.ToInt32(SessionVariables.EmpID.ToString()) + "'";
                        break;
                    case "Item":
                        SQL = "SELECT * FROM View_Employee_Details WHERE View_Employee_Details.ID='" + Convert.ToInt32(SessionVariables.EmpID.ToString()) + "'";
                        break;
                    case "Kit":
                        break;
                    case "Org":
                        SQL = "SELECT * FROM View_Employee_Details WHERE View_Employee_Details.ID='" + Convert.ToInt32(SessionVariables.EmpID.ToString()) + "'";
                        break;
                }
                DataSet V = SqlHelper.ExecuteDataset(Connection.connect(), CommandType.Text, SQL);
                if (V.Tables[0].Rows.Count > 0)
                {
                    string s = V.Tables[0].Rows[0]["Image"].ToString();
                    // The stored image path loses its first two characters before it is appended
                    // to the base link. A value shorter than two characters makes Substring throw,
                    // and the empty catch then leaves the picture box as it was.
                    Img = s.Substring(2, (s.Length - 2));
                }
                System.Net.WebRequest request =
                System.Net.WebRequest.Create(Link + Img);

                // Any failed request throws before this check, so in practice the empty catch
                // handles errors, not the fallback branch.
                System.Net.WebResponse response = request.GetResponse();
                if (response == null)
                {
                    ImgBox.Image = ResizeImage(Image.FromFile("AdminImages\\noimg.png"), new System.Drawing.Size(100, 100));
                }
                else
                {
                    System.IO.Stream responseStream = response.GetResponseStream();

                    // The response stream is handed straight to Image.FromStream and stays
                    // attached to the image.
                    ImgBox.Image = System.Drawing.Image.FromStream(responseStream);
                }
            }
            catch (Exception ex)
            { }
        }

        /// <summary>
        /// The image is scaled by the smaller of the two ratios, so it keeps its aspect and fits
        /// inside size. Example: 400x200 into 100x100 gives ratios 0.25 and 0.5, so the result is
        /// 100x50.
        /// </summary>
        public static System.Drawing.Image ResizeImage(System.Drawing.Image imgToResize, Size size)
        {
            int sourceWidth = imgToResize.Width;
            int sourceHeight = imgToResize.Height;
            float nPercent = 0;
            float nPercentW = 0;
            float nPercentH = 0;
            nPercentW = ((float)size.Width / (float)sourceWidth);
            nPercentH = ((float)size.Height / (float)sourceHeight);
            if (nPercentH < nPercentW)
                nPercent = nPercentH;
            else
                nPercent = nPercentW;
            // The casts truncate. A very thin source can round a side down to 0, and Bitmap then
            // throws.
            int destWidth = (int)(sourceWidth * nPercent);
            int destHeight = (int)(sourceHeight * nPercent);
            Bitmap b = new Bitmap(destWidth, destHeight);
            Graphics g = Graphics.FromImage(b);
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
            g.DrawImage(imgToResize, 0, 0, destWidth, destHeight);
            // Only the Graphics object is released here. The caller owns the returned bitmap, and
            // the source image stays with whoever passed it in.
            g.Dispose();
            return b;
        }

        public static bool CheckCompletedTask() //return true if all task is completed
        {
            // The result starts true, so no task in range, or no detail row for this employee,
            // counts as completed.
            bool Check = true;
            // The date is built as MM/dd/yyyy text and compared as a date. The stored StartDate
            // and EndDate must use the same layout.
            string CurrDate = DateTime.Now.ToString("MM/dd/yyyy");
            string SQL = "SELECT * FROM TaskMaster WHERE OrgID='" + SessionVariables.OrgID + "' AND CONVERT(datetime, '" + CurrDate + "', 101) BETWEEN CONVERT(datetime, StartDate, 101) AND CONVERT(datetime, EndDate, 101) ";
            DataTable DTTask = SQLCEHelper.GetDTRecord(SQL);
            if (DTTask.Rows.Count > 0)
            {
                for (int i = 0; i < DTTask.Rows.Count; i++)
                {
                    string sql = "SELECT * FROM TaskDetails WHERE TaskID='" + DTTask.Rows[i]["ID"].ToString() + "' AND EmpID='" + SessionVariables.EmpID + "'";
                    DataTable DT = SQLCEHelper.GetDTRecord(sql);
                    if (DT.Rows.Count > 0)
                    {
                        // Only the first detail row per task is checked. Status must read exactly
                        // "True" as text.
                        if (DT.Rows[0]["Status"].ToString() != "True")
                            Check = false;
                    }

                }
            }
            return Check;
        }

        public static string GetDesignationName(int DesiID)
        {
            string DesiName = "";
            try
            {
                string SQL = "SELECT [Name] FROM [EmployeeDesignation] WHERE [ID]='" + DesiID + "'";
                DataTable DS = SQLCEHelper.GetDTRecord(SQL);
                if (DS.Rows.Count > 0)
                    DesiName = DS.Rows[0]["Name"].ToString();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
            return DesiName;
        }

        public static string CurrShiftID()
        {
            string ShiftID = "";
            try
            {
                //Current Shiftid
                string SQL = "SELECT * FROM [ShiftRegister] WHERE ShiftID='" + SessionVariables.WorkingShift + "' AND Date LIKE '" + DateTime.Now.ToString("MM/dd/yyyy") + "' AND CloseStatus='0' Order By ID DESC";
                DataTable DS = SQLCEHelper.GetDTRecord(SQL);

                if (DS.Rows.Count > 0)
                    ShiftID = DS.Rows[0]["ID"].ToString();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
            return ShiftID;
        }

        public static void OpenCashDrawer()
        {
            try
            {
                 // Any failure from the drawer class is reduced to one fixed message, and the
                 // exception details are dropped.
                 CashDrawerClass.OpenCashDrawer();
            }
            catch(Exception ex) 
            {
                MessageBox.Show("Connect To Drawer Failed");
            }
        }

        public static void OpenCashDrawer_TSP1()
        {
            try
            {
                // The byte sequence is sent as raw text to the named printer queue, so a queue
                // with exactly this name must exist.
                RawPrinterHelper.SendStringToPrinter("TSP 143", (System.Text.Encoding.GetEncoding(28591).GetString(new byte[] { 27, 112, 0, 50, 250 })));
            }
            catch(Exception ex) 
            {
                MessageBox.Show(ex.Message);
            }
        }

        public static void OpenCashDrawer_TSP2()
        {
            try
            {
                RawPrinterHelper.SendStringToPrinter("TSP 100IIU", (System.Text.Encoding.ASCII.GetString(new byte[] { 27, 7, 11, 55, 7 })));
            }
            catch(Exception ex) 
            {
                MessageBox.Show(ex.Message);
            }

        }

        public static string GetCashDrawer()
        {
            string Drawer = "";
            try
            {
                // When no printer is flagged as default, an empty drawer name is returned.
                string SQL = "SELECT * FROM PrinterSetting WHERE IsDefault='1'";
                DataTable DTRep = SQLCEHelper.GetDTRecord(SQL);
                if (DTRep.Rows.Count > 0)
                    Drawer = DTRep.Rows[0]["CashDrawerName"].ToString();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
            return Drawer;
        }

        public static string GetLiveConnString()
        {
            string ConnString = "";
            try
            {
                string SQL = "SELECT * FROM SubscriberInfo";
                DataTable DTRep = SQLCEHelper.GetDTRecord(SQL);
                // Only the first SubscriberInfo row is used, and an empty string means there is
                // none.
                if (DTRep.Rows.Count > 0)
                    ConnString = DTRep.Rows[0]["ConnectionString"].ToString();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
            return ConnString;
        }

        public static string GetCurrGodown(string p)
        {
            // "0" is returned when the location has no godown or the query fails. When there are
            // several, the first row returned is used.
            string GodownID = "0";
            try
            {
                string SQL = "SELECT ID FROM Godown WHERE BusinessLocationID='" + SessionVariables.BLID + "'";
                DataTable DT = SQLCEHelper.GetDTRecord(SQL);
                if (DT.Rows.Count > 0)
                {
                    GodownID = DT.Rows[0][0].ToString();
                }
            }
            catch (Exception ex)
            {
            }
            return GodownID;
        }
       
    }
}
