using System.Windows.Forms;

namespace ObdeRo.Charge
{
    /// <summary>
    /// Settles a pending amount; here only as the type one ChargeInvoicePrint constructor takes.
    /// </summary>
    public class PendingAmount : Form
    {
    }
}
