/*
 * Loads the stored WorldPay payment settings into the form's text boxes and check boxes, and
 * writes the edited values back to the row with ID 1. The form's Load event and the Cancel button
 * both run the same load handler, so Cancel discards unsaved edits by reloading from the table.
 * Check-box states are saved as the text "True" or "False", which the load path parses back with
 * Convert.ToBoolean. The cash-back check box decides whether the maximum cash-back box is shown,
 * both when loading and when the user toggles it.
 */
using System;
using System.Data;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo.Charge
{
    public partial class FormPaymentSetting : Form
    {
        public FormPaymentSetting()
        {
            // Creates every control and wires the Load, Submit, Cancel and CheckedChanged
            // handlers, so it must run before any handler touches a control.
            InitializeComponent();
        }

        /// <summary>
        /// Also serves as the Cancel button's click handler, so cancelling re-reads the table and
        /// overwrites whatever the user typed.
        /// </summary>
        private void FormPaymentSetting_Load(object sender, EventArgs e)
        {
            BindPaymentSettingData_WorldPay();
        }

        //Bind Payment Setting Data For WorldPay
        private void BindPaymentSettingData_WorldPay()
        {
            try
            {
                string query = "SELECT * FROM PaymentSetting_DataCapWorldPay";
                DataTable dtPayment = SQLCEHelper.GetDTRecord(query);
                // With zero rows, the controls keep their designer defaults. With several rows,
                // only the first is read.
                if (dtPayment.Rows.Count > 0)
                {
                    TBPinPadIPAddress.Text = dtPayment.Rows[0]["PinPadIPAddress"].ToString();
                    TBWorldPayActiveXPinPadIPPort.Text = dtPayment.Rows[0]["PinPadIPPort"].ToString();
                    TBWorldPayActiveXMACAddress.Text = dtPayment.Rows[0]["MACAddress"].ToString();
                    TBWorldPayActiveXIPHostName.Text = dtPayment.Rows[0]["IPHostName"].ToString();
                    TBWorldPayActiveXIPPort.Text = dtPayment.Rows[0]["IPPort"].ToString();
                    TBWorldPayActiveXComPort.Text = dtPayment.Rows[0]["ComPort"].ToString();
                    TBWorldPayActiveXTranDeviceID.Text = dtPayment.Rows[0]["TranDeviceID"].ToString();
                    TBWorldPayActiveXSecureDeviceID.Text = dtPayment.Rows[0]["SecureDevice"].ToString();
                    TBWorldPayActiveXUserID.Text = dtPayment.Rows[0]["UserID"].ToString();
                    TBWorldPayActiveXAuthCode.Text = dtPayment.Rows[0]["AuthCode"].ToString();
                    TBWorldPayActiveXMerchantID.Text = dtPayment.Rows[0]["MerchantID"].ToString();
                    TBWorldPayActiveXOperatorID.Text = dtPayment.Rows[0]["OperatorID"].ToString();
                    TBWorldPayActiveXTerminalID.Text = dtPayment.Rows[0]["TerminalID"].ToString();
                    TBWorldPayActiveXUserTrace.Text = dtPayment.Rows[0]["UserTrace"].ToString();
                    TBWorldPayActiveXMemo.Text = dtPayment.Rows[0]["memo"].ToString();
                    // Convert.ToBoolean on a string accepts "True" or "False" in any case. A null
                    // column becomes "" and throws FormatException, which the catch below turns
                    // into an alert, leaving later controls unfilled.
                    CBWorldPayActiveXPromptGratuity.Checked = Convert.ToBoolean(dtPayment.Rows[0]["PromptGratuity"].ToString());
                    CBWorldPayActiveXPromptCashBack.Checked = Convert.ToBoolean(dtPayment.Rows[0]["PromptCashBack"].ToString());
                    // The box is visible by default. If the stored value is false and the check
                    // box was already unchecked, CheckedChanged does not fire, so visibility must
                    // be set here explicitly.
                    if (CBWorldPayActiveXPromptCashBack.Checked)
                        TBWorldPayActiveXMaxCashBack.Visible = true;
                    else
                        TBWorldPayActiveXMaxCashBack.Visible = false;

                    CBWorldPayActiveXPromptForManual.Checked = Convert.ToBoolean(dtPayment.Rows[0]["PromptForManualEntry"].ToString());
                    CBWorldPayActiveXAllowPartial.Checked = Convert.ToBoolean(dtPayment.Rows[0]["AllowPartialAuth"].ToString());
                    CBWorldPayActiveXOverride.Checked = Convert.ToBoolean(dtPayment.Rows[0]["Override"].ToString());
                    CBWorldPayActiveXUseToken.Checked = Convert.ToBoolean(dtPayment.Rows[0]["UseToken"].ToString());
                    CBWorldPayActiveXDemandCredit.Checked = Convert.ToBoolean(dtPayment.Rows[0]["DemandCredit"].ToString());
                    CBWorldPayActiveXDemandDebit.Checked = Convert.ToBoolean(dtPayment.Rows[0]["DemandDebit"].ToString());
                    CBWorldPayActiveXSuppressAmt.Checked = Convert.ToBoolean(dtPayment.Rows[0]["SuppressAmt"].ToString());
                    CBWorldPayActiveXCollectName.Checked = Convert.ToBoolean(dtPayment.Rows[0]["CollectName"].ToString());
                    CBWorldPayActiveXPrintBlankTipLine.Checked = Convert.ToBoolean(dtPayment.Rows[0]["PrintBlankTipLine"].ToString());
                    // The amount is loaded even when the box is hidden, so a hidden value is still
                    // written back on submit.
                    TBWorldPayActiveXMaxCashBack.Text = dtPayment.Rows[0]["MaxCashBack"].ToString();
                }
            }
            catch (Exception ex)
            {
                // Controls filled before the failing column keep their new values; the rest keep
                // whatever they showed before.
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message.ToString());
            }
        }

        //Submit Method For WorldPay
        private void SubmitMethod_WorldPayActiveX(object sender, EventArgs e)
        {
            try
            {
                // Each bool concatenates as "True" or "False", the same text the load path parses.
                // Every text value goes through SqlText, so a quote typed by the user does not end
                // the literal.
                string query = "UPDATE PaymentSetting_DataCapWorldPay SET PinPadIPAddress='" + SqlText(TBPinPadIPAddress.Text) + "',PinPadIPPort='" + SqlText(TBWorldPayActiveXPinPadIPPort.Text) + "',MACAddress='" + SqlText(TBWorldPayActiveXMACAddress.Text) + "',IPHostName='" + SqlText(TBWorldPayActiveXIPHostName.Text) + "',IPPort='" + SqlText(TBWorldPayActiveXIPPort.Text) + "',ComPort='" + SqlText(TBWorldPayActiveXComPort.Text) + "',TranDeviceID='" + SqlText(TBWorldPayActiveXTranDeviceID.Text) + "',SecureDevice='" + SqlText(TBWorldPayActiveXSecureDeviceID.Text) + "',UserID='" + SqlText(TBWorldPayActiveXUserID.Text) + "',AuthCode= '" + SqlText(TBWorldPayActiveXAuthCode.Text) + "',MerchantID='" + SqlText(TBWorldPayActiveXMerchantID.Text) + "', OperatorID='" + SqlText(TBWorldPayActiveXOperatorID.Text) + "',TerminalID='" + SqlText(TBWorldPayActiveXTerminalID.Text) + "',UserTrace= '" + SqlText(TBWorldPayActiveXUserTrace.Text) + "',Memo='" + SqlText(TBWorldPayActiveXMemo.Text) + "',PromptGratuity='" + CBWorldPayActiveXPromptGratuity.Checked + "',PromptCashBack='" + CBWorldPayActiveXPromptCashBack.Checked + "',PromptForManualEntry='" + CBWorldPayActiveXPromptForManual.Checked + "',AllowPartialAuth='" + CBWorldPayActiveXAllowPartial.Checked + "',Override= '" + CBWorldPayActiveXOverride.Checked + "',UseToken= '" + CBWorldPayActiveXUseToken.Checked + "',DemandCredit='" + CBWorldPayActiveXDemandCredit.Checked + "',DemandDebit= '" + CBWorldPayActiveXDemandDebit.Checked + "',SuppressAmt='" + CBWorldPayActiveXSuppressAmt.Checked + "',CollectName='" + CBWorldPayActiveXCollectName.Checked + "',PrintBlankTipLine='" + CBWorldPayActiveXPrintBlankTipLine.Checked + "',MaxCashBack= '" + SqlText(TBWorldPayActiveXMaxCashBack.Text) + "' WHERE ID='1'";
                // Only the row with ID 1 is written; RMSWebCE.sql seeds it. If that row does not exist
                // the count is zero and the error alert is shown instead.
                int Result = SQLCEHelper.UpdateRecord(query);
                if (Result > 0)
                {
                    AlnorexGlobleMth.ShowAlertBox("Success", "Record Successfully Updated !");
                    // Sync runs only after the update reports a positive count, so a failed save
                    // never triggers it.
                    SyncTasks.AutoSync_PaymentSetting_DataCapWorldPay();
                }
                else
                {
                    // A zero or negative count from UpdateRecord lands here without any exception.
                    AlnorexGlobleMth.ShowAlertBox("Error", "Some Technical Error Occour !!!");
                }
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message.ToString());
            }
        }

        //Escape a text value for use inside a quoted SQL literal
        private static string SqlText(string value)
        {
            // Doubling quotes keeps the text inside its SQL literal, e.g. O'Neil becomes O''Neil.
            // Null becomes an empty string, so the query still forms.
            return value == null ? string.Empty : value.Replace("'", "''");
        }

        /// <summary>
        /// Wired in the designer, so it also fires when the load path sets Checked to a different
        /// value, not only on a user click.
        /// </summary>
        protected void CBWorldPayActiveXPromptCashBack_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                //if check box checked then show max cashback
                if (CBWorldPayActiveXPromptCashBack.Checked)
                    TBWorldPayActiveXMaxCashBack.Visible = true;
                else
                    TBWorldPayActiveXMaxCashBack.Visible = false;
            }
            catch (Exception ex)
            {
                AlnorexGlobleMth.ShowAlertBox("Error", ex.Message.ToString());
            }
        }
    }
}
