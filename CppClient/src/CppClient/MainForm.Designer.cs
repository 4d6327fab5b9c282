namespace CppClient
{
	public partial class MainForm
	{
		private void InitializeComponent()
		{
			this.richTextBoxLog = new System.Windows.Forms.RichTextBox();
			this.labelUserName = new System.Windows.Forms.Label();
			this.labelEndPoint = new System.Windows.Forms.Label();
			this.labelAccessKey = new System.Windows.Forms.Label();
			this.buttonLookupFlag = new System.Windows.Forms.Button();
			this.groupBoxLookupFlag = new System.Windows.Forms.GroupBox();
			this.radioButtonSmallFlag = new System.Windows.Forms.RadioButton();
			this.radioButtonLargeFlag = new System.Windows.Forms.RadioButton();
			this.pictureBoxFlag = new System.Windows.Forms.PictureBox();
			this.textBoxLookupFlag = new System.Windows.Forms.TextBox();
			this.buttonLookupCountry = new System.Windows.Forms.Button();
			this.groupBoxLookupCountryCode = new System.Windows.Forms.GroupBox();
			this.textBoxLookupCountry = new System.Windows.Forms.TextBox();
			this.groupBoxLookupCountries = new System.Windows.Forms.GroupBox();
			this.labelLookupCountriesInstructions = new System.Windows.Forms.Label();
			this.textBoxLookupCountries = new System.Windows.Forms.TextBox();
			this.buttonLookupCountries = new System.Windows.Forms.Button();
			this.groupBoxLookupFullInfo = new System.Windows.Forms.GroupBox();
			this.buttonLookupFullInfo = new System.Windows.Forms.Button();
			this.textBoxLookupFullInfo = new System.Windows.Forms.TextBox();
			this.groupBoxGetDBVersions = new System.Windows.Forms.GroupBox();
			this.buttonGetDBVersions = new System.Windows.Forms.Button();
			this.groupBoxLookupFlag.SuspendLayout();
			this.groupBoxLookupCountryCode.SuspendLayout();
			this.groupBoxLookupCountries.SuspendLayout();
			this.groupBoxLookupFullInfo.SuspendLayout();
			this.groupBoxGetDBVersions.SuspendLayout();
			this.SuspendLayout();
			// 
			// richTextBoxLog
			// 
			this.richTextBoxLog.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
				| System.Windows.Forms.AnchorStyles.Left) 
				| System.Windows.Forms.AnchorStyles.Right)));
			this.richTextBoxLog.Location = new System.Drawing.Point(0, 190);
			this.richTextBoxLog.Name = "richTextBoxLog";
			this.richTextBoxLog.Size = new System.Drawing.Size(592, 176);
			this.richTextBoxLog.TabIndex = 0;
			this.richTextBoxLog.Text = "";
			// 
			// labelUserName
			// 
			this.labelUserName.Location = new System.Drawing.Point(8, 32);
			this.labelUserName.Name = "labelUserName";
			this.labelUserName.Size = new System.Drawing.Size(312, 23);
			this.labelUserName.TabIndex = 2;
			this.labelUserName.Text = "Service user name:     ";
			// 
			// labelEndPoint
			// 
			this.labelEndPoint.Location = new System.Drawing.Point(8, 8);
			this.labelEndPoint.Name = "labelEndPoint";
			this.labelEndPoint.Size = new System.Drawing.Size(432, 23);
			this.labelEndPoint.TabIndex = 3;
			this.labelEndPoint.Text = "Service end point:     ";
			// 
			// labelAccessKey
			// 
			this.labelAccessKey.Location = new System.Drawing.Point(8, 56);
			this.labelAccessKey.Name = "labelAccessKey";
			this.labelAccessKey.Size = new System.Drawing.Size(312, 23);
			this.labelAccessKey.TabIndex = 4;
			this.labelAccessKey.Text = "Service access key:   ";
			// 
			// buttonLookupFlag
			// 
			this.buttonLookupFlag.Location = new System.Drawing.Point(8, 16);
			this.buttonLookupFlag.Name = "buttonLookupFlag";
			this.buttonLookupFlag.TabIndex = 6;
			this.buttonLookupFlag.Text = "Search";
			this.buttonLookupFlag.Click += new System.EventHandler(this.buttonLookupFlag_Click);
			// 
			// groupBoxLookupFlag
			// 
			this.groupBoxLookupFlag.Controls.Add(this.radioButtonSmallFlag);
			this.groupBoxLookupFlag.Controls.Add(this.radioButtonLargeFlag);
			this.groupBoxLookupFlag.Controls.Add(this.buttonLookupFlag);
			this.groupBoxLookupFlag.Controls.Add(this.pictureBoxFlag);
			this.groupBoxLookupFlag.Controls.Add(this.textBoxLookupFlag);
			this.groupBoxLookupFlag.Location = new System.Drawing.Point(8, 80);
			this.groupBoxLookupFlag.Name = "groupBoxLookupFlag";
			this.groupBoxLookupFlag.Size = new System.Drawing.Size(448, 48);
			this.groupBoxLookupFlag.TabIndex = 7;
			this.groupBoxLookupFlag.TabStop = false;
			this.groupBoxLookupFlag.Text = "Lookup Flag";
			// 
			// radioButtonSmallFlag
			// 
			this.radioButtonSmallFlag.Location = new System.Drawing.Point(232, 16);
			this.radioButtonSmallFlag.Name = "radioButtonSmallFlag";
			this.radioButtonSmallFlag.Size = new System.Drawing.Size(56, 24);
			this.radioButtonSmallFlag.TabIndex = 8;
			this.radioButtonSmallFlag.Text = "Small";
			// 
			// radioButtonLargeFlag
			// 
			this.radioButtonLargeFlag.Checked = true;
			this.radioButtonLargeFlag.Location = new System.Drawing.Point(304, 16);
			this.radioButtonLargeFlag.Name = "radioButtonLargeFlag";
			this.radioButtonLargeFlag.Size = new System.Drawing.Size(56, 24);
			this.radioButtonLargeFlag.TabIndex = 9;
			this.radioButtonLargeFlag.TabStop = true;
			this.radioButtonLargeFlag.Text = "Large";
			// 
			// pictureBoxFlag
			// 
			this.pictureBoxFlag.Location = new System.Drawing.Point(384, 16);
			this.pictureBoxFlag.Name = "pictureBoxFlag";
			this.pictureBoxFlag.Size = new System.Drawing.Size(40, 24);
			this.pictureBoxFlag.TabIndex = 8;
			this.pictureBoxFlag.TabStop = false;
			// 
			// textBoxLookupFlag
			// 
			this.textBoxLookupFlag.Location = new System.Drawing.Point(96, 16);
			this.textBoxLookupFlag.Name = "textBoxLookupFlag";
			this.textBoxLookupFlag.Size = new System.Drawing.Size(120, 20);
			this.textBoxLookupFlag.TabIndex = 9;
			this.textBoxLookupFlag.Text = "";
			// 
			// buttonLookupCountry
			// 
			this.buttonLookupCountry.Location = new System.Drawing.Point(8, 16);
			this.buttonLookupCountry.Name = "buttonLookupCountry";
			this.buttonLookupCountry.TabIndex = 8;
			this.buttonLookupCountry.Text = "Search";
			this.buttonLookupCountry.Click += new System.EventHandler(this.buttonLookupCountry_Click);
			// 
			// groupBoxLookupCountryCode
			// 
			this.groupBoxLookupCountryCode.Controls.Add(this.textBoxLookupCountry);
			this.groupBoxLookupCountryCode.Controls.Add(this.buttonLookupCountry);
			this.groupBoxLookupCountryCode.Location = new System.Drawing.Point(232, 136);
			this.groupBoxLookupCountryCode.Name = "groupBoxLookupCountryCode";
			this.groupBoxLookupCountryCode.Size = new System.Drawing.Size(224, 48);
			this.groupBoxLookupCountryCode.TabIndex = 9;
			this.groupBoxLookupCountryCode.TabStop = false;
			this.groupBoxLookupCountryCode.Text = "Lookup Country  Code";
			// 
			// textBoxLookupCountry
			// 
			this.textBoxLookupCountry.Location = new System.Drawing.Point(96, 16);
			this.textBoxLookupCountry.Name = "textBoxLookupCountry";
			this.textBoxLookupCountry.Size = new System.Drawing.Size(120, 20);
			this.textBoxLookupCountry.TabIndex = 10;
			this.textBoxLookupCountry.Text = "";
			// 
			// groupBoxLookupCountries
			// 
			this.groupBoxLookupCountries.Controls.Add(this.labelLookupCountriesInstructions);
			this.groupBoxLookupCountries.Controls.Add(this.textBoxLookupCountries);
			this.groupBoxLookupCountries.Controls.Add(this.buttonLookupCountries);
			this.groupBoxLookupCountries.Location = new System.Drawing.Point(456, 8);
			this.groupBoxLookupCountries.Name = "groupBoxLookupCountries";
			this.groupBoxLookupCountries.Size = new System.Drawing.Size(136, 176);
			this.groupBoxLookupCountries.TabIndex = 10;
			this.groupBoxLookupCountries.TabStop = false;
			this.groupBoxLookupCountries.Text = "Lookup Countries";
			// 
			// labelLookupCountriesInstructions
			// 
			this.labelLookupCountriesInstructions.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.labelLookupCountriesInstructions.Location = new System.Drawing.Point(3, 141);
			this.labelLookupCountriesInstructions.Name = "labelLookupCountriesInstructions";
			this.labelLookupCountriesInstructions.Size = new System.Drawing.Size(130, 32);
			this.labelLookupCountriesInstructions.TabIndex = 11;
			this.labelLookupCountriesInstructions.Text = "Enter IP addresses one per line.";
			// 
			// textBoxLookupCountries
			// 
			this.textBoxLookupCountries.Location = new System.Drawing.Point(8, 48);
			this.textBoxLookupCountries.Multiline = true;
			this.textBoxLookupCountries.Name = "textBoxLookupCountries";
			this.textBoxLookupCountries.Size = new System.Drawing.Size(120, 88);
			this.textBoxLookupCountries.TabIndex = 10;
			this.textBoxLookupCountries.Text = "";
			// 
			// buttonLookupCountries
			// 
			this.buttonLookupCountries.Location = new System.Drawing.Point(8, 16);
			this.buttonLookupCountries.Name = "buttonLookupCountries";
			this.buttonLookupCountries.TabIndex = 9;
			this.buttonLookupCountries.Text = "Search";
			this.buttonLookupCountries.Click += new System.EventHandler(this.buttonLookupCountries_Click);
			// 
			// groupBoxLookupFullInfo
			// 
			this.groupBoxLookupFullInfo.Controls.Add(this.buttonLookupFullInfo);
			this.groupBoxLookupFullInfo.Controls.Add(this.textBoxLookupFullInfo);
			this.groupBoxLookupFullInfo.Location = new System.Drawing.Point(8, 136);
			this.groupBoxLookupFullInfo.Name = "groupBoxLookupFullInfo";
			this.groupBoxLookupFullInfo.Size = new System.Drawing.Size(224, 48);
			this.groupBoxLookupFullInfo.TabIndex = 11;
			this.groupBoxLookupFullInfo.TabStop = false;
			this.groupBoxLookupFullInfo.Text = "Lookup Full Info";
			// 
			// buttonLookupFullInfo
			// 
			this.buttonLookupFullInfo.Location = new System.Drawing.Point(8, 16);
			this.buttonLookupFullInfo.Name = "buttonLookupFullInfo";
			this.buttonLookupFullInfo.TabIndex = 12;
			this.buttonLookupFullInfo.Text = "Search";
			this.buttonLookupFullInfo.Click += new System.EventHandler(this.buttonLookupFullInfo_Click);
			// 
			// textBoxLookupFullInfo
			// 
			this.textBoxLookupFullInfo.Location = new System.Drawing.Point(96, 16);
			this.textBoxLookupFullInfo.Name = "textBoxLookupFullInfo";
			this.textBoxLookupFullInfo.Size = new System.Drawing.Size(120, 20);
			this.textBoxLookupFullInfo.TabIndex = 11;
			this.textBoxLookupFullInfo.Text = "";
			// 
			// groupBoxGetDBVersions
			// 
			this.groupBoxGetDBVersions.Controls.Add(this.buttonGetDBVersions);
			this.groupBoxGetDBVersions.Location = new System.Drawing.Point(344, 32);
			this.groupBoxGetDBVersions.Name = "groupBoxGetDBVersions";
			this.groupBoxGetDBVersions.Size = new System.Drawing.Size(112, 48);
			this.groupBoxGetDBVersions.TabIndex = 12;
			this.groupBoxGetDBVersions.TabStop = false;
			this.groupBoxGetDBVersions.Text = "Get DB Versions";
			// 
			// buttonGetDBVersions
			// 
			this.buttonGetDBVersions.Location = new System.Drawing.Point(8, 16);
			this.buttonGetDBVersions.Name = "buttonGetDBVersions";
			this.buttonGetDBVersions.TabIndex = 13;
			this.buttonGetDBVersions.Text = "Search";
			this.buttonGetDBVersions.Click += new System.EventHandler(this.buttonGetDBVersions_Click);
			// 
			// MainForm
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.ClientSize = new System.Drawing.Size(592, 366);
			this.Controls.Add(this.groupBoxGetDBVersions);
			this.Controls.Add(this.groupBoxLookupFullInfo);
			this.Controls.Add(this.groupBoxLookupCountries);
			this.Controls.Add(this.groupBoxLookupCountryCode);
			this.Controls.Add(this.groupBoxLookupFlag);
			this.Controls.Add(this.labelAccessKey);
			this.Controls.Add(this.labelEndPoint);
			this.Controls.Add(this.labelUserName);
			this.Controls.Add(this.richTextBoxLog);
			this.Name = "MainForm";
			this.Text = "Jalbevo WhereIs Sample Client";
			this.groupBoxLookupFlag.ResumeLayout(false);
			this.groupBoxLookupCountryCode.ResumeLayout(false);
			this.groupBoxLookupCountries.ResumeLayout(false);
			this.groupBoxLookupFullInfo.ResumeLayout(false);
			this.groupBoxGetDBVersions.ResumeLayout(false);
			this.ResumeLayout(false);

		}
	}
}
