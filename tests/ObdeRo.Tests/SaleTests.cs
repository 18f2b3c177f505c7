using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlServerCe;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using System.Xml.Linq;
using ObdeRo.App_Code;
using ObdeRo.Charge;
using Xunit;

namespace ObdeRo.Tests
{
    /// <summary>
    /// Walk-in sale and payment, run through the screens' own buttons on a fresh
    /// RMSWebCE.sdf in a temp folder: the cart (ItemCartPage), the charge (NewChargeForm) with cash
    /// or a card processor, keeping and reopening a bill, the pay mode and processor settings.
    /// </summary>
    public class SaleTests : TestEnv
    {
        public SaleTests() : base(blid: "1") { }

        static decimal Stock(int item)
        {
            return Convert.ToDecimal(Rows("SELECT Quantity FROM QuickStock WHERE ItemID=@p0", item).Rows[0][0]);
        }

        /// <summary>One category with four items: Tea 2.50 (10% tax on top), Cake 4.00, Soda 1.20 (tax included), Free 0.00.</summary>
        static int[] SampleItems()
        {
            Sql("INSERT INTO Tax (Name,Value) VALUES ('VAT',10)");
            Sql("INSERT INTO ItemCategories (OrgID,Name) VALUES (28,'Drinks')");
            var items = new List<int>();
            foreach (var it in new[] { new { Name = "Tea", Price = 2.50m, Tax = 1, Incl = false }, new { Name = "Cake", Price = 4.00m, Tax = 0, Incl = false },
                                       new { Name = "Soda", Price = 1.20m, Tax = 1, Incl = true }, new { Name = "Free", Price = 0m, Tax = 0, Incl = false } })
            {
                Sql("INSERT INTO Item (OrgID,Name,Category,SalesTaxDefinition,TaxInclude) VALUES (28,@p0,1,@p1,@p2)", it.Name, it.Tax, it.Incl);
                int id = Convert.ToInt32(Rows("SELECT MAX(ID) FROM Item").Rows[0][0]);
                Sql("INSERT INTO ItemPrice (ItemId,SalesPrice,BasicOriginalPrice) VALUES (@p0,@p1,@p1)", id, it.Price);
                Sql("INSERT INTO QuickStock (ItemID,GodownNumber,Quantity,SecondaryQuantity) VALUES (@p0,1,10,0)", id);
                items.Add(id);
            }
            return items.ToArray();
        }

        static void SetPayMode(string payMode)
        {
            InvDetails.ExecuteCe("UPDATE PaymentType SET IsDefault=@p0", false);
            InvDetails.ExecuteCe("UPDATE PaymentType SET IsDefault=@p0 WHERE PaymentType=@p1", true, payMode);
        }

        /// <summary>Runs the action while Dialogs closes every window it opens; returns what they said.</summary>
        static List<string> Answered(Action action)
        {
            using (Dialogs d = new Dialogs())
            {
                action();
                return d.Messages;
            }
        }

        static void Press(object form, string button)
        {
            Field<Button>(form, button).PerformClick();
        }

        /// <summary>The Walk In page as SaleFrontPage embeds it, shown; items are picked by their buttons.</summary>
        static ItemCartPage Page()
        {
            ItemCartPage page = new ItemCartPage();
            page.Show();
            Application.DoEvents();
            return page;
        }

        static void Pick(ItemCartPage page, params int[] items)
        {
            foreach (int item in items)
                Assert.Empty(Answered(() => Field<FlowLayoutPanel>(page, "flpItems").Controls.Cast<Button>().Single(b => (string)b.Tag == item.ToString()).PerformClick()));
        }

        /// <summary>Charge: on the charge dialog types the tender (null leaves it empty) and presses Cash or Card.</summary>
        static List<string> Charge(ItemCartPage page, string tender, string button)
        {
            bool pressed = false;
            using (Dialogs d = new Dialogs().On<NewChargeForm>(f =>
            {
                if (!pressed)
                {
                    pressed = true;
                    if (tender != null) Field<TextBox>(f, "TBTendered").Text = tender;
                    Press(f, button);
                }
                if (f.Visible) f.Close();
            }))
            {
                Press(page, "btnCharge");
                return d.Messages;
            }
        }

        [Fact]
        public void CashSaleWritesInvoicePaymentAndStockAndShowsChange()
        {
            int[] it = SampleItems();
            ItemCartPage page = Page();
            Pick(page, it[0], it[1], it[0], it[2]);
            // Tea 2 x 2.50 + 10% = 5.50, Cake 4.00, Soda 1.20 (tax inside) = 10.70.
            Assert.Equal("10.70", Field<Label>(page, "LBLGrandTotal").Text);

            List<string> dialogs = Charge(page, "50.00", "btnCash");

            Assert.Contains(dialogs, d => d.StartsWith("FormShowChange") && d.Contains("39.30"));
            Assert.Equal("39.30", NewChargeForm.M_Change);
            DataTable inv = Rows("SELECT * FROM InvoiceMaster");
            Assert.Equal(1, inv.Rows.Count);
            Assert.Equal(10.70m, Convert.ToDecimal(inv.Rows[0]["GrandTotal"]));
            Assert.Equal(50m, Convert.ToDecimal(inv.Rows[0]["Tendered"]));
            Assert.Equal(39.30m, Convert.ToDecimal(inv.Rows[0]["Returned"]));
            Assert.Equal("0", inv.Rows[0]["PayMode"].ToString());
            Assert.Equal("True", inv.Rows[0]["InvStatus"].ToString());
            Assert.Matches("^[0-9]{2}:[0-9]{2}:[0-9]{2}$", inv.Rows[0]["InvTime"].ToString());
            SessionVariables.PrintInvCode = inv.Rows[0]["ID"].ToString();
            ObdeRo.WalkIn.ViewInv view = new ObdeRo.WalkIn.ViewInv();
            view.Show();
            Assert.Equal("Date : " + inv.Rows[0]["InvDate"] + " " + inv.Rows[0]["InvTime"], Field<Label>(view, "LBLInvDate").Text);
            DataTable lines = Rows("SELECT ItemID, Qty, FinalValue FROM InvoiceDetails ORDER BY ItemID");
            Assert.Equal(new[] { it[0] + ":2:5.5", it[1] + ":1:4", it[2] + ":1:1.2" },
                lines.Rows.Cast<DataRow>().Select(r => r[0] + ":" + Convert.ToDecimal(r[1]).ToString("0.##", CultureInfo.InvariantCulture) + ":" + Convert.ToDecimal(r[2]).ToString("0.##", CultureInfo.InvariantCulture)).ToArray());
            Assert.Equal("Cash", Rows("SELECT PayType FROM InvPayment").Rows[0][0].ToString());
            Assert.Equal(new[] { 8m, 9m, 9m, 10m }, it.Select(Stock).ToArray());
            Assert.Equal(0, DTInvoiceDetails.TempDT.Rows.Count);
        }

        [Theory]
        [InlineData(null)]
        [InlineData("5.00")]
        public void TenderThatIsEmptyOrShortIsRefusedAndWritesNothing(string tender)
        {
            int[] it = SampleItems();
            ItemCartPage page = Page();
            Pick(page, it[0], it[1]);

            List<string> dialogs = Charge(page, tender, "btnCash");

            Assert.Contains(dialogs, d => d.Contains("tendered amount"));
            Assert.Equal(0, Rows("SELECT * FROM InvoiceMaster").Rows.Count);
            Assert.Equal(2, DTInvoiceDetails.TempDT.Rows.Count);
        }

        [Fact]
        public void BelviLixCardSaleWritesDigitalPaymentFromTheReply()
        {
            int[] it = SampleItems();
            SetPayMode("BelviLix");
            ItemCartPage page = Page();
            Pick(page, it[1], it[1]);

            Charge(page, null, "btnCard");

            DataTable inv = Rows("SELECT * FROM InvoiceMaster");
            Assert.Equal("2", inv.Rows[0]["PayMode"].ToString());
            DataRow card = Rows("SELECT * FROM InvoiceDigitalPayment").Rows[0];
            Assert.Equal(inv.Rows[0]["InvNo"].ToString(), card["InvID"].ToString());
            Assert.Equal(8m, Convert.ToDecimal(card["InvAmt"]));
            Assert.Matches("^[0-9]{6}$", card["AuthCode"].ToString());
            Assert.NotEqual("", card["RefNo"].ToString());
            Assert.Equal("Card", Rows("SELECT PayType FROM InvPayment").Rows[0][0].ToString());
            Assert.Equal(8m, Stock(it[1]));
        }

        [Fact]
        public void BelviLixFoodStampSaleAndCreditHandBackTheReply()
        {
            PI_BelviLix.BelviLixTransactionData declined = new PI_BelviLix.BelviLixTransactionData { Amount = "0" };
            Assert.Equal("D", PI_BelviLix.BelviLixRequest.Tran_Sale_Ebtfs(new PI_BelviLix.BelviLixStandardSettings(), new PI_BelviLix.BelviLixDeviceSettings(), declined).xResult);
            PI_BelviLix.BelviLixTransactionData credit = new PI_BelviLix.BelviLixTransactionData { Amount = "4.00" };
            Assert.Equal("A", PI_BelviLix.BelviLixRequest.Tran_credit_Ebtfs(new PI_BelviLix.BelviLixStandardSettings(), new PI_BelviLix.BelviLixDeviceSettings(), credit).xResult);
        }

        [Fact]
        public void PendingLoyaltyRedemptionOfANewCustomerIsDeductedOnce()
        {
            int[] it = SampleItems();
            SessionVariables.CustID = 7;
            LoyaltyManager.ApplyLoyaltyIncentive = true;
            LoyaltyManager.LoyaltyIncentivePoints = 10;
            for (int sale = 0; sale < 2; sale++)
            {
                ItemCartPage page = Page();
                Pick(page, it[1]);
                Charge(page, "4.00", "btnCash");
            }

            Assert.Equal(2, Rows("SELECT * FROM InvoiceMaster").Rows.Count);
            Assert.Equal(-10m, Convert.ToDecimal(Rows("SELECT BonusPoints FROM CustomerLoyaltyLink WHERE CustID='7'").Rows[0][0]));
        }

        [Theory]
        [InlineData("BelviLix")]          // declined: the amount is 0.00
        [InlineData("WorldPay ActiveX")]  // the ActiveX processing gives no reply
        public void CardPaymentNotApprovedWritesNothingAndSaysWhy(string payMode)
        {
            int[] it = SampleItems();
            SetPayMode(payMode);
            ItemCartPage page = Page();
            Pick(page, it[3]);

            List<string> dialogs = Charge(page, null, "btnCard");

            Assert.Contains(dialogs, d => d.Contains("Card payment not approved"));
            Assert.Equal(0, Rows("SELECT * FROM InvoiceMaster").Rows.Count);
            Assert.Equal(0, Rows("SELECT * FROM InvoiceDigitalPayment").Rows.Count);
            Assert.Equal(10m, Stock(it[3]));
        }

        [Fact]
        public void DataCapWorldPayCardSalesWriteTheReplysAuthCodeAndMaskedCard()
        {
            int[] it = SampleItems();
            SetPayMode("DataCap WorldPay");
            Setting("WorldPayUrl", Stubs.WorldPayServer.Start(0));
            ItemCartPage page = Page();
            // Three in one run: each sale gives its connection back (two are allowed per host).
            for (int i = 0; i < 3; i++)
            {
                Pick(page, it[1], it[1]);
                Assert.DoesNotContain(Charge(page, null, "btnCard"), m => m.Contains("not approved"));
            }

            DataTable invs = Rows("SELECT * FROM InvoiceMaster ORDER BY ID"), cards = Rows("SELECT * FROM InvoiceDigitalPayment ORDER BY ID");
            Assert.Equal(3, cards.Rows.Count);
            for (int i = 0; i < 3; i++)
            {
                DataRow inv = invs.Rows[i], card = cards.Rows[i];
                Assert.Equal("2", inv["PayMode"].ToString());
                Assert.Equal(inv["InvNo"].ToString(), card["InvID"].ToString());
                Assert.Equal(inv["InvNo"].ToString(), card["RefNo"].ToString());
                Assert.Matches("^[0-9]{6}$", card["AuthCode"].ToString());
                Assert.Matches("^X+[0-9]{4}$", card["AcctNo"].ToString());
                Assert.Equal(8m, Convert.ToDecimal(card["InvAmt"]));
            }
        }

        [Fact]
        public void BillKeptOpenIsListedAndReopensWithTheSameLines()
        {
            int[] it = SampleItems();
            ItemCartPage page = Page();
            Pick(page, it[0], it[0], it[1]);
            Answered(() => Press(page, "btnKeepOpen"));

            DataRow inv = Rows("SELECT * FROM InvoiceMaster").Rows[0];
            Assert.Equal("False", inv["InvStatus"].ToString());
            Assert.Equal(0, DTInvoiceDetails.TempDT.Rows.Count);
            Assert.Equal(10m, Stock(it[0]));

            // WalkInTabForm's "Open" on that bill, then SaleFrontPage loads it into the cart.
            SessionVariables.InvID = inv["ID"].ToString();
            SessionVariables.ItemCart = "PendingCart";
            SaleFrontPage front = null;
            Answered(() => { front = new SaleFrontPage(); front.Show(); Application.DoEvents(); });
            Assert.Equal(new[] { it[0] + ":2", it[1] + ":1" },
                DTInvoiceDetails.TempDT.Rows.Cast<DataRow>().Select(r => r["ID"] + ":" + Convert.ToDecimal(r["Qty"]).ToString("0.##", CultureInfo.InvariantCulture)).OrderBy(s => s).ToArray());

            // Paying the reopened bill closes that same invoice and takes the stock once.
            ItemCartPage reopened = Field<ItemCartPage>(front, "objItemCardPage");
            Charge(reopened, "20", "btnCash");
            DataTable all = Rows("SELECT * FROM InvoiceMaster");
            Assert.Equal(1, all.Rows.Count);
            Assert.Equal("True", all.Rows[0]["InvStatus"].ToString());
            Assert.Equal(2, Rows("SELECT * FROM InvoiceDetails").Rows.Count);
            Assert.Equal(8m, Stock(it[0]));
        }

        [Fact]
        public void SwitchingCategoryShowsOnlyItsItemsAndDisposesTheOldTiles()
        {
            SampleItems();
            Sql("INSERT INTO ItemCategories (OrgID,Name) VALUES (28,'Food')");
            Sql("INSERT INTO Item (OrgID,Name,Category) VALUES (28,'Soup',2)");
            Sql("INSERT INTO ItemPrice (ItemId,SalesPrice,BasicOriginalPrice) VALUES (5,3.00,3.00)");
            ItemCartPage page = Page();
            FlowLayoutPanel items = Field<FlowLayoutPanel>(page, "flpItems");
            List<Control> drinks = items.Controls.Cast<Control>().ToList();

            Field<FlowLayoutPanel>(page, "flpCategories").Controls.Cast<Button>().Single(b => b.Text == "Food").PerformClick();

            Assert.Equal(new[] { "5" }, items.Controls.Cast<Control>().Select(b => (string)b.Tag));
            Assert.True(drinks.Count == 4 && drinks.All(b => b.IsDisposed));
        }

        [Fact]
        public void PayModeChosenInPayModeShowsOnTheLabel()
        {
            SaleFrontPage front = null;
            Form dialog = null;
            Answered(() => { front = new SaleFrontPage(); front.Show(); Application.DoEvents(); });
            using (new Dialogs().On<DefaultPaymentSetting>(f =>
            {
                dialog = f;
                ComboBox box = Field<ComboBox>(f, "CBPaymentType");
                box.SelectedIndex = box.Items.Cast<DataRowView>().ToList().FindIndex(r => r["PaymentType"].ToString() == "BelviLix");
                Press(f, "btnSave");
            }))
                Click(front, "label2_Click", null);
            dialog.Dispose();   // SaleFrontPage leaves its closed dialog to the finalizer.
            Assert.Equal("BelviLix", Field<Label>(front, "LBLPayMode").Text);
            Assert.Equal("BelviLix", AlnorexGlobleMth.GetPayMode());
        }

        [Fact]
        public void BelviLixSettingsSavedReadBack()
        {
            PI_BelviLix.PI_BelviLixSettings form = new PI_BelviLix.PI_BelviLixSettings();
            form.Show();
            Field<TextBox>(form, "TBxKey").Text = "key-1";
            Field<TextBox>(form, "TBTimeOut").Text = "30";
            Field<ComboBox>(form, "CBDeviceType").Text = "IP";
            Field<CheckBox>(form, "CBEnableTipPrompt").Checked = true;
            Answered(() => Press(form, "btnSubmit"));
            Field<TextBox>(form, "TBxKey").Text = "key-2";
            Answered(() => Press(form, "btnSubmit"));

            Assert.Equal(1, Rows("SELECT * FROM PaymentSetting_BelviLix").Rows.Count);
            PI_BelviLix.PI_BelviLixSettings again = new PI_BelviLix.PI_BelviLixSettings();
            again.Show();
            Assert.Equal("key-2", Field<TextBox>(again, "TBxKey").Text);
            Assert.Equal("30", Field<TextBox>(again, "TBTimeOut").Text);
            Assert.Equal("IP", Field<ComboBox>(again, "CBDeviceType").Text);
            Assert.True(Field<CheckBox>(again, "CBEnableTipPrompt").Checked);
        }

        [Fact]
        public void DataCapSettingsSaveOnANewInstallAndCancelKeepsTheStoredValues()
        {
            FormPaymentSetting first = new FormPaymentSetting();
            first.Show();
            Field<TextBox>(first, "TBWorldPayActiveXUserID").Text = "user-1";
            Assert.Contains(Answered(() => Press(first, "btnWorldPayActiveXSubmit")), m => m.Contains("Successfully Updated"));
            FormPaymentSetting form = new FormPaymentSetting();
            form.Show();
            Assert.Equal("user-1", Field<TextBox>(form, "TBWorldPayActiveXUserID").Text);
            Field<TextBox>(form, "TBWorldPayActiveXUserID").Text = "user-2";

            Answered(() => Press(form, "btnWorldPayActiveXCancel"));

            Assert.Equal("user-1", Rows("SELECT UserID FROM PaymentSetting_DataCapWorldPay").Rows[0][0].ToString());
            Assert.Equal("user-1", Field<TextBox>(form, "TBWorldPayActiveXUserID").Text);
        }

        [Fact]
        public void RequestXmlNestsAmountsAndWritesNumbersCultureInvariant()
        {
            CultureInfo old = Thread.CurrentThread.CurrentCulture;
            Thread.CurrentThread.CurrentCulture = new CultureInfo("de-DE");
            try
            {
                WorldPayConfigurationData config = new WorldPayConfigurationData { PromptCashBack = true, MaxCashBack = 12.5m };
                XElement root = XElement.Parse(WorldPayRequest.GetSaleRequest(config, new WorldPayTransactionData { InvoiceNo = "7", RefNo = "7", Amount = "3.00" }));
                Assert.Equal("TStream", root.Name.LocalName);
                XElement amount = root.Element("Transaction").Element("Amount");
                Assert.Equal("3.00", (string)amount.Element("Purchase"));
                Assert.Equal("12.5", (string)amount.Element("MaximumCashBack"));
                Assert.Equal("12000", (string)root.Element("Transaction").Element("PinPadIpPort"));
            }
            finally { Thread.CurrentThread.CurrentCulture = old; }
        }

        [Fact]
        public void RequestsCarryTheirOwnAddressAuthCodeAndMac()
        {
            WorldPayConfigurationData config = new WorldPayConfigurationData { AuthCode = "gateway-password", MACAddress = "00AA11BB22CC" };
            WorldPayTransactionData trans = new WorldPayTransactionData { InvoiceNo = "9", RefNo = "9", Amount = "1.00", AuthCode = "123456", RecordNo = "RN1" };

            XElement zero = XElement.Parse(WorldPayRequest.GetZeroAuthRequestManually(config, trans,
                new WorldPayCardData { CardNo = "4111111111111111", Address = "1 Main St", ZipCode = "12345" })).Element("Transaction");
            Assert.Equal("1 Main St", (string)zero.Element("AVS").Element("Address"));
            XElement activeX = XElement.Parse(POS.WorldPayActiveX.WorldPayActiveXRequest.GetZeroAuthRequestManually(new WorldPayActiveXConfigurationData(),
                new WorldPayActiveXTransactionData { InvoiceNo = "9", RefNo = "9" }, new WorldPayActiveXCardData { CardNo = "4111111111111111", Address = "1 Main St" })).Element("Transaction");
            Assert.Equal("1 Main St", (string)activeX.Element("AVS").Element("Address"));

            Assert.Equal("123456", (string)XElement.Parse(WorldPayRequest.GetVoidReturnRequest(config, trans)).Element("Transaction").Element("AuthCode"));
            Assert.Equal("123456", (string)XElement.Parse(POS.WorldPayActiveX.WorldPayActiveXRequest.GetVoidReturnRequest(new WorldPayActiveXConfigurationData(),
                new WorldPayActiveXTransactionData { InvoiceNo = "9", RefNo = "9", Amount = "1.00", AuthCode = "123456" })).Element("Transaction").Element("AuthCode"));

            Assert.Equal("00AA11BB22CC", (string)XElement.Parse(WorldPayRequest.GetVoidReturnByRecordNoRequest(config, trans)).Element("Transaction").Element("PinPadMACAddress"));

            config.CollectName = true;
            Assert.Equal("CardholderName", (string)XElement.Parse(WorldPayRequest.GetPreAuthRequest(config, trans)).Element("Transaction").Element("CollectData"));
            Assert.Equal("CardholderName", (string)XElement.Parse(POS.WorldPayActiveX.WorldPayActiveXRequest.GetPreAuthRequest(new WorldPayActiveXConfigurationData { CollectName = true },
                new WorldPayActiveXTransactionData { InvoiceNo = "9", RefNo = "9", Amount = "1.00" })).Element("Transaction").Element("CollectData"));
        }
    }
}
