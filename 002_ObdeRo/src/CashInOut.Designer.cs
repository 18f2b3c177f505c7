namespace ObdeRo
{
    partial class CashInOut : System.Windows.Forms.Form
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        #region Designer generated code
        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

      

        private System.Windows.Forms.Panel PnlParent;
        private System.Windows.Forms.PictureBox pictureBoxCloseForm;
        private System.Windows.Forms.Label LBLTitleBottomLine;
        private System.Windows.Forms.Label LBLFormTitle;
        private System.Windows.Forms.Button BtnFromReserve;
        private System.Windows.Forms.Button BtnFromRegister;
        private System.Windows.Forms.Panel PnlOut;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.TextBox TBCountOut_100;
        private System.Windows.Forms.Button btnOut_100;
        private System.Windows.Forms.Button BtnDecreaseOut_100;
        private System.Windows.Forms.Button BtnIncreaseOut_100;
        private System.Windows.Forms.Label label20;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.TextBox TBCountOut_Penny;
        private System.Windows.Forms.Button btnOut_Penny;
        private System.Windows.Forms.Button BtnDecreaseOut_Penny;
        private System.Windows.Forms.Label label22;
        private System.Windows.Forms.Button BtnIncreaseOut_Penny;
        private System.Windows.Forms.Panel panel8;
        private System.Windows.Forms.TextBox TBCountOut_Quarter;
        private System.Windows.Forms.Button btnOut_Quarter;
        private System.Windows.Forms.Button BtnDecreaseOut_Quarter;
        private System.Windows.Forms.Button BtnIncreaseOut_Quarter;
        private System.Windows.Forms.Label label23;
        private System.Windows.Forms.Panel panel15;
        private System.Windows.Forms.TextBox TBCountOut_5;
        private System.Windows.Forms.Button btnOut_5;
        private System.Windows.Forms.Button BtnDecreaseOut_5;
        private System.Windows.Forms.Button BtnIncreaseOut_5;
        private System.Windows.Forms.Label label24;
        private System.Windows.Forms.Panel panel16;
        private System.Windows.Forms.TextBox TBCountOut_1;
        private System.Windows.Forms.Button btnOut_1;
        private System.Windows.Forms.Button BtnDecreaseOut_1;
        private System.Windows.Forms.Button BtnIncreaseOut_1;
        private System.Windows.Forms.Label label25;
        private System.Windows.Forms.Panel panel17;
        private System.Windows.Forms.TextBox TBCountOut_Nickel;
        private System.Windows.Forms.Button btnOut_Nickel;
        private System.Windows.Forms.Button BtnDecreaseOut_Nickel;
        private System.Windows.Forms.Button BtnIncreaseOut_Nickel;
        private System.Windows.Forms.Label label26;
        private System.Windows.Forms.Panel panel18;
        private System.Windows.Forms.TextBox TBCountOut_50;
        private System.Windows.Forms.Button btnOut_50;
        private System.Windows.Forms.Button BtnDecreaseOut_50;
        private System.Windows.Forms.Button BtnIncreaseOut_50;
        private System.Windows.Forms.Panel panel19;
        private System.Windows.Forms.TextBox TBCountOut_20;
        private System.Windows.Forms.Button btnOut_20;
        private System.Windows.Forms.Button BtnDecreaseOut_20;
        private System.Windows.Forms.Button BtnIncreaseOut_20;
        private System.Windows.Forms.Label label28;
        private System.Windows.Forms.Panel panel20;
        private System.Windows.Forms.TextBox TBCountOut_10;
        private System.Windows.Forms.Button button29;
        private System.Windows.Forms.Button btnOut_10;
        private System.Windows.Forms.Button BtnDecreaseOut_10;
        private System.Windows.Forms.Button BtnIncreaseOut_10;
        private System.Windows.Forms.Label label29;
        private System.Windows.Forms.Panel panel21;
        private System.Windows.Forms.TextBox TBCountOut_Dime;
        private System.Windows.Forms.Button btnOut_Dime;
        private System.Windows.Forms.Button BtnDecreaseOut_Dime;
        private System.Windows.Forms.Button BtnIncreaseOut_Dime;
        private System.Windows.Forms.Label label30;
        private System.Windows.Forms.Label label19;
        private System.Windows.Forms.Panel PnlIn;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.TextBox TBCount_100;
        private System.Windows.Forms.Button btn_100;
        private System.Windows.Forms.Button BtnDecrease_100;
        private System.Windows.Forms.Button BtnIncrease_100;
        private System.Windows.Forms.Label label11;
        private System.Windows.Forms.Panel panel14;
        private System.Windows.Forms.TextBox TBCount_Penny;
        private System.Windows.Forms.Button btn_Penny;
        private System.Windows.Forms.Button BtnDecrease_Penny;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Button BtnIncrease_Penny;
        private System.Windows.Forms.Panel panel13;
        private System.Windows.Forms.TextBox TBCount_Quarter;
        private System.Windows.Forms.Button btn_Quarter;
        private System.Windows.Forms.Button BtnDecrease_Quarter;
        private System.Windows.Forms.Button BtnIncrease_Quarter;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Panel panel10;
        private System.Windows.Forms.TextBox TBCount_5;
        private System.Windows.Forms.Button btn_5;
        private System.Windows.Forms.Button BtnDecrease_5;
        private System.Windows.Forms.Button BtnIncrease_5;
        private System.Windows.Forms.Label lbl5;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.TextBox TBCount_1;
        private System.Windows.Forms.Button btn_1;
        private System.Windows.Forms.Button BtnDecrease_1;
        private System.Windows.Forms.Button BtnIncrease_1;
        private System.Windows.Forms.Label label21;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.TextBox TBCount_Nickle;
        private System.Windows.Forms.Button btn_Nickle;
        private System.Windows.Forms.Button BtnDecrease_Nickle;
        private System.Windows.Forms.Button BtnIncrease_Nickle;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Panel panel7;
        private System.Windows.Forms.TextBox TBCount_50;
        private System.Windows.Forms.Button btn_50;
        private System.Windows.Forms.Button BtnDecrease_50;
        private System.Windows.Forms.Button BtnIncrease_50;
        private System.Windows.Forms.Panel panel9;
        private System.Windows.Forms.TextBox TBCount_20;
        private System.Windows.Forms.Button btn_20;
        private System.Windows.Forms.Button BtnDecrease_20;
        private System.Windows.Forms.Button BtnIncrease_20;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.Panel panel11;
        private System.Windows.Forms.TextBox TBCount_10;
        private System.Windows.Forms.Button button2;
        private System.Windows.Forms.Button btn_10;
        private System.Windows.Forms.Button BtnDecrease_10;
        private System.Windows.Forms.Button BtnIncrease_10;
        private System.Windows.Forms.Label label17;
        private System.Windows.Forms.Panel panel12;
        private System.Windows.Forms.TextBox TBCount_Dime;
        private System.Windows.Forms.Button btn_Dime;
        private System.Windows.Forms.Button BtnDecrease_Dime;
        private System.Windows.Forms.Button BtnIncrease_Dime;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Label LBLUpdateOn;
        private System.Windows.Forms.Label label14;
        private System.Windows.Forms.Label LBLUpdateBy;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Label label18;
        private System.Windows.Forms.Label label16;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.TextBox TBUpdationAmtOut;
        private System.Windows.Forms.TextBox TBPreAmt;
        private System.Windows.Forms.TextBox TBUpdationAmtIn;
        private System.Windows.Forms.TextBox TBUpdatedAmt;
        private System.Windows.Forms.Button BtnOutCount;
        private System.Windows.Forms.Button BtnInCount;
        private System.Windows.Forms.Button BtnSubmit;
        private System.Windows.Forms.Button BtnCancel;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TextBox TBReason;
        private System.Windows.Forms.Button btnFromSelf;
        private System.Windows.Forms.Button btnFromSafe;

       
        public int MaxCount100 = 0;
        public int MaxCount50 = 0;
        public int MaxCount20 = 0;
        public int MaxCount10 = 0;
        public int MaxCount5 = 0;
        public int MaxCount1 = 0;
        public int MaxCountQuarter = 0;
        public int MaxCountDime = 0;
        public int MaxCountNickel = 0;
        public int MaxCountPenny = 0;
        #endregion
    }
}
