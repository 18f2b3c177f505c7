/*
 * A Windows Forms window that lays out a read-only summary report of register, sales, payment,
 * tip, discount and card totals. Everything sits in one bordered outer panel that scrolls on its
 * own. Inside it are ten sections, each a top-docked panel holding caption labels on the left and
 * value labels on the right. Each value label starts with a row of dots as placeholder text. The
 * form code here puts no data into any label or into the grid.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace ObdeRo
{
    public class ZreportBackup : Form
    {
        /// <summary>
        /// Holds components that need disposal; InitializeComponent never assigns it, so it stays
        /// null and Dispose skips it.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// disposing is true on an explicit Dispose call and false from the finalizer, so managed
        /// components are released only in the first case; the base call then disposes the form's
        /// child controls.
        /// </summary>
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
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.panel2 = new System.Windows.Forms.Panel();
            this.PnlBottomLine = new System.Windows.Forms.Panel();
            this.LBLPrintedDateTime = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.PnlDebitCardBreakDown = new System.Windows.Forms.Panel();
            this.label40 = new System.Windows.Forms.Label();
            this.label36 = new System.Windows.Forms.Label();
            this.label32 = new System.Windows.Forms.Label();
            this.LBLTotalDebitCardPayment = new System.Windows.Forms.Label();
            this.label34 = new System.Windows.Forms.Label();
            this.label35 = new System.Windows.Forms.Label();
            this.LBLDebitCard = new System.Windows.Forms.Label();
            this.PnlDisplayCardDetails = new System.Windows.Forms.Panel();
            this.label45 = new System.Windows.Forms.Label();
            this.label55 = new System.Windows.Forms.Label();
            this.label57 = new System.Windows.Forms.Label();
            this.label54 = new System.Windows.Forms.Label();
            this.label59 = new System.Windows.Forms.Label();
            this.label61 = new System.Windows.Forms.Label();
            this.LBLAmex = new System.Windows.Forms.Label();
            this.LBLMasterCard = new System.Windows.Forms.Label();
            this.LBLVisa = new System.Windows.Forms.Label();
            this.LBLDiscover = new System.Windows.Forms.Label();
            this.PnlTotalDiscountDetails = new System.Windows.Forms.Panel();
            this.label50 = new System.Windows.Forms.Label();
            this.label52 = new System.Windows.Forms.Label();
            this.LBLTotalDiscount = new System.Windows.Forms.Label();
            this.label51 = new System.Windows.Forms.Label();
            this.PnlServerTipOuts = new System.Windows.Forms.Panel();
            this.label5 = new System.Windows.Forms.Label();
            this.label12 = new System.Windows.Forms.Label();
            this.label33 = new System.Windows.Forms.Label();
            this.label37 = new System.Windows.Forms.Label();
            this.label43 = new System.Windows.Forms.Label();
            this.LBLTotalCashPayment = new System.Windows.Forms.Label();
            this.LBLGratuity = new System.Windows.Forms.Label();
            this.LBLCashGratuity = new System.Windows.Forms.Label();
            this.label10 = new System.Windows.Forms.Label();
            this.LBLCreditGratuity = new System.Windows.Forms.Label();
            this.PnlTenderedDetails = new System.Windows.Forms.Panel();
            this.label38 = new System.Windows.Forms.Label();
            this.label66 = new System.Windows.Forms.Label();
            this.LBLTDTotal = new System.Windows.Forms.Label();
            this.label65 = new System.Windows.Forms.Label();
            this.LBLTDDebit = new System.Windows.Forms.Label();
            this.label64 = new System.Windows.Forms.Label();
            this.LBLTDCheck = new System.Windows.Forms.Label();
            this.label63 = new System.Windows.Forms.Label();
            this.LBLTDGift = new System.Windows.Forms.Label();
            this.label62 = new System.Windows.Forms.Label();
            this.LBLTDCredit = new System.Windows.Forms.Label();
            this.label60 = new System.Windows.Forms.Label();
            this.LBLTDCash = new System.Windows.Forms.Label();
            this.label58 = new System.Windows.Forms.Label();
            this.PnlPaymentDetails = new System.Windows.Forms.Panel();
            this.label15 = new System.Windows.Forms.Label();
            this.label19 = new System.Windows.Forms.Label();
            this.label23 = new System.Windows.Forms.Label();
            this.label27 = new System.Windows.Forms.Label();
            this.label31 = new System.Windows.Forms.Label();
            this.label44 = new System.Windows.Forms.Label();
            this.label47 = new System.Windows.Forms.Label();
            this.LBLCash = new System.Windows.Forms.Label();
            this.LBLCredit = new System.Windows.Forms.Label();
            this.label17 = new System.Windows.Forms.Label();
            this.LBLGiftCard = new System.Windows.Forms.Label();
            this.LBLCheque = new System.Windows.Forms.Label();
            this.LBLStoreCredit = new System.Windows.Forms.Label();
            this.LBLTotalPayment = new System.Windows.Forms.Label();
            this.PnlSalesCatDetails = new System.Windows.Forms.Panel();
            this.label6 = new System.Windows.Forms.Label();
            this.label8 = new System.Windows.Forms.Label();
            this.dataGridView1 = new System.Windows.Forms.DataGridView();
            this.PnlSalesAndTaxDetails = new System.Windows.Forms.Panel();
            this.label7 = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.label11 = new System.Windows.Forms.Label();
            this.label13 = new System.Windows.Forms.Label();
            this.LBLNetSale = new System.Windows.Forms.Label();
            this.LBLTax = new System.Windows.Forms.Label();
            this.LBLTotalSale = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.PnlRegisterDetails = new System.Windows.Forms.Panel();
            this.label39 = new System.Windows.Forms.Label();
            this.LBLRegister = new System.Windows.Forms.Label();
            this.label20 = new System.Windows.Forms.Label();
            this.label24 = new System.Windows.Forms.Label();
            this.label28 = new System.Windows.Forms.Label();
            this.label16 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.LBLShift = new System.Windows.Forms.Label();
            this.label41 = new System.Windows.Forms.Label();
            this.LBLDayIncome = new System.Windows.Forms.Label();
            this.LBLClosedBy = new System.Windows.Forms.Label();
            this.LBLIncomePCashInOut = new System.Windows.Forms.Label();
            this.LBLOpenBy = new System.Windows.Forms.Label();
            this.LBLExpDrawer = new System.Windows.Forms.Label();
            this.LBLClosed = new System.Windows.Forms.Label();
            this.LBLOpeningAmount = new System.Windows.Forms.Label();
            this.LBLOpened = new System.Windows.Forms.Label();
            this.panel2.SuspendLayout();
            this.PnlBottomLine.SuspendLayout();
            this.PnlDebitCardBreakDown.SuspendLayout();
            this.PnlDisplayCardDetails.SuspendLayout();
            this.PnlTotalDiscountDetails.SuspendLayout();
            this.PnlServerTipOuts.SuspendLayout();
            this.PnlTenderedDetails.SuspendLayout();
            this.PnlPaymentDetails.SuspendLayout();
            this.PnlSalesCatDetails.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridView1)).BeginInit();
            this.PnlSalesAndTaxDetails.SuspendLayout();
            this.PnlRegisterDetails.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel2
            // 
            this.panel2.AutoScroll = true;
            this.panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel2.Controls.Add(this.PnlBottomLine);
            this.panel2.Controls.Add(this.PnlDebitCardBreakDown);
            this.panel2.Controls.Add(this.PnlDisplayCardDetails);
            this.panel2.Controls.Add(this.PnlTotalDiscountDetails);
            this.panel2.Controls.Add(this.PnlServerTipOuts);
            this.panel2.Controls.Add(this.PnlTenderedDetails);
            this.panel2.Controls.Add(this.PnlPaymentDetails);
            this.panel2.Controls.Add(this.PnlSalesCatDetails);
            this.panel2.Controls.Add(this.PnlSalesAndTaxDetails);
            this.panel2.Controls.Add(this.PnlRegisterDetails);
            this.panel2.Location = new System.Drawing.Point(187, 12);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(530, 728);
            this.panel2.TabIndex = 26;
            // 
            // PnlBottomLine
            // 
            this.PnlBottomLine.Controls.Add(this.LBLPrintedDateTime);
            this.PnlBottomLine.Controls.Add(this.label1);
            this.PnlBottomLine.Dock = System.Windows.Forms.DockStyle.Top;
            this.PnlBottomLine.Location = new System.Drawing.Point(0, 1357);
            this.PnlBottomLine.Name = "PnlBottomLine";
            this.PnlBottomLine.Size = new System.Drawing.Size(511, 40);
            this.PnlBottomLine.TabIndex = 28;
            // 
            // LBLPrintedDateTime
            // 
            this.LBLPrintedDateTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLPrintedDateTime.Location = new System.Drawing.Point(81, 10);
            this.LBLPrintedDateTime.Name = "LBLPrintedDateTime";
            this.LBLPrintedDateTime.Size = new System.Drawing.Size(343, 23);
            this.LBLPrintedDateTime.TabIndex = 1;
            this.LBLPrintedDateTime.Text = "..........";
            this.LBLPrintedDateTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label1
            // 
            this.label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label1.Location = new System.Drawing.Point(2, 4);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(503, 1);
            this.label1.TabIndex = 1;
            this.label1.Text = "..........";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // PnlDebitCardBreakDown
            // 
            this.PnlDebitCardBreakDown.Controls.Add(this.label40);
            this.PnlDebitCardBreakDown.Controls.Add(this.label36);
            this.PnlDebitCardBreakDown.Controls.Add(this.label32);
            this.PnlDebitCardBreakDown.Controls.Add(this.LBLTotalDebitCardPayment);
            this.PnlDebitCardBreakDown.Controls.Add(this.label34);
            this.PnlDebitCardBreakDown.Controls.Add(this.label35);
            this.PnlDebitCardBreakDown.Controls.Add(this.LBLDebitCard);
            this.PnlDebitCardBreakDown.Dock = System.Windows.Forms.DockStyle.Top;
            this.PnlDebitCardBreakDown.Location = new System.Drawing.Point(0, 1266);
            this.PnlDebitCardBreakDown.Name = "PnlDebitCardBreakDown";
            this.PnlDebitCardBreakDown.Size = new System.Drawing.Size(511, 91);
            this.PnlDebitCardBreakDown.TabIndex = 28;
            // 
            // label40
            // 
            this.label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label40.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label40.Location = new System.Drawing.Point(0, 2);
            this.label40.Name = "label40";
            this.label40.Size = new System.Drawing.Size(503, 23);
            this.label40.TabIndex = 4;
            this.label40.Text = "Debit Card BreakDown";
            this.label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label36
            // 
            this.label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label36.Location = new System.Drawing.Point(0, 59);
            this.label36.Name = "label36";
            this.label36.Size = new System.Drawing.Size(154, 23);
            this.label36.TabIndex = 9;
            this.label36.Text = "Total";
            this.label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label32
            // 
            this.label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label32.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label32.Location = new System.Drawing.Point(0, -23);
            this.label32.Name = "label32";
            this.label32.Size = new System.Drawing.Size(503, 23);
            this.label32.TabIndex = 4;
            this.label32.Text = "Debit Card BreakDown";
            this.label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // LBLTotalDebitCardPayment
            // 
            this.LBLTotalDebitCardPayment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTotalDebitCardPayment.Location = new System.Drawing.Point(349, 59);
            this.LBLTotalDebitCardPayment.Name = "LBLTotalDebitCardPayment";
            this.LBLTotalDebitCardPayment.Size = new System.Drawing.Size(154, 23);
            this.LBLTotalDebitCardPayment.TabIndex = 8;
            this.LBLTotalDebitCardPayment.Text = "..........";
            this.LBLTotalDebitCardPayment.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label34
            // 
            this.label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label34.Location = new System.Drawing.Point(0, 27);
            this.label34.Name = "label34";
            this.label34.Size = new System.Drawing.Size(503, 1);
            this.label34.TabIndex = 5;
            this.label34.Text = "..........";
            this.label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label35
            // 
            this.label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label35.Location = new System.Drawing.Point(0, 32);
            this.label35.Name = "label35";
            this.label35.Size = new System.Drawing.Size(154, 23);
            this.label35.TabIndex = 7;
            this.label35.Text = "Debit";
            this.label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLDebitCard
            // 
            this.LBLDebitCard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLDebitCard.Location = new System.Drawing.Point(349, 32);
            this.LBLDebitCard.Name = "LBLDebitCard";
            this.LBLDebitCard.Size = new System.Drawing.Size(154, 23);
            this.LBLDebitCard.TabIndex = 6;
            this.LBLDebitCard.Text = "..........";
            this.LBLDebitCard.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // PnlDisplayCardDetails
            // 
            this.PnlDisplayCardDetails.Controls.Add(this.label45);
            this.PnlDisplayCardDetails.Controls.Add(this.label55);
            this.PnlDisplayCardDetails.Controls.Add(this.label57);
            this.PnlDisplayCardDetails.Controls.Add(this.label54);
            this.PnlDisplayCardDetails.Controls.Add(this.label59);
            this.PnlDisplayCardDetails.Controls.Add(this.label61);
            this.PnlDisplayCardDetails.Controls.Add(this.LBLAmex);
            this.PnlDisplayCardDetails.Controls.Add(this.LBLMasterCard);
            this.PnlDisplayCardDetails.Controls.Add(this.LBLVisa);
            this.PnlDisplayCardDetails.Controls.Add(this.LBLDiscover);
            this.PnlDisplayCardDetails.Dock = System.Windows.Forms.DockStyle.Top;
            this.PnlDisplayCardDetails.Location = new System.Drawing.Point(0, 1124);
            this.PnlDisplayCardDetails.Name = "PnlDisplayCardDetails";
            this.PnlDisplayCardDetails.Size = new System.Drawing.Size(511, 142);
            this.PnlDisplayCardDetails.TabIndex = 10;
            // 
            // label45
            // 
            this.label45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label45.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label45.Location = new System.Drawing.Point(3, 2);
            this.label45.Name = "label45";
            this.label45.Size = new System.Drawing.Size(503, 23);
            this.label45.TabIndex = 1;
            this.label45.Text = "Credit Card BreakDown";
            this.label45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label55
            // 
            this.label55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label55.Location = new System.Drawing.Point(3, 33);
            this.label55.Name = "label55";
            this.label55.Size = new System.Drawing.Size(154, 23);
            this.label55.TabIndex = 1;
            this.label55.Text = "Amex";
            this.label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label57
            // 
            this.label57.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label57.Location = new System.Drawing.Point(3, 60);
            this.label57.Name = "label57";
            this.label57.Size = new System.Drawing.Size(154, 23);
            this.label57.TabIndex = 1;
            this.label57.Text = "MasterCard";
            this.label57.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label54
            // 
            this.label54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label54.Location = new System.Drawing.Point(3, 28);
            this.label54.Name = "label54";
            this.label54.Size = new System.Drawing.Size(503, 1);
            this.label54.TabIndex = 3;
            this.label54.Text = "..........";
            this.label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label59
            // 
            this.label59.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label59.Location = new System.Drawing.Point(3, 87);
            this.label59.Name = "label59";
            this.label59.Size = new System.Drawing.Size(154, 23);
            this.label59.TabIndex = 1;
            this.label59.Text = "Visa";
            this.label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label61
            // 
            this.label61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label61.Location = new System.Drawing.Point(3, 114);
            this.label61.Name = "label61";
            this.label61.Size = new System.Drawing.Size(154, 23);
            this.label61.TabIndex = 1;
            this.label61.Text = "Discover";
            this.label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLAmex
            // 
            this.LBLAmex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLAmex.Location = new System.Drawing.Point(352, 33);
            this.LBLAmex.Name = "LBLAmex";
            this.LBLAmex.Size = new System.Drawing.Size(154, 23);
            this.LBLAmex.TabIndex = 1;
            this.LBLAmex.Text = "..........";
            this.LBLAmex.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLMasterCard
            // 
            this.LBLMasterCard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLMasterCard.Location = new System.Drawing.Point(352, 60);
            this.LBLMasterCard.Name = "LBLMasterCard";
            this.LBLMasterCard.Size = new System.Drawing.Size(154, 23);
            this.LBLMasterCard.TabIndex = 1;
            this.LBLMasterCard.Text = "..........";
            this.LBLMasterCard.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLVisa
            // 
            this.LBLVisa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLVisa.Location = new System.Drawing.Point(352, 87);
            this.LBLVisa.Name = "LBLVisa";
            this.LBLVisa.Size = new System.Drawing.Size(154, 23);
            this.LBLVisa.TabIndex = 1;
            this.LBLVisa.Text = "..........";
            this.LBLVisa.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLDiscover
            // 
            this.LBLDiscover.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLDiscover.Location = new System.Drawing.Point(352, 114);
            this.LBLDiscover.Name = "LBLDiscover";
            this.LBLDiscover.Size = new System.Drawing.Size(154, 23);
            this.LBLDiscover.TabIndex = 1;
            this.LBLDiscover.Text = "..........";
            this.LBLDiscover.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // PnlTotalDiscountDetails
            // 
            this.PnlTotalDiscountDetails.Controls.Add(this.label50);
            this.PnlTotalDiscountDetails.Controls.Add(this.label52);
            this.PnlTotalDiscountDetails.Controls.Add(this.LBLTotalDiscount);
            this.PnlTotalDiscountDetails.Controls.Add(this.label51);
            this.PnlTotalDiscountDetails.Dock = System.Windows.Forms.DockStyle.Top;
            this.PnlTotalDiscountDetails.Location = new System.Drawing.Point(0, 1062);
            this.PnlTotalDiscountDetails.Name = "PnlTotalDiscountDetails";
            this.PnlTotalDiscountDetails.Size = new System.Drawing.Size(511, 62);
            this.PnlTotalDiscountDetails.TabIndex = 28;
            // 
            // label50
            // 
            this.label50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label50.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label50.Location = new System.Drawing.Point(1, 1);
            this.label50.Name = "label50";
            this.label50.Size = new System.Drawing.Size(503, 23);
            this.label50.TabIndex = 1;
            this.label50.Text = "Total Discount Details";
            this.label50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label52
            // 
            this.label52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label52.Location = new System.Drawing.Point(1, 32);
            this.label52.Name = "label52";
            this.label52.Size = new System.Drawing.Size(154, 23);
            this.label52.TabIndex = 1;
            this.label52.Text = "TotalDiscount";
            this.label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLTotalDiscount
            // 
            this.LBLTotalDiscount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTotalDiscount.Location = new System.Drawing.Point(350, 32);
            this.LBLTotalDiscount.Name = "LBLTotalDiscount";
            this.LBLTotalDiscount.Size = new System.Drawing.Size(154, 23);
            this.LBLTotalDiscount.TabIndex = 1;
            this.LBLTotalDiscount.Text = "..........";
            this.LBLTotalDiscount.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label51
            // 
            this.label51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label51.Location = new System.Drawing.Point(1, 27);
            this.label51.Name = "label51";
            this.label51.Size = new System.Drawing.Size(503, 1);
            this.label51.TabIndex = 3;
            this.label51.Text = "..........";
            this.label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // PnlServerTipOuts
            // 
            this.PnlServerTipOuts.Controls.Add(this.label5);
            this.PnlServerTipOuts.Controls.Add(this.label12);
            this.PnlServerTipOuts.Controls.Add(this.label33);
            this.PnlServerTipOuts.Controls.Add(this.label37);
            this.PnlServerTipOuts.Controls.Add(this.label43);
            this.PnlServerTipOuts.Controls.Add(this.LBLTotalCashPayment);
            this.PnlServerTipOuts.Controls.Add(this.LBLGratuity);
            this.PnlServerTipOuts.Controls.Add(this.LBLCashGratuity);
            this.PnlServerTipOuts.Controls.Add(this.label10);
            this.PnlServerTipOuts.Controls.Add(this.LBLCreditGratuity);
            this.PnlServerTipOuts.Dock = System.Windows.Forms.DockStyle.Top;
            this.PnlServerTipOuts.Location = new System.Drawing.Point(0, 921);
            this.PnlServerTipOuts.Name = "PnlServerTipOuts";
            this.PnlServerTipOuts.Size = new System.Drawing.Size(511, 141);
            this.PnlServerTipOuts.TabIndex = 26;
            // 
            // label5
            // 
            this.label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label5.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label5.Location = new System.Drawing.Point(0, 0);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(503, 23);
            this.label5.TabIndex = 1;
            this.label5.Text = "Server Tipout Details";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label12
            // 
            this.label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label12.Location = new System.Drawing.Point(0, 31);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(154, 23);
            this.label12.TabIndex = 1;
            this.label12.Text = "Total Cash Payment";
            this.label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label33
            // 
            this.label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label33.Location = new System.Drawing.Point(0, 58);
            this.label33.Name = "label33";
            this.label33.Size = new System.Drawing.Size(154, 23);
            this.label33.TabIndex = 1;
            this.label33.Text = "Gratuity";
            this.label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label37
            // 
            this.label37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label37.Location = new System.Drawing.Point(0, 85);
            this.label37.Name = "label37";
            this.label37.Size = new System.Drawing.Size(154, 23);
            this.label37.TabIndex = 1;
            this.label37.Text = "Cash Gratuity";
            this.label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label43
            // 
            this.label43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label43.Location = new System.Drawing.Point(0, 112);
            this.label43.Name = "label43";
            this.label43.Size = new System.Drawing.Size(154, 23);
            this.label43.TabIndex = 1;
            this.label43.Text = "Credit / Non Cash Gratuity";
            this.label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLTotalCashPayment
            // 
            this.LBLTotalCashPayment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTotalCashPayment.Location = new System.Drawing.Point(349, 31);
            this.LBLTotalCashPayment.Name = "LBLTotalCashPayment";
            this.LBLTotalCashPayment.Size = new System.Drawing.Size(154, 23);
            this.LBLTotalCashPayment.TabIndex = 1;
            this.LBLTotalCashPayment.Text = "..........";
            this.LBLTotalCashPayment.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLGratuity
            // 
            this.LBLGratuity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLGratuity.Location = new System.Drawing.Point(349, 58);
            this.LBLGratuity.Name = "LBLGratuity";
            this.LBLGratuity.Size = new System.Drawing.Size(154, 23);
            this.LBLGratuity.TabIndex = 1;
            this.LBLGratuity.Text = "..........";
            this.LBLGratuity.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLCashGratuity
            // 
            this.LBLCashGratuity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLCashGratuity.Location = new System.Drawing.Point(349, 84);
            this.LBLCashGratuity.Name = "LBLCashGratuity";
            this.LBLCashGratuity.Size = new System.Drawing.Size(154, 23);
            this.LBLCashGratuity.TabIndex = 1;
            this.LBLCashGratuity.Text = "..........";
            this.LBLCashGratuity.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label10
            // 
            this.label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label10.Location = new System.Drawing.Point(0, 26);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(503, 1);
            this.label10.TabIndex = 3;
            this.label10.Text = "..........";
            this.label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // LBLCreditGratuity
            // 
            this.LBLCreditGratuity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLCreditGratuity.Location = new System.Drawing.Point(349, 111);
            this.LBLCreditGratuity.Name = "LBLCreditGratuity";
            this.LBLCreditGratuity.Size = new System.Drawing.Size(154, 23);
            this.LBLCreditGratuity.TabIndex = 1;
            this.LBLCreditGratuity.Text = "..........";
            this.LBLCreditGratuity.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // PnlTenderedDetails
            // 
            this.PnlTenderedDetails.Controls.Add(this.label38);
            this.PnlTenderedDetails.Controls.Add(this.label66);
            this.PnlTenderedDetails.Controls.Add(this.LBLTDTotal);
            this.PnlTenderedDetails.Controls.Add(this.label65);
            this.PnlTenderedDetails.Controls.Add(this.LBLTDDebit);
            this.PnlTenderedDetails.Controls.Add(this.label64);
            this.PnlTenderedDetails.Controls.Add(this.LBLTDCheck);
            this.PnlTenderedDetails.Controls.Add(this.label63);
            this.PnlTenderedDetails.Controls.Add(this.LBLTDGift);
            this.PnlTenderedDetails.Controls.Add(this.label62);
            this.PnlTenderedDetails.Controls.Add(this.LBLTDCredit);
            this.PnlTenderedDetails.Controls.Add(this.label60);
            this.PnlTenderedDetails.Controls.Add(this.LBLTDCash);
            this.PnlTenderedDetails.Controls.Add(this.label58);
            this.PnlTenderedDetails.Dock = System.Windows.Forms.DockStyle.Top;
            this.PnlTenderedDetails.Location = new System.Drawing.Point(0, 726);
            this.PnlTenderedDetails.Name = "PnlTenderedDetails";
            this.PnlTenderedDetails.Size = new System.Drawing.Size(511, 195);
            this.PnlTenderedDetails.TabIndex = 26;
            // 
            // label38
            // 
            this.label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label38.Location = new System.Drawing.Point(0, 27);
            this.label38.Name = "label38";
            this.label38.Size = new System.Drawing.Size(503, 1);
            this.label38.TabIndex = 24;
            this.label38.Text = "..........";
            this.label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label66
            // 
            this.label66.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label66.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label66.Location = new System.Drawing.Point(0, 1);
            this.label66.Name = "label66";
            this.label66.Size = new System.Drawing.Size(503, 23);
            this.label66.TabIndex = 17;
            this.label66.Text = "Tendered Details";
            this.label66.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // LBLTDTotal
            // 
            this.LBLTDTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTDTotal.Location = new System.Drawing.Point(349, 167);
            this.LBLTDTotal.Name = "LBLTDTotal";
            this.LBLTDTotal.Size = new System.Drawing.Size(154, 23);
            this.LBLTDTotal.TabIndex = 19;
            this.LBLTDTotal.Text = "..........";
            this.LBLTDTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label65
            // 
            this.label65.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label65.Location = new System.Drawing.Point(0, 32);
            this.label65.Name = "label65";
            this.label65.Size = new System.Drawing.Size(154, 23);
            this.label65.TabIndex = 14;
            this.label65.Text = "Cash";
            this.label65.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLTDDebit
            // 
            this.LBLTDDebit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTDDebit.Location = new System.Drawing.Point(349, 140);
            this.LBLTDDebit.Name = "LBLTDDebit";
            this.LBLTDDebit.Size = new System.Drawing.Size(154, 23);
            this.LBLTDDebit.TabIndex = 18;
            this.LBLTDDebit.Text = "..........";
            this.LBLTDDebit.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label64
            // 
            this.label64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label64.Location = new System.Drawing.Point(0, 59);
            this.label64.Name = "label64";
            this.label64.Size = new System.Drawing.Size(154, 23);
            this.label64.TabIndex = 15;
            this.label64.Text = "Credit";
            this.label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLTDCheck
            // 
            this.LBLTDCheck.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTDCheck.Location = new System.Drawing.Point(349, 113);
            this.LBLTDCheck.Name = "LBLTDCheck";
            this.LBLTDCheck.Size = new System.Drawing.Size(154, 23);
            this.LBLTDCheck.TabIndex = 23;
            this.LBLTDCheck.Text = "..........";
            this.LBLTDCheck.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label63
            // 
            this.label63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label63.Location = new System.Drawing.Point(0, 86);
            this.label63.Name = "label63";
            this.label63.Size = new System.Drawing.Size(154, 23);
            this.label63.TabIndex = 16;
            this.label63.Text = "GiftCard";
            this.label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLTDGift
            // 
            this.LBLTDGift.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTDGift.Location = new System.Drawing.Point(349, 86);
            this.LBLTDGift.Name = "LBLTDGift";
            this.LBLTDGift.Size = new System.Drawing.Size(154, 23);
            this.LBLTDGift.TabIndex = 22;
            this.LBLTDGift.Text = "..........";
            this.LBLTDGift.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label62
            // 
            this.label62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label62.Location = new System.Drawing.Point(0, 113);
            this.label62.Name = "label62";
            this.label62.Size = new System.Drawing.Size(154, 23);
            this.label62.TabIndex = 11;
            this.label62.Text = "Cheque";
            this.label62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLTDCredit
            // 
            this.LBLTDCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTDCredit.Location = new System.Drawing.Point(349, 59);
            this.LBLTDCredit.Name = "LBLTDCredit";
            this.LBLTDCredit.Size = new System.Drawing.Size(154, 23);
            this.LBLTDCredit.TabIndex = 21;
            this.LBLTDCredit.Text = "..........";
            this.LBLTDCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label60
            // 
            this.label60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label60.Location = new System.Drawing.Point(0, 140);
            this.label60.Name = "label60";
            this.label60.Size = new System.Drawing.Size(154, 23);
            this.label60.TabIndex = 12;
            this.label60.Text = "Debit";
            this.label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLTDCash
            // 
            this.LBLTDCash.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTDCash.Location = new System.Drawing.Point(349, 32);
            this.LBLTDCash.Name = "LBLTDCash";
            this.LBLTDCash.Size = new System.Drawing.Size(154, 23);
            this.LBLTDCash.TabIndex = 20;
            this.LBLTDCash.Text = "..........";
            this.LBLTDCash.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label58
            // 
            this.label58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label58.Location = new System.Drawing.Point(0, 167);
            this.label58.Name = "label58";
            this.label58.Size = new System.Drawing.Size(154, 23);
            this.label58.TabIndex = 13;
            this.label58.Text = "Total Payments";
            this.label58.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // PnlPaymentDetails
            // 
            this.PnlPaymentDetails.Controls.Add(this.label15);
            this.PnlPaymentDetails.Controls.Add(this.label19);
            this.PnlPaymentDetails.Controls.Add(this.label23);
            this.PnlPaymentDetails.Controls.Add(this.label27);
            this.PnlPaymentDetails.Controls.Add(this.label31);
            this.PnlPaymentDetails.Controls.Add(this.label44);
            this.PnlPaymentDetails.Controls.Add(this.label47);
            this.PnlPaymentDetails.Controls.Add(this.LBLCash);
            this.PnlPaymentDetails.Controls.Add(this.LBLCredit);
            this.PnlPaymentDetails.Controls.Add(this.label17);
            this.PnlPaymentDetails.Controls.Add(this.LBLGiftCard);
            this.PnlPaymentDetails.Controls.Add(this.LBLCheque);
            this.PnlPaymentDetails.Controls.Add(this.LBLStoreCredit);
            this.PnlPaymentDetails.Controls.Add(this.LBLTotalPayment);
            this.PnlPaymentDetails.Dock = System.Windows.Forms.DockStyle.Top;
            this.PnlPaymentDetails.Location = new System.Drawing.Point(0, 529);
            this.PnlPaymentDetails.Name = "PnlPaymentDetails";
            this.PnlPaymentDetails.Size = new System.Drawing.Size(511, 197);
            this.PnlPaymentDetails.TabIndex = 28;
            // 
            // label15
            // 
            this.label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label15.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label15.Location = new System.Drawing.Point(0, 1);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(503, 23);
            this.label15.TabIndex = 1;
            this.label15.Text = "Payment Details";
            this.label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label19
            // 
            this.label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label19.Location = new System.Drawing.Point(0, 32);
            this.label19.Name = "label19";
            this.label19.Size = new System.Drawing.Size(154, 23);
            this.label19.TabIndex = 1;
            this.label19.Text = "Cash";
            this.label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label23
            // 
            this.label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label23.Location = new System.Drawing.Point(0, 59);
            this.label23.Name = "label23";
            this.label23.Size = new System.Drawing.Size(154, 23);
            this.label23.TabIndex = 1;
            this.label23.Text = "Credit";
            this.label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label27
            // 
            this.label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label27.Location = new System.Drawing.Point(0, 86);
            this.label27.Name = "label27";
            this.label27.Size = new System.Drawing.Size(154, 23);
            this.label27.TabIndex = 1;
            this.label27.Text = "GiftCard";
            this.label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label31
            // 
            this.label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label31.Location = new System.Drawing.Point(0, 113);
            this.label31.Name = "label31";
            this.label31.Size = new System.Drawing.Size(154, 23);
            this.label31.TabIndex = 1;
            this.label31.Text = "Cheque";
            this.label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label44
            // 
            this.label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label44.Location = new System.Drawing.Point(0, 140);
            this.label44.Name = "label44";
            this.label44.Size = new System.Drawing.Size(154, 23);
            this.label44.TabIndex = 1;
            this.label44.Text = "Debit Card";
            this.label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label47
            // 
            this.label47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label47.Location = new System.Drawing.Point(0, 167);
            this.label47.Name = "label47";
            this.label47.Size = new System.Drawing.Size(154, 23);
            this.label47.TabIndex = 1;
            this.label47.Text = "Total Payments";
            this.label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLCash
            // 
            this.LBLCash.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLCash.Location = new System.Drawing.Point(349, 32);
            this.LBLCash.Name = "LBLCash";
            this.LBLCash.Size = new System.Drawing.Size(154, 23);
            this.LBLCash.TabIndex = 1;
            this.LBLCash.Text = "..........";
            this.LBLCash.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLCredit
            // 
            this.LBLCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLCredit.Location = new System.Drawing.Point(349, 59);
            this.LBLCredit.Name = "LBLCredit";
            this.LBLCredit.Size = new System.Drawing.Size(154, 23);
            this.LBLCredit.TabIndex = 1;
            this.LBLCredit.Text = "..........";
            this.LBLCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label17
            // 
            this.label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label17.Location = new System.Drawing.Point(0, 27);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(503, 1);
            this.label17.TabIndex = 3;
            this.label17.Text = "..........";
            this.label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // LBLGiftCard
            // 
            this.LBLGiftCard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLGiftCard.Location = new System.Drawing.Point(349, 86);
            this.LBLGiftCard.Name = "LBLGiftCard";
            this.LBLGiftCard.Size = new System.Drawing.Size(154, 23);
            this.LBLGiftCard.TabIndex = 1;
            this.LBLGiftCard.Text = "..........";
            this.LBLGiftCard.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLCheque
            // 
            this.LBLCheque.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLCheque.Location = new System.Drawing.Point(349, 113);
            this.LBLCheque.Name = "LBLCheque";
            this.LBLCheque.Size = new System.Drawing.Size(154, 23);
            this.LBLCheque.TabIndex = 1;
            this.LBLCheque.Text = "..........";
            this.LBLCheque.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLStoreCredit
            // 
            this.LBLStoreCredit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLStoreCredit.Location = new System.Drawing.Point(349, 140);
            this.LBLStoreCredit.Name = "LBLStoreCredit";
            this.LBLStoreCredit.Size = new System.Drawing.Size(154, 23);
            this.LBLStoreCredit.TabIndex = 1;
            this.LBLStoreCredit.Text = "..........";
            this.LBLStoreCredit.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLTotalPayment
            // 
            this.LBLTotalPayment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTotalPayment.Location = new System.Drawing.Point(349, 167);
            this.LBLTotalPayment.Name = "LBLTotalPayment";
            this.LBLTotalPayment.Size = new System.Drawing.Size(154, 23);
            this.LBLTotalPayment.TabIndex = 1;
            this.LBLTotalPayment.Text = "..........";
            this.LBLTotalPayment.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // PnlSalesCatDetails
            // 
            this.PnlSalesCatDetails.Controls.Add(this.label6);
            this.PnlSalesCatDetails.Controls.Add(this.label8);
            this.PnlSalesCatDetails.Controls.Add(this.dataGridView1);
            this.PnlSalesCatDetails.Dock = System.Windows.Forms.DockStyle.Top;
            this.PnlSalesCatDetails.Location = new System.Drawing.Point(0, 403);
            this.PnlSalesCatDetails.Name = "PnlSalesCatDetails";
            this.PnlSalesCatDetails.Size = new System.Drawing.Size(511, 126);
            this.PnlSalesCatDetails.TabIndex = 29;
            // 
            // label6
            // 
            this.label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label6.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label6.Location = new System.Drawing.Point(0, 1);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(503, 23);
            this.label6.TabIndex = 1;
            this.label6.Text = "Sales Categories Details";
            this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label8
            // 
            this.label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label8.Location = new System.Drawing.Point(0, 27);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(503, 1);
            this.label8.TabIndex = 3;
            this.label8.Text = "..........";
            this.label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // dataGridView1
            // 
            this.dataGridView1.AllowUserToAddRows = false;
            this.dataGridView1.AllowUserToDeleteRows = false;
            this.dataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.dataGridView1.BackgroundColor = System.Drawing.Color.White;
            this.dataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dataGridView1.Location = new System.Drawing.Point(0, 35);
            this.dataGridView1.Name = "dataGridView1";
            this.dataGridView1.ReadOnly = true;
            this.dataGridView1.Size = new System.Drawing.Size(503, 87);
            this.dataGridView1.TabIndex = 9;
            // 
            // PnlSalesAndTaxDetails
            // 
            this.PnlSalesAndTaxDetails.Controls.Add(this.label7);
            this.PnlSalesAndTaxDetails.Controls.Add(this.label9);
            this.PnlSalesAndTaxDetails.Controls.Add(this.label11);
            this.PnlSalesAndTaxDetails.Controls.Add(this.label13);
            this.PnlSalesAndTaxDetails.Controls.Add(this.LBLNetSale);
            this.PnlSalesAndTaxDetails.Controls.Add(this.LBLTax);
            this.PnlSalesAndTaxDetails.Controls.Add(this.LBLTotalSale);
            this.PnlSalesAndTaxDetails.Controls.Add(this.label4);
            this.PnlSalesAndTaxDetails.Dock = System.Windows.Forms.DockStyle.Top;
            this.PnlSalesAndTaxDetails.Location = new System.Drawing.Point(0, 285);
            this.PnlSalesAndTaxDetails.Name = "PnlSalesAndTaxDetails";
            this.PnlSalesAndTaxDetails.Size = new System.Drawing.Size(511, 118);
            this.PnlSalesAndTaxDetails.TabIndex = 29;
            // 
            // label7
            // 
            this.label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label7.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label7.Location = new System.Drawing.Point(0, 1);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(503, 23);
            this.label7.TabIndex = 1;
            this.label7.Text = "Sales and Tax Details";
            this.label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // label9
            // 
            this.label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label9.Location = new System.Drawing.Point(0, 32);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(154, 23);
            this.label9.TabIndex = 1;
            this.label9.Text = "Total Net Sale";
            this.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label11
            // 
            this.label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label11.Location = new System.Drawing.Point(0, 59);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(154, 23);
            this.label11.TabIndex = 1;
            this.label11.Text = "Tax";
            this.label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label13
            // 
            this.label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label13.Location = new System.Drawing.Point(0, 86);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(154, 23);
            this.label13.TabIndex = 1;
            this.label13.Text = "Total Sales";
            this.label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLNetSale
            // 
            this.LBLNetSale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLNetSale.Location = new System.Drawing.Point(349, 32);
            this.LBLNetSale.Name = "LBLNetSale";
            this.LBLNetSale.Size = new System.Drawing.Size(154, 23);
            this.LBLNetSale.TabIndex = 1;
            this.LBLNetSale.Text = "..........";
            this.LBLNetSale.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLTax
            // 
            this.LBLTax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTax.Location = new System.Drawing.Point(349, 59);
            this.LBLTax.Name = "LBLTax";
            this.LBLTax.Size = new System.Drawing.Size(154, 23);
            this.LBLTax.TabIndex = 1;
            this.LBLTax.Text = "..........";
            this.LBLTax.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLTotalSale
            // 
            this.LBLTotalSale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLTotalSale.Location = new System.Drawing.Point(349, 86);
            this.LBLTotalSale.Name = "LBLTotalSale";
            this.LBLTotalSale.Size = new System.Drawing.Size(154, 23);
            this.LBLTotalSale.TabIndex = 1;
            this.LBLTotalSale.Text = "..........";
            this.LBLTotalSale.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label4
            // 
            this.label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label4.Location = new System.Drawing.Point(0, 26);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(503, 1);
            this.label4.TabIndex = 3;
            this.label4.Text = "..........";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // PnlRegisterDetails
            // 
            this.PnlRegisterDetails.Controls.Add(this.label39);
            this.PnlRegisterDetails.Controls.Add(this.LBLRegister);
            this.PnlRegisterDetails.Controls.Add(this.label20);
            this.PnlRegisterDetails.Controls.Add(this.label24);
            this.PnlRegisterDetails.Controls.Add(this.label28);
            this.PnlRegisterDetails.Controls.Add(this.label16);
            this.PnlRegisterDetails.Controls.Add(this.label3);
            this.PnlRegisterDetails.Controls.Add(this.label2);
            this.PnlRegisterDetails.Controls.Add(this.LBLShift);
            this.PnlRegisterDetails.Controls.Add(this.label41);
            this.PnlRegisterDetails.Controls.Add(this.LBLDayIncome);
            this.PnlRegisterDetails.Controls.Add(this.LBLClosedBy);
            this.PnlRegisterDetails.Controls.Add(this.LBLIncomePCashInOut);
            this.PnlRegisterDetails.Controls.Add(this.LBLOpenBy);
            this.PnlRegisterDetails.Controls.Add(this.LBLExpDrawer);
            this.PnlRegisterDetails.Controls.Add(this.LBLClosed);
            this.PnlRegisterDetails.Controls.Add(this.LBLOpeningAmount);
            this.PnlRegisterDetails.Controls.Add(this.LBLOpened);
            this.PnlRegisterDetails.Dock = System.Windows.Forms.DockStyle.Top;
            this.PnlRegisterDetails.Location = new System.Drawing.Point(0, 0);
            this.PnlRegisterDetails.Name = "PnlRegisterDetails";
            this.PnlRegisterDetails.Size = new System.Drawing.Size(511, 285);
            this.PnlRegisterDetails.TabIndex = 28;
            // 
            // label39
            // 
            this.label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label39.Font = new System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label39.Location = new System.Drawing.Point(0, 1);
            this.label39.Name = "label39";
            this.label39.Size = new System.Drawing.Size(503, 23);
            this.label39.TabIndex = 1;
            this.label39.Text = "Register Details";
            this.label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // LBLRegister
            // 
            this.LBLRegister.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLRegister.Location = new System.Drawing.Point(0, 32);
            this.LBLRegister.Name = "LBLRegister";
            this.LBLRegister.Size = new System.Drawing.Size(154, 23);
            this.LBLRegister.TabIndex = 1;
            this.LBLRegister.Text = "Register";
            this.LBLRegister.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label20
            // 
            this.label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label20.Location = new System.Drawing.Point(0, 144);
            this.label20.Name = "label20";
            this.label20.Size = new System.Drawing.Size(154, 23);
            this.label20.TabIndex = 1;
            this.label20.Text = "Day Income";
            this.label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label24
            // 
            this.label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label24.Location = new System.Drawing.Point(1, 171);
            this.label24.Name = "label24";
            this.label24.Size = new System.Drawing.Size(154, 23);
            this.label24.TabIndex = 1;
            this.label24.Text = "Day Income + Cash In / Out";
            this.label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label28
            // 
            this.label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label28.Location = new System.Drawing.Point(1, 198);
            this.label28.Name = "label28";
            this.label28.Size = new System.Drawing.Size(154, 23);
            this.label28.TabIndex = 1;
            this.label28.Text = "Expected Amount";
            this.label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label16
            // 
            this.label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label16.Location = new System.Drawing.Point(0, 59);
            this.label16.Name = "label16";
            this.label16.Size = new System.Drawing.Size(154, 23);
            this.label16.TabIndex = 1;
            this.label16.Text = "Initial Amount In Register";
            this.label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label3
            // 
            this.label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label3.Location = new System.Drawing.Point(0, 86);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(154, 23);
            this.label3.TabIndex = 1;
            this.label3.Text = "Opened";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // label2
            // 
            this.label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label2.Location = new System.Drawing.Point(0, 227);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(154, 23);
            this.label2.TabIndex = 1;
            this.label2.Text = "Closed";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // LBLShift
            // 
            this.LBLShift.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLShift.Location = new System.Drawing.Point(349, 32);
            this.LBLShift.Name = "LBLShift";
            this.LBLShift.Size = new System.Drawing.Size(154, 23);
            this.LBLShift.TabIndex = 1;
            this.LBLShift.Text = "Shift";
            this.LBLShift.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label41
            // 
            this.label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.label41.Location = new System.Drawing.Point(0, 27);
            this.label41.Name = "label41";
            this.label41.Size = new System.Drawing.Size(503, 1);
            this.label41.TabIndex = 3;
            this.label41.Text = "..........";
            this.label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // LBLDayIncome
            // 
            this.LBLDayIncome.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLDayIncome.Location = new System.Drawing.Point(349, 144);
            this.LBLDayIncome.Name = "LBLDayIncome";
            this.LBLDayIncome.Size = new System.Drawing.Size(154, 23);
            this.LBLDayIncome.TabIndex = 1;
            this.LBLDayIncome.Text = "..........";
            this.LBLDayIncome.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLClosedBy
            // 
            this.LBLClosedBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLClosedBy.Location = new System.Drawing.Point(160, 258);
            this.LBLClosedBy.Name = "LBLClosedBy";
            this.LBLClosedBy.Size = new System.Drawing.Size(343, 23);
            this.LBLClosedBy.TabIndex = 1;
            this.LBLClosedBy.Text = "..........";
            this.LBLClosedBy.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLIncomePCashInOut
            // 
            this.LBLIncomePCashInOut.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLIncomePCashInOut.Location = new System.Drawing.Point(350, 171);
            this.LBLIncomePCashInOut.Name = "LBLIncomePCashInOut";
            this.LBLIncomePCashInOut.Size = new System.Drawing.Size(154, 23);
            this.LBLIncomePCashInOut.TabIndex = 1;
            this.LBLIncomePCashInOut.Text = "..........";
            this.LBLIncomePCashInOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOpenBy
            // 
            this.LBLOpenBy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOpenBy.Location = new System.Drawing.Point(160, 117);
            this.LBLOpenBy.Name = "LBLOpenBy";
            this.LBLOpenBy.Size = new System.Drawing.Size(343, 23);
            this.LBLOpenBy.TabIndex = 1;
            this.LBLOpenBy.Text = "..........";
            this.LBLOpenBy.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLExpDrawer
            // 
            this.LBLExpDrawer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLExpDrawer.Location = new System.Drawing.Point(350, 198);
            this.LBLExpDrawer.Name = "LBLExpDrawer";
            this.LBLExpDrawer.Size = new System.Drawing.Size(154, 23);
            this.LBLExpDrawer.TabIndex = 1;
            this.LBLExpDrawer.Text = "..........";
            this.LBLExpDrawer.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLClosed
            // 
            this.LBLClosed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLClosed.Location = new System.Drawing.Point(160, 227);
            this.LBLClosed.Name = "LBLClosed";
            this.LBLClosed.Size = new System.Drawing.Size(343, 23);
            this.LBLClosed.TabIndex = 1;
            this.LBLClosed.Text = "..........";
            this.LBLClosed.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOpeningAmount
            // 
            this.LBLOpeningAmount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOpeningAmount.Location = new System.Drawing.Point(349, 59);
            this.LBLOpeningAmount.Name = "LBLOpeningAmount";
            this.LBLOpeningAmount.Size = new System.Drawing.Size(154, 23);
            this.LBLOpeningAmount.TabIndex = 1;
            this.LBLOpeningAmount.Text = "..........";
            this.LBLOpeningAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // LBLOpened
            // 
            this.LBLOpened.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.LBLOpened.Location = new System.Drawing.Point(160, 86);
            this.LBLOpened.Name = "LBLOpened";
            this.LBLOpened.Size = new System.Drawing.Size(343, 23);
            this.LBLOpened.TabIndex = 1;
            this.LBLOpened.Text = "..........";
            this.LBLOpened.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // ZreportBackup
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(905, 752);
            this.Controls.Add(this.panel2);
            this.Name = "ZreportBackup";
            this.Text = "ZreportBackup";
            this.Load += new System.EventHandler(this.ZreportBackup_Load);
            this.panel2.ResumeLayout(false);
            this.PnlBottomLine.ResumeLayout(false);
            this.PnlDebitCardBreakDown.ResumeLayout(false);
            this.PnlDisplayCardDetails.ResumeLayout(false);
            this.PnlTotalDiscountDetails.ResumeLayout(false);
            this.PnlServerTipOuts.ResumeLayout(false);
            this.PnlTenderedDetails.ResumeLayout(false);
            this.PnlPaymentDetails.ResumeLayout(false);
            this.PnlSalesCatDetails.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dataGridView1)).EndInit();
            this.PnlSalesAndTaxDetails.ResumeLayout(false);
            this.PnlRegisterDetails.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        /// <summary>
        /// Outer scrolling panel. Top-docked children stack in reverse of the order they were
        /// added, so PnlRegisterDetails, added last, sits at y=0. Section heights
        /// 285+118+126+197+195+141+62+142+91+40 add up to 1397, well over this panel's 728, so
        /// AutoScroll shows a scrollbar.
        /// </summary>
        private System.Windows.Forms.Panel panel2;
        /// <summary>
        /// Added first, so it docks lowest, at y=1357, below every other section.
        /// </summary>
        private System.Windows.Forms.Panel PnlBottomLine;
        private System.Windows.Forms.Label LBLPrintedDateTime;
        /// <summary>
        /// A 503x1 bordered label acting as a horizontal rule; the other 503x1 labels in each
        /// section do the same.
        /// </summary>
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel PnlDebitCardBreakDown;
        private System.Windows.Forms.Label label40;
        private System.Windows.Forms.Label label36;
        /// <summary>
        /// Placed at y=-23, above its panel's top edge, so it falls outside the panel's visible
        /// area; label40 carries the visible heading.
        /// </summary>
        private System.Windows.Forms.Label label32;
        private System.Windows.Forms.Label LBLTotalDebitCardPayment;
        private System.Windows.Forms.Label label34;
        private System.Windows.Forms.Label label35;
        private System.Windows.Forms.Label LBLDebitCard;
        /// <summary>
        /// Card rows sit 27 px apart (y 33, 60, 87, 114) under a heading and rule, giving the panel
        /// height of 142.
        /// </summary>
        private System.Windows.Forms.Panel PnlDisplayCardDetails;
        private System.Windows.Forms.Label label45;
        private System.Windows.Forms.Label label55;
        private System.Windows.Forms.Label label57;
        private System.Windows.Forms.Label label54;
        private System.Windows.Forms.Label label59;
        private System.Windows.Forms.Label label61;
        private System.Windows.Forms.Label LBLAmex;
        private System.Windows.Forms.Label LBLMasterCard;
        private System.Windows.Forms.Label LBLVisa;
        private System.Windows.Forms.Label LBLDiscover;
        private System.Windows.Forms.Panel PnlTotalDiscountDetails;
        private System.Windows.Forms.Label label50;
        private System.Windows.Forms.Label label52;
        private System.Windows.Forms.Label LBLTotalDiscount;
        private System.Windows.Forms.Label label51;
        private System.Windows.Forms.Panel PnlServerTipOuts;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.Label label33;
        private System.Windows.Forms.Label label37;
        private System.Windows.Forms.Label label43;
        private System.Windows.Forms.Label LBLTotalCashPayment;
        private System.Windows.Forms.Label LBLGratuity;
        private System.Windows.Forms.Label LBLCashGratuity;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Label LBLCreditGratuity;
        private System.Windows.Forms.Panel PnlTenderedDetails;
        private System.Windows.Forms.Label label38;
        private System.Windows.Forms.Label label66;
        private System.Windows.Forms.Label LBLTDTotal;
        private System.Windows.Forms.Label label65;
        private System.Windows.Forms.Label LBLTDDebit;
        private System.Windows.Forms.Label label64;
        private System.Windows.Forms.Label LBLTDCheck;
        private System.Windows.Forms.Label label63;
        private System.Windows.Forms.Label LBLTDGift;
        private System.Windows.Forms.Label label62;
        private System.Windows.Forms.Label LBLTDCredit;
        private System.Windows.Forms.Label label60;
        private System.Windows.Forms.Label LBLTDCash;
        private System.Windows.Forms.Label label58;
        private System.Windows.Forms.Panel PnlPaymentDetails;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.Label label19;
        private System.Windows.Forms.Label label23;
        private System.Windows.Forms.Label label27;
        private System.Windows.Forms.Label label31;
        private System.Windows.Forms.Label label44;
        private System.Windows.Forms.Label label47;
        private System.Windows.Forms.Label LBLCash;
        private System.Windows.Forms.Label LBLCredit;
        private System.Windows.Forms.Label label17;
        private System.Windows.Forms.Label LBLGiftCard;
        private System.Windows.Forms.Label LBLCheque;
        private System.Windows.Forms.Label LBLStoreCredit;
        private System.Windows.Forms.Label LBLTotalPayment;
        private System.Windows.Forms.Panel PnlSalesCatDetails;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Label label8;
        /// <summary>
        /// Read-only grid whose columns fill its 503 px width; users cannot add or delete rows, and
        /// no data source is set here.
        /// </summary>
        private System.Windows.Forms.DataGridView dataGridView1;
        private System.Windows.Forms.Panel PnlSalesAndTaxDetails;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Label label11;
        private System.Windows.Forms.Label label13;
        private System.Windows.Forms.Label LBLNetSale;
        private System.Windows.Forms.Label LBLTax;
        private System.Windows.Forms.Label LBLTotalSale;
        private System.Windows.Forms.Label label4;
        /// <summary>
        /// Top section of the report, 285 px tall; opened and closed rows use 343-wide labels
        /// starting at x=160 instead of the 154-wide value column.
        /// </summary>
        private System.Windows.Forms.Panel PnlRegisterDetails;
        private System.Windows.Forms.Label label39;
        /// <summary>
        /// Starts with the text "Register" rather than dots, as LBLShift starts with "Shift".
        /// </summary>
        private System.Windows.Forms.Label LBLRegister;
        private System.Windows.Forms.Label label20;
        private System.Windows.Forms.Label label24;
        private System.Windows.Forms.Label label28;
        private System.Windows.Forms.Label label16;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label LBLShift;
        private System.Windows.Forms.Label label41;
        private System.Windows.Forms.Label LBLDayIncome;
        private System.Windows.Forms.Label LBLClosedBy;
        private System.Windows.Forms.Label LBLIncomePCashInOut;
        private System.Windows.Forms.Label LBLOpenBy;
        private System.Windows.Forms.Label LBLExpDrawer;
        private System.Windows.Forms.Label LBLClosed;
        private System.Windows.Forms.Label LBLOpeningAmount;
        private System.Windows.Forms.Label LBLOpened;

        /// <summary>
        /// Builds all the controls and their layout before the form is shown.
        /// </summary>
        public ZreportBackup()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Wired to Load in InitializeComponent; its body is empty, so the labels keep whatever
        /// text they hold when the form loads.
        /// </summary>
        private void ZreportBackup_Load(object sender, EventArgs e)
        {

        }
    }
}
