/*
 * Shows the change due on a sale and leads on to invoice printing. On load, both change labels
 * take NewChargeForm.M_Change, and editing the leave-cash box recomputes the final change through
 * GetChange. The invoice button hides this form and opens ChargeInvoicePrint as a modal dialog. It
 * then relays that form's update event as this form's own UpdateEventHandler.
 */
using System;
using Microsoft.Synchronization.Data;
using Microsoft.Synchronization.Data.SqlServerCe;
using Microsoft.Synchronization.Data.SqlServer;
using System.Data.SqlClient;
using ObdeRo.InvoicePrintForms;
using System.Windows.Forms;

namespace ObdeRo.Charge
{
    public partial class FormShowChange : System.Windows.Forms.Form
    {
        #region "---------------Required properties------------------"

        CardInvoicePrint ObjCardInvoicePrint = new CardInvoicePrint();

        #endregion






        public FormShowChange(NewChargeForm CF)
        {
            InitializeComponent();
        }



        #region "----------------------------Events-------------------------"
        /// <summary>
        /// The relay below raises these arguments with Data left unset, so subscribers receive null
        /// for Data.
        /// </summary>
        public class UpdateEventArgs : EventArgs
        {
            private string  _Data;

            public string Data
            {
                get { return _Data; }
                set { _Data = value; }
            }
        }

        // Delegate
        public delegate void updatedelegate(object sender, UpdateEventArgs Args);

        public event updatedelegate UpdateEventHandler;
        #endregion



        /// <summary>
        /// Copies the shared change string into both labels. GetChange later parses LBLChange.Text
        /// with Convert.ToDecimal, so M_Change has to hold decimal text.
        /// </summary>
        private void FormCardReceipt_Load(object sender, EventArgs e)
        {
            try
            {
                LBLChange.Text = NewChargeForm.M_Change;
                LBLFinalChange.Text = NewChargeForm.M_Change; 
            }
            catch (Exception)
            {
            }

        }
        protected void btnCardReceiptYes_Click(object sender, EventArgs e)
        {
            try
            {
                // Hiding this form first keeps it off screen while the print dialog is open.
                // ShowDialog returns only when that dialog closes.
                this.Hide();
                ChargeInvoicePrint CIP = new ChargeInvoicePrint(this);

                
                // The subscription is made before ShowDialog, so updates raised while the dialog
                // is open are relayed.
                CIP.UpdateEventHandler += new ChargeInvoicePrint.updatedelegate(ChargeInvPrintEventHandler);

                CIP.ShowDialog();
            }
            catch (Exception)
            {
            }
        }

        private void ChargeInvPrintEventHandler(object sender, ChargeInvoicePrint.UpdateEventArgs Args)
        {
            UpdateEventArgs args = new UpdateEventArgs();        

            // The event is invoked directly, so a handler must be attached to UpdateEventHandler
            // before the print dialog raises its update.
            UpdateEventHandler(this, args);
        }

        private void TBLeaveCash_TextChanged(object sender, EventArgs e)
        {
            decimal ParsedLeave;
            // Recalculates only when the text parses as a decimal. Partial input such as "-" keeps
            // the last result on screen.
            if (TBLeaveCash.Text != "" && TBLeaveCash.Text != null && decimal.TryParse(TBLeaveCash.Text.Trim(), out ParsedLeave))
            {
                LBLFinalChange.Text = GetChange().ToString();
            }
        }

        private object GetChange()
        {
            // With a change of 10.50, leaving 3.00 gives 7.50. Leaving 12 shows a message, resets
            // the box to 0 and returns the full 10.50.
            decimal CalcChange = 0;

            decimal FirstCash = Convert.ToDecimal(LBLChange.Text);
            decimal LeaveCash = Convert.ToDecimal(TBLeaveCash.Text.Trim());

            // Leaving exactly the whole change (equal amounts) gives a final change of zero.
            if (FirstCash >= LeaveCash)
                CalcChange = FirstCash - LeaveCash;
           else
            {
                MessageBox.Show("Leave Cash Amount Grater then Change");
                // Setting the text re-enters TextChanged; with 0 the recursion ends in the first
                // branch unless the change itself is less than zero.
                TBLeaveCash.Text = "0";
                CalcChange = Convert.ToDecimal(LBLChange.Text);
            }
            // The value is returned as an object, and the caller only uses its ToString form.
            return CalcChange;
        }

    }
}
