extern alias JalbevoWebServices;

using Xunit;

namespace Clients.Tests {
	// Its form has the same full name as WebServices', so it comes through an alias.
	[Collection("StandIn")]
	public class JalbevoWebServicesTests : SearchButtonsTests {
		public JalbevoWebServicesTests() : base(new JalbevoWebServices::Jalbevo.WebServices.MainForm()) {
		}
	}
}
