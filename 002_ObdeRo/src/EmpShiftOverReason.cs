using System;
using System.Windows.Forms;

namespace ObdeRo
{
    /// <summary>
    /// Asked at clock-out when the employee's register row is set for overtime: a reason must be
    /// typed, then SaleFrontPage.OSEmp is set false, which lets the clock-out go on. Closing with X
    /// stops it. The reason is not stored: no table of the local database holds one.
    /// </summary>
    public class EmpShiftOverReason : EmpPopup
    {
        private System.Windows.Forms.TextBox TBReason;
        private System.Windows.Forms.Label LBLReasonError;

        public EmpShiftOverReason() : base("Shift Over Reason", 346, 250, true)
        {
            Label LBLReasonTxt = FieldLabel("LBLReasonTxt", "Reason : ", 16, 50);
            LBLReasonTxt.Size = new System.Drawing.Size(306, 20);
            LBLReasonTxt.TextAlign = System.Drawing.ContentAlignment.TopLeft;
            this.TBReason = new System.Windows.Forms.TextBox();
            this.TBReason.Location = new System.Drawing.Point(16, 72);
            this.TBReason.Multiline = true;
            this.TBReason.Name = "TBReason";
            this.TBReason.Size = new System.Drawing.Size(314, 80);
            this.LBLReasonError = ErrorLabel("LBLReasonError", 16, 156, 314, 30);
            this.LBLReasonError.TextAlign = System.Drawing.ContentAlignment.TopLeft;
            this.panel1.Controls.Add(LBLReasonTxt);
            this.panel1.Controls.Add(this.TBReason);
            this.panel1.Controls.Add(this.LBLReasonError);
            this.panel1.Controls.Add(GreenButton("BtnSubmit", "Submit", 16, 200, 314, this.BtnSubmit_Click));
        }

        private void BtnSubmit_Click(object sender, EventArgs e)
        {
            if (TBReason.Text.Trim() == "")
            {
                LBLReasonError.Text = "A valid Reason is compulsary...";
                TBReason.Focus();
                return;
            }
            SaleFrontPage.OSEmp = false;
            this.Close();
        }
    }
}
