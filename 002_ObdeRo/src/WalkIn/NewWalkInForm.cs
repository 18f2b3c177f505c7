using System.Windows.Forms;

namespace ObdeRo.WalkIn
{
    /// <summary>
    /// Opened only by WalkInTabForm's unwired handler; no control reaches it and nothing in the
    /// code tells what it holds, so it is an empty form.
    /// </summary>
    public class NewWalkInForm : Form
    {
        public NewWalkInForm()
        {
            this.Text = "NewWalkInForm";
        }
    }
}
