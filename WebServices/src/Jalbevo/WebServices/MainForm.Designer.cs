namespace Jalbevo.WebServices {
	partial class MainForm {
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		/// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
		protected override void Dispose(bool disposing) {
			if (disposing && (components != null)) {
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent() {
            this.maskedTextBoxIPAddress = new System.Windows.Forms.MaskedTextBox();
            this.richTextBoxLog = new System.Windows.Forms.RichTextBox();
            this.labelEndPoint = new System.Windows.Forms.Label();
            this.labelUserName = new System.Windows.Forms.Label();
            this.labelAccessKey = new System.Windows.Forms.Label();
            this.groupBoxOperation = new System.Windows.Forms.GroupBox();
            this.radioButtonLookUpCountyCode = new System.Windows.Forms.RadioButton();
            this.radioButtonLookupCountryFlag = new System.Windows.Forms.RadioButton();
            this.radioButtonLookupFullInformation = new System.Windows.Forms.RadioButton();
            this.radioButtonLookupCountryCodes = new System.Windows.Forms.RadioButton();
            this.radioButtonGetAvailableDBVersions = new System.Windows.Forms.RadioButton();
            this.groupBoxInformation = new System.Windows.Forms.GroupBox();
            this.labelIP = new System.Windows.Forms.Label();
            this.buttonSearch = new System.Windows.Forms.Button();
            this.buttonAddIP = new System.Windows.Forms.Button();
            this.listViewIPAddresses = new System.Windows.Forms.ListView();
            this.radioButtonSmallFlag = new System.Windows.Forms.RadioButton();
            this.radioButtonLargeFlag = new System.Windows.Forms.RadioButton();
            this.pictureBoxFlag = new System.Windows.Forms.PictureBox();
            this.groupBoxOperation.SuspendLayout();
            this.groupBoxInformation.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxFlag)).BeginInit();
            this.SuspendLayout();
            // 
            // maskedTextBoxIPAddress
            // 
            this.maskedTextBoxIPAddress.Location = new System.Drawing.Point(47, 19);
            this.maskedTextBoxIPAddress.Mask = "000.000.000.000";
            this.maskedTextBoxIPAddress.Name = "maskedTextBoxIPAddress";
            this.maskedTextBoxIPAddress.Size = new System.Drawing.Size(100, 20);
            this.maskedTextBoxIPAddress.TabIndex = 0;
            // 
            // richTextBoxLog
            // 
            this.richTextBoxLog.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.richTextBoxLog.Location = new System.Drawing.Point(0, 192);
            this.richTextBoxLog.Name = "richTextBoxLog";
            this.richTextBoxLog.Size = new System.Drawing.Size(592, 174);
            this.richTextBoxLog.TabIndex = 1;
            this.richTextBoxLog.Text = "";
            // 
            // labelEndPoint
            // 
            this.labelEndPoint.AutoSize = true;
            this.labelEndPoint.Location = new System.Drawing.Point(12, 9);
            this.labelEndPoint.Name = "labelEndPoint";
            this.labelEndPoint.Size = new System.Drawing.Size(108, 13);
            this.labelEndPoint.TabIndex = 2;
            this.labelEndPoint.Text = "Service end point:     ";
            // 
            // labelUserName
            // 
            this.labelUserName.AutoSize = true;
            this.labelUserName.Location = new System.Drawing.Point(12, 22);
            this.labelUserName.Name = "labelUserName";
            this.labelUserName.Size = new System.Drawing.Size(110, 13);
            this.labelUserName.TabIndex = 3;
            this.labelUserName.Text = "Service user name:    ";
            // 
            // labelAccessKey
            // 
            this.labelAccessKey.AutoSize = true;
            this.labelAccessKey.Location = new System.Drawing.Point(12, 35);
            this.labelAccessKey.Name = "labelAccessKey";
            this.labelAccessKey.Size = new System.Drawing.Size(109, 13);
            this.labelAccessKey.TabIndex = 4;
            this.labelAccessKey.Text = "Service access key:  ";
            // 
            // groupBoxOperation
            // 
            this.groupBoxOperation.Controls.Add(this.radioButtonGetAvailableDBVersions);
            this.groupBoxOperation.Controls.Add(this.radioButtonLookupCountryCodes);
            this.groupBoxOperation.Controls.Add(this.radioButtonLookupFullInformation);
            this.groupBoxOperation.Controls.Add(this.radioButtonLookupCountryFlag);
            this.groupBoxOperation.Controls.Add(this.radioButtonLookUpCountyCode);
            this.groupBoxOperation.Location = new System.Drawing.Point(12, 51);
            this.groupBoxOperation.Name = "groupBoxOperation";
            this.groupBoxOperation.Size = new System.Drawing.Size(162, 137);
            this.groupBoxOperation.TabIndex = 5;
            this.groupBoxOperation.TabStop = false;
            this.groupBoxOperation.Text = "Operation";
            // 
            // radioButtonLookUpCountyCode
            // 
            this.radioButtonLookUpCountyCode.AutoSize = true;
            this.radioButtonLookUpCountyCode.Checked = true;
            this.radioButtonLookUpCountyCode.Location = new System.Drawing.Point(6, 19);
            this.radioButtonLookUpCountyCode.Name = "radioButtonLookUpCountyCode";
            this.radioButtonLookUpCountyCode.Size = new System.Drawing.Size(128, 17);
            this.radioButtonLookUpCountyCode.TabIndex = 6;
            this.radioButtonLookUpCountyCode.TabStop = true;
            this.radioButtonLookUpCountyCode.Text = "Lookup Country Code";
            this.radioButtonLookUpCountyCode.UseVisualStyleBackColor = true;
            this.radioButtonLookUpCountyCode.CheckedChanged += new System.EventHandler(this.radioButtonLookUpCountyCode_CheckedChanged);
            // 
            // radioButtonLookupCountryFlag
            // 
            this.radioButtonLookupCountryFlag.AutoSize = true;
            this.radioButtonLookupCountryFlag.Location = new System.Drawing.Point(6, 42);
            this.radioButtonLookupCountryFlag.Name = "radioButtonLookupCountryFlag";
            this.radioButtonLookupCountryFlag.Size = new System.Drawing.Size(123, 17);
            this.radioButtonLookupCountryFlag.TabIndex = 7;
            this.radioButtonLookupCountryFlag.Text = "Lookup Country Flag";
            this.radioButtonLookupCountryFlag.UseVisualStyleBackColor = true;
            this.radioButtonLookupCountryFlag.CheckedChanged += new System.EventHandler(this.radioButtonLookupCountryFlag_CheckedChanged);
            // 
            // radioButtonLookupFullInformation
            // 
            this.radioButtonLookupFullInformation.AutoSize = true;
            this.radioButtonLookupFullInformation.Location = new System.Drawing.Point(6, 65);
            this.radioButtonLookupFullInformation.Name = "radioButtonLookupFullInformation";
            this.radioButtonLookupFullInformation.Size = new System.Drawing.Size(135, 17);
            this.radioButtonLookupFullInformation.TabIndex = 8;
            this.radioButtonLookupFullInformation.Text = "Lookup Full Information";
            this.radioButtonLookupFullInformation.UseVisualStyleBackColor = true;
            this.radioButtonLookupFullInformation.CheckedChanged += new System.EventHandler(this.radioButtonLookupFullInformation_CheckedChanged);
            // 
            // radioButtonLookupCountryCodes
            // 
            this.radioButtonLookupCountryCodes.AutoSize = true;
            this.radioButtonLookupCountryCodes.Location = new System.Drawing.Point(6, 88);
            this.radioButtonLookupCountryCodes.Name = "radioButtonLookupCountryCodes";
            this.radioButtonLookupCountryCodes.Size = new System.Drawing.Size(133, 17);
            this.radioButtonLookupCountryCodes.TabIndex = 9;
            this.radioButtonLookupCountryCodes.Text = "Lookup Country Code&s";
            this.radioButtonLookupCountryCodes.UseVisualStyleBackColor = true;
            this.radioButtonLookupCountryCodes.CheckedChanged += new System.EventHandler(this.radioButtonLookupCountryCodes_CheckedChanged);
            // 
            // radioButtonGetAvailableDBVersions
            // 
            this.radioButtonGetAvailableDBVersions.AutoSize = true;
            this.radioButtonGetAvailableDBVersions.Location = new System.Drawing.Point(6, 111);
            this.radioButtonGetAvailableDBVersions.Name = "radioButtonGetAvailableDBVersions";
            this.radioButtonGetAvailableDBVersions.Size = new System.Drawing.Size(149, 17);
            this.radioButtonGetAvailableDBVersions.TabIndex = 10;
            this.radioButtonGetAvailableDBVersions.Text = "Get Available DB Versions";
            this.radioButtonGetAvailableDBVersions.UseVisualStyleBackColor = true;
            this.radioButtonGetAvailableDBVersions.CheckedChanged += new System.EventHandler(this.radioButtonGetAvailableDBVersions_CheckedChanged);
            // 
            // groupBoxInformation
            // 
            this.groupBoxInformation.Controls.Add(this.pictureBoxFlag);
            this.groupBoxInformation.Controls.Add(this.radioButtonLargeFlag);
            this.groupBoxInformation.Controls.Add(this.radioButtonSmallFlag);
            this.groupBoxInformation.Controls.Add(this.listViewIPAddresses);
            this.groupBoxInformation.Controls.Add(this.buttonAddIP);
            this.groupBoxInformation.Controls.Add(this.labelIP);
            this.groupBoxInformation.Controls.Add(this.maskedTextBoxIPAddress);
            this.groupBoxInformation.Location = new System.Drawing.Point(180, 51);
            this.groupBoxInformation.Name = "groupBoxInformation";
            this.groupBoxInformation.Size = new System.Drawing.Size(236, 138);
            this.groupBoxInformation.TabIndex = 6;
            this.groupBoxInformation.TabStop = false;
            this.groupBoxInformation.Text = "Information";
            // 
            // labelIP
            // 
            this.labelIP.AutoSize = true;
            this.labelIP.Location = new System.Drawing.Point(6, 22);
            this.labelIP.Name = "labelIP";
            this.labelIP.Size = new System.Drawing.Size(20, 13);
            this.labelIP.TabIndex = 1;
            this.labelIP.Text = "IP:";
            // 
            // buttonSearch
            // 
            this.buttonSearch.Location = new System.Drawing.Point(422, 68);
            this.buttonSearch.Name = "buttonSearch";
            this.buttonSearch.Size = new System.Drawing.Size(75, 23);
            this.buttonSearch.TabIndex = 7;
            this.buttonSearch.Text = "Search";
            this.buttonSearch.UseVisualStyleBackColor = true;
            this.buttonSearch.Click += new System.EventHandler(this.buttonSearch_Click);
            // 
            // buttonAddIP
            // 
            this.buttonAddIP.Location = new System.Drawing.Point(153, 17);
            this.buttonAddIP.Name = "buttonAddIP";
            this.buttonAddIP.Size = new System.Drawing.Size(75, 23);
            this.buttonAddIP.TabIndex = 2;
            this.buttonAddIP.Text = "Add";
            this.buttonAddIP.UseVisualStyleBackColor = true;
            this.buttonAddIP.Visible = false;
            this.buttonAddIP.Click += new System.EventHandler(this.buttonAddIP_Click);
            // 
            // listViewIPAddresses
            // 
            this.listViewIPAddresses.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.listViewIPAddresses.Location = new System.Drawing.Point(9, 45);
            this.listViewIPAddresses.Name = "listViewIPAddresses";
            this.listViewIPAddresses.Size = new System.Drawing.Size(219, 90);
            this.listViewIPAddresses.TabIndex = 3;
            this.listViewIPAddresses.UseCompatibleStateImageBehavior = false;
            this.listViewIPAddresses.Visible = false;
            // 
            // radioButtonSmallFlag
            // 
            this.radioButtonSmallFlag.AutoSize = true;
            this.radioButtonSmallFlag.Location = new System.Drawing.Point(6, 45);
            this.radioButtonSmallFlag.Name = "radioButtonSmallFlag";
            this.radioButtonSmallFlag.Size = new System.Drawing.Size(50, 17);
            this.radioButtonSmallFlag.TabIndex = 4;
            this.radioButtonSmallFlag.Text = "Small";
            this.radioButtonSmallFlag.UseVisualStyleBackColor = true;
            this.radioButtonSmallFlag.Visible = false;
            // 
            // radioButtonLargeFlag
            // 
            this.radioButtonLargeFlag.AutoSize = true;
            this.radioButtonLargeFlag.Checked = true;
            this.radioButtonLargeFlag.Location = new System.Drawing.Point(62, 45);
            this.radioButtonLargeFlag.Name = "radioButtonLargeFlag";
            this.radioButtonLargeFlag.Size = new System.Drawing.Size(52, 17);
            this.radioButtonLargeFlag.TabIndex = 5;
            this.radioButtonLargeFlag.TabStop = true;
            this.radioButtonLargeFlag.Text = "Large";
            this.radioButtonLargeFlag.UseVisualStyleBackColor = true;
            this.radioButtonLargeFlag.Visible = false;
            // 
            // pictureBoxFlag
            // 
            this.pictureBoxFlag.Location = new System.Drawing.Point(111, 45);
            this.pictureBoxFlag.Name = "pictureBoxFlag";
            this.pictureBoxFlag.Size = new System.Drawing.Size(36, 17);
            this.pictureBoxFlag.TabIndex = 8;
            this.pictureBoxFlag.TabStop = false;
            this.pictureBoxFlag.Visible = false;
            // 
            // MainForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(592, 366);
            this.Controls.Add(this.buttonSearch);
            this.Controls.Add(this.groupBoxInformation);
            this.Controls.Add(this.groupBoxOperation);
            this.Controls.Add(this.labelAccessKey);
            this.Controls.Add(this.labelUserName);
            this.Controls.Add(this.labelEndPoint);
            this.Controls.Add(this.richTextBoxLog);
            this.Name = "MainForm";
            this.Text = "Jalbevo WhereIs Sample Client";
            this.groupBoxOperation.ResumeLayout(false);
            this.groupBoxOperation.PerformLayout();
            this.groupBoxInformation.ResumeLayout(false);
            this.groupBoxInformation.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.pictureBoxFlag)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

		}
		#endregion

		private System.Windows.Forms.MaskedTextBox maskedTextBoxIPAddress;
		private System.Windows.Forms.RichTextBox richTextBoxLog;
		private System.Windows.Forms.Label labelEndPoint;
		private System.Windows.Forms.Label labelUserName;
		private System.Windows.Forms.Label labelAccessKey;
		private System.Windows.Forms.GroupBox groupBoxOperation;
		private System.Windows.Forms.RadioButton radioButtonLookupCountryCodes;
		private System.Windows.Forms.RadioButton radioButtonLookupFullInformation;
		private System.Windows.Forms.RadioButton radioButtonLookupCountryFlag;
		private System.Windows.Forms.RadioButton radioButtonLookUpCountyCode;
		private System.Windows.Forms.RadioButton radioButtonGetAvailableDBVersions;
		private System.Windows.Forms.GroupBox groupBoxInformation;
		private System.Windows.Forms.Label labelIP;
		private System.Windows.Forms.Button buttonAddIP;
		private System.Windows.Forms.Button buttonSearch;
		private System.Windows.Forms.ListView listViewIPAddresses;
		private System.Windows.Forms.RadioButton radioButtonLargeFlag;
		private System.Windows.Forms.RadioButton radioButtonSmallFlag;
		private System.Windows.Forms.PictureBox pictureBoxFlag;
	}
}
