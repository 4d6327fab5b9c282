using System.IO;
using System.Net;
using System.Security.Cryptography;
using Microsoft.Web.Services2.Security;
using Microsoft.Web.Services2.Security.Tokens;
using WhereIsService;
using Xunit;

namespace Clients.Tests {
	[Collection("StandIn")]
	public class CppClientTests : SearchButtonsTests {
		private readonly WhereIs service = new WhereIs();

		public CppClientTests(StandIn standIn) : base(new CppClient.MainForm()) {
			service.Url = "http://127.0.0.1:" + standIn.Port + "/WhereIs/WhereIs.asmx";
			UsernameToken token = new UsernameToken("test", "YOUR_ACCESS_KEY", PasswordOption.SendNone);
			service.RequestSoapContext.Security.Tokens.Add(token);
			service.RequestSoapContext.Security.Elements.Add(new MessageSignature(token));
		}

		[Fact]
		public void GetAllRecordsOfTheChosenDatabase() {
			byte[] newest = new WebClient().DownloadData(service.GetAllRecords(DatabaseFormat.Binary, 0));
			Assert.Equal(service.GetAvailableDBVersions()[1].md5hash, string.Concat(System.Array.ConvertAll(MD5.Create().ComputeHash(newest), b => b.ToString("x2"))));

			service.DBVersionHeaderValue = new DBVersionHeader { verid = 1 };
			string link = service.GetAllRecords(DatabaseFormat.TabSeparated, 0);
			Assert.EndsWith("/WhereIs/records/1.tsv", link);
			using (WebResponse response = WebRequest.Create(link).GetResponse()) {
				Assert.Equal("1.0.0.0/24\tAU", new StreamReader(response.GetResponseStream()).ReadLine());
			}
			// A previousVersion of 1 is not below the chosen version 1, so no link comes back.
			Assert.Equal("", service.GetAllRecords(DatabaseFormat.TabSeparated, 1));
		}
	}
}
