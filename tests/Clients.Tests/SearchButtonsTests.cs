/*
 * Shared tests for forms that have one text box and one button per operation and write results to
 * a rich text box named richTextBoxLog. A derived class passes in its form, which the constructor
 * shows. Each test fills a box, clicks a button and checks the log text. Every form used must have
 * controls with these exact names, because Find casts the first match to the asked type.
 */
using System.Drawing;
using System.Windows.Forms;
using Xunit;

namespace Clients.Tests {
	// The clients with one Search button for each job, whose controls share their names.
	public abstract class SearchButtonsTests {
		private readonly Form form;

		/// <summary>
		/// The form is shown so that its controls are visible and can be selected, which
		/// PerformClick needs before it raises Click.
		/// </summary>
		protected SearchButtonsTests(Form form) {
			this.form = form;
			form.Show();
		}

		/// <summary>
		/// PerformClick raises the Click handler synchronously on this thread, so the log already
		/// holds the handler's output when it is read back.
		/// </summary>
		private string Search(string box, string text, string button) {
			StandIn.Find<TextBox>(form, box).Text = text;
			StandIn.Find<Button>(form, button).PerformClick();
			return StandIn.Find<RichTextBox>(form, "richTextBoxLog").Text;
		}

		[Fact]
		public void LookupFlagInEitherSize() {
			PictureBox flag = StandIn.Find<PictureBox>(form, "pictureBoxFlag");
			StandIn.Find<RadioButton>(form, "radioButtonSmallFlag").Checked = true;
			// The flag URL ends with the chosen size and country code. The picture box image size
			// then confirms which flag was loaded: 18x12 for small, 25x15 for large.
			Assert.EndsWith("/WhereIs/flags/Small_18x12/GB.png\n", Search("textBoxLookupFlag", "81.2.69.160", "buttonLookupFlag"));
			Assert.Equal(new Size(18, 12), flag.Image.Size);
			StandIn.Find<RadioButton>(form, "radioButtonLargeFlag").Checked = true;
			string log = Search("textBoxLookupFlag", "8.8.8.8", "buttonLookupFlag");
			Assert.StartsWith("Flag URL: http://", log);
			Assert.EndsWith("/WhereIs/flags/Large_25x15/US.png\n", log);
			Assert.Equal(new Size(25, 15), flag.Image.Size);
		}

		[Fact]
		public void LookupCountryCode() {
			Assert.Equal("Lookup Country Code\nGB\n", Search("textBoxLookupCountry", "81.2.69.160", "buttonLookupCountry"));
		}

		[Fact]
		public void EmptyAddressIsReported() {
			// The log shows the ArgumentNullException message for ip in its two-line form, message
			// then parameter name.
			Assert.Equal("Lookup Country Code\nValue cannot be null.\nParameter name: ip\n", Search("textBoxLookupCountry", "", "buttonLookupCountry"));
		}

		[Fact]
		public void LookupCountries() {
			// Addresses go one per line in the box, and the log ends with a blank line after the
			// last pair.
			Assert.Equal("Lookup Country Code\n8.8.8.8 = US\n81.2.69.160 = GB\n\n", Search("textBoxLookupCountries", "8.8.8.8\n81.2.69.160", "buttonLookupCountries"));
		}

		[Fact]
		public void LookupFullInfo() {
			string log = Search("textBoxLookupFullInfo", "81.2.69.160", "buttonLookupFullInfo");
			Assert.StartsWith("Lookup full info\nCountry code: GB\nCountry name: United Kingdom\n", log);
			Assert.Contains("\nCity: Gamlingay\n", log);
		}

		[Fact]
		public void GetDBVersions() {
			// This operation ignores the box, so empty text is passed. Splitting on newline gives
			// the header, two database lines and the empty piece after the final newline, which
			// makes four elements.
			string[] lines = Search("textBoxLookupCountry", "", "buttonGetDBVersions").Split('\n');
			Assert.Equal("List all available databases", lines[0]);
			Assert.StartsWith("1, ", lines[1]);
			Assert.StartsWith("2, ", lines[2]);
			Assert.Equal(4, lines.Length);
		}
	}

	[Collection("StandIn")]
	public class CSharpClientTests : SearchButtonsTests {
		/// <summary>
		/// Runs every inherited test against the CSharpClient form.
		/// </summary>
		public CSharpClientTests() : base(new Jalbevo.WebServices.CSharpClient.MainForm()) {
		}
	}
}
