using System.Windows.Forms;

namespace ObdeRo.Charge
{
    /// <summary>
    /// Chooses how an invoice is split; here only as the type one ChargeInvoicePrint constructor
    /// takes.
    /// </summary>
    public class SplitInvChoice : Form
    {
    }
}
