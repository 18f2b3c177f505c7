using System;
using System.Drawing;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace xJWS.Onboarding
{
    /// <summary>
    /// The signed-in employee (SessionVariables.EmpID) as the reserve fund screen reads it.
    /// </summary>
    public static class FrmLogon
    {
        public static string LoginEmployeeId
        {
            get { return SessionVariables.EmpID; }
        }

        public static string LoginEmployeeName
        {
            get { return AlnorexGlobleMth.GetCashierName(Convert.ToInt32(SessionVariables.EmpID)); }
        }
    }

    /// <summary>
    /// The window area in which screens such as the reserve fund screen are shown. The window
    /// that hosts them sets Host.
    /// </summary>
    public static class MainFrame
    {
        public static Control Host;

        /// <summary>
        /// Replaces the screen shown in Host by the given one.
        /// </summary>
        public static void ShowPanel(Control screen)
        {
            if (Host == null)
                return;
            Host.SuspendLayout();
            while (Host.Controls.Count > 0)
                Host.Controls[0].Dispose();
            screen.Dock = DockStyle.Fill;
            Host.Controls.Add(screen);
            // Showing the cashier options closes the window, which clears Host.
            Host?.ResumeLayout();
        }
    }

    /// <summary>
    /// Message box of the reserve fund screen; OK closes it with DialogResult.OK.
    /// </summary>
    public class FrmMessageCommon : Form
    {
        public enum StatusType { System, Success }

        public FrmMessageCommon(string message, StatusType type, bool flag)
        {
            // flag is false at every call and changes nothing.
            Color colour = type == StatusType.Success ? Color.FromArgb(0, 141, 53) : Color.OrangeRed;
            Label text = new Label { Text = message, ForeColor = colour, Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleCenter,
                Font = new Font("Microsoft Sans Serif", 11F, FontStyle.Bold) };
            Button ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Dock = DockStyle.Bottom, Height = 36,
                FlatStyle = FlatStyle.Flat, ForeColor = colour };
            Controls.Add(text);
            Controls.Add(ok);
            AcceptButton = ok;
            Text = type == StatusType.Success ? "Success" : "Message";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterScreen;
            MinimizeBox = MaximizeBox = false;
            ClientSize = new Size(420, 140);
            BackColor = Color.White;
        }
    }
}
