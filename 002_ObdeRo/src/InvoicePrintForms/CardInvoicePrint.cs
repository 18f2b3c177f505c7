using System.Windows.Forms;

namespace ObdeRo.InvoicePrintForms
{
    /// <summary>
    /// Card-slip receipt form. The callers (FormShowChange, EmpClockIn) only construct it as a
    /// field and never show it.
    /// </summary>
    public class CardInvoicePrint : Form
    {
    }
}
