using System;
using System.Collections.Generic;
using System.Drawing;
using System.Text;
using System.Windows.Forms;

namespace Jalbevo.WebServices {
	public partial class MainForm : Form {
		// thread-safe text callback
		delegate void SetRichTextCallback(string text);

		// type of service invocation
		enum Operation { Country, Countries, Flag, DBVersions, FullInfo }

		// service settings
		private string _url;
		private string _userName;
		private string _accessKey;

		// selected operation
		private Operation _operation;

		// inititalize form and defualt values
		public MainForm() {
			// LoadDefaults resizes a designer control, so it has to run after InitializeComponent.
			InitializeComponent();
			LoadDefaults();

			// fill string values
			labelAccessKey.Text += _accessKey;
			// The label texts end in spaces, which pad the value appended here.
			labelEndPoint.Text += _url;
			labelUserName.Text += _userName;
		}

		#region Private Methods

		// fill in default values
		private void LoadDefaults() {
			_url = @"http://webservices.example/WhereIs/WhereIs.asmx";
			_userName = @"test";
			_accessKey = @"YOUR_ACCESS_KEY";
			// The designer leaves this box at its widest size and checks the country-code option
			// without running its handler. So the box is shrunk here, and _operation relies on
			// Country being the first enum value.
			groupBoxInformation.Size = new System.Drawing.Size(156, 48);
		}

		// create and return service object
		private WhereIs.WhereIsProxy Service {
			get {
				// Each access builds a new proxy, so one flag lookup creates three of them.
				return new WhereIs.WhereIsProxy(_userName, _accessKey, _url);
			}
		}

		// get list of available databases
		private void GetDBVersions() {
			AppendLogText(@"List all available databases");
			try {
				// make call
				WhereIs.DBVersion[] versions = Service.GetAvailableDBVersions();

				// append to the screen all available versions
				if (versions.Length == 0) {
					AppendLogText(@"There are no available databases");
				}
				else {
					foreach (WhereIs.DBVersion version in versions) {
						// The date is written in the current culture's long format.
						AppendLogText(string.Format(@"{0}, {1}, {2}", version.id, version.info, version.downloadDate.ToLongDateString()));
					}
				}
			}
			catch (Exception ex) {
				// display error
				AppendLogText(ex.Message);
			}
		}

		// get flag
		private void LookupFlag() {
			try {
				// we have to call LookupCountry first, because we need country code in return call
				string countryCode = Service.LookupCountry(maskedTextBoxIPAddress.Text.Trim());

				// large size
				string url;
				// the flag shown so far is released once the new one replaces it
				Image previous = pictureBoxFlag.Image;
				// Large is checked in the designer, so one of the two sizes is always chosen.
				if (radioButtonLargeFlag.Checked) {
					// lookup URL
					url = Service.LookupFlag(WhereIs.FlagSize.Large_25x15, countryCode);

					// lookup file
					pictureBoxFlag.Image = Service.LookupFlagImage(WhereIs.FlagSize.Large_25x15, countryCode);
				}
				else { 
					// small size
					url = Service.LookupFlag(WhereIs.FlagSize.Small_18x12, countryCode);

					// lookup file
					pictureBoxFlag.Image = Service.LookupFlagImage(WhereIs.FlagSize.Small_18x12, countryCode);
				}
				if (previous != null) previous.Dispose();

				// display
				AppendLogText("Flag URL: " + url);
			}
			catch (Exception ex) {
				// display error
				AppendLogText(ex.Message);
			}
		}

		// get complete information
		private void LookupFullInfo() {
			AppendLogText(@"Lookup full info");
			try {
				// make call
				WhereIs.FullInfo info = Service.LookupFullInfo(maskedTextBoxIPAddress.Text.Trim());

				// append country
				StringBuilder builder = new StringBuilder();
				// A null member concatenates as empty text, leaving just the label.
				builder.Append("Country code: " + info.countryCode + Environment.NewLine);
				builder.Append("Country name: " + info.countryName + Environment.NewLine);
				builder.Append("Region code: " + info.regionCode + Environment.NewLine);
				builder.Append("Region name: " + info.regionName + Environment.NewLine);
				builder.Append(@"City: " + info.city + Environment.NewLine);
				builder.Append(@"Postal code: " + info.postalCode + Environment.NewLine);
				builder.Append(@"DMA code: " + info.dmaCode + Environment.NewLine);
				builder.Append(@"Area code: " + info.areaCode + Environment.NewLine);
				builder.Append(@"Latitude: " + info.latitude + Environment.NewLine);
				builder.Append(@"Longitude: " + info.longitude + Environment.NewLine);

				// display result
				AppendLogText(builder.ToString());
			}
			catch (Exception ex) {
				// display error
				AppendLogText(ex.Message);
			}
		}

		// lookup country code for IP
		private void LookupCountry() {
			AppendLogText(@"Lookup Country Code");
			try {
				// make call
				string countryCode = Service.LookupCountry(maskedTextBoxIPAddress.Text.Trim());

				// display result
				AppendLogText(countryCode);
			}
			catch (Exception ex) {
				// display error
				AppendLogText(ex.Message);
			}
		}

		// lookup country codes for listed IPs
		private void LookupCountries() {
			AppendLogText(@"Lookup Country Codes");
			try {
				// create IP string array
				string[] ipCollection = new string[listViewIPAddresses.Items.Count];
				// An empty list sends an empty array to the service.
				for (int i = 0; i < ipCollection.Length; i++) {
					ipCollection[i] = listViewIPAddresses.Items[i].Text;
				}

				// make call
				string[] countryCodes = Service.LookupCountries(ipCollection);

				// create a report
				StringBuilder builder = new StringBuilder();
				// Codes are paired with addresses by index, so this relies on the service
				// answering in request order. An extra code throws here, and the catch logs it.
				for (int i = 0; i < countryCodes.Length; i++) {
					builder.Append(ipCollection[i] + " = " + countryCodes[i] + Environment.NewLine);
				}

				// display result
				AppendLogText(builder.ToString());
			}
			catch (Exception ex) {
				// display error
				AppendLogText(ex.Message);
			}
		}

		// thread safe text appender
		private void AppendLogText(string text) {
			// Called from another thread, the append is sent to the UI thread, and Invoke waits
			// for it.
			if (richTextBoxLog.InvokeRequired) {
				SetRichTextCallback d = new SetRichTextCallback(AppendLogText);
				Invoke(d, new object[] { text });
			}
			else {
				// The whole text is rewritten, then the caret is moved to the end so the newest
				// line scrolls into view.
				richTextBoxLog.Text = richTextBoxLog.Text + text + Environment.NewLine;
				// Set the focus back to the TextBox
				richTextBoxLog.Focus();
				// Set the cursor to the end of the text within the TextBox
				richTextBoxLog.SelectionStart = richTextBoxLog.Text.Length;
				// Reset selection to allow continued typing in the window
				richTextBoxLog.SelectionLength = 0;
				// Scroll the TextBox to the end
				richTextBoxLog.ScrollToCaret();
			}
		}

		#endregion

		#region Radio Buttons

		// lookup country
		private void radioButtonLookUpCountyCode_CheckedChanged(object sender, EventArgs e) {
			if (radioButtonLookUpCountyCode.Checked) {
				// remember operation
				_operation = Operation.Country;

				// change screen size and obscure controls
				groupBoxInformation.Size = new System.Drawing.Size(156, 48);
				// Only the database option disables the address box, so every other option enables
				// it again.
				maskedTextBoxIPAddress.Enabled = true;
				labelIP.Enabled = true;
				buttonAddIP.Visible = false;
				listViewIPAddresses.Visible = false;
			}
		}

		// lookup flag
		private void radioButtonLookupCountryFlag_CheckedChanged(object sender, EventArgs e) {
			if (radioButtonLookupCountryFlag.Checked) {
				// remember operation
				_operation = Operation.Flag;

				// change screen size and obscure controls
				groupBoxInformation.Size = new System.Drawing.Size(156, 66);
				maskedTextBoxIPAddress.Enabled = true;
				labelIP.Enabled = true;
				buttonAddIP.Visible = false;
				listViewIPAddresses.Visible = false;
				radioButtonLargeFlag.Visible = true;
				radioButtonSmallFlag.Visible = true;
				pictureBoxFlag.Visible = true;
			}
			else { 
				// clean up
				radioButtonLargeFlag.Visible = false;
				radioButtonSmallFlag.Visible = false;
				pictureBoxFlag.Visible = false;
			}
		}

		// lookup full information
		private void radioButtonLookupFullInformation_CheckedChanged(object sender, EventArgs e) {
			if (radioButtonLookupFullInformation.Checked) {
				// remember operation
				_operation = Operation.FullInfo;

				// change screen size and obscure controls
				groupBoxInformation.Size = new System.Drawing.Size(156, 48);
				maskedTextBoxIPAddress.Enabled = true;
				labelIP.Enabled = true;
				buttonAddIP.Visible = false;
				listViewIPAddresses.Visible = false;
			}
		}

		// lookup multiple countires
		private void radioButtonLookupCountryCodes_CheckedChanged(object sender, EventArgs e) {
			// clear list
			listViewIPAddresses.Clear();

			// The list is cleared both when this option is chosen and when it is left, so
			// addresses never carry over.
			if (radioButtonLookupCountryCodes.Checked) {
				// remember operation
				_operation = Operation.Countries;

				// change screen size and obscure controls
				groupBoxInformation.Size = new System.Drawing.Size(236, 138);
				maskedTextBoxIPAddress.Enabled = true;
				labelIP.Enabled = true;
				buttonAddIP.Visible = true;
				listViewIPAddresses.Visible = true;
			}
			else {
				// change screen size and obscure controls
				groupBoxInformation.Size = new System.Drawing.Size(156, 48);
			}
		}

		// get available databases
		private void radioButtonGetAvailableDBVersions_CheckedChanged(object sender, EventArgs e) {
			if (radioButtonGetAvailableDBVersions.Checked) {
				// remember operation
				_operation = Operation.DBVersions;
			
				// change screen size and obscure controls
				groupBoxInformation.Size = new System.Drawing.Size(156, 48);
				// Listing databases needs no address, so the input is disabled.
				maskedTextBoxIPAddress.Enabled = false;
				labelIP.Enabled = false;
				buttonAddIP.Visible = false;
				listViewIPAddresses.Visible = false;
			}
		}

		#endregion

		#region Other Controls

		// invoke service call
		private void buttonSearch_Click(object sender, EventArgs e) {
			// Every Operation value has a case, and an unmatched value would do nothing.
			switch (_operation) {
				case Operation.Countries:
					LookupCountries();
					break;
				case Operation.Country:
					LookupCountry();
					break;
				case Operation.DBVersions:
					GetDBVersions();
					break;
				case Operation.Flag:
					LookupFlag();
					break;
				case Operation.FullInfo:
					LookupFullInfo();
					break;
			}
		}

		// add IP to list
		private void buttonAddIP_Click(object sender, EventArgs e) {
			// Duplicates are added as typed, and the box is emptied for the next address.
			listViewIPAddresses.Items.Add(new ListViewItem(maskedTextBoxIPAddress.Text.Trim()));
			maskedTextBoxIPAddress.Clear();
		}
		#endregion
	}
}
