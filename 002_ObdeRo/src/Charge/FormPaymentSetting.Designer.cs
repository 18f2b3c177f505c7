namespace ObdeRo.Charge
{
    partial class FormPaymentSetting
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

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

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.TBPinPadIPAddress = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.TBWorldPayActiveXIPHostName = new System.Windows.Forms.TextBox();
            this.label5 = new System.Windows.Forms.Label();
            this.TBWorldPayActiveXSecureDeviceID = new System.Windows.Forms.TextBox();
            this.label6 = new System.Windows.Forms.Label();
            this.TBWorldPayActiveXAuthCode = new System.Windows.Forms.TextBox();
            this.label7 = new System.Windows.Forms.Label();
            this.TBWorldPayActiveXMerchantID = new System.Windows.Forms.TextBox();
            this.label8 = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.label10 = new System.Windows.Forms.Label();
            this.label11 = new System.Windows.Forms.Label();
            this.label12 = new System.Windows.Forms.Label();
            this.TBWorldPayActiveXPinPadIPPort = new System.Windows.Forms.TextBox();
            this.TBWorldPayActiveXIPPort = new System.Windows.Forms.TextBox();
            this.TBWorldPayActiveXUserID = new System.Windows.Forms.TextBox();
            this.TBWorldPayActiveXUserTrace = new System.Windows.Forms.TextBox();
            this.TBWorldPayActiveXOperatorID = new System.Windows.Forms.TextBox();
            this.label13 = new System.Windows.Forms.Label();
            this.label14 = new System.Windows.Forms.Label();
            this.label16 = new System.Windows.Forms.Label();
            this.label17 = new System.Windows.Forms.Label();
            this.TBWorldPayActiveXMACAddress = new System.Windows.Forms.TextBox();
            this.TBWorldPayActiveXComPort = new System.Windows.Forms.TextBox();
            this.TBWorldPayActiveXMemo = new System.Windows.Forms.TextBox();
            this.TBWorldPayActiveXTerminalID = new System.Windows.Forms.TextBox();
            this.CBWorldPayActiveXPromptForManual = new System.Windows.Forms.CheckBox();
            this.CBWorldPayActiveXUseToken = new System.Windows.Forms.CheckBox();
            this.CBWorldPayActiveXPromptGratuity = new System.Windows.Forms.CheckBox();
            this.CBWorldPayActiveXDemandCredit = new System.Windows.Forms.CheckBox();
            this.CBWorldPayActiveXPromptCashBack = new System.Windows.Forms.CheckBox();
            this.CBWorldPayActiveXDemandDebit = new System.Windows.Forms.CheckBox();
            this.CBWorldPayActiveXSuppressAmt = new System.Windows.Forms.CheckBox();
            this.CBWorldPayActiveXAllowPartial = new System.Windows.Forms.CheckBox();
            this.CBWorldPayActiveXPrintBlankTipLine = new System.Windows.Forms.CheckBox();
            this.CBWorldPayActiveXOverride = new System.Windows.Forms.CheckBox();
            this.CBWorldPayActiveXCollectName = new System.Windows.Forms.CheckBox();
            this.TBWorldPayActiveXMaxCashBack = new System.Windows.Forms.TextBox();
            this.label15 = new System.Windows.Forms.Label();
            this.btnWorldPayActiveXSubmit = new System.Windows.Forms.Button();
            this.btnWorldPayActiveXCancel = new System.Windows.Forms.Button();
            this.label18 = new System.Windows.Forms.Label();
            this.TBWorldPayActiveXTranDeviceID = new System.Windows.Forms.TextBox();
            this.SuspendLayout();
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 15F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label2.Location = new System.Drawing.Point(13, 7);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(242, 25);
            this.label2.TabIndex = 1;
            this.label2.Text = "Datacap WorldPay Setting";
            // 
            // label1
            // 
            this.label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label1.Location = new System.Drawing.Point(16, 38);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(1150, 2);
            this.label1.TabIndex = 2;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(54, 63);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(101, 13);
            this.label3.TabIndex = 3;
            this.label3.Text = "PinPad IP Address :";
            // 
            // TBPinPadIPAddress
            // 
            this.TBPinPadIPAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBPinPadIPAddress.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBPinPadIPAddress.Location = new System.Drawing.Point(184, 58);
            this.TBPinPadIPAddress.Name = "TBPinPadIPAddress";
            this.TBPinPadIPAddress.Size = new System.Drawing.Size(191, 26);
            this.TBPinPadIPAddress.TabIndex = 4;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(54, 109);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(79, 13);
            this.label4.TabIndex = 3;
            this.label4.Text = "IP Host Name :";
            // 
            // TBWorldPayActiveXIPHostName
            // 
            this.TBWorldPayActiveXIPHostName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXIPHostName.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXIPHostName.Location = new System.Drawing.Point(184, 104);
            this.TBWorldPayActiveXIPHostName.Name = "TBWorldPayActiveXIPHostName";
            this.TBWorldPayActiveXIPHostName.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXIPHostName.TabIndex = 4;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(417, 154);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(98, 13);
            this.label5.TabIndex = 3;
            this.label5.Text = "Secure Device ID :";
            // 
            // TBWorldPayActiveXSecureDeviceID
            // 
            this.TBWorldPayActiveXSecureDeviceID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXSecureDeviceID.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXSecureDeviceID.Location = new System.Drawing.Point(547, 149);
            this.TBWorldPayActiveXSecureDeviceID.Name = "TBWorldPayActiveXSecureDeviceID";
            this.TBWorldPayActiveXSecureDeviceID.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXSecureDeviceID.TabIndex = 4;
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(54, 199);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(63, 13);
            this.label6.TabIndex = 3;
            this.label6.Text = "Auth Code :";
            // 
            // TBWorldPayActiveXAuthCode
            // 
            this.TBWorldPayActiveXAuthCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXAuthCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXAuthCode.Location = new System.Drawing.Point(184, 194);
            this.TBWorldPayActiveXAuthCode.Name = "TBWorldPayActiveXAuthCode";
            this.TBWorldPayActiveXAuthCode.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXAuthCode.TabIndex = 4;
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Location = new System.Drawing.Point(54, 244);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(72, 13);
            this.label7.TabIndex = 3;
            this.label7.Text = "Merchant ID :";
            // 
            // TBWorldPayActiveXMerchantID
            // 
            this.TBWorldPayActiveXMerchantID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXMerchantID.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXMerchantID.Location = new System.Drawing.Point(184, 239);
            this.TBWorldPayActiveXMerchantID.Name = "TBWorldPayActiveXMerchantID";
            this.TBWorldPayActiveXMerchantID.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXMerchantID.TabIndex = 4;
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(417, 63);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(82, 13);
            this.label8.TabIndex = 3;
            this.label8.Text = "PinPad IP Port :";
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Location = new System.Drawing.Point(417, 109);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(45, 13);
            this.label9.TabIndex = 3;
            this.label9.Text = "IP Port :";
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Location = new System.Drawing.Point(806, 154);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(46, 13);
            this.label10.TabIndex = 3;
            this.label10.Text = "UserID :";
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Location = new System.Drawing.Point(417, 199);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(66, 13);
            this.label11.TabIndex = 3;
            this.label11.Text = "User Trace :";
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Location = new System.Drawing.Point(417, 244);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(68, 13);
            this.label12.TabIndex = 3;
            this.label12.Text = "Operator ID :";
            // 
            // TBWorldPayActiveXPinPadIPPort
            // 
            this.TBWorldPayActiveXPinPadIPPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXPinPadIPPort.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXPinPadIPPort.Location = new System.Drawing.Point(547, 58);
            this.TBWorldPayActiveXPinPadIPPort.Name = "TBWorldPayActiveXPinPadIPPort";
            this.TBWorldPayActiveXPinPadIPPort.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXPinPadIPPort.TabIndex = 4;
            // 
            // TBWorldPayActiveXIPPort
            // 
            this.TBWorldPayActiveXIPPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXIPPort.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXIPPort.Location = new System.Drawing.Point(547, 104);
            this.TBWorldPayActiveXIPPort.Name = "TBWorldPayActiveXIPPort";
            this.TBWorldPayActiveXIPPort.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXIPPort.TabIndex = 4;
            // 
            // TBWorldPayActiveXUserID
            // 
            this.TBWorldPayActiveXUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXUserID.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXUserID.Location = new System.Drawing.Point(936, 149);
            this.TBWorldPayActiveXUserID.Name = "TBWorldPayActiveXUserID";
            this.TBWorldPayActiveXUserID.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXUserID.TabIndex = 4;
            // 
            // TBWorldPayActiveXUserTrace
            // 
            this.TBWorldPayActiveXUserTrace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXUserTrace.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXUserTrace.Location = new System.Drawing.Point(547, 194);
            this.TBWorldPayActiveXUserTrace.Name = "TBWorldPayActiveXUserTrace";
            this.TBWorldPayActiveXUserTrace.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXUserTrace.TabIndex = 4;
            // 
            // TBWorldPayActiveXOperatorID
            // 
            this.TBWorldPayActiveXOperatorID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXOperatorID.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXOperatorID.Location = new System.Drawing.Point(547, 239);
            this.TBWorldPayActiveXOperatorID.Name = "TBWorldPayActiveXOperatorID";
            this.TBWorldPayActiveXOperatorID.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXOperatorID.TabIndex = 4;
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.Location = new System.Drawing.Point(806, 63);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(77, 13);
            this.label13.TabIndex = 3;
            this.label13.Text = "MAC Address :";
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.Location = new System.Drawing.Point(806, 109);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(56, 13);
            this.label14.TabIndex = 3;
            this.label14.Text = "Com Port :";
            // 
            // label16
            // 
            this.label16.AutoSize = true;
            this.label16.Location = new System.Drawing.Point(806, 199);
            this.label16.Name = "label16";
            this.label16.Size = new System.Drawing.Size(42, 13);
            this.label16.TabIndex = 3;
            this.label16.Text = "Memo :";
            // 
            // label17
            // 
            this.label17.AutoSize = true;
            this.label17.Location = new System.Drawing.Point(806, 244);
            this.label17.Name = "label17";
            this.label17.Size = new System.Drawing.Size(67, 13);
            this.label17.TabIndex = 3;
            this.label17.Text = "Terminal ID :";
            // 
            // TBWorldPayActiveXMACAddress
            // 
            this.TBWorldPayActiveXMACAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXMACAddress.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXMACAddress.Location = new System.Drawing.Point(936, 58);
            this.TBWorldPayActiveXMACAddress.Name = "TBWorldPayActiveXMACAddress";
            this.TBWorldPayActiveXMACAddress.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXMACAddress.TabIndex = 4;
            // 
            // TBWorldPayActiveXComPort
            // 
            this.TBWorldPayActiveXComPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXComPort.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXComPort.Location = new System.Drawing.Point(936, 104);
            this.TBWorldPayActiveXComPort.Name = "TBWorldPayActiveXComPort";
            this.TBWorldPayActiveXComPort.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXComPort.TabIndex = 4;
            // 
            // TBWorldPayActiveXMemo
            // 
            this.TBWorldPayActiveXMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXMemo.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXMemo.Location = new System.Drawing.Point(936, 194);
            this.TBWorldPayActiveXMemo.Name = "TBWorldPayActiveXMemo";
            this.TBWorldPayActiveXMemo.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXMemo.TabIndex = 4;
            // 
            // TBWorldPayActiveXTerminalID
            // 
            this.TBWorldPayActiveXTerminalID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXTerminalID.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXTerminalID.Location = new System.Drawing.Point(936, 239);
            this.TBWorldPayActiveXTerminalID.Name = "TBWorldPayActiveXTerminalID";
            this.TBWorldPayActiveXTerminalID.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXTerminalID.TabIndex = 4;
            // 
            // CBWorldPayActiveXPromptForManual
            // 
            this.CBWorldPayActiveXPromptForManual.AutoSize = true;
            this.CBWorldPayActiveXPromptForManual.Location = new System.Drawing.Point(57, 298);
            this.CBWorldPayActiveXPromptForManual.Name = "CBWorldPayActiveXPromptForManual";
            this.CBWorldPayActiveXPromptForManual.Size = new System.Drawing.Size(142, 17);
            this.CBWorldPayActiveXPromptForManual.TabIndex = 5;
            this.CBWorldPayActiveXPromptForManual.Text = "Prompt For Manual Entry";
            this.CBWorldPayActiveXPromptForManual.UseVisualStyleBackColor = true;
            // 
            // CBWorldPayActiveXUseToken
            // 
            this.CBWorldPayActiveXUseToken.AutoSize = true;
            this.CBWorldPayActiveXUseToken.Location = new System.Drawing.Point(57, 337);
            this.CBWorldPayActiveXUseToken.Name = "CBWorldPayActiveXUseToken";
            this.CBWorldPayActiveXUseToken.Size = new System.Drawing.Size(79, 17);
            this.CBWorldPayActiveXUseToken.TabIndex = 5;
            this.CBWorldPayActiveXUseToken.Text = "Use Token";
            this.CBWorldPayActiveXUseToken.UseVisualStyleBackColor = true;
            // 
            // CBWorldPayActiveXPromptGratuity
            // 
            this.CBWorldPayActiveXPromptGratuity.AutoSize = true;
            this.CBWorldPayActiveXPromptGratuity.Location = new System.Drawing.Point(261, 298);
            this.CBWorldPayActiveXPromptGratuity.Name = "CBWorldPayActiveXPromptGratuity";
            this.CBWorldPayActiveXPromptGratuity.Size = new System.Drawing.Size(120, 17);
            this.CBWorldPayActiveXPromptGratuity.TabIndex = 5;
            this.CBWorldPayActiveXPromptGratuity.Text = "Use Prompt Gratuity";
            this.CBWorldPayActiveXPromptGratuity.UseVisualStyleBackColor = true;
            // 
            // CBWorldPayActiveXDemandCredit
            // 
            this.CBWorldPayActiveXDemandCredit.AutoSize = true;
            this.CBWorldPayActiveXDemandCredit.Location = new System.Drawing.Point(261, 337);
            this.CBWorldPayActiveXDemandCredit.Name = "CBWorldPayActiveXDemandCredit";
            this.CBWorldPayActiveXDemandCredit.Size = new System.Drawing.Size(96, 17);
            this.CBWorldPayActiveXDemandCredit.TabIndex = 5;
            this.CBWorldPayActiveXDemandCredit.Text = "Demand Credit";
            this.CBWorldPayActiveXDemandCredit.UseVisualStyleBackColor = true;
            // 
            // CBWorldPayActiveXPromptCashBack
            // 
            this.CBWorldPayActiveXPromptCashBack.AutoSize = true;
            this.CBWorldPayActiveXPromptCashBack.Location = new System.Drawing.Point(438, 298);
            this.CBWorldPayActiveXPromptCashBack.Name = "CBWorldPayActiveXPromptCashBack";
            this.CBWorldPayActiveXPromptCashBack.Size = new System.Drawing.Size(136, 17);
            this.CBWorldPayActiveXPromptCashBack.TabIndex = 5;
            this.CBWorldPayActiveXPromptCashBack.Text = "Use Prompt Cash Back";
            this.CBWorldPayActiveXPromptCashBack.UseVisualStyleBackColor = true;
            this.CBWorldPayActiveXPromptCashBack.CheckedChanged += new System.EventHandler(this.CBWorldPayActiveXPromptCashBack_CheckedChanged);
            // 
            // CBWorldPayActiveXDemandDebit
            // 
            this.CBWorldPayActiveXDemandDebit.AutoSize = true;
            this.CBWorldPayActiveXDemandDebit.Location = new System.Drawing.Point(438, 337);
            this.CBWorldPayActiveXDemandDebit.Name = "CBWorldPayActiveXDemandDebit";
            this.CBWorldPayActiveXDemandDebit.Size = new System.Drawing.Size(94, 17);
            this.CBWorldPayActiveXDemandDebit.TabIndex = 5;
            this.CBWorldPayActiveXDemandDebit.Text = "Demand Debit";
            this.CBWorldPayActiveXDemandDebit.UseVisualStyleBackColor = true;
            // 
            // CBWorldPayActiveXSuppressAmt
            // 
            this.CBWorldPayActiveXSuppressAmt.AutoSize = true;
            this.CBWorldPayActiveXSuppressAmt.Location = new System.Drawing.Point(620, 337);
            this.CBWorldPayActiveXSuppressAmt.Name = "CBWorldPayActiveXSuppressAmt";
            this.CBWorldPayActiveXSuppressAmt.Size = new System.Drawing.Size(177, 17);
            this.CBWorldPayActiveXSuppressAmt.TabIndex = 5;
            this.CBWorldPayActiveXSuppressAmt.Text = "Suppress Amount Acknowledge";
            this.CBWorldPayActiveXSuppressAmt.UseVisualStyleBackColor = true;
            // 
            // CBWorldPayActiveXAllowPartial
            // 
            this.CBWorldPayActiveXAllowPartial.AutoSize = true;
            this.CBWorldPayActiveXAllowPartial.Location = new System.Drawing.Point(845, 298);
            this.CBWorldPayActiveXAllowPartial.Name = "CBWorldPayActiveXAllowPartial";
            this.CBWorldPayActiveXAllowPartial.Size = new System.Drawing.Size(147, 17);
            this.CBWorldPayActiveXAllowPartial.TabIndex = 5;
            this.CBWorldPayActiveXAllowPartial.Text = "Allow Partial Authorization";
            this.CBWorldPayActiveXAllowPartial.UseVisualStyleBackColor = true;
            // 
            // CBWorldPayActiveXPrintBlankTipLine
            // 
            this.CBWorldPayActiveXPrintBlankTipLine.AutoSize = true;
            this.CBWorldPayActiveXPrintBlankTipLine.Location = new System.Drawing.Point(845, 337);
            this.CBWorldPayActiveXPrintBlankTipLine.Name = "CBWorldPayActiveXPrintBlankTipLine";
            this.CBWorldPayActiveXPrintBlankTipLine.Size = new System.Drawing.Size(118, 17);
            this.CBWorldPayActiveXPrintBlankTipLine.TabIndex = 5;
            this.CBWorldPayActiveXPrintBlankTipLine.Text = "Print Blank Tip Line";
            this.CBWorldPayActiveXPrintBlankTipLine.UseVisualStyleBackColor = true;
            // 
            // CBWorldPayActiveXOverride
            // 
            this.CBWorldPayActiveXOverride.AutoSize = true;
            this.CBWorldPayActiveXOverride.Location = new System.Drawing.Point(1047, 298);
            this.CBWorldPayActiveXOverride.Name = "CBWorldPayActiveXOverride";
            this.CBWorldPayActiveXOverride.Size = new System.Drawing.Size(66, 17);
            this.CBWorldPayActiveXOverride.TabIndex = 5;
            this.CBWorldPayActiveXOverride.Text = "Override";
            this.CBWorldPayActiveXOverride.UseVisualStyleBackColor = true;
            // 
            // CBWorldPayActiveXCollectName
            // 
            this.CBWorldPayActiveXCollectName.AutoSize = true;
            this.CBWorldPayActiveXCollectName.Location = new System.Drawing.Point(1047, 337);
            this.CBWorldPayActiveXCollectName.Name = "CBWorldPayActiveXCollectName";
            this.CBWorldPayActiveXCollectName.Size = new System.Drawing.Size(89, 17);
            this.CBWorldPayActiveXCollectName.TabIndex = 5;
            this.CBWorldPayActiveXCollectName.Text = "Collect Name";
            this.CBWorldPayActiveXCollectName.UseVisualStyleBackColor = true;
            // 
            // TBWorldPayActiveXMaxCashBack
            // 
            this.TBWorldPayActiveXMaxCashBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXMaxCashBack.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXMaxCashBack.Location = new System.Drawing.Point(621, 293);
            this.TBWorldPayActiveXMaxCashBack.Name = "TBWorldPayActiveXMaxCashBack";
            this.TBWorldPayActiveXMaxCashBack.Size = new System.Drawing.Size(115, 26);
            this.TBWorldPayActiveXMaxCashBack.TabIndex = 4;
            // 
            // label15
            // 
            this.label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.label15.Location = new System.Drawing.Point(17, 390);
            this.label15.Name = "label15";
            this.label15.Size = new System.Drawing.Size(1150, 2);
            this.label15.TabIndex = 6;
            // 
            // btnWorldPayActiveXSubmit
            // 
            this.btnWorldPayActiveXSubmit.BackColor = System.Drawing.Color.Teal;
            this.btnWorldPayActiveXSubmit.FlatAppearance.BorderSize = 0;
            this.btnWorldPayActiveXSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnWorldPayActiveXSubmit.Font = new System.Drawing.Font("Microsoft Sans Serif", 10.25F);
            this.btnWorldPayActiveXSubmit.ForeColor = System.Drawing.Color.White;
            this.btnWorldPayActiveXSubmit.Location = new System.Drawing.Point(892, 406);
            this.btnWorldPayActiveXSubmit.Name = "btnWorldPayActiveXSubmit";
            this.btnWorldPayActiveXSubmit.Size = new System.Drawing.Size(100, 30);
            this.btnWorldPayActiveXSubmit.TabIndex = 7;
            this.btnWorldPayActiveXSubmit.Text = "Submit";
            this.btnWorldPayActiveXSubmit.UseVisualStyleBackColor = false;
            this.btnWorldPayActiveXSubmit.Click += new System.EventHandler(this.SubmitMethod_WorldPayActiveX);
            // 
            // btnWorldPayActiveXCancel
            // 
            this.btnWorldPayActiveXCancel.BackColor = System.Drawing.Color.Crimson;
            this.btnWorldPayActiveXCancel.FlatAppearance.BorderSize = 0;
            this.btnWorldPayActiveXCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnWorldPayActiveXCancel.Font = new System.Drawing.Font("Microsoft Sans Serif", 10.25F);
            this.btnWorldPayActiveXCancel.ForeColor = System.Drawing.Color.White;
            this.btnWorldPayActiveXCancel.Location = new System.Drawing.Point(1027, 406);
            this.btnWorldPayActiveXCancel.Name = "btnWorldPayActiveXCancel";
            this.btnWorldPayActiveXCancel.Size = new System.Drawing.Size(100, 30);
            this.btnWorldPayActiveXCancel.TabIndex = 8;
            this.btnWorldPayActiveXCancel.Text = "Cancel";
            this.btnWorldPayActiveXCancel.UseVisualStyleBackColor = false;
            this.btnWorldPayActiveXCancel.Click += new System.EventHandler(this.FormPaymentSetting_Load);
            // 
            // label18
            // 
            this.label18.AutoSize = true;
            this.label18.Location = new System.Drawing.Point(54, 149);
            this.label18.Name = "label18";
            this.label18.Size = new System.Drawing.Size(86, 13);
            this.label18.TabIndex = 3;
            this.label18.Text = "Tran Device ID :";
            // 
            // TBWorldPayActiveXTranDeviceID
            // 
            this.TBWorldPayActiveXTranDeviceID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.TBWorldPayActiveXTranDeviceID.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.TBWorldPayActiveXTranDeviceID.Location = new System.Drawing.Point(184, 144);
            this.TBWorldPayActiveXTranDeviceID.Name = "TBWorldPayActiveXTranDeviceID";
            this.TBWorldPayActiveXTranDeviceID.Size = new System.Drawing.Size(191, 26);
            this.TBWorldPayActiveXTranDeviceID.TabIndex = 4;
            // 
            // FormPaymentSetting
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1184, 448);
            this.Controls.Add(this.btnWorldPayActiveXCancel);
            this.Controls.Add(this.btnWorldPayActiveXSubmit);
            this.Controls.Add(this.label15);
            this.Controls.Add(this.CBWorldPayActiveXCollectName);
            this.Controls.Add(this.CBWorldPayActiveXOverride);
            this.Controls.Add(this.CBWorldPayActiveXPrintBlankTipLine);
            this.Controls.Add(this.CBWorldPayActiveXAllowPartial);
            this.Controls.Add(this.CBWorldPayActiveXSuppressAmt);
            this.Controls.Add(this.CBWorldPayActiveXDemandDebit);
            this.Controls.Add(this.CBWorldPayActiveXPromptCashBack);
            this.Controls.Add(this.CBWorldPayActiveXDemandCredit);
            this.Controls.Add(this.CBWorldPayActiveXPromptGratuity);
            this.Controls.Add(this.CBWorldPayActiveXUseToken);
            this.Controls.Add(this.CBWorldPayActiveXPromptForManual);
            this.Controls.Add(this.TBWorldPayActiveXTerminalID);
            this.Controls.Add(this.TBWorldPayActiveXMaxCashBack);
            this.Controls.Add(this.TBWorldPayActiveXOperatorID);
            this.Controls.Add(this.TBWorldPayActiveXMerchantID);
            this.Controls.Add(this.TBWorldPayActiveXMemo);
            this.Controls.Add(this.TBWorldPayActiveXUserTrace);
            this.Controls.Add(this.TBWorldPayActiveXAuthCode);
            this.Controls.Add(this.TBWorldPayActiveXUserID);
            this.Controls.Add(this.TBWorldPayActiveXTranDeviceID);
            this.Controls.Add(this.TBWorldPayActiveXSecureDeviceID);
            this.Controls.Add(this.TBWorldPayActiveXComPort);
            this.Controls.Add(this.TBWorldPayActiveXIPPort);
            this.Controls.Add(this.TBWorldPayActiveXIPHostName);
            this.Controls.Add(this.TBWorldPayActiveXMACAddress);
            this.Controls.Add(this.TBWorldPayActiveXPinPadIPPort);
            this.Controls.Add(this.TBPinPadIPAddress);
            this.Controls.Add(this.label17);
            this.Controls.Add(this.label16);
            this.Controls.Add(this.label12);
            this.Controls.Add(this.label11);
            this.Controls.Add(this.label7);
            this.Controls.Add(this.label10);
            this.Controls.Add(this.label14);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.label9);
            this.Controls.Add(this.label13);
            this.Controls.Add(this.label18);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.label8);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.label2);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.Name = "FormPaymentSetting";
            this.Text = "FormPaymentSetting";
            this.Load += new System.EventHandler(this.FormPaymentSetting_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TextBox TBPinPadIPAddress;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.TextBox TBWorldPayActiveXIPHostName;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.TextBox TBWorldPayActiveXSecureDeviceID;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.TextBox TBWorldPayActiveXAuthCode;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.TextBox TBWorldPayActiveXMerchantID;
        private System.Windows.Forms.Label label8;
        private System.Windows.Forms.Label label9;
        private System.Windows.Forms.Label label10;
        private System.Windows.Forms.Label label11;
        private System.Windows.Forms.Label label12;
        private System.Windows.Forms.TextBox TBWorldPayActiveXPinPadIPPort;
        private System.Windows.Forms.TextBox TBWorldPayActiveXIPPort;
        private System.Windows.Forms.TextBox TBWorldPayActiveXUserID;
        private System.Windows.Forms.TextBox TBWorldPayActiveXUserTrace;
        private System.Windows.Forms.TextBox TBWorldPayActiveXOperatorID;
        private System.Windows.Forms.Label label13;
        private System.Windows.Forms.Label label14;
        private System.Windows.Forms.Label label16;
        private System.Windows.Forms.Label label17;
        private System.Windows.Forms.TextBox TBWorldPayActiveXMACAddress;
        private System.Windows.Forms.TextBox TBWorldPayActiveXComPort;
        private System.Windows.Forms.TextBox TBWorldPayActiveXMemo;
        private System.Windows.Forms.TextBox TBWorldPayActiveXTerminalID;
        private System.Windows.Forms.CheckBox CBWorldPayActiveXPromptForManual;
        private System.Windows.Forms.CheckBox CBWorldPayActiveXUseToken;
        private System.Windows.Forms.CheckBox CBWorldPayActiveXPromptGratuity;
        private System.Windows.Forms.CheckBox CBWorldPayActiveXDemandCredit;
        private System.Windows.Forms.CheckBox CBWorldPayActiveXPromptCashBack;
        private System.Windows.Forms.CheckBox CBWorldPayActiveXDemandDebit;
        private System.Windows.Forms.CheckBox CBWorldPayActiveXSuppressAmt;
        private System.Windows.Forms.CheckBox CBWorldPayActiveXAllowPartial;
        private System.Windows.Forms.CheckBox CBWorldPayActiveXPrintBlankTipLine;
        private System.Windows.Forms.CheckBox CBWorldPayActiveXOverride;
        private System.Windows.Forms.CheckBox CBWorldPayActiveXCollectName;
        private System.Windows.Forms.TextBox TBWorldPayActiveXMaxCashBack;
        private System.Windows.Forms.Label label15;
        private System.Windows.Forms.Button btnWorldPayActiveXSubmit;
        private System.Windows.Forms.Button btnWorldPayActiveXCancel;
        private System.Windows.Forms.Label label18;
        private System.Windows.Forms.TextBox TBWorldPayActiveXTranDeviceID;
    }
}
