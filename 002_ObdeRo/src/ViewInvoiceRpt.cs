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
        readonly ViewZRpt ZRpt;

        public ViewInvoiceRpt()
        {
            ZRpt = new ViewZRpt();
            InitializeComponent();
        }

        /// <summary>
        /// The same field/value list under another title (EODReceipt); the lines and the print
        /// are that form's own.
        /// </summary>
        protected ViewInvoiceRpt(string Title)
        {
            InitializeComponent();
            LBLInvRptName.Text = Title;
        }

        protected virtual void ViewInvoiceRpt_Load(object sender, EventArgs e)
        {
            // One line per XReport column: its name and today's value (empty when no sales today).
            ShowFields(ZRpt.GetXDetails().Tables["XReport"]);
        }

        /// <summary>Lists one line per column of DT: its name and its value in the first row.</summary>
        protected DataTable ShowFields(DataTable DT)
        {
            DataTable dtShow = new DataTable();
            dtShow.Columns.Add("Field");
            dtShow.Columns.Add("Value");
            foreach (DataColumn col in DT.Columns)
                dtShow.Rows.Add(col.ColumnName, DT.Rows.Count > 0 ? DT.Rows[0][col].ToString() : "");
            dataGridViewX.DataSource = dtShow;
            return dtShow;
        }

        protected virtual void Print()
        {
            ZRpt.PrintXReceipt();
        }

        private void btnPrint_Click(object sender, EventArgs e)
        {
            Print();
            Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
