namespace ObdeRo.PI_BelviLix
{
    partial class PI_BelviLixSettings
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.LBMerchantDBA = new System.Windows.Forms.Label();
            this.TBMerchantDBA = new System.Windows.Forms.TextBox();
            this.LBxKey = new System.Windows.Forms.Label();
            this.TBxKey = new System.Windows.Forms.TextBox();
            this.LBxVersion = new System.Windows.Forms.Label();
            this.TBxVersion = new System.Windows.Forms.TextBox();
            this.LBxSoftName = new System.Windows.Forms.Label();
            this.TBxSoftName = new System.Windows.Forms.TextBox();
            this.LBxSoftVersion = new System.Windows.Forms.Label();
            this.TBxSoftVersion = new System.Windows.Forms.TextBox();
            this.LBDeviceName = new System.Windows.Forms.Label();
            this.TBDeviceName = new System.Windows.Forms.TextBox();
            this.LBTimeOut = new System.Windows.Forms.Label();
            this.TBTimeOut = new System.Windows.Forms.TextBox();
            this.LBComPort = new System.Windows.Forms.Label();
            this.TBComPort = new System.Windows.Forms.TextBox();
            this.LBComBaud = new System.Windows.Forms.Label();
            this.TBComBaud = new System.Windows.Forms.TextBox();
            this.LBComParity = new System.Windows.Forms.Label();
            this.TBComParity = new System.Windows.Forms.TextBox();
            this.LBComDatabits = new System.Windows.Forms.Label();
            this.TBComDatabits = new System.Windows.Forms.TextBox();
            this.LBIPAddress = new System.Windows.Forms.Label();
            this.TBIPAddress = new System.Windows.Forms.TextBox();
            this.LBIPPort = new System.Windows.Forms.Label();
            this.TBIPPort = new System.Windows.Forms.TextBox();
            this.LBDeviceType = new System.Windows.Forms.Label();
            this.CBDeviceType = new System.Windows.Forms.ComboBox();
            this.CBEnbleAmountConfirmationPrompt = new System.Windows.Forms.CheckBox();
            this.CBEnableCashback = new System.Windows.Forms.CheckBox();
            this.CBEnableTipPrompt = new System.Windows.Forms.CheckBox();
            this.CBEnableDeviceInsertSwipeTap = new System.Windows.Forms.CheckBox();
            this.CBEnableDeviceKeyedEntry = new System.Windows.Forms.CheckBox();
            this.CBEnableDevicePin = new System.Windows.Forms.CheckBox();
            this.CBEnableDevicePrompt = new System.Windows.Forms.CheckBox();
            this.CBEnableDeviceSignature = new System.Windows.Forms.CheckBox();
            this.CBEnableSilentMode = new System.Windows.Forms.CheckBox();
            this.btnSubmit = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // TBMerchantDBA
            // 
            this.LBMerchantDBA.Location = new System.Drawing.Point(20, 18);
            this.LBMerchantDBA.Name = "LBMerchantDBA";
            this.LBMerchantDBA.Size = new System.Drawing.Size(130, 20);
            this.LBMerchantDBA.Text = "Merchant DBA";
            this.TBMerchantDBA.Location = new System.Drawing.Point(160, 15);
            this.TBMerchantDBA.Name = "TBMerchantDBA";
            this.TBMerchantDBA.Size = new System.Drawing.Size(220, 20);
            this.TBMerchantDBA.TabIndex = 0;
            // 
            // TBxKey
            // 
            this.LBxKey.Location = new System.Drawing.Point(20, 46);
            this.LBxKey.Name = "LBxKey";
            this.LBxKey.Size = new System.Drawing.Size(130, 20);
            this.LBxKey.Text = "Key";
            this.TBxKey.Location = new System.Drawing.Point(160, 43);
            this.TBxKey.Name = "TBxKey";
            this.TBxKey.Size = new System.Drawing.Size(220, 20);
            this.TBxKey.TabIndex = 1;
            // 
            // TBxVersion
            // 
            this.LBxVersion.Location = new System.Drawing.Point(20, 74);
            this.LBxVersion.Name = "LBxVersion";
            this.LBxVersion.Size = new System.Drawing.Size(130, 20);
            this.LBxVersion.Text = "Version";
            this.TBxVersion.Location = new System.Drawing.Point(160, 71);
            this.TBxVersion.Name = "TBxVersion";
            this.TBxVersion.Size = new System.Drawing.Size(220, 20);
            this.TBxVersion.TabIndex = 2;
            // 
            // TBxSoftName
            // 
            this.LBxSoftName.Location = new System.Drawing.Point(20, 102);
            this.LBxSoftName.Name = "LBxSoftName";
            this.LBxSoftName.Size = new System.Drawing.Size(130, 20);
            this.LBxSoftName.Text = "Software Name";
            this.TBxSoftName.Location = new System.Drawing.Point(160, 99);
            this.TBxSoftName.Name = "TBxSoftName";
            this.TBxSoftName.Size = new System.Drawing.Size(220, 20);
            this.TBxSoftName.TabIndex = 3;
            // 
            // TBxSoftVersion
            // 
            this.LBxSoftVersion.Location = new System.Drawing.Point(20, 130);
            this.LBxSoftVersion.Name = "LBxSoftVersion";
            this.LBxSoftVersion.Size = new System.Drawing.Size(130, 20);
            this.LBxSoftVersion.Text = "Software Version";
            this.TBxSoftVersion.Location = new System.Drawing.Point(160, 127);
            this.TBxSoftVersion.Name = "TBxSoftVersion";
            this.TBxSoftVersion.Size = new System.Drawing.Size(220, 20);
            this.TBxSoftVersion.TabIndex = 4;
            // 
            // TBDeviceName
            // 
            this.LBDeviceName.Location = new System.Drawing.Point(20, 158);
            this.LBDeviceName.Name = "LBDeviceName";
            this.LBDeviceName.Size = new System.Drawing.Size(130, 20);
            this.LBDeviceName.Text = "Device Name";
            this.TBDeviceName.Location = new System.Drawing.Point(160, 155);
            this.TBDeviceName.Name = "TBDeviceName";
            this.TBDeviceName.Size = new System.Drawing.Size(220, 20);
            this.TBDeviceName.TabIndex = 5;
            // 
            // TBTimeOut
            // 
            this.LBTimeOut.Location = new System.Drawing.Point(20, 186);
            this.LBTimeOut.Name = "LBTimeOut";
            this.LBTimeOut.Size = new System.Drawing.Size(130, 20);
            this.LBTimeOut.Text = "Time Out";
            this.TBTimeOut.Location = new System.Drawing.Point(160, 183);
            this.TBTimeOut.Name = "TBTimeOut";
            this.TBTimeOut.Size = new System.Drawing.Size(220, 20);
            this.TBTimeOut.TabIndex = 6;
            // 
            // TBComPort
            // 
            this.LBComPort.Location = new System.Drawing.Point(20, 214);
            this.LBComPort.Name = "LBComPort";
            this.LBComPort.Size = new System.Drawing.Size(130, 20);
            this.LBComPort.Text = "COM Port";
            this.TBComPort.Location = new System.Drawing.Point(160, 211);
            this.TBComPort.Name = "TBComPort";
            this.TBComPort.Size = new System.Drawing.Size(220, 20);
            this.TBComPort.TabIndex = 7;
            // 
            // TBComBaud
            // 
            this.LBComBaud.Location = new System.Drawing.Point(20, 242);
            this.LBComBaud.Name = "LBComBaud";
            this.LBComBaud.Size = new System.Drawing.Size(130, 20);
            this.LBComBaud.Text = "COM Baud";
            this.TBComBaud.Location = new System.Drawing.Point(160, 239);
            this.TBComBaud.Name = "TBComBaud";
            this.TBComBaud.Size = new System.Drawing.Size(220, 20);
            this.TBComBaud.TabIndex = 8;
            // 
            // TBComParity
            // 
            this.LBComParity.Location = new System.Drawing.Point(20, 270);
            this.LBComParity.Name = "LBComParity";
            this.LBComParity.Size = new System.Drawing.Size(130, 20);
            this.LBComParity.Text = "COM Parity";
            this.TBComParity.Location = new System.Drawing.Point(160, 267);
            this.TBComParity.Name = "TBComParity";
            this.TBComParity.Size = new System.Drawing.Size(220, 20);
            this.TBComParity.TabIndex = 9;
            // 
            // TBComDatabits
            // 
            this.LBComDatabits.Location = new System.Drawing.Point(20, 298);
            this.LBComDatabits.Name = "LBComDatabits";
            this.LBComDatabits.Size = new System.Drawing.Size(130, 20);
            this.LBComDatabits.Text = "COM Data Bits";
            this.TBComDatabits.Location = new System.Drawing.Point(160, 295);
            this.TBComDatabits.Name = "TBComDatabits";
            this.TBComDatabits.Size = new System.Drawing.Size(220, 20);
            this.TBComDatabits.TabIndex = 10;
            // 
            // TBIPAddress
            // 
            this.LBIPAddress.Location = new System.Drawing.Point(20, 326);
            this.LBIPAddress.Name = "LBIPAddress";
            this.LBIPAddress.Size = new System.Drawing.Size(130, 20);
            this.LBIPAddress.Text = "IP Address";
            this.TBIPAddress.Location = new System.Drawing.Point(160, 323);
            this.TBIPAddress.Name = "TBIPAddress";
            this.TBIPAddress.Size = new System.Drawing.Size(220, 20);
            this.TBIPAddress.TabIndex = 11;
            // 
            // TBIPPort
            // 
            this.LBIPPort.Location = new System.Drawing.Point(20, 354);
            this.LBIPPort.Name = "LBIPPort";
            this.LBIPPort.Size = new System.Drawing.Size(130, 20);
            this.LBIPPort.Text = "IP Port";
            this.TBIPPort.Location = new System.Drawing.Point(160, 351);
            this.TBIPPort.Name = "TBIPPort";
            this.TBIPPort.Size = new System.Drawing.Size(220, 20);
            this.TBIPPort.TabIndex = 12;
            // 
            // CBDeviceType
            // 
            this.LBDeviceType.Location = new System.Drawing.Point(20, 382);
            this.LBDeviceType.Name = "LBDeviceType";
            this.LBDeviceType.Size = new System.Drawing.Size(130, 20);
            this.LBDeviceType.Text = "Device Type";
            this.CBDeviceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.CBDeviceType.Items.AddRange(new object[] { "USB", "IP" });
            this.CBDeviceType.Location = new System.Drawing.Point(160, 379);
            this.CBDeviceType.Name = "CBDeviceType";
            this.CBDeviceType.Size = new System.Drawing.Size(220, 21);
            this.CBDeviceType.TabIndex = 13;
            // 
            // CBEnbleAmountConfirmationPrompt
            // 
            this.CBEnbleAmountConfirmationPrompt.Location = new System.Drawing.Point(420, 15);
            this.CBEnbleAmountConfirmationPrompt.Name = "CBEnbleAmountConfirmationPrompt";
            this.CBEnbleAmountConfirmationPrompt.Size = new System.Drawing.Size(240, 22);
            this.CBEnbleAmountConfirmationPrompt.TabIndex = 14;
            this.CBEnbleAmountConfirmationPrompt.Text = "Amount Confirmation Prompt";
            // 
            // CBEnableCashback
            // 
            this.CBEnableCashback.Location = new System.Drawing.Point(420, 43);
            this.CBEnableCashback.Name = "CBEnableCashback";
            this.CBEnableCashback.Size = new System.Drawing.Size(240, 22);
            this.CBEnableCashback.TabIndex = 15;
            this.CBEnableCashback.Text = "Cash Back";
            // 
            // CBEnableTipPrompt
            // 
            this.CBEnableTipPrompt.Location = new System.Drawing.Point(420, 71);
            this.CBEnableTipPrompt.Name = "CBEnableTipPrompt";
            this.CBEnableTipPrompt.Size = new System.Drawing.Size(240, 22);
            this.CBEnableTipPrompt.TabIndex = 16;
            this.CBEnableTipPrompt.Text = "Tip Prompt";
            // 
            // CBEnableDeviceInsertSwipeTap
            // 
            this.CBEnableDeviceInsertSwipeTap.Location = new System.Drawing.Point(420, 99);
            this.CBEnableDeviceInsertSwipeTap.Name = "CBEnableDeviceInsertSwipeTap";
            this.CBEnableDeviceInsertSwipeTap.Size = new System.Drawing.Size(240, 22);
            this.CBEnableDeviceInsertSwipeTap.TabIndex = 17;
            this.CBEnableDeviceInsertSwipeTap.Text = "Insert / Swipe / Tap";
            // 
            // CBEnableDeviceKeyedEntry
            // 
            this.CBEnableDeviceKeyedEntry.Location = new System.Drawing.Point(420, 127);
            this.CBEnableDeviceKeyedEntry.Name = "CBEnableDeviceKeyedEntry";
            this.CBEnableDeviceKeyedEntry.Size = new System.Drawing.Size(240, 22);
            this.CBEnableDeviceKeyedEntry.TabIndex = 18;
            this.CBEnableDeviceKeyedEntry.Text = "Keyed Entry";
            // 
            // CBEnableDevicePin
            // 
            this.CBEnableDevicePin.Location = new System.Drawing.Point(420, 155);
            this.CBEnableDevicePin.Name = "CBEnableDevicePin";
            this.CBEnableDevicePin.Size = new System.Drawing.Size(240, 22);
            this.CBEnableDevicePin.TabIndex = 19;
            this.CBEnableDevicePin.Text = "PIN";
            // 
            // CBEnableDevicePrompt
            // 
            this.CBEnableDevicePrompt.Location = new System.Drawing.Point(420, 183);
            this.CBEnableDevicePrompt.Name = "CBEnableDevicePrompt";
            this.CBEnableDevicePrompt.Size = new System.Drawing.Size(240, 22);
            this.CBEnableDevicePrompt.TabIndex = 20;
            this.CBEnableDevicePrompt.Text = "Device Prompt";
            // 
            // CBEnableDeviceSignature
            // 
            this.CBEnableDeviceSignature.Location = new System.Drawing.Point(420, 211);
            this.CBEnableDeviceSignature.Name = "CBEnableDeviceSignature";
            this.CBEnableDeviceSignature.Size = new System.Drawing.Size(240, 22);
            this.CBEnableDeviceSignature.TabIndex = 21;
            this.CBEnableDeviceSignature.Text = "Signature";
            // 
            // CBEnableSilentMode
            // 
            this.CBEnableSilentMode.Location = new System.Drawing.Point(420, 239);
            this.CBEnableSilentMode.Name = "CBEnableSilentMode";
            this.CBEnableSilentMode.Size = new System.Drawing.Size(240, 22);
            this.CBEnableSilentMode.TabIndex = 22;
            this.CBEnableSilentMode.Text = "Silent Mode";
            // 
            // btnSubmit
            // 
            this.btnSubmit.BackColor = System.Drawing.Color.SeaGreen;
            this.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnSubmit.ForeColor = System.Drawing.Color.White;
            this.btnSubmit.Location = new System.Drawing.Point(420, 300);
            this.btnSubmit.Name = "btnSubmit";
            this.btnSubmit.Size = new System.Drawing.Size(100, 30);
            this.btnSubmit.Text = "Submit";
            this.btnSubmit.UseVisualStyleBackColor = false;
            this.btnSubmit.Click += new System.EventHandler(this.btnSubmit_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.BackColor = System.Drawing.Color.Crimson;
            this.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnCancel.ForeColor = System.Drawing.Color.White;
            this.btnCancel.Location = new System.Drawing.Point(530, 300);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(100, 30);
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = false;
            this.btnCancel.Click += new System.EventHandler(this.PI_BelviLixSettings_Load);
            // 
            // PI_BelviLixSettings
            // 
            this.ClientSize = new System.Drawing.Size(700, 420);
            this.Controls.Add(this.LBMerchantDBA);
            this.Controls.Add(this.TBMerchantDBA);
            this.Controls.Add(this.LBxKey);
            this.Controls.Add(this.TBxKey);
            this.Controls.Add(this.LBxVersion);
            this.Controls.Add(this.TBxVersion);
            this.Controls.Add(this.LBxSoftName);
            this.Controls.Add(this.TBxSoftName);
            this.Controls.Add(this.LBxSoftVersion);
            this.Controls.Add(this.TBxSoftVersion);
            this.Controls.Add(this.LBDeviceName);
            this.Controls.Add(this.TBDeviceName);
            this.Controls.Add(this.LBTimeOut);
            this.Controls.Add(this.TBTimeOut);
            this.Controls.Add(this.LBComPort);
            this.Controls.Add(this.TBComPort);
            this.Controls.Add(this.LBComBaud);
            this.Controls.Add(this.TBComBaud);
            this.Controls.Add(this.LBComParity);
            this.Controls.Add(this.TBComParity);
            this.Controls.Add(this.LBComDatabits);
            this.Controls.Add(this.TBComDatabits);
            this.Controls.Add(this.LBIPAddress);
            this.Controls.Add(this.TBIPAddress);
            this.Controls.Add(this.LBIPPort);
            this.Controls.Add(this.TBIPPort);
            this.Controls.Add(this.LBDeviceType);
            this.Controls.Add(this.CBDeviceType);
            this.Controls.Add(this.CBEnbleAmountConfirmationPrompt);
            this.Controls.Add(this.CBEnableCashback);
            this.Controls.Add(this.CBEnableTipPrompt);
            this.Controls.Add(this.CBEnableDeviceInsertSwipeTap);
            this.Controls.Add(this.CBEnableDeviceKeyedEntry);
            this.Controls.Add(this.CBEnableDevicePin);
            this.Controls.Add(this.CBEnableDevicePrompt);
            this.Controls.Add(this.CBEnableDeviceSignature);
            this.Controls.Add(this.CBEnableSilentMode);
            this.Controls.Add(this.btnSubmit);
            this.Controls.Add(this.btnCancel);
            this.Name = "PI_BelviLixSettings";
            this.Text = "BelviLix";
            this.Load += new System.EventHandler(this.PI_BelviLixSettings_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private System.Windows.Forms.Label LBMerchantDBA;
        private System.Windows.Forms.TextBox TBMerchantDBA;
        private System.Windows.Forms.Label LBxKey;
        private System.Windows.Forms.TextBox TBxKey;
        private System.Windows.Forms.Label LBxVersion;
        private System.Windows.Forms.TextBox TBxVersion;
        private System.Windows.Forms.Label LBxSoftName;
        private System.Windows.Forms.TextBox TBxSoftName;
        private System.Windows.Forms.Label LBxSoftVersion;
        private System.Windows.Forms.TextBox TBxSoftVersion;
        private System.Windows.Forms.Label LBDeviceName;
        private System.Windows.Forms.TextBox TBDeviceName;
        private System.Windows.Forms.Label LBTimeOut;
        private System.Windows.Forms.TextBox TBTimeOut;
        private System.Windows.Forms.Label LBComPort;
        private System.Windows.Forms.TextBox TBComPort;
        private System.Windows.Forms.Label LBComBaud;
        private System.Windows.Forms.TextBox TBComBaud;
        private System.Windows.Forms.Label LBComParity;
        private System.Windows.Forms.TextBox TBComParity;
        private System.Windows.Forms.Label LBComDatabits;
        private System.Windows.Forms.TextBox TBComDatabits;
        private System.Windows.Forms.Label LBIPAddress;
        private System.Windows.Forms.TextBox TBIPAddress;
        private System.Windows.Forms.Label LBIPPort;
        private System.Windows.Forms.TextBox TBIPPort;
        private System.Windows.Forms.Label LBDeviceType;
        private System.Windows.Forms.ComboBox CBDeviceType;
        private System.Windows.Forms.CheckBox CBEnbleAmountConfirmationPrompt;
        private System.Windows.Forms.CheckBox CBEnableCashback;
        private System.Windows.Forms.CheckBox CBEnableTipPrompt;
        private System.Windows.Forms.CheckBox CBEnableDeviceInsertSwipeTap;
        private System.Windows.Forms.CheckBox CBEnableDeviceKeyedEntry;
        private System.Windows.Forms.CheckBox CBEnableDevicePin;
        private System.Windows.Forms.CheckBox CBEnableDevicePrompt;
        private System.Windows.Forms.CheckBox CBEnableDeviceSignature;
        private System.Windows.Forms.CheckBox CBEnableSilentMode;
        private System.Windows.Forms.Button btnSubmit;
        private System.Windows.Forms.Button btnCancel;
    }
}
