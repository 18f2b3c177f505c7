using System;
using System.Drawing;
using System.Windows.Forms;

namespace ObdeRo
{
    /// <summary>
    /// The frame of the small employee pop-ups (LockScreen, EmpCheckPIN, EmpShiftOverReason, the
    /// task lists): a white panel on a salmon border with the title at its top and, where the
    /// pop-up may be left without an answer, the close button at its top right. The makers below
    /// build the controls these pop-ups and the login page share.
    /// </summary>
    public class EmpPopup : Form
    {
        protected System.Windows.Forms.Panel panel1;

        protected EmpPopup(string Title, int PanelWidth, int PanelHeight, bool Closable)
        {
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel1.BackColor = System.Drawing.Color.White;
            this.panel1.Location = new System.Drawing.Point(6, 6);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(PanelWidth, PanelHeight);
            if (Closable)
            {
                PictureBox pictureBox1 = new PictureBox();
                pictureBox1.Image = global::ObdeRo.Properties.Resources.CloseBtn;
                pictureBox1.Location = new System.Drawing.Point(PanelWidth - 36, 0);
                pictureBox1.Name = "pictureBox1";
                pictureBox1.Size = new System.Drawing.Size(36, 31);
                pictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
                pictureBox1.TabStop = false;
                pictureBox1.Click += delegate { this.Close(); };
                this.panel1.Controls.Add(pictureBox1);
            }
            Label label1 = new Label();
            label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 15.25F);
            label1.Location = new System.Drawing.Point(13, 4);
            label1.Name = "label1";
            label1.Size = new System.Drawing.Size(PanelWidth - (Closable ? 53 : 26), 33);
            label1.Text = Title;
            label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.panel1.Controls.Add(label1);

            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Salmon;
            this.ClientSize = new System.Drawing.Size(PanelWidth + 12, PanelHeight + 12);
            this.Controls.Add(this.panel1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = this.Text = GetType().Name;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
        }

        /// <summary>The bold caption left of a box ("PIN No : ").</summary>
        internal static Label FieldLabel(string Name, string Text, int X, int Y)
        {
            Label Lbl = new Label();
            Lbl.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            Lbl.Location = new System.Drawing.Point(X, Y);
            Lbl.Name = Name;
            Lbl.Size = new System.Drawing.Size(80, 30);
            Lbl.Text = Text;
            Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            return Lbl;
        }

        /// <summary>A box that shows its text as stars (PIN, password).</summary>
        internal static TextBox SecretBox(string Name, int X, int Y, KeyEventHandler KeyDown)
        {
            TextBox Box = new TextBox();
            Box.Font = new System.Drawing.Font("Microsoft Sans Serif", 10.25F, System.Drawing.FontStyle.Bold);
            Box.Location = new System.Drawing.Point(X, Y);
            Box.Name = Name;
            Box.PasswordChar = '*';
            Box.Size = new System.Drawing.Size(218, 23);
            Box.KeyDown += KeyDown;
            return Box;
        }

        /// <summary>The red line that tells what is wrong.</summary>
        internal static Label ErrorLabel(string Name, int X, int Y, int Width, int Height)
        {
            Label Lbl = new Label();
            Lbl.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            Lbl.ForeColor = System.Drawing.Color.Red;
            Lbl.Location = new System.Drawing.Point(X, Y);
            Lbl.Name = Name;
            Lbl.Size = new System.Drawing.Size(Width, Height);
            Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            return Lbl;
        }

        /// <summary>The green button that goes on.</summary>
        internal static Button GreenButton(string Name, string Text, int X, int Y, int Width, EventHandler Click)
        {
            Button Btn = new Button();
            Btn.BackColor = System.Drawing.Color.LimeGreen;
            Btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            Btn.ForeColor = System.Drawing.Color.White;
            Btn.Location = new System.Drawing.Point(X, Y);
            Btn.Name = Name;
            Btn.Size = new System.Drawing.Size(Width, 36);
            Btn.Text = Text;
            Btn.UseVisualStyleBackColor = false;
            Btn.Click += Click;
            return Btn;
        }
    }
}
