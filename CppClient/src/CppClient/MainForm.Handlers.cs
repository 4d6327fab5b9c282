/*
 * Handles the five Search buttons of the lookup form. Each handler reads its input control, calls
 * the lookup service through a new proxy from Service(), and writes the result, or the message of
 * any exception, to the log through AppendLogText. The calls run synchronously inside the click
 * event, so the form waits for each reply. No handler rethrows, so a failed lookup only adds a log
 * line.
 */
using System;
using System.Text;
using Jalbevo.WebServices.WhereIs;

namespace CppClient
{
	public partial class MainForm
	{
		private void buttonGetDBVersions_Click(object sender, EventArgs e)
		{
			AppendLogText("List all available databases");
			try
			{
				DBVersion[] versions = Service().GetAvailableDBVersions();
				// An empty array still gets one notice line, and the foreach below then writes
				// nothing.
				if (versions.Length == 0)
				{
					AppendLogText("There are no available databases");
				}
				foreach (DBVersion version in versions)
				{
					AppendLogText(String.Format("{0}, {1}", version.id, version.downloadDate.ToLongDateString()));
				}
			}
			catch (Exception ex)
			{
				AppendLogText(ex.Message);
			}
		}

		private void buttonLookupFlag_Click(object sender, EventArgs e)
		{
			try
			{
				// The flag lookups take a country code, so the typed text is first resolved to
				// one; if that call fails, neither flag call is made.
				string countryCode = Service().LookupCountry(textBoxLookupFlag.Text.Trim());
				FlagSize size = radioButtonLargeFlag.Checked ? FlagSize.Large_25x15 : FlagSize.Small_18x12;
				string flagUrl = Service().LookupFlag(size, countryCode);
				// The old image is disposed only after the new one is assigned, so the picture box
				// never holds a disposed image; if the image call throws, the old one stays shown.
				System.Drawing.Image previous = pictureBoxFlag.Image;
				pictureBoxFlag.Image = Service().LookupFlagImage(size, countryCode);
				if (previous != null) previous.Dispose();
				AppendLogText("Flag URL: " + flagUrl);
			}
			catch (Exception ex)
			{
				AppendLogText(ex.Message);
			}
		}

		private void buttonLookupFullInfo_Click(object sender, EventArgs e)
		{
			AppendLogText("Lookup full info");
			try
			{
				FullInfo info = Service().LookupFullInfo(textBoxLookupFullInfo.Text.Trim());
				StringBuilder sb = new StringBuilder();
				sb.Append("Country code: " + info.countryCode + Environment.NewLine);
				sb.Append("Country name: " + info.countryName + Environment.NewLine);
				sb.Append("Region code: " + info.regionCode + Environment.NewLine);
				sb.Append("Region name: " + info.regionName + Environment.NewLine);
				sb.Append("City: " + info.city + Environment.NewLine);
				sb.Append("Postal code: " + info.postalCode + Environment.NewLine);
				sb.Append("DMA code: " + info.dmaCode + Environment.NewLine);
				sb.Append("Area code: " + info.areaCode + Environment.NewLine);
				sb.Append("Latitude: " + info.latitude + Environment.NewLine);
				sb.Append("Longitude: " + info.longitude + Environment.NewLine);
				AppendLogText(sb.ToString());
			}
			catch (Exception ex)
			{
				AppendLogText(ex.Message);
			}
		}

		private void buttonLookupCountry_Click(object sender, EventArgs e)
		{
			AppendLogText("Lookup Country Code");
			try
			{
				AppendLogText(Service().LookupCountry(textBoxLookupCountry.Text.Trim()));
			}
			catch (Exception ex)
			{
				AppendLogText(ex.Message);
			}
		}

		private void buttonLookupCountries_Click(object sender, EventArgs e)
		{
			AppendLogText("Lookup Country Code");
			try
			{
				string[] ips = textBoxLookupCountries.Lines;
				string[] codes = Service().LookupCountries(ips);
				StringBuilder sb = new StringBuilder();
				// Codes are paired with input lines by index, so two lines give two "line = code"
				// entries, relying on the service keeping the input order.
				for (int i = 0; i < codes.Length; i++)
				{
					sb.Append(ips[i] + " = " + codes[i] + Environment.NewLine);
				}
				AppendLogText(sb.ToString());
			}
			catch (Exception ex)
			{
				AppendLogText(ex.Message);
			}
		}
	}
}
