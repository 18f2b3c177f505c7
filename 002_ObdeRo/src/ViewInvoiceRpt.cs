using System;
using System.Data;
using System.Windows.Forms;

namespace ObdeRo
{
    /// <summary>
    /// Today's X report. The totals and the print come from ViewZRpt (GetXDetails, PrintXReceipt),
    /// which holds the X report logic; this form only shows them and prints.
    /// </summary>
    public partial class ViewInvoiceRpt : Form
    {
        readonly ViewZRpt ZRpt = new ViewZRpt();

        public ViewInvoiceRpt()
        {
            InitializeComponent();
        }

        private void ViewInvoiceRpt_Load(object sender, EventArgs e)
        {
            // One line per XReport column: its name and today's value (empty when no sales today).
            DataTable dtX = ZRpt.GetXDetails().Tables["XReport"];
            DataTable dtShow = new DataTable();
            dtShow.Columns.Add("Field");
            dtShow.Columns.Add("Value");
            foreach (DataColumn col in dtX.Columns)
                dtShow.Rows.Add(col.ColumnName, dtX.Rows.Count > 0 ? dtX.Rows[0][col].ToString() : "");
            dataGridViewX.DataSource = dtShow;
        }

        private void btnPrint_Click(object sender, EventArgs e)
        {
            ZRpt.PrintXReceipt();
            Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
