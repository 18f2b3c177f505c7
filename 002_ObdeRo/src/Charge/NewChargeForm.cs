using System;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using ObdeRo.App_Code;
using ObdeRo.PI_BelviLix;
using POS.WorldPayActiveX;
using WorldPayActiveXProcessing;

namespace ObdeRo.Charge
{
    /// <summary>
    /// Takes payment for the cart in DTInvoiceDetails: cash with a tendered amount, or card through
    /// the default processor (AlnorexGlobleMth.GetPayMode). An approved payment writes the
    /// invoice; a refused or failed one writes nothing.
    /// </summary>
    public partial class NewChargeForm : Form
    {
        /// <summary>
        /// The change due of the last cash payment as text ("0.00"); FormShowChange reads it.
        /// </summary>
        public static string M_Change = "0.00";

        private decimal TotalDue;
        private decimal TotalTax;

        /// <summary>
        /// What an approved card reply gives for InvoiceDigitalPayment.
        /// </summary>
        internal class CardReply
        {
            public string InvAmt = "", CardType = "", AcctNo = "", ExpDate = "", CardHolderName = "", AuthCode = "", RefNo = "";
        }

        public NewChargeForm()
        {
            InitializeComponent();
            string[] Totals = DTInvoiceDetails.TotalDetails();
            TotalDue = Math.Round(Convert.ToDecimal(Totals[4]), 2);
            TotalTax = Math.Round(Convert.ToDecimal(Totals[3]), 2);
            LBLTotalDue.Text = TotalDue.ToString("0.00");
            LBLPayMode.Text = AlnorexGlobleMth.GetPayMode();
        }

        private void btnCash_Click(object sender, EventArgs e)
        {
            decimal Tendered;
            if (TBTendered.Text.Trim() == "")
            {
                AlnorexGlobleMth.ShowAlertBox("Error", "Enter the tendered amount.");
                return;
            }
            if (!decimal.TryParse(TBTendered.Text.Trim(), out Tendered) || Tendered < TotalDue)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", "The tendered amount is less than the total due.");
                return;
            }

            M_Change = (Tendered - TotalDue).ToString("0.00");
            SaveInvoice(true, 0, "Cash", Tendered, Tendered - TotalDue, CurrentInvNo(), null);

            using (FormShowChange FSC = new FormShowChange(this))
            {
                FSC.UpdateEventHandler += delegate { FSC.Close(); };
                FSC.ShowDialog();
            }
            Done();
        }

        private void btnCard_Click(object sender, EventArgs e)
        {
            string InvNo = CurrentInvNo();
            string Reason = "";
            CardReply Card = null;
            try
            {
                Card = PayByCard(InvNo, out Reason);
            }
            catch (Exception ex)
            {
                Reason = ex.Message;
            }
            if (Card == null)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", "Card payment not approved: " + Reason);
                return;
            }

            M_Change = "0.00";
            SaveInvoice(true, 2, "Card", TotalDue, 0, InvNo, Card);

            using (ChargeInvoicePrint CIP = new ChargeInvoicePrint(this))
            {
                CIP.UpdateEventHandler += delegate { };
                CIP.ShowDialog();
            }
            Done();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        /// <summary>
        /// The paid cart is emptied and the next sale starts a new bill.
        /// </summary>
        private void Done()
        {
            DTInvoiceDetails.CreateDTTable();
            SessionVariables.InvID = "0";
            this.DialogResult = DialogResult.OK;
            this.Close();
        }

        /// <summary>
        /// Sends the sale to the default processor. Returns the reply's card data when approved,
        /// otherwise null with the reason.
        /// </summary>
        private CardReply PayByCard(string InvNo, out string Reason)
        {
            string Amount = TotalDue.ToString("0.00", CultureInfo.InvariantCulture);
            string Tax = TotalTax.ToString("0.00", CultureInfo.InvariantCulture);
            switch (AlnorexGlobleMth.GetPayMode())
            {
                case "DataCap WorldPay":
                    {
                        WorldPayConfigurationData Config = new WorldPayConfigurationData();
                        WorldPayTransactionData Trans = new WorldPayTransactionData { InvoiceNo = InvNo, RefNo = InvNo, Amount = Amount, Tax = Tax, Gratuity = "0.00" };
                        string Reply = WorldPayProcess.ProcessHTTPPostCreditTransaction(WorldPayRequest.GetSaleRequest(Config, Trans), Config);
                        return ReadRStream(Reply, Amount, out Reason);
                    }
                case "BelviLix":
                    {
                        BelviLixTransactionData Trans = new BelviLixTransactionData { Amount = TotalDue.ToString("0.00"), InvoiceNo = InvNo };
                        PaymentEngine.xTransaction.Response Res = BelviLixRequest.Tran_Sale(new BelviLixStandardSettings(), new BelviLixDeviceSettings(), Trans).ProcessOutOfScope();
                        if (Res.xResult == "A")
                        {
                            Reason = "";
                            return new CardReply { InvAmt = Res.xAuthAmount == "" ? Amount : Res.xAuthAmount, CardType = Res.xCardType, AcctNo = Res.xMaskedCardNumber, ExpDate = Res.xExp, CardHolderName = Res.xName, AuthCode = Res.xAuthCode, RefNo = Res.xRefNum };
                        }
                        Reason = Res.xError != "" ? Res.xError : Res.xStatus;
                        return null;
                    }
                case "WorldPay ActiveX":
                    {
                        WorldPayActiveXConfigurationData Config = new WorldPayActiveXConfigurationData();
                        WorldPayActiveXTransactionData Trans = new WorldPayActiveXTransactionData { InvoiceNo = InvNo, RefNo = InvNo, Amount = Amount, Tax = Tax, Gratuity = "0.00" };
                        string Reply = WorldPayActiveXProcess.ProcessHTTPPostCreditTransaction(WorldPayActiveXRequest.GetSaleRequest(Config, Trans), Config);
                        return ReadRStream(Reply, Amount, out Reason);
                    }
                default:
                    Reason = "No card processor for the pay mode " + AlnorexGlobleMth.GetPayMode() + ".";
                    return null;
            }
        }

        /// <summary>
        /// Reads an &lt;RStream&gt; reply: CmdStatus "Approved" gives the TranResponse card data.
        /// </summary>
        internal static CardReply ReadRStream(string Reply, string Amount, out string Reason)
        {
            if (string.IsNullOrEmpty(Reply))
            {
                Reason = "No reply from the card processor.";
                return null;
            }
            XElement Root = XElement.Parse(Reply);
            Func<string, string> Get = name => Root.Descendants(name).Select(x => x.Value).FirstOrDefault() ?? "";
            if (Get("CmdStatus") != "Approved")
            {
                Reason = Get("TextResponse") != "" ? Get("TextResponse") : Get("CmdStatus");
                return null;
            }
            Reason = "";
            string Authorized = Get("Authorize");
            return new CardReply
            {
                InvAmt = Authorized != "" ? Authorized : Amount,
                CardType = Get("CardType"),
                AcctNo = Get("AcctNo"),
                ExpDate = Get("ExpDate"),
                CardHolderName = Get("CardholderName"),
                AuthCode = Get("AuthCode"),
                RefNo = Get("RefNo")
            };
        }

        /// <summary>
        /// The InvoiceMaster ID of the open bill being worked on, or 0 for a new bill.
        /// </summary>
        private static int OpenBillID()
        {
            int ID;
            if (!int.TryParse(SessionVariables.InvID, out ID) || ID <= 0)
                return 0;
            DataTable DT = InvDetails.GetCeTable("SELECT ID FROM InvoiceMaster WHERE ID=@p0 AND InvStatus=@p1", ID, false);
            return DT.Rows.Count > 0 ? ID : 0;
        }

        /// <summary>
        /// The invoice number the payment is for: the open bill's own, or the next one.
        /// </summary>
        internal static string CurrentInvNo()
        {
            int ID = OpenBillID();
            return ID > 0 ? AlnorexGlobleMth.GetInvNo(ID) : AlnorexGlobleMth.GetInvCode();
        }

        /// <summary>
        /// Writes the cart as a walk-in invoice. Paid: InvoiceMaster (InvStatus True), the lines
        /// through InvDetails (stock and StockLedger), InvPayment and, for a card,
        /// InvoiceDigitalPayment. Kept open: InvoiceMaster (InvStatus False) and the lines only;
        /// stock falls when the bill is paid. An open bill being worked on is rewritten in place.
        /// Returns the InvoiceMaster ID, which is also put in SessionVariables.InvID.
        /// </summary>
        internal static int SaveInvoice(bool Paid, int PayMode, string PayType, decimal Tendered, decimal Returned, string InvNo, CardReply Card)
        {
            string[] Totals = DTInvoiceDetails.TotalDetails();
            InvMaster ObjInvMaster = new InvMaster();
            ObjInvMaster.InvType = "WalkIn";
            ObjInvMaster.InvNo = InvNo;
            ObjInvMaster.InvDate = DateTime.Now.ToString("MM/dd/yyyy");
            ObjInvMaster.InvTime = DateTime.Now.ToString("HH:mm:ss");
            ObjInvMaster.Customer = SessionVariables.CustID;
            ObjInvMaster.PayMode = PayMode;
            ObjInvMaster.PayStatus = Paid ? "Success" : "Pending";
            ObjInvMaster.PayType = PayType;
            ObjInvMaster.TotalQty = Convert.ToDecimal(Totals[0]);
            ObjInvMaster.TotalValue = Math.Round(Convert.ToDecimal(Totals[1]), 2);
            ObjInvMaster.DiscountValue = Math.Round(Convert.ToDecimal(Totals[2]), 2);
            ObjInvMaster.TaxValue = Math.Round(Convert.ToDecimal(Totals[3]), 2);
            ObjInvMaster.GrandTotal = Math.Round(Convert.ToDecimal(Totals[4]), 2);
            ObjInvMaster.Tendered = Tendered;
            ObjInvMaster.Returned = Returned;
            int Cashier;
            int.TryParse(SessionVariables.EmpID, out Cashier);
            ObjInvMaster.Cashier = Cashier;
            ObjInvMaster.InvStatus = Paid;

            InvDetails ObjInvDetails = new InvDetails();
            int InvID = OpenBillID();
            if (InvID > 0)
            {
                ObjInvMaster.UpdateInvMaster(ObjInvMaster, InvID);
                ObjInvDetails.DeleteInvDetails(InvID);
            }
            else
                InvID = ObjInvMaster.InsertInvMaster(ObjInvMaster);
            if (InvID == 0)
                return 0;

            if (Paid)
            {
                ObjInvDetails.InsertInvDetails(DTInvoiceDetails.TempDT, InvID);
                InvDetails.ExecuteCe("INSERT INTO InvPayment (InvID,PayType) VALUES (@p0,@p1)", InvID, PayType);
                if (Card != null)
                    InvDetails.ExecuteCe("INSERT INTO InvoiceDigitalPayment (InvID,InvAmt,CardType,AcctNo,ExpDate,CardHolderName,AuthCode,RefNo) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7)",
                        InvNo, Card.InvAmt, Card.CardType, Card.AcctNo, Card.ExpDate, Card.CardHolderName, Card.AuthCode, Card.RefNo);
                if (SessionVariables.CustID > 0)
                {
                    LoyaltyManager.UpdateCustomerBonusPoints(SessionVariables.CustID, InvID);
                    LoyaltyManager.LoyaltyDeduction(InvID);
                }
            }
            else
            {
                foreach (DataRow DR in DTInvoiceDetails.TempDT.Rows)
                    InvDetails.ExecuteCe("INSERT INTO InvoiceDetails (InvID,ItemID,Qty,UnitValue,TotalValue,DisPer,DisValue,TaxPer,TaxValue,FinalValue,ItemName) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10)",
                        InvID, DR[0], DR[2], DR[3], DR[4], DR[5], DR[6], DR[7], DR[8], DR[9], DR[1]);
            }
            SessionVariables.InvID = InvID.ToString();
            return InvID;
        }
    }
}
