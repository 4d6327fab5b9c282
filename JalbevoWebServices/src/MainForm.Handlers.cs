/*
 * Click handlers for the five Search buttons, sharing the log box and the flag picture box with
 * the rest of the form. Each one takes its input from a control, asks a proxy returned by
 * Service() for the lookup, and sends the formatted reply to AppendLogText. Any exception is
 * caught and only its message is logged. Because the service is called on the UI thread, the form
 * does not respond until each reply arrives.
 */
using System.Text;
using Jalbevo.WebServices.WhereIs;

namespace Jalbevo.WebServices
{
	public partial class MainForm
	{
		private void buttonGetDBVersions_Click(object sender, System.EventArgs e)
		{
			this.AppendLogText("List all available databases");
			try
			{
				DBVersion[] versions = this.Service().GetAvailableDBVersions();
				// Only an empty array gets the notice; otherwise each version becomes one line of
				// id and long date.
				if (versions.Length == 0)
				{
					this.AppendLogText("There are no available databases");
				}
				foreach (DBVersion version in versions)
				{
					this.AppendLogText(string.Format("{0}, {1}", version.id, version.downloadDate.ToLongDateString()));
				}
			}
			catch (System.Exception ex)
			{
				this.AppendLogText(ex.Message);
			}
		}

		private void buttonLookupFlag_Click(object sender, System.EventArgs e)
		{
			try
			{
				// The text is trimmed before the country lookup, so spaces around the input are
				// not sent.
				string countryCode = this.Service().LookupCountry(this.textBoxLookupFlag.Text.Trim());
				// Large is checked at startup; both later calls use this size and the resolved
				// code, each through its own proxy.
				FlagSize size = this.radioButtonLargeFlag.Checked ? FlagSize.Large_25x15 : FlagSize.Small_18x12;
				string flagUrl = this.Service().LookupFlag(size, countryCode);
				System.Drawing.Image previous = this.pictureBoxFlag.Image;
				// Swapping before disposing keeps the picture box from ever drawing a disposed
				// image.
				this.pictureBoxFlag.Image = this.Service().LookupFlagImage(size, countryCode);
				if (previous != null) previous.Dispose();
				this.AppendLogText("Flag URL: " + flagUrl);
			}
			catch (System.Exception ex)
			{
				this.AppendLogText(ex.Message);
			}
		}

		private void buttonLookupFullInfo_Click(object sender, System.EventArgs e)
		{
			this.AppendLogText("Lookup full info");
			try
			{
				// Each field goes on its own line; a null string field concatenates as empty, so
				// its label still appears.
				FullInfo info = this.Service().LookupFullInfo(this.textBoxLookupFullInfo.Text.Trim());
				StringBuilder sb = new StringBuilder();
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
				this.AppendLogText(sb.ToString());
			}
			catch (System.Exception ex)
			{
				this.AppendLogText(ex.Message);
			}
		}

		private void buttonLookupCountry_Click(object sender, System.EventArgs e)
		{
			this.AppendLogText("Lookup Country Code");
			try
			{
				this.AppendLogText(this.Service().LookupCountry(this.textBoxLookupCountry.Text.Trim()));
			}
			catch (System.Exception ex)
			{
				this.AppendLogText(ex.Message);
			}
		}

		private void buttonLookupCountries_Click(object sender, System.EventArgs e)
		{
			this.AppendLogText("Lookup Country Code");
			try
			{
				string[] ips = this.textBoxLookupCountries.Lines;
				string[] codes = this.Service().LookupCountries(ips);
				StringBuilder sb = new StringBuilder();
				// The loop is bounded by the number of returned codes and indexes the input lines
				// with the same i, relying on one code per line in input order.
				for (int i = 0; i < codes.Length; i++)
				{
					sb.Append(ips[i] + " = " + codes[i] + System.Environment.NewLine);
				}
				this.AppendLogText(sb.ToString());
			}
			catch (System.Exception ex)
			{
				this.AppendLogText(ex.Message);
			}
		}
	}
}
