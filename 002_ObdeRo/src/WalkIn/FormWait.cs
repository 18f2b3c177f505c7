using System.Drawing;
using System.Windows.Forms;

namespace ObdeRo.WalkIn
{
    /// <summary>
    /// "Please wait" box that WalkInTabForm shows on a worker thread while a bill search runs; the
    /// caller aborts that thread when the bills are listed.
    /// </summary>
    public class FormWait : Form
    {
        private Label LBLMessage;
        private ProgressBar progressBar1;

        public FormWait()
        {
            InitializeComponent();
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
            this.LBLMessage.Font = new Font("Arial", 11F, FontStyle.Bold);
            this.LBLMessage.ForeColor = Color.White;
            this.LBLMessage.Location = new Point(12, 15);
            this.LBLMessage.Name = "LBLMessage";
            this.LBLMessage.Size = new Size(276, 25);
            this.LBLMessage.Text = "Please Wait....";
            this.LBLMessage.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // progressBar1
            // 
            this.progressBar1.Location = new Point(25, 50);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new Size(250, 16);
            this.progressBar1.Style = ProgressBarStyle.Marquee;
            // 
            // FormWait
            // 
            this.BackColor = Color.FromArgb(0, 188, 212);
            this.ClientSize = new Size(300, 85);
            this.Controls.Add(this.LBLMessage);
            this.Controls.Add(this.progressBar1);
            this.FormBorderStyle = FormBorderStyle.None;
            this.Name = "FormWait";
            this.ShowInTaskbar = false;
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "FormWait";
            this.TopMost = true;
            this.ResumeLayout(false);
        }
    }
}
