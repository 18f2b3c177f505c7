using System;
using System.Data;

namespace ObdeRo
{
    /// <summary>
    /// The end-of-day register receipt, shown after End Of Day is saved. Its data and print come
    /// from EndOfDay (GetComData, GetSODDetails, PrintSODReceipt), which already build it.
    /// </summary>
    public class EODReceipt : ViewInvoiceRpt
    {
        readonly EndOfDay EOD = new EndOfDay();

        public EODReceipt() : base("End Of Day Receipt")
        {
        }

        protected override void ViewInvoiceRpt_Load(object sender, EventArgs e)
        {
            // One line per DTREGISTER column: its name and today's end-of-day value, after the company name.
            DataTable dtShow = ShowFields(EOD.GetSODDetails().Tables["DTREGISTER"]);
            DataTable dtCom = EOD.GetComData().Tables["CompanyDetails"];
            if (dtCom.Rows.Count > 0)
            {
                DataRow Company = dtShow.NewRow();
                Company["Field"] = "CompanyName";
                Company["Value"] = dtCom.Rows[0]["CompanyName"].ToString();
                dtShow.Rows.InsertAt(Company, 0);
            }
        }

        protected override void Print()
        {
            EOD.PrintSODReceipt();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                EOD.Dispose();
            base.Dispose(disposing);
        }
    }
}
