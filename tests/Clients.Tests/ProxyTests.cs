/*
 * Exercises the WhereIs proxy directly against the server that the StandIn collection fixture
 * starts. The tests cover the country list, the Begin/End asynchronous pair, the database-version
 * SOAP header, and the argument checks in constructors and calls. All tests use the proxy field,
 * but xUnit builds a new class instance for each test, so a header set in one test does not reach
 * another.
 */
using System;
using System.Linq;
using System.Web.Services.Protocols;
using Jalbevo.WebServices.WhereIs;
using Xunit;

namespace Clients.Tests {
	// The library's calls that no form makes.
	[Collection("StandIn")]
	public class ProxyTests {
		private readonly WhereIsProxy proxy = new WhereIsProxy("test", "YOUR_ACCESS_KEY", "http://webservices.example/WhereIs/WhereIs.asmx");

		[Fact]
		public void GetAllCountryNameList() {
			Country[] countries = proxy.GetAllCountryNameList();
			// Single throws unless exactly one country has the code GB, so a missing or duplicated
			// entry fails here before any field is compared.
			Country britain = countries.Single(c => c.Code == "GB");
			Assert.Equal("GBR", britain.Code3);
			Assert.Equal("826", britain.Number);
			Assert.Equal("United Kingdom", britain.Name);
			Assert.Equal(249, countries.Length);
		}

		[Fact]
		public void BeginEndPair() {
			// Begin returns an IAsyncResult at once, and EndLookupCountries waits for it. The
			// codes come back in input order, with an empty string for the address the service
			// does not place.
			IAsyncResult call = proxy.BeginLookupCountries(new string[] { "8.8.8.8", "81.2.69.160", "10.0.0.1" }, null, null);
			Assert.Equal(new string[] { "US", "GB", "" }, proxy.EndLookupCountries(call));
		}

		[Fact]
		public void DBVersionHeaderChoosesTheDatabase() {
			// The lookup is made with no header first and gives a city. With verid 1 the same
			// address keeps its country but the city is empty, and with verid 3 the service
			// answers with a SOAP fault.
			Assert.Equal("Gamlingay", proxy.LookupFullInfo("81.2.69.160").city);
			proxy.DBVersionHeaderValue = new DBVersionHeader { verid = 1 };
			FullInfo info = proxy.LookupFullInfo("81.2.69.160");
			Assert.Equal("GB", info.countryCode);
			Assert.Equal("", info.city);
			// The header object is changed in place, so the proxy sends verid 3 without
			// DBVersionHeaderValue being assigned again.
			proxy.DBVersionHeaderValue.verid = 3;
			Assert.ThrowsAny<SoapException>(() => proxy.LookupCountry("81.2.69.160"));
		}

		[Fact]
		public void ConstructorsRejectEmptyArguments() {
			// Null and empty strings both raise ArgumentNullException, and ParamName says which
			// argument failed, for both constructor forms.
			Assert.Equal("userName", Assert.Throws<ArgumentNullException>(() => new WhereIsProxy(null, "key")).ParamName);
			Assert.Equal("accessKey", Assert.Throws<ArgumentNullException>(() => new WhereIsProxy("test", "")).ParamName);
			Assert.Equal("url", Assert.Throws<ArgumentNullException>(() => new WhereIsProxy("test", "key", "")).ParamName);
			Assert.Equal("userName", Assert.Throws<ArgumentNullException>(() => new WhereIsProxy("", "key", "http://webservices.example/")).ParamName);
		}

		[Fact]
		public void CallsRejectEmptyArgumentsBeforeSending() {
			Assert.Equal("ips", Assert.Throws<ArgumentNullException>(() => proxy.LookupCountries(null)).ParamName);
			// An empty element inside the array is reported under ip, not ips, and the Begin call
			// throws it synchronously.
			Assert.Equal("ip", Assert.Throws<ArgumentNullException>(() => proxy.BeginLookupCountries(new string[] { "8.8.8.8", "" }, null, null)).ParamName);
			Assert.Equal("countryCode", Assert.Throws<ArgumentNullException>(() => proxy.LookupFlagImage(FlagSize.Small_18x12, null)).ParamName);
			Assert.Equal("ip", Assert.Throws<ArgumentNullException>(() => proxy.BeginLookupFullInfo("", null, null)).ParamName);
		}
	}
}
