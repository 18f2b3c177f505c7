using System;
using System.Windows.Forms;
using ObdeRo.App_Code;

namespace ObdeRo
{
    /// <summary>
    /// Makes an employee the active one by PIN (LockScreen, EmpCheckPIN): a 4-digit PIN that
    /// FindEmp takes makes its employee the active one, then UpdateEventHandler is raised.
    /// </summary>
    public abstract class EmpPinForm : EmpPopup
    {
        #region UPDATEDELEGATE PART

        public class UpdateEventArgs : EventArgs
        {
            private string data;

            public string Data
            {
                get { return data; }
                set { data = value; }
            }
        }

        public delegate void updatedelegate(object sender, UpdateEventArgs Args);

        private updatedelegate UpdateEvent;
        public event updatedelegate UpdateEventHandler
        {
            add { UpdateEvent += value; }
            remove { UpdateEvent -= value; }
        }

        #endregion

        protected System.Windows.Forms.TextBox TBPIN;
        protected System.Windows.Forms.Label LBLPINError;

        protected EmpPinForm(string Title) : base(Title, 346, 170, true)
        {
            this.TBPIN = SecretBox("TBPIN", 102, 64, this.TBPIN_KeyDown);
            this.TBPIN.MaxLength = 4;
            this.LBLPINError = ErrorLabel("LBLPINError", 16, 110, 306, 42);
            this.panel1.Controls.Add(FieldLabel("LBLPIN", "PIN No : ", 16, 62));
            this.panel1.Controls.Add(this.TBPIN);
            this.panel1.Controls.Add(this.LBLPINError);
            this.Load += delegate { TBPIN.Focus(); };
        }

        /// <summary>The ID of the employee this PIN opens the form for, or "".</summary>
        protected abstract string FindEmp(string PINNo);

        /// <summary>Makes the employee the active one.</summary>
        protected virtual void Unlock(string UnlockID)
        {
            LoggedEmp.UpdateActiveStatus(UnlockID);
            SessionVariables.EmpID = UnlockID;
        }

        protected void TBPIN_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Return)
                ProcessPinData(TBPIN.Text.Trim());
            else if (e.KeyCode == Keys.Escape)
            {
                TBPIN.Text = "";
                TBPIN.Focus();
            }
        }

        private void ProcessPinData(string PINNo)
        {
            if (PINNo.Length != 4)
            {
                LBLPINError.Text = "Enter Complete PIN No";
                TBPIN.Focus();
                return;
            }

            string UnlockID = FindEmp(PINNo);
            if (UnlockID == "")
            {
                LBLPINError.Text = "Entered PIN No Not Valid";
                TBPIN.Text = "";
                TBPIN.Focus();
                return;
            }

            Unlock(UnlockID);

            UpdateEventArgs args = new UpdateEventArgs();
            args.Data = UnlockID;
            if (UpdateEvent != null)
                UpdateEvent(this, args);
            this.Close();
        }
    }
}
