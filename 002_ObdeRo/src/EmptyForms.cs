using System.Windows.Forms;

namespace ObdeRo
{
    /// <summary>
    /// Empty form: the first commit only creates (and for some, shows) the forms below; they hold
    /// no content.
    /// </summary>
    public class EmptyForm : Form
    {
        public EmptyForm()
        {
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.ClientSize = new System.Drawing.Size(800, 450);
            this.Name = this.Text = GetType().Name;
        }
    }

    public class DeliveryTabForm1 : EmptyForm { }
    public class OpenedBills : EmptyForm { }
    public class WalkInTabForm1 : EmptyForm { }
}

namespace ObdeRo.Delivery
{
    public class DeliveryTabForm : EmptyForm { }
    public class DeliveryTabForm2 : EmptyForm { }
    public class DeliveryTabForm3 : EmptyForm { }
}

namespace ObdeRo.OpenTab
{
    public class OpenTabForm : EmptyForm { }
    public class OpenTabForm1 : EmptyForm { }
    public class OpenTabForm2 : EmptyForm { }
    public class OpenTabForm3 : EmptyForm { }
}

namespace ObdeRo.WalkIn
{
    // Opened only by WalkInTabForm's unwired handlers; no control reaches them and nothing in the
    // code tells what they hold.
    public class NewWalkInForm : EmptyForm { }
    public class ReturnToCard : EmptyForm { }
    public class WalkInAdminControl : EmptyForm { }
    public class WalkInGiftCard : EmptyForm { }
    public class WalkInMergeInvoice : EmptyForm { }
    public class WalkInModifyInvoice : EmptyForm { }
    public class WalkInPaymentOption : EmptyForm { }
    public class WalkInVoidReturn : EmptyForm { }
}
