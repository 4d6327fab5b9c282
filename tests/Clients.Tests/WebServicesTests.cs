/*
 * Tests the WebServices form, where a radio button picks the operation and addresses come from one
 * masked box, against the server shared through the StandIn collection. Search checks the radio
 * button, sets the mask text, clicks buttonSearch and returns the whole log. Each test gets a new
 * form, since xUnit creates a class instance per test.
 */
using System.Drawing;
using System.Windows.Forms;
using Jalbevo.WebServices;
using Xunit;

namespace Clients.Tests {
	// Program WebServices: one operation radio button, the IP box, Search.
	[Collection("StandIn")]
	public class WebServicesTests {
		private readonly MainForm form = new MainForm();

		public WebServicesTests() {
			form.Show();
		}

		/// <summary>
		/// Callers pass addresses zero-padded to three digits per part, which matches the masked
		/// box's layout.
		/// </summary>
		private string Search(string operation, string ip) {
			StandIn.Find<RadioButton>(form, operation).Checked = true;
			StandIn.Find<MaskedTextBox>(form, "maskedTextBoxIPAddress").Text = ip;
			StandIn.Find<Button>(form, "buttonSearch").PerformClick();
			return StandIn.Find<RichTextBox>(form, "richTextBoxLog").Text;
		}

		[Fact]
		public void LookupCountryCode() {
			Assert.Equal("Lookup Country Code\nUS\n", Search("radioButtonLookUpCountyCode", "008.008.008.008"));
			// EndsWith lets this check pass whatever the log still holds from the first search.
			Assert.EndsWith("Lookup Country Code\nGB\n", Search("radioButtonLookUpCountyCode", "081.002.069.160"));
		}

		[Fact]
		public void LookupCountryFlagInEitherSize() {
			StandIn.Find<RadioButton>(form, "radioButtonSmallFlag").Checked = true;
			// The URL is checked in full, with the service host, and the image size then shows
			// which flag size was fetched.
			Assert.EndsWith("Flag URL: http://webservices.example/WhereIs/flags/Small_18x12/GB.png\n", Search("radioButtonLookupCountryFlag", "081.002.069.160"));
			PictureBox flag = StandIn.Find<PictureBox>(form, "pictureBoxFlag");
			Assert.Equal(new Size(18, 12), flag.Image.Size);
			StandIn.Find<RadioButton>(form, "radioButtonLargeFlag").Checked = true;
			Assert.EndsWith("Flag URL: http://webservices.example/WhereIs/flags/Large_25x15/US.png\n", Search("radioButtonLookupCountryFlag", "008.008.008.008"));
			Assert.Equal(new Size(25, 15), flag.Image.Size);
		}

		[Fact]
		public void LookupFullInformation() {
			string log = Search("radioButtonLookupFullInformation", "081.002.069.160");
			Assert.StartsWith("Lookup full info\nCountry code: GB\nCountry name: United Kingdom\n", log);
			Assert.Contains("\nCity: Gamlingay\n", log);
			// Only the leading digits of the latitude are checked, so later digits may differ.
			Assert.Contains("\nLatitude: 52.1", log);
		}

		[Fact]
		public void LookupCountryCodesOfTheListedAddresses() {
			// The operation is chosen first, then each address is typed and added with
			// buttonAddIP. Only after that is Search clicked, and it reports the added addresses
			// in the order they were added.
			StandIn.Find<RadioButton>(form, "radioButtonLookupCountryCodes").Checked = true;
			foreach (string ip in new string[] { "008.008.008.008", "081.002.069.160" }) {
				StandIn.Find<MaskedTextBox>(form, "maskedTextBoxIPAddress").Text = ip;
				StandIn.Find<Button>(form, "buttonAddIP").PerformClick();
			}
			StandIn.Find<Button>(form, "buttonSearch").PerformClick();
			Assert.Equal("Lookup Country Codes\n008.008.008.008 = US\n081.002.069.160 = GB\n\n", StandIn.Find<RichTextBox>(form, "richTextBoxLog").Text);
		}

		[Fact]
		public void GetAvailableDBVersions() {
			// No address is needed, so an empty box is passed. The split gives the header, two
			// database lines and the empty piece after the trailing newline.
			string[] lines = Search("radioButtonGetAvailableDBVersions", "").Split('\n');
			Assert.Equal("List all available databases", lines[0]);
			Assert.StartsWith("1, GeoLite2-Country, ", lines[1]);
			Assert.StartsWith("2, GeoLite2-City, ", lines[2]);
			Assert.Equal(4, lines.Length);
		}

		[Fact]
		public void EmptyAddressIsReported() {
			// The empty masked box still holds its dots, so the service names the text it refuses.
			Assert.Equal("Lookup Country Code\n'.   .   .' is not an IP address\n", Search("radioButtonLookUpCountyCode", ""));
		}
	}
}
