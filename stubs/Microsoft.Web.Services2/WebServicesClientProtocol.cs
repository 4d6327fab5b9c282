// Replacement for WSE 2.0's WebServicesClientProtocol (Microsoft.Web.Services2), which no registry
// serves: only the members that the WhereIs proxies call. Every request, sync or Begin/End, gets the
// WS-Security header of RequestSoapContext.Security before it is sent.
using System.IO;
using System.Text;
using System.Web.Services.Protocols;
using System.Xml;

namespace Microsoft.Web.Services2 {
	public class WebServicesClientProtocol : SoapHttpClientProtocol {
		private readonly SoapContext requestSoapContext = new SoapContext();

		public SoapContext RequestSoapContext {
			get { return requestSoapContext; }
		}

		// The envelope is written to a buffer; once it is complete, the secured envelope is written
		// to the request.
		protected override XmlWriter GetWriterForMessage(SoapClientMessage message, int bufferSize) {
			Stream buffer = new SecuredStream(message.Stream, requestSoapContext.Security);
			return new XmlTextWriter(new StreamWriter(buffer, new UTF8Encoding(false), System.Math.Max(bufferSize, 512)));
		}

		private class SecuredStream : MemoryStream {
			private readonly Stream request;
			private readonly Security.Security security;

			public SecuredStream(Stream request, Security.Security security) {
				this.request = request;
				this.security = security;
			}

			public override void Flush() {
				// The parameter serializer flushes too, before the envelope is closed.
				string text = new UTF8Encoding(false).GetString(ToArray());
				if (!text.TrimEnd().EndsWith("Envelope>")) {
					return;
				}
				XmlDocument envelope = new XmlDocument();
				envelope.PreserveWhitespace = true;
				envelope.LoadXml(text);
				SetLength(0);
				security.Secure(envelope);
				XmlWriterSettings settings = new XmlWriterSettings();
				settings.Encoding = new UTF8Encoding(false);
				using (XmlWriter writer = XmlWriter.Create(request, settings)) {
					envelope.Save(writer);
				}
				request.Flush();
			}
		}
	}

	public class SoapContext {
		private readonly Security.Security security = new Security.Security();

		public Security.Security Security {
			get { return security; }
		}
	}
}
