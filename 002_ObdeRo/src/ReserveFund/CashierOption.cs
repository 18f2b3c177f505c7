using System;
using System.Windows.Forms;

namespace ObdeRo
{
    /// <summary>
    /// The cashier's options, which the reserve fund screen returns to on Cancel. They are the
    /// sales screen's own links, so showing this screen closes the window that hosts the reserve
    /// fund screen and the sales screen is in front again.
    /// </summary>
    public class CashierOption : UserControl
    {
        readonly Form MDIObj;

        public CashierOption(Form mdi)
        {
            MDIObj = mdi;
        }

        protected override void OnParentChanged(EventArgs e)
        {
            base.OnParentChanged(e);
            if (Parent != null && MDIObj != null)
                MDIObj.Close();
        }
    }
}
