/*
 * A Windows Forms client that sends lookups to a remote service through WhereIsProxy and writes
 * each result or error into a scrolling log box. The constructor builds the controls, then
 * LoadDefaults sets the endpoint, user name and key, and these are appended to the header labels.
 * Each Search button has its own handler; most of them read their own text box. Each handler calls
 * the service through the Service property, logs the reply, and catches any exception to log its
 * message. All output goes through AppendLogText, which moves the update to the UI thread when
 * needed.
 */
using System;
using System.Text;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;

using Jalbevo.WebServices.WhereIs;

namespace Jalbevo.WebServices.CSharpClient
{
    public class MainForm : System.Windows.Forms.Form
    {
        /// <summary>
        /// Endpoint, user name and access key, read by Service on every access. They are set only
        /// in LoadDefaults.
        /// </summary>
        string _url;
        string _userName;
        string _accessKey;

        private System.Windows.Forms.RichTextBox richTextBoxLog;
        private System.Windows.Forms.Label labelUserName;
        private System.Windows.Forms.Label labelEndPoint;
        private System.Windows.Forms.Label labelAccessKey;
        private System.Windows.Forms.GroupBox groupBoxLookupFlag;
        private System.Windows.Forms.RadioButton radioButtonSmallFlag;
        private System.Windows.Forms.RadioButton radioButtonLargeFlag;
        private System.Windows.Forms.Button buttonLookupFlag;
        private System.Windows.Forms.PictureBox pictureBoxFlag;
        private System.Windows.Forms.Button buttonLookupCountry;
        private System.Windows.Forms.GroupBox groupBoxLookupCountryCode;
        private System.Windows.Forms.GroupBox groupBoxLookupCountries;
        private System.Windows.Forms.TextBox textBoxLookupCountries;
        private System.Windows.Forms.GroupBox groupBoxLookupFullInfo;
        private System.Windows.Forms.TextBox textBoxLookupCountry;
        private System.Windows.Forms.Button buttonLookupCountries;
        private System.Windows.Forms.Button buttonLookupFullInfo;
        private System.Windows.Forms.TextBox textBoxLookupFullInfo;
        private System.Windows.Forms.Label labelLookupCountriesInstructions;
        private System.Windows.Forms.GroupBox groupBoxGetDBVersions;
        private System.Windows.Forms.TextBox textBoxLookupFlag;
        private System.Windows.Forms.Button buttonGetDBVersions;

        /// <summary>
        /// The constructor runs this after InitializeComponent. Until it runs, all three fields are
        /// null, and Service would pass nulls to the proxy.
        /// </summary>
        protected void LoadDefaults()
        {
            _url = "http://webservices.example/WhereIs/WhereIs.asmx";
            _userName = "test";
            _accessKey = "YOUR_ACCESS_KEY";
        }

        /// <summary>
        /// Each access builds a new proxy from the current user name and key, so one handler that
        /// reads Service several times uses several proxies.
        /// </summary>
        private WhereIsProxy Service
        {
            get
            {
                return new WhereIsProxy(_userName, _accessKey, _url);
            }
        }

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.Container components = null;

        /// <summary>
        /// CTOR
        /// </summary>
        public MainForm ()
        {
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
        
            //
            //*** Additional data initialization
            //
            LoadDefaults();

            // This must follow InitializeComponent, because the labels only exist after it.
            // Appending keeps the captions set there.
            labelAccessKey.Text += _accessKey;
            labelEndPoint.Text += _url;
            labelUserName.Text += _userName;
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">True if IDisposable needs to be disposed of</param>
        protected override void Dispose( bool disposing )
        {
            // Managed components are released only on an explicit Dispose, not from the finalizer.
            if( disposing )
            {
                // The shown code never assigns components, so it stays null here and only
                // base.Dispose does any work.
                if ( components != null )
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        /// <summary>
        /// Description for InitializeComponent.
        /// </summary>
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

        /// 
        /// The main entry point for the application.
        /// 
        [STAThread]
        static void Main() 
        {
            // Application.Run shows the form and runs its message loop on this STA thread until
            // the form closes. The click handlers run on that thread.
            Application.Run(new MainForm());
        }

        /// <summary>
        /// Matches AppendLogText's signature, so that method can be handed to Invoke and called
        /// again on the UI thread.
        /// </summary>
        private delegate void SetRichTextCallback(string text);
        private void AppendLogText(string text)
        {
            // Handlers may run off the UI thread, so the call is re-posted through Invoke, which
            // blocks the caller until the control has been updated on its owning thread.
            if (richTextBoxLog.InvokeRequired)
            {
                SetRichTextCallback d = new SetRichTextCallback (AppendLogText);
                this.Invoke(d, new object[] { text });
            }
            else
            {
                // Assigning Text rewrites the whole log on each call, so each append costs more as
                // the log grows.
                richTextBoxLog.Text += text + System.Environment.NewLine;
                richTextBoxLog.Focus();
                // Putting the caret after the last character and scrolling to it keeps the newest
                // entry in view. This needs the focus set just before.
                richTextBoxLog.SelectionStart = richTextBoxLog.Text.Length;
                richTextBoxLog.SelectionLength = 0;
                richTextBoxLog.ScrollToCaret();
            }
        }

        private void buttonGetDBVersions_Click(object sender, EventArgs e)
        {
            // This is logged before the try, so the header appears even when the call fails.
            AppendLogText("List all available databases");

            try
            {
                // If the call returned null, reading Length would throw, and the catch below would
                // log the message.
                DBVersion[] versions = Service.GetAvailableDBVersions();
                
                // An empty array gets an explicit message, because the loop below would log
                // nothing.
                if (versions.Length == 0)
                {
                    AppendLogText("There are no available databases");
                }
                
                // Each line reads "id, date", with the date in the current culture's long format.
                // A non-empty list gets no extra summary line.
                foreach(DBVersion version in versions)
                {
                    AppendLogText(String.Format("{0}, {1}", version.id, 
                        version.downloadDate.ToLongDateString()));
                }
            }
            catch(Exception ex)
            {
                // Only the message is logged, not the exception type or the stack trace.
                AppendLogText(ex.Message);
            }
        }

        /// <summary>
        /// Unlike the other handlers, this one logs no header line before the call.
        /// </summary>
        private void buttonLookupFlag_Click(object sender, EventArgs e)
        {
            try
            {
                // The code is resolved once and shared by the URL and image lookups. Both branches
                // must pass the same size to keep them matching.
                string countryCode = Service.LookupCountry(textBoxLookupFlag.Text.Trim());
                string flagUrl;
                // The old image is kept here so it can be released once the new one is shown.
                Image previous = pictureBoxFlag.Image;

                // Small is used whenever Large isn't checked. The designer checks Large at start.
                if (radioButtonLargeFlag.Checked)
                {
                    flagUrl = Service.LookupFlag(FlagSize.Large_25x15, countryCode);
                    pictureBoxFlag.Image = Service.LookupFlagImage(FlagSize.Large_25x15, countryCode);
                }
                else
                {
                    flagUrl = Service.LookupFlag(FlagSize.Small_18x12, countryCode);
                    pictureBoxFlag.Image = Service.LookupFlagImage(FlagSize.Small_18x12, countryCode);
                }
                // The old image is disposed only after the replacement is assigned, so the picture
                // box never holds a disposed image. If any call above throws, this line is skipped
                // and the old flag stays on screen.
                if (previous != null) previous.Dispose();
                
                // The URL is logged only after both the URL lookup and the image lookup have
                // succeeded.
                AppendLogText("Flag URL: " + flagUrl);
            }
            catch(Exception ex)
            {
                AppendLogText(ex.Message);
            }
        }

        private void buttonLookupFullInfo_Click(object sender, EventArgs e)
        {
            AppendLogText("Lookup full info");

            try
            {
                // If the call returned null, the first field access would throw, and the catch
                // would log the message.
                FullInfo info = Service.LookupFullInfo(textBoxLookupFullInfo.Text.Trim());

                StringBuilder sb = new StringBuilder();
                
                // A null field concatenates as empty text, so the label is still printed.
                sb.Append("Country code: " + info.countryCode + System.Environment.NewLine);
                sb.Append("Country name: " + info.countryName + System.Environment.NewLine);
                sb.Append("Region code: " + info.regionCode + System.Environment.NewLine);
                sb.Append("Region name: " + info.regionName + System.Environment.NewLine);
                sb.Append("City: " + info.city + System.Environment.NewLine);
                sb.Append("Postal code: " + info.postalCode + System.Environment.NewLine);
                sb.Append("DMA code: " + info.dmaCode + System.Environment.NewLine);
                sb.Append("Area code: " + info.areaCode + System.Environment.NewLine);
                sb.Append("Latitude: " + info.latitude + System.Environment.NewLine);
                sb.Append("Longitude: " + info.longitude + System.Environment.NewLine);

                // The built text already ends in a newline and AppendLogText adds one more, which
                // leaves a blank line after the block.
                AppendLogText(sb.ToString());
            }
            catch(Exception ex)
            {
                AppendLogText(ex.Message);
            }
        }

        private void buttonLookupCountry_Click(object sender, EventArgs e)
        {
            AppendLogText("Lookup Country Code");

            try
            {
                // The code is logged bare, on its own line under the header, with nothing to show
                // which address it belongs to.
                AppendLogText(Service.LookupCountry(textBoxLookupCountry.Text.Trim()));
            }
            catch(Exception ex)
            {
                AppendLogText(ex.Message);
            }
        }

        private void buttonLookupCountries_Click(object sender, EventArgs e)
        {
            AppendLogText("Lookup Country Code");

            try
            {
                // Lines are sent as typed, untrimmed. Blank lines, such as the one after a
                // trailing newline, are sent too.
                string[] IPs = textBoxLookupCountries.Lines;
                string[] reply = Service.LookupCountries(IPs);

                StringBuilder sb = new StringBuilder();

                // Replies are paired with input lines by index. A reply longer than the input
                // throws, and the catch below logs it.
                for (int i=0; i<reply.Length; i++)
                {
                    // For input lines a and b and a reply of X and Y, this builds "a = X" and then
                    // "b = Y", each ending in a newline. Lines is read again here instead of using
                    // IPs, and the text doesn't change during the loop, so the values are the
                    // same.
                    sb.Append(textBoxLookupCountries.Lines[i] + " = " + reply[i] +
                        System.Environment.NewLine);
                }
                // The built text already ends in a newline, and AppendLogText adds another, so a
                // blank line separates entries.
                AppendLogText(sb.ToString());
            }
            catch(Exception ex)
            {
                AppendLogText(ex.Message);
            }
        }
    }
}
