using System;
using System.Drawing;
using System.Windows.Forms;
using xJWS.Onboarding;

namespace ObdeRo
{
    /// <summary>
    /// Reserve fund window (sales screen link "Reserve Amount"): hosts the ReserveAmtUpdate screen,
    /// which shows its follow-up screens through MainFrame.
    /// </summary>
    public class ReserveAmount : Form
    {
        private Panel PnlHost;
        private Label LBLFormTitle;
        private PictureBox pictureBoxCloseForm;

        public ReserveAmount()
        {
            InitializeComponent();
            MainFrame.Host = PnlHost;
            MainFrame.ShowPanel(new ReserveAmtUpdate(this));
        }

        private void pictureBoxCloseForm_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        protected override void OnFormClosed(FormClosedEventArgs e)
        {
            if (MainFrame.Host == PnlHost)
                MainFrame.Host = null;
            base.OnFormClosed(e);
        }

        private void InitializeComponent()
        {
            this.PnlHost = new Panel();
            this.LBLFormTitle = new Label();
            this.pictureBoxCloseForm = new PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxCloseForm)).BeginInit();
            this.SuspendLayout();
            // 
            // LBLFormTitle
            // 
            this.LBLFormTitle.Font = new Font("Microsoft Sans Serif", 11F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            this.LBLFormTitle.ForeColor = Color.OrangeRed;
            this.LBLFormTitle.Location = new Point(4, 4);
            this.LBLFormTitle.Name = "LBLFormTitle";
            this.LBLFormTitle.Size = new Size(600, 27);
            this.LBLFormTitle.Text = "Reserve Amount";
            this.LBLFormTitle.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // pictureBoxCloseForm
            // 
            this.pictureBoxCloseForm.Cursor = Cursors.Hand;
            this.pictureBoxCloseForm.Image = global::ObdeRo.Properties.Resources.CloseBtn;
            this.pictureBoxCloseForm.Location = new Point(834, 2);
            this.pictureBoxCloseForm.Name = "pictureBoxCloseForm";
            this.pictureBoxCloseForm.Size = new Size(36, 32);
            this.pictureBoxCloseForm.SizeMode = PictureBoxSizeMode.Zoom;
            this.pictureBoxCloseForm.TabStop = false;
            this.pictureBoxCloseForm.Click += new EventHandler(this.pictureBoxCloseForm_Click);
            // 
            // PnlHost
            // 
            this.PnlHost.Location = new Point(0, 38);
            this.PnlHost.Name = "PnlHost";
            this.PnlHost.Size = new Size(872, 493);
            // 
            // ReserveAmount
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.BackColor = Color.White;
            this.ClientSize = new Size(872, 531);
            this.Controls.Add(this.PnlHost);
            this.Controls.Add(this.LBLFormTitle);
            this.Controls.Add(this.pictureBoxCloseForm);
            this.FormBorderStyle = FormBorderStyle.FixedSingle;
            this.ControlBox = false;
            this.Name = "ReserveAmount";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Reserve Amount";
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxCloseForm)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
