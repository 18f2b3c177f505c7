using System.Drawing;
using System.Windows.Forms;

namespace ObdeRo
{
    /// <summary>
    /// "Syncing" box shown on its own thread while Manual Sync runs; the caller aborts that thread
    /// when the sync is over.
    /// </summary>
    public class SplashScreen : Form
    {
        private Label LBLMessage;
        private ProgressBar progressBar1;

        public SplashScreen() : this("Syncing Data, Please Wait....")
        {
        }

        /// <summary>The same box with another message (FormWait).</summary>
        protected SplashScreen(string Message)
        {
            InitializeComponent();
            this.LBLMessage.Text = Message;
        }

        /// <summary>
        /// The caller shows this box with ShowDialog on a worker thread and ends it with
        /// Thread.Abort. An aborted modal loop never enables the windows it disabled again, so the
        /// box runs a plain message loop of its own on that thread and is closed when the thread
        /// ends.
        /// </summary>
        public new DialogResult ShowDialog()
        {
            try
            {
                Application.Run(this);
            }
            finally
            {
                this.Dispose();
            }
            return this.DialogResult;
        }

        private void InitializeComponent()
        {
            this.LBLMessage = new Label();
            this.progressBar1 = new ProgressBar();
            this.SuspendLayout();
            // 
            // LBLMessage
            // 
            this.LBLMessage.Font = new Font("Arial", 12F, FontStyle.Bold);
            this.LBLMessage.ForeColor = Color.White;
            this.LBLMessage.Location = new Point(12, 20);
            this.LBLMessage.Name = "LBLMessage";
            this.LBLMessage.Size = new Size(326, 25);
            this.LBLMessage.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // progressBar1
            // 
            this.progressBar1.Location = new Point(25, 60);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new Size(300, 18);
            this.progressBar1.Style = ProgressBarStyle.Marquee;
            // 
            // SplashScreen
            // 
            this.BackColor = Color.FromArgb(0, 188, 212);
            this.ClientSize = new Size(350, 100);
            this.Controls.Add(this.LBLMessage);
            this.Controls.Add(this.progressBar1);
            this.FormBorderStyle = FormBorderStyle.None;
            this.Name = GetType().Name;
            this.ShowInTaskbar = false;
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = GetType().Name;
            this.TopMost = true;
            this.ResumeLayout(false);
        }
    }
}
