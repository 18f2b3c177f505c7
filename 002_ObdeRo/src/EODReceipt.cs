using System;
using System.Data;
using System.Windows.Forms;

namespace ObdeRo
{
    /// <summary>
    /// The end-of-day register receipt, shown after End Of Day is saved. Its data and print come
    /// from EndOfDay (GetComData, GetSODDetails, PrintSODReceipt), which already build it.
    /// </summary>
    public partial class EODReceipt : Form
    {
        readonly EndOfDay EOD = new EndOfDay();

        public EODReceipt()
        {
            InitializeComponent();
        }

        private void EODReceipt_Load(object sender, EventArgs e)
        {
            DataTable dtCom = EOD.GetComData().Tables["CompanyDetails"];
            if (dtCom.Rows.Count > 0)
                LBLCompany.Text = dtCom.Rows[0]["CompanyName"].ToString();

            // One line per DTREGISTER column: its name and today's end-of-day value.
            DataTable dtReg = EOD.GetSODDetails().Tables["DTREGISTER"];
            DataTable dtShow = new DataTable();
            dtShow.Columns.Add("Field");
            dtShow.Columns.Add("Value");
            foreach (DataColumn col in dtReg.Columns)
                dtShow.Rows.Add(col.ColumnName, dtReg.Rows.Count > 0 ? dtReg.Rows[0][col].ToString() : "");
            dataGridViewEOD.DataSource = dtShow;
        }

        private void btnPrint_Click(object sender, EventArgs e)
        {
            EOD.PrintSODReceipt();
            Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
